Imports System.IO
Imports System.Windows.Forms
Imports welrono

''' <summary>
''' J03-J12 the till: selling, checkout and receipt, suspend/recall, void, member, promoter,
''' on-account tickets and the two sales queries, through the till's own handlers.
''' </summary>
<Collection("ui")>
Public Class TillTests
    Implements IDisposable
    Private Const Store As String = "c0a80001-0000-4000-8000-000000000003"
    ''' <summary>
    ''' Seed data: 1001 sells at 3.5 (member 3) and 1002 at 8 (member 7), with 100 and 50 in stock.
    ''' Member 8 is in a class priced at d_memberprice with discount 0.9, and holds 100 points. The
    ''' rule for class 01 gives 2 points per 10, with d_alway 0.
    ''' </summary>
    Private Const Seed As String =
        "insert into main_pro_class(d_id,d_no,d_name) values('aaaa0000-0000-4000-8000-000000000001','01','食品');" &
        "insert into main_pro(d_id,d_no,d_name,d_barcode,d_unit,d_class,d_cost,d_saleprice,d_memberprice) values" &
        "('bbbb0000-0000-4000-8000-000000000001','1001','可乐','6901234567890','瓶','aaaa0000-0000-4000-8000-000000000001',2,3.5,3)," &
        "('bbbb0000-0000-4000-8000-000000000002','1002','面包','6909876543210','个','aaaa0000-0000-4000-8000-000000000001',4,8,7);" &
        "insert into store_main(d_store,d_no,d_jxcdate,d_in,d_qm) values('" & Store & "','bbbb0000-0000-4000-8000-000000000001','202612',100,100)," &
        "('" & Store & "','bbbb0000-0000-4000-8000-000000000002','202612',50,50);" &
        "insert into main_jbr(d_id,d_no,d_name) values('dddd0000-0000-4000-8000-000000000001','01','张三');" &
        "insert into main_vip_class(d_id,d_no,d_name,d_price,d_discount,d_isjf) values('cccc0000-0000-4000-8000-000000000001','01','金卡','d_memberprice',0.9,1);" &
        "insert into main_member(d_no,d_name,d_tel,d_class,d_jf,d_startdate,d_enddate) values(8,'李四','13800001111','cccc0000-0000-4000-8000-000000000001',100,'2026-01-01','2099-12-31');" &
        "insert into main_jf_rule(d_no,d_je,d_jf,d_alway) values('aaaa0000-0000-4000-8000-000000000001',10,2,0);"
    ''' <summary>
    ''' Temporary file that stands in as the receipt printer port; Dispose deletes it.
    ''' </summary>
    Private _printer As String = Path.GetTempFileName()

    Public Sub New()
        ResetDb()
        MyDB.ExecData(Seed)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(_printer)
    End Sub

    ''' <summary>Logs in, sets the sale store, two decimals and a receipt template, and opens a till.</summary>
    Private Function OpenTill() As Sale_out
        LogIn("admin", "admin")
        ' These settings override those read at login, so every till test uses the same store, two
        ' decimals, printing, cash drawer and template.
        With MdlMain.P_SaleParam
            .P_storeid = New Guid(Store)
            .P_xs = 2
            .P_pPrint = True
            .P_pUseCashBox = True
            ' The ㊣ marks split the template into head, a part repeated per sold line, and foot.
            ' The receipt assertions show the marks themselves are not printed.
            .P_fPrint = New Dictionary(Of String, String) From {{"1", "NO:[单号]" & vbLf & "㊣[品名*6][数量*3][金额*7]" & vbLf & "㊣TOTAL:[金额] PAID:[实收] CHANGE:[找零]" & vbLf & "[付款方式]"}}
            .P_fPrintKey = 1
        End With
        ' Everything sent to the printer port, the receipt and the drawer bytes alike, is written
        ' to _printer.
        MdlMain.P_PortPrint = New FuncEx.PortWork(_printer, 9600)
        Dim till As New Sale_out()
        ' LoadPro loads the products that Enter then finds by number or barcode.
        Invoke(till, "LoadPro")
        Return till
    End Function

    ''' <summary>Types text into the till's input box and presses Enter, as the till's key handler takes it.</summary>
    Private Sub Enter(till As Sale_out, text As String)
        till.Txt.Text = text
        ' Passes Enter to ProcessCmdKey with an empty Message, the path the till's own key
        ' handling takes.
        Invoke(till, "ProcessCmdKey", New Message(), Keys.Enter)
    End Sub

    ''' <summary>Opens the checkout for the till's ticket, types amounts per account (cash first) and checks out.</summary>
    Private Function Checkout(till As Sale_out, ParamArray amounts() As Double) As saleop_account
        ' The dialog is built for the till's current ticket. Its return and print events are wired
        ' to the till's handlers as the till would wire them.
        Dim frm As New saleop_account(till.P_no)
        AddHandler frm.Evg_Return, Sub() Invoke(till, "Account_Complete")
        AddHandler frm.Evg_GetPrintStr, Sub(s) Invoke(till, "GetPrintStr", s)
        ' The grid makes its rows once the dialog has a window handle.
        Dim h = frm.Handle
        ' amounts(i) goes to pay row i, and accounts appear in their sort order with cash first.
        For i As Integer = 0 To amounts.Length - 1
            frm.Dgv_pay.Rows(i).Cells("d_sum").Value = amounts(i)
        Next
        Invoke(frm, "Account")
        Return frm
    End Function

    Private Function Receipt() As String
        ' The receipt bytes are GBK-encoded, so they are decoded the same way for the text
        ' assertions.
        Return Text.Encoding.GetEncoding("GBK").GetString(File.ReadAllBytes(_printer))
    End Function

    ''' <summary>The first row of a query as numbers.</summary>
    Private Function Nums(sql As String) As Double()
        ' CDbl on each field means a null field would throw, so the queried columns must hold
        ' values.
        Return MyDB.GetDataset(sql).Tables(0).Rows(0).ItemArray.Select(Function(x) CDbl(x)).ToArray()
    End Function

    <Fact>
    Public Sub SellByNumberAndBarcodeChangeLinesAndDelete()
        Dim till = OpenTill()
        Try
            Enter(till, "1001")
            Enter(till, "6909876543210")
            ' AlterQty, AlterPrice and AlterDiscount act on the current line, which is 1002 just
            ' after it was entered.
            Invoke(till, "AlterQty", 3)
            Invoke(till, "AlterPrice", 7.5)
            Invoke(till, "AlterDiscount", 0.9)
            Enter(till, "1001")
            Answer(DialogResult.Yes)
            Invoke(till, "Tdel2_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"确定要删除第【3】行？"}, Messages)
            ' Tdel2 deletes the current line, the third one (1001 entered again). The total is
            ' then 3.5 + 20.25 = 23.75.
            Assert.Equal({"23.75", "3.75"}, {till.Lb_sum.Text, till.Lb_discountje.Text})
            Dim dt = MyDB.GetDataset("select d_prono,d_qty,d_price,d_discount,d_je,d_discountje from sale_docu_temp where d_no=@p0 order by d_item", "", Nothing, {New SQLite.SQLiteParameter("@p0", till.P_no)}).Tables(0)
            Assert.Equal(2, dt.Rows.Count)
            Assert.Equal({"1001", 1.0, 3.5, 1.0, 3.5, 0.0}, dt.Rows(0).ItemArray)
            ' 3 × 7.5 × 0.9 = 20.25. d_discountje is measured from the product's price of 8: 3 × 8
            ' − 20.25 = 3.75.
            Assert.Equal({"1002", 3.0, 7.5, 0.9, 20.25, 3.75}, dt.Rows(1).ItemArray)
            Assert.Equal(23.75, CDbl(Scalar("select p_sum from sale_main_temp where p_no=@p0", till.P_no)))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub HandledShortcutDoesNotReachTheInputBox()
        Dim till = OpenTill()
        Try
            ' Ctrl+G opens the on-account list, closed here at once. A key the till reports as
            ' handled goes no further; under Mono an unhandled Ctrl+G reaches the input box as "g".
            Dim t As New Timer With {.Interval = 100, .Enabled = True}
            AddHandler t.Tick, Sub() Application.OpenForms.OfType(Of saleop_getpay)().ToList().ForEach(Sub(f) f.Close())
            ' ProcessCmdKey returns True when the till has handled the key.
            Assert.True(CBool(Invoke(till, "ProcessCmdKey", New Message(), Keys.Control Or Keys.G)))
            t.Dispose()
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub QuantityZeroIsRefused()
        Answer()
        ' Evg_Return carries the quantity the user accepted. got stays −1 until the event is
        ' raised.
        Dim frm As New saleop_qty(1)
        Dim got As Integer = -1
        AddHandler frm.Evg_Return, Sub(q) got = q
        frm.Nud_qty.Text = "0"
        ' A quantity of 0 raises the message and no event. The later 3 is passed on.
        Invoke(frm, "Button1_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"输入无效！"}, Messages)
        Assert.Equal(-1, got)
        ' The corrected number is taken.
        frm.Nud_qty.Text = "3"
        Invoke(frm, "Button1_Click", Nothing, EventArgs.Empty)
        Assert.Equal(3, got)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DiscountIsTypedAsPercent()
        Dim frm As New saleop_discount(1)
        ' The percent typed is read back as a factor: 98 gives 0.98.
        frm.Txt_discount.Text = "98"
        Assert.Equal(0.98, frm.P_discount, 6)
        ' Text that is not a number counts as no discount at all, a factor of 1.
        frm.Txt_discount.Text = "x"
        Assert.Equal(1.0, frm.P_discount)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub CashCheckoutGivesChangePrintsAndPosts()
        Dim till = OpenTill()
        Try
            Enter(till, "1001")
            Enter(till, "1002")
            Invoke(till, "AlterQty", 3)
            Dim no As String = till.P_no
            Answer()
            ' 3.5 + 3 × 8 = 27.5 against 50 paid in cash, which gives 22.50 change.
            Checkout(till, 50)
            Assert.Empty(Messages)
            ' The till starts a new ticket.
            Assert.Equal(0, till.BindingSource1.Count)
            Assert.Equal(0, till.P_action)
            Assert.Equal(27.5, CDbl(Scalar("select p_sum from sale_main where p_no=@p0", no)))
            ' The payment row records the 27.5 taken, not the 50 handed over, and the balance left
            ' on the ticket is 0.
            Assert.Equal(27.5, CDbl(Scalar("select d_sum from sale_pay where d_no=@p0", no)))
            Assert.Equal(0.0, CDbl(Scalar("select d_ye from sale_main_post where d_no=@p0", no)))
            ' 50 − 3 = 47 of 1002 remain after posting.
            Assert.Equal(47.0, CDbl(Scalar("select d_qm from store_main where d_no='bbbb0000-0000-4000-8000-000000000002'")))
            ' After posting, the held ticket has left the temporary tables.
            Assert.Equal(0L, Scalar("select count(*) from sale_main_temp"))
            Dim r As String = Receipt()
            Assert.StartsWith("NO:" & no & vbLf & "可乐", r)
            Assert.Contains("面包", r)
            Assert.Contains("TOTAL:27.50 PAID:50.00 CHANGE:22.50" & vbLf & "现金:27.50", r)
            ' The cash drawer opens after the receipt; F8 prints the same receipt again.
            Dim b() As Byte = File.ReadAllBytes(_printer)
            ' The five bytes written after the receipt text are the drawer command.
            Assert.Equal(New Byte() {27, 112, 0, 60, 255}, b.Skip(b.Length - 5).ToArray())
            File.WriteAllText(_printer, "")
            Invoke(till, "ToolStripButton16_Click", Nothing, EventArgs.Empty)
            ' The reprint writes exactly the receipt bytes again, without the drawer bytes.
            Assert.Equal(b.Take(b.Length - 5).ToArray(), File.ReadAllBytes(_printer))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub CheckoutRefusesNegativeAndChangeBeyondCash()
        ' A second active account after cash gives the pay grid a second row.
        MyDB.ExecData("insert into main_count(d_id,d_no,d_name,d_sort,d_wastion,d_enable) values('eeee0000-0000-4000-8000-000000000001','02','银行卡',2,1,1)")
        Dim till = OpenTill()
        Try
            Enter(till, "1002")
            Answer()
            ' −1 in cash is refused before anything else is checked.
            Dim frm = Checkout(till, -1, 9)
            Assert.Equal({"收款金额不能为负数！"}, Messages)
            frm.Dgv_pay.Rows(0).Cells("d_sum").Value = 0
            frm.Dgv_pay.Rows(1).Cells("d_sum").Value = 10
            Answer()
            Invoke(frm, "Account")
            ' 0 in cash plus 10 by card on an 8 ticket would give 2 change, more than the 0 cash
            ' taken, so it is refused and no sale is posted.
            Assert.Equal({"找零金额不能大于现金收款金额！"}, Messages)
            Assert.Equal(0L, Scalar("select count(*) from sale_main"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SuspendRecallAndVoid()
        Dim till = OpenTill()
        Try
            Enter(till, "1001")
            Dim first As String = till.P_no
            ' Ticket numbers are made of the time to the second.
            Threading.Thread.Sleep(1000)
            ' PostOrder suspends the ticket and starts an empty one with a new number.
            Invoke(till, "PostOrder")
            Assert.NotEqual(first, till.P_no)
            Assert.Equal(0, till.BindingSource1.Count)
            Enter(till, "1002")
            Dim second As String = till.P_no
            ' GetOrder recalls the suspended ticket by number, lines included. The second ticket
            ' stays held.
            Invoke(till, "GetOrder", first)
            Assert.Equal(first, till.P_no)
            Assert.Equal("1001", CType(till.BindingSource1(0), DataRowView)("d_prono"))
            Answer(DialogResult.Yes)
            Invoke(till, "ToolStripButton15_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"确定要作废该单？"}, Messages)
            ' Voiding removes only the lines of the recalled ticket; the other held ticket is
            ' untouched.
            Assert.Equal(0L, Scalar("select count(*) from sale_docu_temp where d_no=@p0", first))
            Assert.Equal(1L, Scalar("select count(*) from sale_main_temp where p_no=@p0", second))
            ' Deleting a recalled ticket's only line is saved.
            Invoke(till, "GetOrder", second)
            Answer(DialogResult.Yes)
            Invoke(till, "Tdel2_Click", Nothing, EventArgs.Empty)
            Assert.Equal(0L, Scalar("select count(*) from sale_docu_temp where d_no=@p0", second))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub MemberPriceDiscountPointsAndPromoter()
        Dim till = OpenTill()
        Try
            Enter(till, "1001")
            Enter(till, "1002")
            ' The member is found by phone number, and their class discount 0.9 appears on the
            ' till.
            Invoke(till, "AlterMem", "13800001111")
            Assert.Equal("0.9", till.Lb_memdiscount.Text)
            Invoke(till, "AlterQty", 5)
            Invoke(till, "AlterCx", New Guid("dddd0000-0000-4000-8000-000000000001"), "张三")
            ' Member price × member discount; 2 points per full 10 of the line amount.
            Assert.Equal({3.0, 0.9, 2.7, 0.0}, Nums("select d_price,d_discount,d_je,d_jf from sale_docu_temp where d_item=1"))
            Assert.Equal({7.0, 0.9, 31.5, 6.0}, Nums("select d_price,d_discount,d_je,d_jf from sale_docu_temp where d_item=2"))
            Assert.Equal("dddd0000-0000-4000-8000-000000000001", Scalar("select p_jbr from sale_main_temp").ToString)
            ' 2.7 + 31.5 = 34.2 is paid exactly, and the member's points grow from 100 to 106.
            Checkout(till, 34.2)
            Assert.Equal(106.0, CDbl(Scalar("select d_jf from main_member where d_no=8")))
            Assert.Equal("张三", Scalar("select d_jbrname from v_rep_sale_docu limit 1"))
            ' An empty entry removes the member: standard price, no discount, no points.
            Enter(till, "1002")
            ' The member is found by number 8 and then cleared with an empty entry, which puts the
            ' new ticket's 1002 line back to 8.
            Invoke(till, "AlterMem", "8")
            Invoke(till, "AlterMem", "")
            Assert.Equal("1", till.Lb_memdiscount.Text)
            Assert.Equal({8.0, 1.0, 8.0, 0.0}, Nums("select d_price,d_discount,d_je,d_jf from sale_docu_temp"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PromotionalLineEarnsNoPointsUnlessRuleSaysAlways()
        Dim till = OpenTill()
        Try
            Invoke(till, "AlterMem", "8")
            Dim cls As New Guid("aaaa0000-0000-4000-8000-000000000001")
            ' GetJf(class, amount, promotional): 57.5 has five full tens, and 5 × 2 = 10 points.
            Assert.Equal(10, Invoke(till, "GetJf", cls, 57.5, False))
            ' A promotional line earns nothing while the rule's d_alway is 0.
            Assert.Equal(0, Invoke(till, "GetJf", cls, 57.5, True))
            MyDB.ExecData("update main_jf_rule set d_alway=1")
            ' With d_alway set to 1, the same promotional amount earns the full 10 points.
            Assert.Equal(10, Invoke(till, "GetJf", cls, 57.5, True))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub OnAccountTicketIsPaidLater()
        Dim till = OpenTill()
        Try
            Enter(till, "1002")
            Dim no As String = till.P_no
            Answer(DialogResult.Yes)
            ' Paying 5 on an 8 ticket asks whether to put the 3.00 shortfall on account. Answering
            ' Yes posts it.
            Checkout(till, 5)
            Assert.Equal({"实收金额不足，差额3.00将挂账，确定要结账吗？"}, Messages)
            Assert.Equal(3.0, CDbl(Scalar("select d_ye from sale_main_post where d_no=@p0", no)))
            ' GetPayOrder loads the posted ticket in on-account mode, P_action 2, showing the
            ' balance of 3.
            Invoke(till, "GetPayOrder", no)
            Assert.Equal(2, till.P_action)
            Assert.Equal("3", till.Lb_ysye.Text)
            Answer()
            ' Changing quantities is refused in this mode.
            Invoke(till, "Tqty_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"当前为挂账单据，不允许该操作，如要销售，请重新开单！"}, Messages)
            Answer()
            ' Paying the remaining 3 settles the ticket: 8 paid, 0 left, and two payment rows in
            ' all.
            Checkout(till, 3)
            Assert.Empty(Messages)
            Assert.Equal({8.0, 0.0}, Nums("select d_ss,d_ye from sale_main_post"))
            Assert.Equal(2L, Scalar("select count(*) from sale_pay where d_no=@p0", no))
            ' 50 − 1 = 49, so the stock was taken once, at the first checkout, and not again when
            ' the balance was paid.
            Assert.Equal(49.0, CDbl(Scalar("select d_qm from store_main where d_no='bbbb0000-0000-4000-8000-000000000002'")))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SalesDetailAndPaymentQueriesShowTheSale()
        Dim till = OpenTill()
        Try
            Enter(till, "1002")
            ' Paying 10 on the 8 ticket completes the sale for both queries below.
            Checkout(till, 10)
            Dim m = Application.OpenForms.OfType(Of Main)().First()
            Dim rep As New sale_rep_docu
            MdlMain.P_funDb.MdiOpenWin(rep, m)
            Pump(100)
            Invoke(rep, "Button1_Click", Nothing, EventArgs.Empty)
            Pump(100)
            ' Two rows: the sold line and the row after it.
            Assert.Equal(2, rep.Dgv_main.Rows.Count)
            Assert.Equal("面包", rep.Dgv_main.Rows(0).Cells("d_proname").FormattedValue)
            MyDB.ExecData("insert into main_count(d_id,d_no,d_name,d_sort,d_wastion,d_enable) values('eeee0000-0000-4000-8000-000000000001','02','银行卡',2,1,1)")
            Dim pay As New sale_paylist
            MdlMain.P_funDb.MdiOpenWin(pay, m)
            Pump(100)
            ' A picked account the user has emptied again no longer filters.
            pay.Lcb_account.Focus()
            ' Typing 银行 and pressing Enter picks the card account. The text is then emptied again
            ' before searching.
            pay.Lcb_account.Txt.Text = "银行"
            Assert.True(pay.Lcb_account.HandleKey(Keys.Enter))
            pay.Lcb_account.Txt.Text = ""
            Invoke(pay, "T_Search")
            Pump(100)
            ' The search is not filtered to the card account: it shows the 8 paid in cash and a 合计
            ' row.
            Assert.Equal(2, pay.Dgv_main.Rows.Count)
            Assert.Equal(8.0, CDbl(pay.Dgv_main.Rows(0).Cells("d_sum").Value))
            Assert.Equal("合计：", pay.Dgv_main.Rows(1).Cells("d_no").FormattedValue)
        Finally
            CloseAll()
        End Try
    End Sub
End Class
