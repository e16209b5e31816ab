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
        Start()
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        r("d_enable") = True
    End Sub

    Protected Overrides Function CheckRow(r As DataRow) As String
        If IsBlank(r("d_name")) Then Return "请输入名称！"
        If Not IsBlank(r("d_no")) AndAlso IsDup(r, "d_no") Then Return "编号重复：" & r("d_no").ToString()
        Return ""
    End Function

    Protected Overrides Sub AfterUpdate()
        ' Members and rights of deleted groups; Login would otherwise still load them.
        Exec("delete from r_grpusr where lower(d_grpid) not in (select lower(d_id) from r_grp)")
        Exec("delete from r_grpright where lower(d_grpid) not in (select lower(d_id) from r_grp)")
    End Sub

End Class
