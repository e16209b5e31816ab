''' <summary>操作设置: the operations (r_op) a window can offer; d_no is the code IsTrans checks.</summary>
Public Class FOperate
    Inherits FGridBase

    Public Sub New(pv As PubVariable)
        MyBase.New(pv, "select * from r_op order by d_sort, d_no")
        Me.Name = "FOperate"
        Me.Text = "操作设置"
        AddCol(Dgv, "d_no", "代码", 100)
        AddCol(Dgv, "d_name", "名称", 200)
        AddCol(Dgv, "d_sort", "排序", 60)
        Start()
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        r("d_sort") = NextSort()
    End Sub

    Protected Overrides Function CheckRow(r As DataRow) As String
        If IsBlank(r("d_no")) Then Return "请输入代码！"
        If IsBlank(r("d_name")) Then Return "请输入名称！"
        If IsDup(r, "d_no") Then Return "代码重复：" & r("d_no").ToString()
        Return ""
    End Function

    Protected Overrides Sub AfterUpdate()
        ' Window-operation links of deleted operations.
        Exec("delete from r_winop where lower(d_opid) not in (select lower(d_id) from r_op)")
    End Sub

End Class
