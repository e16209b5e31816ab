''' <summary>用户组管理: the user groups (r_grp).</summary>
Public Class FGroup
    Inherits FGridBase

    Public Sub New(pv As PubVariable)
        MyBase.New(pv, "select * from r_grp order by d_no")
        Me.Name = "FGroup"
        Me.Text = "用户组管理"
        AddCol(Dgv, "d_no", "编号", 100)
        AddCol(Dgv, "d_name", "名称", 200)
        AddCol(Dgv, "d_enable", "有效", 50, 1)
        ' Start runs last because the columns must exist before LoadData binds the table.
        Start()
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        ' New groups start enabled.
        r("d_enable") = True
    End Sub

End Class
