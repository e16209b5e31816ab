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

End Class
