Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' J13-J16 purchase-in and purchase return: the list forms opened from the main map, the document
''' forms' own add, pick, save and approve code, CPubBuy's posting rules, and the print data.
''' </summary>
<Collection("ui")>
Public Class PurchaseTests
    ''' <summary>
    ''' Supplier id shared by Seed, PickProvider and the payable queries.
    ''' </summary>
    Private Const Provider As String = "aaaaaaaa-0000-4000-8000-000000000001"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly rebuilt
    ''' database.
    ''' </summary>
    Public Sub New()
        ResetDb()
    End Sub

    <Fact>
    Public Sub PurchaseInIsSavedListedEditedAndSavedAgain()
        ' Starts the answering timer, so any box is answered OK and recorded; the Empty asserts
        ' then prove no box was shown.
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            Invoke(lst, "T_Add")
            Dim d = Application.OpenForms.OfType(Of welrono.buy_in_docu)().Last()
            PickProvider(d)
            AddLine(d, "P001", 10, 3.5)
            AddLine(d, "P002", 20, 2.5)
            Invoke(d, "T_Save")
            Assert.Empty(Messages)
            Dim no As String = d.Txt_no.Text
            Assert.StartsWith("JH", no)
            Assert.Equal(2L, Scalar("select count(*) from store_in_docu where d_no=@p0", no))
            ' The list shows the document with its total, and a totals row.
            Assert.Equal({no, "合计："}, Column(lst.Dgv_main, "p_no"))
            ' 10 × 3.5 + 20 × 2.5 = 35 + 50 = 85, shown both on the document row and on the totals
            ' row.
            Assert.Equal({"85", "85"}, Column(lst.Dgv_main, "p_sum"))

            ' Opened from the list, edited and saved again.
            lst.Dgv_main.CurrentCell = lst.Dgv_main(0, 0)
            Invoke(lst, "T_Edit")
            Pump()
            d = Application.OpenForms.OfType(Of welrono.buy_in_docu)().Last()
            Assert.Equal("进货单修改", d.Text)
            d.Dgv_main("d_qty", 0).Value = 12.0
            Invoke(d, "T_Save")
            Assert.Empty(Messages)
            Assert.Equal(92.0, Scalar("select p_sum from store_in_main where p_no=@p0", no))
            ' The list refreshes after the save, so both the document row and the totals row show
            ' the new total.
            Assert.Equal({"92", "92"}, Column(lst.Dgv_main, "p_sum"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ApprovingMovesStockAndUnapprovingTakesItBack()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            Dim no As String = SaveDoc(Of welrono.buy_in_docu)(lst, 12, 20)
            lst.Dgv_main.CurrentCell = lst.Dgv_main(0, 0)
            ' The Yes answers the confirmation box; without it the approval would wait at a modal
            ' box.
            Answer(DialogResult.Yes)
            Invoke(lst, "T_Check")
            Assert.Equal({"确定要审核单据【" & no & "】吗？"}, Messages)
            Assert.Equal({12.0, 20.0}, Stock())
            ' Approval adds the 92 total to the supplier's payable balance.
            Assert.Equal(92.0, Scalar("select d_qm from fina_yf_main where d_provider=@p0", Provider))

            Answer(DialogResult.Yes)
            Invoke(lst, "T_ReCheck")
            Assert.Equal({"确定要反审单据【" & no & "】吗？"}, Messages)
            Assert.Equal({0.0, 0.0}, Stock())
            ' Unapproving removes the stock movement rows and brings the quantities and the
            ' payable balance back to 0.
            Assert.Equal(0L, Scalar("select count(*) from store_main_docu"))
            Assert.Equal(0.0, Scalar("select d_qm from fina_yf_main where d_provider=@p0", Provider))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ApprovedReturnTakesItsLineOutOfStock()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim buy = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            ' Approves the purchase directly: Post with True approves and with False unapproves,
            ' as the refusal tests show.
            CPubBuy.BuyIn.Post(SaveDoc(Of welrono.buy_in_docu)(buy, 12, 20), P_userinfo.UsrId, True)

            Dim lst = Open(Of welrono.buy_back_main)(m, "SimpleButton12_Click")
            Dim no As String = SaveDoc(Of welrono.buy_back_docu)(lst, 5)
            Assert.StartsWith("TH", no)
            ' Returns are stored in the same store_in_main table as purchases and told apart by
            ' p_type.
            Assert.Equal("76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd", Scalar("select p_type from store_in_main where p_no=@p0", no).ToString())
            ' SaveDoc leaves the return document open, so it can be approved from its own form.
            Dim d = Application.OpenForms.OfType(Of welrono.buy_back_docu)().Last()
            Answer(DialogResult.Yes)
            Invoke(d, "T_Check")
            Assert.Equal({"确定要审核单据【" & no & "】吗？"}, Messages)
            ' The return of 5 of P001 takes stock from 12 to 7 and leaves P002 at 20.
            Assert.Equal({7.0, 20.0}, Stock())
            ' The payable drops by 5 × 3.5 = 17.5, from 92 to 74.5.
            Assert.Equal(74.5, Scalar("select d_qm from fina_yf_main where d_provider=@p0", Provider))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub DocumentRefusesNoSupplierAndALineWithoutPrice()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            Invoke(lst, "T_Add")
            Dim d = Application.OpenForms.OfType(Of welrono.buy_in_docu)().Last()
            Invoke(d, "T_Add")
            Invoke(d, "T_Save")
            ' The first message comes from adding a line with no supplier picked, the second from
            ' the save.
            Assert.Equal({"请先选择供应商！", "请选择供应商！"}, Messages)

            PickProvider(d)
            AddLine(d, "P001", 10, 3.5)
            AddLine(d, "P002", 20, 0)
            ' A price cell the user empties counts as no price.
            CType(Field(d, "Dgv_main"), DataGridView)("d_price", 1).Value = DBNull.Value
            Answer()
            Invoke(d, "T_Save")
            Assert.Equal({"第2行请输入单价！"}, Messages)
            Assert.Equal(0L, Scalar("select count(*) from store_in_main"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub TypedSupplierIsAddedAndPicked()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            Invoke(lst, "T_Add")
            Dim d = Application.OpenForms.OfType(Of welrono.buy_in_docu)().Last()
            ' Button1 with an empty supplier text is refused with a message.
            Invoke(d, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"请输入供应商名称！"}, Messages)

            d.Lcb_provider.Text = "新供应商"
            Answer()
            ' Answer clears Messages again, so this click is checked on its own.
            Invoke(d, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Empty(Messages)
            ' The typed supplier is stored with d_type 0, the type Seed gives a supplier, and
            ' becomes the lookup's value.
            Dim id = Scalar("select d_id from main_company where d_name='新供应商' and d_type=0").ToString()
            Assert.Equal(id, d.Lcb_provider.Value.ToString())
            Invoke(d, "Button1_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"供应商【新供应商】已经存在！"}, Messages)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PostRefusesWhatCannotBeApproved()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            Dim no As String = SaveDoc(Of welrono.buy_in_docu)(lst, 12, 20)
            Dim usr As String = P_userinfo.UsrId
            ' Unapproving a document that was never approved is refused.
            Assert.Equal("该单据还没有审核！", Assert.Throws(Of Exception)(Sub() CPubBuy.BuyIn.Post(no, usr, False)).Message)
            ' A purchase-in is no return.
            Assert.Equal("该单据不存在！", Assert.Throws(Of Exception)(Sub() CPubBuy.BuyBack.Post(no, usr, True)).Message)
            CPubBuy.BuyIn.Post(no, usr, True)
            Assert.Equal("该单据已经审核！", Assert.Throws(Of Exception)(Sub() CPubBuy.BuyIn.Post(no, usr, True)).Message)
            Assert.Equal({12.0, 20.0}, Stock())

            ' Through the list, a refusal is shown and nothing moves.
            lst.Dgv_main.CurrentCell = lst.Dgv_main(0, 0)
            Answer(DialogResult.Yes)
            Invoke(lst, "T_Check")
            ' Through the list, the refusal is shown as a second box after the confirmation, and
            ' the stock stays as it was.
            Assert.Equal({"确定要审核单据【" & no & "】吗？", "该单据已经审核！"}, Messages)

            ' A line without a store is refused and the approval rolled back.
            CPubBuy.BuyIn.Post(no, usr, False)
            MyDB.ExecData("update store_in_docu set d_store=null where d_item1=2")
            Assert.Equal("第2行没有选择仓库！", Assert.Throws(Of Exception)(Sub() CPubBuy.BuyIn.Post(no, usr, True)).Message)
            Assert.Equal({0.0, 0.0}, Stock())
            ' Stock at 0 and p_post still false show that the failed approval left nothing behind.
            Assert.False(CBool(Scalar("select p_post from store_in_main where p_no=@p0", no)))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PrintStyleRendersTheDocumentLines()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Seed()
            Dim lst = Open(Of welrono.buy_in_main)(m, "SimpleButton1_Click")
            SaveDoc(Of welrono.buy_in_docu)(lst, 12, 20)
            Dim d = Application.OpenForms.OfType(Of welrono.buy_in_docu)().Last()
            ' The style box holds the document type's default style, the paper box its paper.
            Dim style = CType(d.TCbb_Report.SelectedItem, MyCtl.w_Item)
            ' A new document starts with its type's default style and A4 paper.
            Assert.Equal("进货单(默认)", style.Text)
            Assert.Equal("A4", CType(d.TCbb_ReportPaper.SelectedItem, MyCtl.w_Item).Text)
            ' 导出 renders this report; the Excel bytes hold the lines.
            Dim rpt = MyDB.Rdlc_GetReport(style.Value, CType(d.TCbb_ReportPaper.SelectedItem, MyCtl.w_Item).Value, d.P_reportdv, d.P_reportTname)
            ' The rendered bytes are read as UTF-8 text so that the cell contents can be searched.
            Dim xls As String = Text.Encoding.UTF8.GetString(rpt.Render("Excel", Nothing, Nothing, Nothing, Nothing, Nothing, Nothing))
            Assert.Contains(">苹果<", xls)
            Assert.Contains(">香蕉<", xls)
            Assert.Contains(">42<", xls)
        Finally
            CloseAll()
        End Try
    End Sub

    ' Two products and a supplier, as the base-data forms would leave them.
    Private Sub Seed()
        ' The buy prices 3 and 2 differ from the 3.5 and 2.5 the tests type, so the totals come
        ' from the typed prices.
        MyDB.ExecData("insert into main_pro(d_no,d_name,d_unit,d_buyprice,d_enable) values('P001','苹果','个',3,1),('P002','香蕉','斤',2,1)")
        ' d_type 0 makes this company a supplier in the lookups.
        MyDB.ExecData("insert into main_company(d_id,d_name,d_type,d_enable) values('" & Provider & "','华东',0,1)")
    End Sub

    ' The map's own button opens the list form.
    Private Function Open(Of T As Form)(m As welrono.Main, handler As String) As T
        ' Single throws unless Main holds exactly one map; Last returns the list form the button
        ' just opened.
        Dim map = m.MdiChildren.OfType(Of welrono.FMap)().Single()
        Invoke(map, handler, Nothing, EventArgs.Empty)
        Return m.MdiChildren.OfType(Of T)().Last()
    End Function

    ' A new document from the list with lines of P001, P002 at 3.5 and 2.5, saved; its number.
    Private Function SaveDoc(Of T As Form)(lst As Form, ParamArray qty() As Double) As String
        Invoke(lst, "T_Add")
        Dim d = Application.OpenForms.OfType(Of T)().Last()
        PickProvider(d)
        For i As Integer = 0 To qty.Length - 1
            ' Quantity i goes to product P00(i+1), with 3.5 for the first line and 2.5 for the
            ' others; Seed holds only P001 and P002, so at most two quantities work.
            AddLine(d, "P00" & (i + 1), qty(i), If(i = 0, 3.5, 2.5))
        Next
        Invoke(d, "T_Save")
        Assert.Empty(Messages)
        ' Txt_no is read through Field because T is known here only as a Form.
        Return CType(Field(d, "Txt_no"), TextBox).Text
    End Function

    ' The supplier picked in the header's lookup.
    Private Sub PickProvider(d As Form)
        Dim dv = CType(Field(d, "_dvProvider"), DataView)
        ' Narrows the shared supplier view to one row, hands that row to the header lookup's
        ' handler, then clears the filter so the form sees all suppliers again.
        dv.RowFilter = "d_id='" & Provider & "'"
        Invoke(d, "LcbProvider_GetDataEvent", dv(0))
        dv.RowFilter = ""
    End Sub

    ' 添加 a line, pick the store (first line) and the product in the grid's lookups, then type
    ' quantity and price into their cells.
    Private Sub AddLine(d As Form, proNo As String, qty As Double, price As Double)
        Dim grid = CType(Field(d, "Dgv_main"), DataGridView)
        Invoke(d, "T_Add")
        Dim ec As New MyCtl.w_CbbEditingControl
        ' Only the first line opens on the store column; once the store is picked, the current
        ' cell must be the product column.
        If grid.CurrentCell.OwningColumn.Name = "d_storename" Then
            ' A throwaway editing control stands in for the one the grid would pass to the
            ' handler.
            Invoke(d, "Store_GetDataEventEx", ec, CType(Field(d, "_dvStore"), DataView)(0))
        End If
        Assert.Equal("d_proname", grid.CurrentCell.OwningColumn.Name)
        Dim pro = CType(Field(d, "_dvPro"), DataView)
        pro.RowFilter = "d_no='" & proNo & "'"
        Invoke(d, "Pro_GetDataEventEx", ec, pro(0))
        Dim row As Integer = grid.CurrentCell.RowIndex
        ' Clearing the current cell ends any edit in progress, so the quantity and price are
        ' written straight to the cells.
        grid.CurrentCell = Nothing
        grid("d_qty", row).Value = qty
        grid("d_price", row).Value = price
    End Sub

    ' A private field, or a WithEvents control (compiled as a property).
    Private Function Field(o As Object, name As String) As Object
        Const flags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public
        Dim f = o.GetType().GetField(name, flags)
        ' Throws if the name is neither a field nor a property.
        Return If(f IsNot Nothing, f.GetValue(o), o.GetType().GetProperty(name, flags).GetValue(o))
    End Function

    Private Function Column(g As DataGridView, name As String) As String()
        ' Convert.ToString turns empty cells into "", so the totals row compares as text.
        Return g.Rows.Cast(Of DataGridViewRow)().Select(Function(r) Convert.ToString(r.Cells(name).Value)).ToArray()
    End Function

    ' Quantity on hand of P001 and P002 in the default store.
    Private Function Stock() As Double()
        ' A product with no store_main row yet reads as 0.0 through the If fallback; this is why
        ' the unapproved state reads {0, 0}.
        Return {"P001", "P002"}.Select(Function(p) CDbl(If(Scalar("select d_qm from store_main a join main_pro b on b.d_id=a.d_no where b.d_no=@p0", p), 0.0))).ToArray()
    End Function
End Class
