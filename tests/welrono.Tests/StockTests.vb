Imports System.Data.SQLite
Imports System.Windows.Forms

''' <summary>
''' J22 stock query and item ledger, J23 stocktake: opened from the main map's buttons, after a
''' purchase approved by CPubBuy.BuyIn.Post and a till sale paid through saleop_account.
''' </summary>
<Collection("ui")>
Public Class StockTests
    ''' <summary>
    ''' Store id that every purchase line, sale line, ledger read and stocktake in these tests uses.
    ''' </summary>
    Private Const Store As String = "c0a80001-0000-4000-8000-000000000003"

    Public Sub New()
        ResetDb()
    End Sub

    <Fact>
    Public Sub QueryShowsWhatIsLeftAndTheLedgerRunsThroughIt()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' Buying 10 and selling 3 leaves 7 of the one product on hand.
            BuyAndSell("P001", 10, 3)
            Dim q = Open(Of welrono.store_kc_main)(m, "SimpleButton2_Click")
            Invoke(q, "Button1_Click", Nothing, EventArgs.Empty)
            ' The query grid ends with a totals row, so each column gives two entries. With a
            ' single product the totals equal that product's row.
            Assert.Equal({"测试商品", "总计："}, Texts(q.Dgv_main, "d_proname"))
            Assert.Equal({10.0, 10.0}, Nums(q.Dgv_main, "d_in"))
            Assert.Equal({3.0, 3.0}, Nums(q.Dgv_main, "d_out"))
            Assert.Equal({7.0, 7.0}, Nums(q.Dgv_main, "d_qm"))

            ' A double-click on the product opens its ledger.
            q.Dgv_main.CurrentCell = q.Dgv_main.Rows(0).Cells(0)
            ' The event arguments are column 0 and row 0, which match the current cell set just
            ' above.
            Invoke(q, "Dgv_main_CellDoubleClick", q.Dgv_main, New DataGridViewCellEventArgs(0, 0))
            Dim d = Application.OpenForms.OfType(Of welrono.store_kc_docu)().Single()
            ' The ledger opens with a brought-forward line and closes with a totals line. Between
            ' them the movements appear in time order.
            Assert.Equal({"期初库存", "JH1", "XS1", "总计："}, Texts(d.Dgv_main, "d_no"))
            Assert.Equal({"", "进货单", "销售单", ""}, Texts(d.Dgv_main, "d_typename"))
            ' d_qm is the running balance: 0, then +10 gives 10, then −3 gives 7. The totals line
            ' repeats the final 7.
            Assert.Equal({0.0, 10.0, 7.0, 7.0}, Nums(d.Dgv_main, "d_qm"))
            Assert.Empty(Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub LedgerRunsFromTheOpeningQuantity()
        Answer()
        LogIn("admin", "admin")
        Try
            Dim pro = BuyAndSell("P001", 10, 3)
            ' Brought forward from the last period: 4 on hand at its start.
            MyDB.ExecData("update store_main set d_qc=4,d_qm=d_qm+4")
            ' Counting 12 against 11 on hand posts a 盘点调整 line of +1 at a cost of 5.
            CPubStore.PanDian.Post(New Guid(Store), New Guid(pro), 12, 5, P_userinfo.UsrId)
            Dim d As New welrono.store_kc_docu()
            d.P_store = Store
            d.P_jxcdate = P_sysconfig.P_jxcdate
            d.P_pro = pro
            ' BindData is called directly on a form that was never shown, so P_store, P_jxcdate
            ' and P_pro must be set before it.
            d.BindData()
            Assert.Equal({"期初库存", "JH1", "XS1", "盘点调整", "总计："}, Texts(d.Dgv_main, "d_no"))
            ' Running balance: 4, +10 gives 14, −3 gives 11, +1 from the count gives 12. The
            ' totals line counts the adjustment as stock in: 10 + 1 = 11 in against 3 out.
            Assert.Equal({4.0, 14.0, 11.0, 12.0, 12.0}, Nums(d.Dgv_main, "d_qm"))
            Assert.Equal(11.0, Nums(d.Dgv_main, "d_in")(4))
            Assert.Equal(3.0, Nums(d.Dgv_main, "d_out")(4))

            ' Without a product no ledger is read.
            Dim e As New welrono.store_kc_docu()
            e.P_store = Store
            e.P_jxcdate = P_sysconfig.P_jxcdate
            Answer()
            ' With P_pro unset, BindData only reports the missing product. The fresh Answer just
            ' above makes that report the only message.
            e.BindData()
            Assert.Equal({"请选择货品！"}, Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StocktakeSetsTheCountAndCost()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim pro = BuyAndSell("P001", 10, 3)
            Dim f = Open(Of welrono.store_kc_pandian)(m, "SimpleButton17_Click")
            ' Picking a store and then a product fills the on-hand label from the stock row and
            ' the cost box with the purchase price of 5, shown to two decimals.
            Pick(f, f.Lcb_store, "LcbStore_GetDataEvent", 0)
            Pick(f, f.Lcb_pro, "LcbPro_GetDataEvent", 0)
            Assert.Equal("7", f.Lb_qm.Text)
            Assert.Equal("5.00", f.Txt_cost.Text)
            f.Txt_qty.Text = "5"
            f.Txt_cost.Text = "6.5"
            ' The count of 5 and cost of 6.5 are saved. Afterwards the label shows the new on-hand
            ' figure, and the grid lists the count made by the logged-in user.
            Invoke(f, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Messages)
            Assert.Equal("5", f.Lb_qm.Text)
            Assert.Equal({"测试商品"}, Texts(f.Dgv_main, "d_proname"))
            Assert.Equal({7.0}, Nums(f.Dgv_main, "d_qm"))
            Assert.Equal({5.0}, Nums(f.Dgv_main, "d_qty"))
            ' d_diff is the counted quantity minus what was on hand: 5 − 7 = −2.
            Assert.Equal({-2.0}, Nums(f.Dgv_main, "d_diff"))
            Assert.Equal({"系统管理员"}, Texts(f.Dgv_main, "d_inputname"))
            ' The cost typed at the count is written back to the product itself.
            Assert.Equal(6.5, CDbl(Scalar("select d_cost from main_pro where d_id=@p0", pro)))

            Dim q = Open(Of welrono.store_kc_main)(m, "SimpleButton2_Click")
            Invoke(q, "Button1_Click", Nothing, EventArgs.Empty)
            ' The stock query now shows the counted 5, both on the product row and in the totals.
            Assert.Equal({5.0, 5.0}, Nums(q.Dgv_main, "d_qm"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StocktakeRefusesMissingChoicesAndNumbers()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' P002 has no store_main row, so it stands for a product that was never stocked.
            MyDB.ExecData("insert into main_pro(d_no,d_name) values('P002','新商品')")
            Dim f = Open(Of welrono.store_kc_pandian)(m, "SimpleButton17_Click")
            ' Each call fills both boxes, calls Answer afresh and presses save, then expects
            ' exactly the one given message.
            Dim save = Sub(qty As String, cost As String, expect As String)
                           f.Txt_qty.Text = qty
                           f.Txt_cost.Text = cost
                           Answer()
                           Invoke(f, "Button1_Click", Nothing, EventArgs.Empty)
                           Assert.Equal({expect}, Messages)
                       End Sub
            ' The calls follow the order the checks run in: store, product, empty quantity,
            ' non-numeric quantity, then cost.
            save("5", "2", "请先选择盘点的仓库！")
            Pick(f, f.Lcb_store, "LcbStore_GetDataEvent", 0)
            save("5", "2", "请选择要盘点的货品！")
            Pick(f, f.Lcb_pro, "LcbPro_GetDataEvent", 0)
            ' A product never stocked here: none on hand and no cost yet.
            Assert.Equal("0", f.Lb_qm.Text)
            Assert.Equal("0.00", f.Txt_cost.Text)
            ' Picking P002 shows 0 on hand and 0.00 cost, and the quantity and cost checks are
            ' then tried one at a time.
            save("", "2", "请输入实盘数量！")
            save("五", "2", "请输入正确的实盘数量！")
            save("5", "", "当前成本错误，请输入正确的成本！")
            ' None of the refused attempts wrote a count row.
            Assert.Equal(0L, Scalar("select count(*) from store_pandian"))

            ' The first count books the whole quantity in.
            f.Txt_qty.Text = "5"
            f.Txt_cost.Text = "2"
            Answer()
            Invoke(f, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Messages)
            Assert.Equal(5.0, CDbl(Scalar("select d_qm from store_main")))
            Assert.Equal(5.0, CDbl(Scalar("select d_in from store_main_docu where d_no='盘点调整'")))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub StocktakeTakesWhatIsTypedInTheTabsLookupBoxes()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            MyDB.ExecData("insert into main_pro(d_no,d_name) values('P002','新商品')")
            Dim f = Open(Of welrono.store_kc_pandian)(m, "SimpleButton17_Click")
            ' Each lookup box gets focus, then part of a name is typed into its text box. Enter
            ' must be handled by the box (HandleKey returns True) to pick the match.
            For Each t In {Tuple.Create(f.Lcb_store, "默认"), Tuple.Create(f.Lcb_pro, "P00")}
                t.Item1.Focus()
                Pump(100)
                t.Item1.Txt.SelectedText = t.Item2
                Pump(100)
                Assert.True(t.Item1.HandleKey(Keys.Enter))
            Next
            f.Txt_qty.Text = "5"
            f.Txt_cost.Text = "2"
            Invoke(f, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Messages)
            ' Joining the saved count to store and product names shows which rows the partial
            ' texts "默认" and "P00" resolved to.
            Assert.Equal("默认仓库|新商品", Scalar("select s.d_name||'|'||p.d_name from store_pandian k join main_store s on s.d_id=k.d_store join main_pro p on p.d_id=k.d_pro"))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>
    ''' Buys qin of a new product at 5 (a 进货单 approved with CPubBuy.BuyIn.Post) and sells qout
    ''' at 10 at the till (an open ticket paid in cash through saleop_account). Returns its id.
    ''' </summary>
    Private Function BuyAndSell(no As String, qin As Double, qout As Double) As String
        ' The supplier is the only main_company row, which lets the purchase header pick it up
        ' with an unfiltered subquery. The product sells at 10.
        MyDB.ExecData("insert into main_company(d_no,d_name) values('S01','甲供应商')")
        MyDB.ExecData("insert into main_pro(d_no,d_name,d_unit,d_saleprice) values(@no,'测试商品','个',10)", {New SQLiteParameter("@no", no)})
        Dim pro As String = Scalar("select d_id from main_pro where d_no=@p0", no).ToString()
        ' The header takes its period from sys_con's d_jxcdate, and its quantity and sum (qin × 5)
        ' from the parameter.
        MyDB.ExecData("insert into store_in_main(p_no,p_type,p_jxcdate,p_provider,p_qty,p_sum) select 'JH1','3765427a-6a46-4a31-b2ae-878481937526',d_jxcdate,(select d_id from main_company),@q,@q*5 from sys_con", {New SQLiteParameter("@q", qin)})
        MyDB.ExecData("insert into store_in_docu(d_no,d_item1,d_store,d_pro,d_qty,d_price,d_discount,d_sum) values('JH1',1,@s,@p,@q,5,1,@q*5)",
                      {New SQLiteParameter("@s", Store), New SQLiteParameter("@p", pro), New SQLiteParameter("@q", qin)})
        ' Posting approves JH1, and the ledger lines it writes to store_main_docu are moved by the
        ' two updates that follow.
        CPubBuy.BuyIn.Post("JH1", P_userinfo.UsrId, True)
        ' Each movement a minute apart, so the ledger's time order is fixed.
        MyDB.ExecData("update store_main_docu set d_lastsave=datetime(d_lastsave,'-2 minutes')")
        ' The sale ticket is filed under this machine's P_posid, and the detail line copies the
        ' product number and name.
        Dim pos As New SQLiteParameter("@pos", P_sysconfig.P_posid)
        MyDB.ExecData("insert into sale_main_temp(p_no,p_posid,p_qty,p_sum) values('XS1',@pos,@q,@q*10)", {pos, New SQLiteParameter("@q", qout)})
        MyDB.ExecData("insert into sale_docu_temp(d_posid,d_no,d_item,d_store,d_pro,d_prono,d_proname,d_qty,d_discount,d_price,d_je) values(@pos,'XS1',1,@s,@p,@no,'测试商品',@q,1,10,@q*10)",
                      {New SQLiteParameter("@pos", P_sysconfig.P_posid), New SQLiteParameter("@s", Store), New SQLiteParameter("@p", pro),
                       New SQLiteParameter("@no", no), New SQLiteParameter("@q", qout)})
        ' saleop_account is built for ticket XS1 and its Account step is run without showing the
        ' dialog. The tests then read the sale's effect from the XS1 ledger line.
        Dim pay As New welrono.saleop_account("XS1")
        Invoke(pay, "Account")
        ' Shifting every line back once more leaves the purchase 3 minutes back and the sale 1
        ' minute back. A later stocktake posted now comes after both.
        MyDB.ExecData("update store_main_docu set d_lastsave=datetime(d_lastsave,'-1 minutes')")
        Return pro
    End Function

    ''' <summary>Clicks a button of the main map and returns the MDI form it opened.</summary>
    Private Function Open(Of T As Form)(m As welrono.Main, button As String) As T
        ' Runs the handler on the first FMap among Main's MDI children. After Pump, the last MDI
        ' child of type T is taken as the form just opened.
        Invoke(m.MdiChildren.OfType(Of welrono.FMap)().First(), button, Nothing, EventArgs.Empty)
        Pump(100)
        Return m.MdiChildren.OfType(Of T)().Last()
    End Function

    ''' <summary>Picks row i of a lookup box's list, as a click in its drop-down does.</summary>
    Private Sub Pick(f As Form, box As MyCtl.Lcb_DataGridView, handler As String, i As Integer)
        ' Hands the handler the DataRowView at index i of the box's DataView, the row a click in
        ' the list would supply.
        Invoke(f, handler, CType(box.DataSource, DataView)(i))
    End Sub

    ''' <summary>The texts the grid shows in the column bound to field, top to bottom.</summary>
    Private Function Texts(g As DataGridView, field As String) As String()
        ' The column is found by the field it is bound to (DataPropertyName), not by its name.
        ' DBNull cells read as "".
        Dim c = g.Columns.Cast(Of DataGridViewColumn)().First(Function(x) x.DataPropertyName = field)
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) If(IsDBNull(r.Cells(c.Index).Value), "", CStr(r.Cells(c.Index).Value))).ToArray()
    End Function

    Private Function Nums(g As DataGridView, field As String) As Double()
        ' Blank cells, such as those on totals or heading rows, count as 0.
        Return Texts(g, field).Select(Function(t) If(t = "", 0, CDbl(t))).ToArray()
    End Function
End Class
