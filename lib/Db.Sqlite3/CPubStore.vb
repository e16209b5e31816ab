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
            ' The form checks store, product and cost; a negative count passes its number test.
            If qty < 0 Then Throw New Exception("请输入正确的实盘数量！")
            Dim s As String = store.ToString().ToLowerInvariant()
            Dim p As String = pro.ToString().ToLowerInvariant()
            Using tr As SQLiteTransaction = PostCommon.Begin()
                Dim jxc As String = PostCommon.JxcDate(tr)
                Dim book As Double = PostCommon.Num(PostCommon.Scalar(tr, "select d_qm from store_main where d_store=@p0 and d_no=@p1", s, p))

                PostCommon.Exec(tr, "insert into store_pandian(d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,datetime('now','localtime'))",
                                jxc, s, p, book, CDbl(qty), cost, usrId.ToLowerInvariant())
                Dim diff As Double = qty - book
                Dim qin As Double = Math.Max(diff, 0), qout As Double = Math.Max(-diff, 0)
                PostCommon.StockChange(tr, jxc, s, p, qin, qout, False)
                If diff <> 0 Then PostCommon.StockLedger(tr, jxc, s, p, "盘点调整", "", qin, qout, cost)
                PostCommon.Exec(tr, "update main_pro set d_cost=@p0 where d_id=@p1", cost, p)
                tr.Commit()
            End Using
        End Sub
    End Class

End Class
