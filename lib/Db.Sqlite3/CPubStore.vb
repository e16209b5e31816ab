Imports System.Data.SQLite

''' <summary>Stock procedures.</summary>
Public Class CPubStore

    ''' <summary>Stocktake (盘点): sets the counted quantity and the average cost directly.</summary>
    Public Class PanDian
        ''' <summary>
        ''' Records the count in store_pandian (book quantity d_qm, counted d_qty), sets the store's
        ''' d_qm to qty (the difference is booked as in/out with a ledger row) and main_pro.d_cost to cost.
        ''' </summary>
        Public Shared Sub Post(ByVal store As Guid, ByVal pro As Guid, ByVal qty As Integer, ByVal cost As Double, ByVal usrId As String)
            If store = Guid.Empty Then Throw New Exception("请先选择盘点的仓库！")
            If pro = Guid.Empty Then Throw New Exception("请选择要盘点的货品！")
            If qty < 0 Then Throw New Exception("请输入正确的实盘数量！")
            If cost <= 0 Then Throw New Exception("当前成本错误，请输入正确的成本！")
            Dim s As String = store.ToString().ToLowerInvariant()
            Dim p As String = pro.ToString().ToLowerInvariant()
            Using tr As SQLiteTransaction = PostCommon.Begin()
                If PostCommon.Scalar(tr, "select d_id from main_store where d_id=@p0", s) Is Nothing Then Throw New Exception("仓库不存在！")
                If PostCommon.Scalar(tr, "select d_id from main_pro where d_id=@p0", p) Is Nothing Then Throw New Exception("商品不存在！")
                Dim jxc As String = PostCommon.JxcDate(tr)
                Dim book As Double = PostCommon.Num(PostCommon.Scalar(tr, "select d_qm from store_main where d_store=@p0 and d_no=@p1", s, p))

                PostCommon.Exec(tr, "insert into store_pandian(d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,datetime('now','localtime'))",
                                jxc, s, p, book, CDbl(qty), cost, If(String.IsNullOrEmpty(usrId), Nothing, usrId.ToLowerInvariant()))
                Dim diff As Double = qty - book
                If diff > 0 Then
                    PostCommon.StockChange(tr, jxc, s, p, diff, 0, False)
                    PostCommon.StockLedger(tr, jxc, s, p, "盘点调整", "", diff, 0, cost)
                ElseIf diff < 0 Then
                    PostCommon.StockChange(tr, jxc, s, p, 0, -diff, False)
                    PostCommon.StockLedger(tr, jxc, s, p, "盘点调整", "", 0, -diff, cost)
                Else
                    PostCommon.StockChange(tr, jxc, s, p, 0, 0, False)
                End If
                PostCommon.Exec(tr, "update main_pro set d_cost=@p0 where d_id=@p1", cost, p)
                tr.Commit()
            End Using
        End Sub
    End Class

End Class
