Imports System.Data.SQLite

''' <summary>
''' Approving (审核) and unapproving (反审) purchase documents in store_in_main / store_in_docu.
''' </summary>
Public Class CPubBuy

    ''' <summary>Purchase-in (进货单): stock in, moving-average cost, payable up.</summary>
    Public Class BuyIn
        Public Shared Sub Post(ByVal no As String, ByVal usrId As String, ByVal check As Boolean)
            PostDoc(no, check, PostCommon.TypeBuyIn, True)
        End Sub
    End Class

    ''' <summary>Purchase return (退货单): stock out, payable down.</summary>
    Public Class BuyBack
        Public Shared Sub Post(ByVal no As String, ByVal usrId As String, ByVal check As Boolean)
            PostDoc(no, check, PostCommon.TypeBuyBack, False)
        End Sub
    End Class

    ''' <summary>
    ''' Shared body of both Post methods. Approving (check True) moves stock, cost and payable and
    ''' writes ledger rows. Unapproving subtracts the same movements and deletes the document's
    ''' ledger rows.
    ''' </summary>
    Private Shared Sub PostDoc(ByVal no As String, ByVal check As Boolean, ByVal type As String, ByVal isIn As Boolean)
        ' All steps below share one transaction. A Throw anywhere leaves it uncommitted, so
        ' disposing it rolls back every balance change already made.
        Using tr As SQLiteTransaction = PostCommon.Begin()
            Dim head As DataTable = PostCommon.Table(tr, "select p_no,p_provider,p_post from store_in_main where p_no=@p0 and p_type=@p1", no, type)
            If head.Rows.Count = 0 Then Throw New Exception("该单据不存在！")
            ' Approving needs p_post unset and unapproving needs it set; otherwise CheckState
            ' throws, so a second approval cannot add the stock twice.
            PostCommon.CheckState(PostCommon.Flag(head.Rows(0)("p_post")), check)
            Dim provider As String = PostCommon.IdText(head.Rows(0)("p_provider"))
            If provider = "" Then Throw New Exception("该单据没有供应商，不允许该操作！")

            Dim jxc As String = PostCommon.JxcDate(tr)
            ' Only lines with a product take part, and they are read in entry order (d_item1).
            Dim lines As DataTable = PostCommon.Table(tr, "select d_item1,d_store,d_pro,d_qty,d_price,d_discount,d_sum from store_in_docu where d_no=@p0 and d_pro is not null order by d_item1", no)
            If lines.Rows.Count = 0 Then Throw New Exception("该单据没有明细，不允许该操作！")

            If Not check Then
                ' Unapproving stops if any stock or payable ledger row of this document has a
                ' d_jxcdate other than the open period.
                PostCommon.CheckLedgerOpen(tr, "store_main_docu", no, type, jxc)
                PostCommon.CheckLedgerOpen(tr, "fina_yf_main_docu", no, type, jxc)
                ' An approved payment document whose line names this document in d_order also
                ' blocks unapproving.
                Dim paid As Object = PostCommon.Scalar(tr, "select count(*) from fina_fk_docu a inner join fina_fk_main b on b.p_no=a.d_no where a.d_order=@p0 and b.p_post=1", no)
                If PostCommon.Num(paid) > 0 Then Throw New Exception("该单据已有审核的付款单，不允许反审！")
            End If

            Dim total As Double = 0
            ' Unapproving walks the lines backwards so the cost steps undo in reverse order.
            Dim order As List(Of DataRow) = lines.Rows.Cast(Of DataRow)().ToList()
            If Not check Then order.Reverse()
            ' Only the stock quantities are reversed by sign; ledger rows are deleted rather than
            ' written negated.
            Dim sign As Integer = If(check, 1, -1)

            For Each r As DataRow In order
                Dim store As String = PostCommon.IdText(r("d_store"))
                Dim pro As String = PostCommon.IdText(r("d_pro"))
                If store = "" Then Throw New Exception("第" & r("d_item1").ToString() & "行没有选择仓库！")
                Dim qty As Double = PostCommon.Num(r("d_qty"))
                Dim price As Double = PostCommon.Num(r("d_price"))
                Dim amount As Double
                ' The line amount is d_sum when present, else qty*price*discount, with a NULL
                ' discount taken as 1. For example, 10 * 2.5 * 0.9 gives 22.5.
                If IsDBNull(r("d_sum")) Then
                    Dim disc As Double = If(IsDBNull(r("d_discount")), 1, PostCommon.Num(r("d_discount")))
                    amount = qty * price * disc
                Else
                    amount = PostCommon.Num(r("d_sum"))
                End If
                total += amount

                ' Cost must change before StockChange because UpdateCost reads the current total
                ' stock. For example, 20 in stock at 3, buying 10 for 40, gives (60+40)/30 =
                ' 3.333333. Returns leave the cost alone.
                If isIn Then UpdateCost(tr, pro, qty, amount, check)
                ' A purchase-in moves d_in by ±qty and a return moves d_out by ±qty. The last flag
                ' stamps d_lastbuy only when approving a purchase-in.
                PostCommon.StockChange(tr, jxc, store, pro, If(isIn, sign * qty, 0), If(isIn, 0, sign * qty), isIn AndAlso check)
                If check Then
                    ' The ledger unit price is amount/qty, so 22.5 over 10 gives 2.25. When qty is
                    ' 0 it falls back to the entered price rather than dividing by zero.
                    PostCommon.StockLedger(tr, jxc, store, pro, no, type, If(isIn, qty, 0), If(isIn, 0, qty), If(qty = 0, price, amount / qty))
                    If isIn Then PostCommon.Exec(tr, "update main_pro set d_lastbuy=datetime('now','localtime') where d_id=@p0", pro)
                End If
            Next

            ' The summed amount raises the payable for a purchase-in and lowers it for a return.
            Dim yin As Double = If(isIn, total, 0), yout As Double = If(isIn, 0, total)
            If check Then
                PostCommon.PayableMove(tr, jxc, provider, yin, yout, no, type)
            Else
                PostCommon.PayableChange(tr, jxc, provider, -yin, -yout)
                PostCommon.Exec(tr, "delete from store_main_docu where d_no=@p0 and d_type=@p1", no, type)
                PostCommon.Exec(tr, "delete from fina_yf_main_docu where d_no=@p0 and d_type=@p1", no, type)
            End If

            ' Cmd binds the Boolean as 1 or 0. Because this comes last, any earlier throw leaves
            ' the flag as it was.
            PostCommon.Exec(tr, "update store_in_main set p_post=@p0 where p_no=@p1 and p_type=@p2", check, no, type)
            tr.Commit()
        End Using
    End Sub

    ''' <summary>
    ''' Moving-average cost in main_pro.d_cost over the product's stock in all stores. Called
    ''' before the stock moves; unapproving takes the purchase back out of the average.
    ''' </summary>
    Private Shared Sub UpdateCost(ByVal tr As SQLiteTransaction, ByVal pro As String, ByVal qty As Double, ByVal amount As Double, ByVal check As Boolean)
        ' A NULL cost reads as 0 through Num.
        Dim cost As Double = PostCommon.Num(PostCommon.Scalar(tr, "select d_cost from main_pro where d_id=@p0", pro))
        Dim stock As Double = PostCommon.StockQty(tr, pro)
        Dim newCost As Double = cost
        If check Then
            ' Negative total stock counts as zero on approval, so the cost becomes amount/qty. For
            ' example, stock -5 and 10 bought for 30 gives 3. The cost is kept when stock+qty is
            ' not positive.
            If stock < 0 Then stock = 0
            If stock + qty > 0 Then newCost = (stock * cost + amount) / (stock + qty)
        Else
            ' This takes the purchase back out of the average. For example, 30 at 3.333333,
            ' removing 10 bought for 40, gives about 60/20 = 3. When nothing remains, or the
            ' remaining value is not positive, the cost is kept.
            Dim rest As Double = stock - qty
            If rest > 0 AndAlso stock * cost - amount > 0 Then newCost = (stock * cost - amount) / rest
        End If
        ' The cost is rounded to 6 decimals and written only when it changed.
        newCost = Math.Round(newCost, 6)
        If newCost <> cost Then
            PostCommon.Exec(tr, "update main_pro set d_cost=@p0 where d_id=@p1", newCost, pro)
        End If
    End Sub

End Class
