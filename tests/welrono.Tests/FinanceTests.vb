Imports System.Windows.Forms
Imports welrono

''' <summary>
''' J17-J21 and J40: purchase payment, payables and supplier ledger, expense and income vouchers,
''' account summary and ledger, period carry-over, through the finance forms' own code.
''' </summary>
<Collection("ui")>
Public Class FinanceTests
    Private Const Supplier As String = "aaaa0000-0000-4000-8000-000000000001"
    ''' <summary>
    ''' Unlike Supplier, Rent and Other, this id is not inserted by the constructor. The forms only
    ''' pick it as the account.
    ''' </summary>
    Private Const Cash As String = "c0a80001-0000-4000-8000-000000000002"
    Private Const Rent As String = "aaaa0000-0000-4000-8000-000000000003"
    Private Const Other As String = "aaaa0000-0000-4000-8000-000000000004"

    Public Sub New()
        ResetDb()
        ' A supplier, a product and an approved purchase-in of 10 x 10 = 100 from it.
        MyDB.ExecData("insert into main_company(d_id,d_no,d_name,d_type) values('" & Supplier & "','S01','华东',0);" &
            "insert into main_pro(d_id,d_no,d_name,d_unit) values('aaaa0000-0000-4000-8000-000000000002','P01','钢笔','支');" &
            "insert into main_count_item(d_id,d_no,d_name,d_sort) values('" & Rent & "','01','房租',1),('" & Other & "','02','其它收入',2);" &
            "insert into store_in_main(p_no,p_type,p_jxcdate,p_item,p_date,p_provider,p_qty,p_sum,p_post) select 'JH1','3765427a-6a46-4a31-b2ae-878481937526',d_jxcdate,1,date(d_jxcbegin),'" & Supplier & "',10,100,0 from sys_con;" &
            "insert into store_in_docu(d_no,d_item1,d_store,d_pro,d_unit,d_qty,d_price,d_discount,d_sum) values('JH1',1,'c0a80001-0000-4000-8000-000000000003','aaaa0000-0000-4000-8000-000000000002','支',10,10,1,100)")
        ' Post with True approves JH1, and False unapproves it, as the last test shows. Approval
        ' creates the 100 payable that the payment tests draw on.
        Db.Sqlite3.CPubBuy.BuyIn.Post("JH1", "59873f12-57ab-4947-ba93-bb45c81b9bb4", True)
    End Sub

    Private Shared Sub Pick(lcb As MyCtl.Lcb_DataGridView, id As String, name As String)
        ' Sets both the lookup box's value, as a Guid parsed from id, and its shown text.
        lcb.Value = New Guid(id)
        lcb.Text = name
    End Sub

    ''' <summary>Column values of a grid's rows, as the user reads them.</summary>
    Private Shared Function Col(dgv As DataGridView, name As String) As String()
        ' A DBNull cell becomes an empty string. Any other value is joined with "" to give text,
        ' so a Double 100 reads as "100".
        Return dgv.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(If(IsDBNull(r.Cells(name).Value), "", r.Cells(name).Value & ""))).ToArray()
    End Function

    ''' <summary>Adds a payment of 60 on JH1 through 选单 and saves it; returns the document form.</summary>
    Private Function Pay(m As Form, lst As cw_buy_main) As cw_buy_docu
        ' The steps run in this order: the list's add opens the card, the supplier and account are
        ' picked, then 选单 opens the picker.
        P_funDb.MdiOpenWin(lst, m)
        Invoke(lst, "T_Add")
        Dim d = Application.OpenForms.OfType(Of cw_buy_docu)().Last()
        Pick(d.Lcb_provider, Supplier, "华东")
        Pick(d.Lcb_account, Cash, "现金")
        Invoke(d, "T_ChkOrder")
        Dim sel = Application.OpenForms.OfType(Of cw_buy_select)().Last()
        ' The picker's query button is invoked with no sender and EventArgs.Empty, as a click
        ' would be. d_ye is the unpaid 100 of JH1.
        Invoke(sel, "Button1_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"JH1"}, Col(sel.Dgv_main, "d_no"))
        Assert.Equal({"100"}, Col(sel.Dgv_main, "d_ye"))
        sel.Dgv_main.Rows(0).Selected = True
        Invoke(sel, "T_Ok")
        ' The picked line offers what is unpaid; part of it is paid.
        Assert.Equal({"100"}, Col(d.Dgv_main, "d_sum"))
        ' Overwriting the offered 100 with 60 leaves 40 unpaid once the payment is approved.
        d.Dgv_main.Rows(0).Cells("d_sum").Value = 60
        Invoke(d, "T_Save")
        Return d
    End Function

    <Fact>
    Public Sub PaymentPaysPartAndPayablesAndLedgerShowTheRest()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim lst As New cw_buy_main
            Dim d = Pay(m, lst)
            Assert.Empty(Messages)
            ' The saved payment gets a number starting with FK.
            Assert.Equal("FK", d.Txt_no.Text.Substring(0, 2))
            Answer(DialogResult.Yes)
            Invoke(d, "T_Check")
            Assert.Equal({"确定要审核单据【" & d.Txt_no.Text & "】吗？"}, Messages)
            Assert.Equal(True, Scalar("select p_post from fina_fk_main"))
            Answer()

            ' 选单's status narrows the list: JH1 is now partly settled (index 2), not unsettled (1).
            Invoke(lst, "T_Add")
            Invoke(Application.OpenForms.OfType(Of cw_buy_docu)().Last(), "T_ChkOrder")
            Dim sel = Application.OpenForms.OfType(Of cw_buy_select)().Last()
            For Each s In {1, 2}
                sel.Cbb_jsstate.SelectedIndex = s
                Invoke(sel, "Button1_Click", Nothing, EventArgs.Empty)
                ' With index 1 the list is empty. With index 2 only JH1 is listed.
                Assert.Equal(If(s = 2, {"JH1"}, New String() {}), Col(sel.Dgv_main, "d_no"))
            Next

            Dim yf As New cw_yf_main
            P_funDb.MdiOpenWin(yf, m)
            ' The payables query shows one supplier row plus the total row: 100 in, 60 out, and
            ' 100 - 60 = 40 at the close.
            Invoke(yf, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"华东", "总计："}, Col(yf.Dgv_main, "d_name"))
            Assert.Equal({"100", "100"}, Col(yf.Dgv_main, "d_in"))
            Assert.Equal({"60", "60"}, Col(yf.Dgv_main, "d_out"))
            Assert.Equal({"40", "40"}, Col(yf.Dgv_main, "d_qm"))

            ' Double-click opens the supplier's ledger: opening row, the two documents, total.
            Invoke(yf, "T_Look")
            Dim led = Application.OpenForms.OfType(Of cw_yf_docu)().Last()
            Dim nos = Col(led.Dgv_main, "d_no")
            Assert.Equal(4, nos.Length)
            ' The two middle rows are sorted so the purchase comes before the payment, whatever
            ' order the ledger used.
            Assert.Equal({"JH1", d.Txt_no.Text}, nos.Skip(1).Take(2).OrderBy(Function(x) x.Substring(0, 2) <> "JH").ToArray())
            Dim qm = Col(led.Dgv_main, "d_qm")
            ' The closing column is 0 on the opening row, 40 after both documents, and 40 in the
            ' total row. Row 1 is not checked.
            Assert.Equal({"0", "40", "40"}, {qm(0), qm(2), qm(3)})
            Assert.Empty(Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub UnapprovedPaymentLeavesThePurchaseUnpaid()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' Only approval lowers the payable, so after an unapproved payment the picker and the
            ' picked line both offer 100 again.
            Dim lst As New cw_buy_main
            Pay(m, lst)
            ' The second Pay repeats the picker and line checks for 100. Those checks would fail
            ' if the unapproved first payment had lowered the payable.
            Pay(m, lst)
            Assert.Empty(Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub DocumentWindowsShowTheirWholeToolbar()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            For Each lst As Fmain In {New cw_buy_main, New cw_out_main}
                P_funDb.MdiOpenWin(lst, m)
                Invoke(lst, "T_Add")
                ' A new card is taken to be the last open form. None of its toolbar items may be
                ' pushed into the overflow.
                Dim d = Application.OpenForms.Cast(Of Form).Last()
                Dim ts = CType(d.Controls.Find("W_ToolStrip1", True)(0), ToolStrip)
                Assert.DoesNotContain(ts.Items.Cast(Of ToolStripItem), Function(i) i.Placement = ToolStripItemPlacement.Overflow)
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PaymentRefusalsAndUnapproval()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim lst As New cw_buy_main
            P_funDb.MdiOpenWin(lst, m)
            Invoke(lst, "T_Add")
            Dim d = Application.OpenForms.OfType(Of cw_buy_docu)().Last()
            Invoke(d, "T_Save")
            Pick(d.Lcb_provider, Supplier, "华东")
            Invoke(d, "T_Save")
            Pick(d.Lcb_account, Cash, "现金")
            Invoke(d, "T_Save")
            ' Each save fills in one more field than the one before it, so each adds one refusal,
            ' in order, and no row is written.
            Assert.Equal({"请选择供应商！", "请选择账户！", "未有付款明细，请先选单！"}, Messages)
            Assert.Equal(0L, Scalar("select count(*) from fina_fk_main"))
            d.P_IsDataChange = False
            d.Close()

            Dim no = Pay(m, lst).Txt_no.Text
            ' From the list: approve, approve again, then unapprove gives the payable back.
            lst.Dgv_main.CurrentCell = lst.Dgv_main(0, 0)
            ' The four answers line up with the four messages asserted below: Yes to approve, Yes
            ' to the second approval, OK to the already-approved notice, and Yes to unapprove.
            Answer(DialogResult.Yes, DialogResult.Yes, DialogResult.OK, DialogResult.Yes)
            Invoke(lst, "T_Check")
            Invoke(lst, "T_Check")
            ' After approval the payable closes at 100 - 60 = 40. Unapproving restores it to 100
            ' and leaves the account total at 0 with no ledger rows.
            Assert.Equal(40.0, Scalar("select d_qm from fina_yf_main"))
            Invoke(lst, "T_ReCheck")
            Assert.Equal({"确定要审核单据【" & no & "】吗？", "确定要审核单据【" & no & "】吗？", "该单据已经审核！", "确定要反审单据【" & no & "】吗？"}, Messages)
            Assert.Equal(100.0, Scalar("select d_qm from fina_yf_main"))
            Assert.Equal(0.0, Scalar("select d_qm from fina_main"))
            Assert.Equal(0L, Scalar("select count(*) from fina_docu"))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>Adds a voucher through a list's 添加, saves and approves it from the list.</summary>
    Private Sub Voucher(m As Form, lst As Fmain, item As String, name As String, sum As String)
        P_funDb.MdiOpenWin(lst, m)
        Invoke(lst, "T_Add")
        ' Both the expense list and the income list open this same card class.
        Dim d = Application.OpenForms.OfType(Of cw_out_docu)().Last()
        Pick(d.Lcb_account, Cash, "现金")
        Pick(d.Lcb_item, item, name)
        d.Txt_sum.Text = sum
        Invoke(d, "T_Save")
        d.Close()
        Dim grid = CType(lst.Controls.Find("Dgv_main", True)(0), DataGridView)
        ' Approval is done from the list's first row, after the card has been closed.
        grid.CurrentCell = grid(0, 0)
        Answer(DialogResult.Yes)
        Invoke(lst, "T_Check")
    End Sub

    <Fact>
    Public Sub ExpenseAndIncomeVouchersMoveTheAccount()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Voucher(m, New cw_out_main, Rent, "房租", "30")
            Voucher(m, New cw_in_main, Other, "其它收入", "200")
            ' Only approved documents are counted, and their prefixes come out in number order.
            Assert.Equal("SR,ZC", Scalar("select group_concat(substr(p_no,1,2)) from (select p_no from fina_order_main where p_post=1 order by p_no)"))

            Answer()
            Dim acc As New cw_account_main
            P_funDb.MdiOpenWin(acc, m)
            ' The account summary is bound directly: 200 in, 30 out, so 200 - 30 = 170 at the
            ' close.
            Invoke(acc, "BindData")
            Assert.Equal({"现金", "总计："}, Col(acc.Dgv_main, "d_name"))
            Assert.Equal({"200", "200"}, Col(acc.Dgv_main, "d_in"))
            Assert.Equal({"30", "30"}, Col(acc.Dgv_main, "d_out"))
            Assert.Equal({"170", "170"}, Col(acc.Dgv_main, "d_qm"))

            acc.Dgv_main.CurrentCell = acc.Dgv_main(0, 0)
            Invoke(acc, "T_Look")
            Dim led = Application.OpenForms.OfType(Of cw_account_docu)().Last()
            Dim qm = Col(led.Dgv_main, "d_qm")
            ' In the account's ledger, the opening row is 0, the row after both vouchers is 170,
            ' and the total row is 170.
            Assert.Equal({"0", "170", "170"}, {qm(0), qm(2), qm(3)})
            Assert.Empty(Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub QueriesNeedPeriodAccountAndSupplier()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim yf As New cw_yf_main
            P_funDb.MdiOpenWin(yf, m)
            ' With the period cleared, both summaries refuse to query. The two ledgers are created
            ' without being opened and have no account or supplier, so they refuse as well.
            yf.Lcb_jxcdate.Value = ""
            Invoke(yf, "Button1_Click", Nothing, EventArgs.Empty)
            Dim acc As New cw_account_main
            P_funDb.MdiOpenWin(acc, m)
            acc.Lcb_jxcdate.Value = ""
            Invoke(acc, "BindData")
            Dim led As New cw_account_docu
            led.BindData()
            Dim yl As New cw_yf_docu
            yl.BindData()
            Assert.Equal({"请选择进销存期间！", "请选择进销存期间！", "请选择账户！", "请选择供应商！"}, Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub CarryOverMovesThePeriodWithClosingAsOpening()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim lst As New cw_buy_main
            Dim no = Pay(m, lst).Txt_no.Text
            ' The payment is approved directly, so its 60 has moved both the payable and the
            ' account before the carry-over.
            Db.Sqlite3.CPubCw.CwBuy.Post(no, MdlMain.P_userinfo.UsrId, True)
            Dim jxc = CStr(Scalar("select d_jxcdate from sys_con"))
            Dim nextBegin = CDate(Scalar("select d_jxcend from sys_con")).AddDays(1)

            ' What 系统转结 runs after its confirmation (its Application.Restart is left out).
            MdlMain.P_func.SetSysNextJxc()

            ' The new period code is the year and month of the day after the old period's end. The
            ' old period is recorded in main_jxc.
            Assert.Equal(nextBegin.ToString("yyyyMM"), Scalar("select d_jxcdate from sys_con"))
            Assert.Equal(nextBegin, CDate(Scalar("select d_jxcbegin from sys_con")))
            Assert.Equal(jxc, Scalar("select d_no from main_jxc"))
            ' Each balance opens the new period with the old one's closing amount.
            For Each t In {"fina_main|fin_main_history|-60", "fina_yf_main|fina_yf_main_history|40", "store_main|store_main_history|10"}
                Dim p = t.Split("|"c)
                Assert.Equal(CDbl(p(2)), Scalar("select d_qm from " & p(1) & " where d_jxcdate=@p0", jxc))
                Assert.Equal(CDbl(p(2)), Scalar("select d_qc from " & p(0)))
                Assert.Equal(CDbl(p(2)), Scalar("select d_qm from " & p(0)))
                ' The new period has no movements yet, so its in and out amounts sum to zero.
                Assert.Equal(0.0, Scalar("select d_in+d_out from " & p(0)))
            Next
            ' A document of the closed period can no longer be unapproved.
            Dim ex = Assert.Throws(Of Exception)(Sub() Db.Sqlite3.CPubCw.CwBuy.Post(no, MdlMain.P_userinfo.UsrId, False))
            Assert.Equal("该单据所在的进销存期间已经结转，不允许反审！", ex.Message)
        Finally
            CloseAll()
        End Try
    End Sub
End Class
