''' <summary>窗口操作设置: pick a window, tick the operations it offers (r_winop).</summary>
Public Class FWinOperate
    Inherits FLinkBase

    Public Sub New(pv As PubVariable)
        ' The left join keeps a window that has no module, showing an empty module name; windows
        ' sort by module order, then by their own order, and operations by d_sort then d_no.
        MyBase.New(pv, "select w.d_id, m.d_name as d_mdlname, w.d_no, w.d_name from r_win w left join r_mdl m on m.d_id=w.d_mdlid order by m.d_sort, w.d_mdlid, w.d_sort, w.d_no", "窗体",
                   "select d_id, d_no, d_name from r_op order by d_sort, d_no", "操作",
                   "r_winop", "d_winid", "d_opid")
        Me.Name = "FWinOperate"
        Me.Text = "窗口操作设置"
        AddCol(DgvOwner, "d_mdlname", "模块", 90)
        AddCol(DgvOwner, "d_no", "窗体名", 130)
        AddCol(DgvOwner, "d_name", "名称", 120)
        ' d_id of both queries is fetched but given no column.
        AddCol(DgvItem, "d_no", "代码", 100)
        AddCol(DgvItem, "d_name", "名称", 160)
        Start()
    End Sub

End Class
