''' <summary>功能模块设置: the modules (r_mdl) that windows and rights belong to.</summary>
Public Class FModule
    Inherits FGridBase

    Public Sub New(pv As PubVariable)
        ' Modules are listed by d_sort, then d_no.
        MyBase.New(pv, "select * from r_mdl order by d_sort, d_no")
        Me.Name = "FModule"
        Me.Text = "功能模块设置"
        AddCol(Dgv, "d_no", "编号", 100)
        AddCol(Dgv, "d_name", "名称", 200)
        AddCol(Dgv, "d_enable", "有效", 50, 1)
        ' A value typed here that does not fit d_sort is reported by the base grid's DataError
        ' handler.
        AddCol(Dgv, "d_sort", "排序", 60)
        Start()
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        ' New modules start enabled.
        r("d_enable") = True
    End Sub

End Class
