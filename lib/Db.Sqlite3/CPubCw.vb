Imports System.Data.SQLite

''' <summary>
''' Approving (审核) and unapproving (反审) finance documents.
''' </summary>
Public Class CPubCw

    ''' <summary>Purchase payment (付款单, fina_fk_main/fina_fk_docu): account out, payable down.</summary>
    Public Class CwBuy
        ''' <summary>
        ''' Approving a payment lowers both the account balance and the supplier payable by p_sum
        ''' and writes one ledger row for each. Unapproving reverses them through Undo.
        ''' </summary>
        Public Shared Sub Post(ByVal no As String, ByVal usrId As String, ByVal check As Boolean)
            Dim type As String = PostCommon.TypeCwBuy
            Using tr As SQLiteTransaction = PostCommon.Begin()
                Dim head As DataTable = PostCommon.Table(tr, "select p_provider,p_account,p_sum,p_rem,p_post from fina_fk_main where p_no=@p0 and p_type=@p1", no, type)
                If head.Rows.Count = 0 Then Throw New Exception("该单据不存在！")
                Dim h As DataRow = head.Rows(0)
                ' Approving needs an unapproved document and unapproving an approved one;
                ' otherwise CheckState throws.
                PostCommon.CheckState(PostCommon.Flag(h("p_post")), check)
                Dim provider As String = PostCommon.IdText(h("p_provider"))
                Dim account As String = PostCommon.IdText(h("p_account"))
                If provider = "" Then Throw New Exception("该单据没有供应商，不允许该操作！")
                If account = "" Then Throw New Exception("该单据没有付款账户，不允许该操作！")
                ' A NULL p_sum reads as 0, which approval rejects.
                Dim total As Double = PostCommon.Num(h("p_sum"))
                Dim jxc As String = PostCommon.JxcDate(tr)

                If check Then
                    If total = 0 Then Throw New Exception("付款金额不能为0！")
                    ' When lines name the paid documents, they must add up to the header amount.
                    Dim lineSum As Object = PostCommon.Scalar(tr, "select sum(d_sum) from fina_fk_docu where d_no=@p0", no)
                    ' With no lines the sum is NULL, so Scalar returns Nothing and the header
                    ' amount stands alone. The 0.005 tolerance lets lines of 100.004 match a
                    ' header of 100.
                    If lineSum IsNot Nothing AndAlso Math.Abs(PostCommon.Num(lineSum) - total) > 0.005 Then Throw New Exception("付款金额与明细金额合计不一致！")
                    ' Both movements go into the out column, so the account d_qm and the payable
                    ' d_qm each drop by total. p_rem becomes the ledger remark.
                    PostCommon.AccountMove(tr, jxc, account, 0, total, no, type, h("p_rem"))
                    PostCommon.PayableMove(tr, jxc, provider, 0, total, no, type)
                Else
                    ' Unapproving needs every account and payable ledger row of this document to
                    ' lie in the open period.
                    PostCommon.CheckLedgerOpen(tr, "fina_docu", no, type, jxc)
                    PostCommon.CheckLedgerOpen(tr, "fina_yf_main_docu", no, type, jxc)
                    ' Undo exactly what the ledger rows recorded.
                    Undo(tr, jxc, no, type)
                End If

                ' This is written last, so a throw above leaves p_post unchanged.
                PostCommon.Exec(tr, "update fina_fk_main set p_post=@p0 where p_no=@p1 and p_type=@p2", check, no, type)
                tr.Commit()
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Other income (isIn = True, 收入单) or expense (isIn = False, 支出单) voucher in fina_order_main:
    ''' money into or out of the voucher's account.
    ''' </summary>
    Public Class CwOrder
        ''' <summary>
        ''' isIn chooses both the document type and the column: income goes to the account's d_in
        ''' and expense to its d_out. No payable is touched on approval.
        ''' </summary>
        Public Shared Sub Post(ByVal no As String, ByVal usrId As String, ByVal isIn As Boolean, ByVal check As Boolean)
            Dim type As String = If(isIn, PostCommon.TypeCwIn, PostCommon.TypeCwOut)
            Using tr As SQLiteTransaction = PostCommon.Begin()
                Dim head As DataTable = PostCommon.Table(tr, "select p_account,p_sum,p_rem,p_post from fina_order_main where p_no=@p0 and p_type=@p1", no, type)
                If head.Rows.Count = 0 Then Throw New Exception("该单据不存在！")
                Dim h As DataRow = head.Rows(0)
                PostCommon.CheckState(PostCommon.Flag(h("p_post")), check)
                Dim account As String = PostCommon.IdText(h("p_account"))
                If account = "" Then Throw New Exception("该单据没有账户，不允许该操作！")
                Dim total As Double = PostCommon.Num(h("p_sum"))
                Dim jxc As String = PostCommon.JxcDate(tr)

                If check Then
                    If total = 0 Then Throw New Exception("金额不能为0！")
                    PostCommon.AccountMove(tr, jxc, account, If(isIn, total, 0), If(isIn, 0, total), no, type, h("p_rem"))
                Else
                    ' Only the account ledger is checked here, since approval wrote rows only to
                    ' fina_docu.
                    PostCommon.CheckLedgerOpen(tr, "fina_docu", no, type, jxc)
                    Undo(tr, jxc, no, type)
                End If

                PostCommon.Exec(tr, "update fina_order_main set p_post=@p0 where p_no=@p1 and p_type=@p2", check, no, type)
                ' Committing last keeps the balance and the p_post flag consistent; a throw above
                ' rolls both back.
                tr.Commit()
            End Using
        End Sub
    End Class

    ''' <summary>Reverses and removes a document's account and payable ledger rows.</summary>
    Private Shared Sub Undo(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal no As String, ByVal type As String)
        ' Amounts come from the recorded ledger rows, not the header, so the reversal matches what
        ' was posted even if p_sum was edited later. Each row's in and out are negated onto its
        ' own account.
        For Each r As DataRow In PostCommon.Table(tr, "select d_account,d_in,d_out from fina_docu where d_no=@p0 and d_type=@p1", no, type).Rows
            PostCommon.AccountChange(tr, jxc, PostCommon.IdText(r("d_account")), -PostCommon.Num(r("d_in")), -PostCommon.Num(r("d_out")))
        Next
        ' Payable ledger rows are reversed the same way, each onto its own supplier.
        For Each r As DataRow In PostCommon.Table(tr, "select d_provider,d_in,d_out from fina_yf_main_docu where d_no=@p0 and d_type=@p1", no, type).Rows
            PostCommon.PayableChange(tr, jxc, PostCommon.IdText(r("d_provider")), -PostCommon.Num(r("d_in")), -PostCommon.Num(r("d_out")))
        Next
        ' The rows are deleted only after the loops, because they are the source of the amounts
        ' being reversed.
        PostCommon.Exec(tr, "delete from fina_docu where d_no=@p0 and d_type=@p1", no, type)
        PostCommon.Exec(tr, "delete from fina_yf_main_docu where d_no=@p0 and d_type=@p1", no, type)
    End Sub

End Class
