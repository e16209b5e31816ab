Imports System.Windows.Forms

''' <summary>J24-J32 base data: each job through its form's own add, save, edit and delete code.</summary>
<Collection("ui")>
Public Class BaseTests
    ''' <summary>
    ''' The main window that LogIn returns. Open parents every form a test opens under it, so all
    ''' forms in one test share this single login.
    ''' </summary>
    Private _main As welrono.Main

    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts from a database rebuilt by
    ''' ResetDb and from its own admin login.
    ''' </summary>
    Public Sub New()
        ResetDb()
        Answer()
        _main = LogIn("admin", "admin")
    End Sub

    ''' <summary>Opens the form under Main as its Fmap_base button does.</summary>
    Private Function Open(Of T As Form)(f As T) As T
        Answer()
        ' MdiOpenWin is given the form and _main, the same pair the menu button passes. Pump comes
        ' after it, so the opened form has been handled before the caller reads or sets any of its
        ' controls.
        MdlMain.P_funDb.MdiOpenWin(f, _main)
        Pump()
        Return f
    End Function

    ''' <summary>
    ''' Searches depth first, checking a node before its children and siblings in order. It returns
    ''' the first node whose Text matches, or Nothing if none does. If two nodes share a name, the
    ''' earlier one in that order wins, which is why every test gives its classes distinct names.
    ''' </summary>
    Private Shared Function Node(nodes As TreeNodeCollection, text As String) As TreeNode
        For Each n As TreeNode In nodes
            If n.Text = text Then Return n
            Dim c = Node(n.Nodes, text)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>Adds a class under the node named parent through the tree form's own add and save.</summary>
    Private Shared Sub AddClass(f As Form, tv As TreeView, parent As String, name As String)
        ' An empty parent selects the root node Nodes(0), which puts the new class at the top
        ' level. A parent name that Node cannot find leaves no node selected.
        tv.SelectedNode = If(parent = "", tv.Nodes(0), Node(tv.Nodes, parent))
        Invoke(f, "T_Add")
        ' The name is typed after T_Add and before T_Save, the same order a user follows on the
        ' form.
        CType(f.Controls.Find("Txt_name", True)(0), TextBox).Text = name
        Invoke(f, "T_Save")
    End Sub

    ''' <summary>
    ''' The list forms that edit their rows in place (brand, warehouse, promoter, account, item):
    ''' an empty name is refused, two rows are added, the first is edited, the second deleted.
    ''' </summary>
    Private Sub ListJob(f As Form, table As String, refusal As String, Optional fill As Action(Of Integer) = Nothing)
        Open(f)
        Dim g As DataGridView = f.Controls.Find("Dgv_main", True)(0)
        Dim name As TextBox = f.Controls.Find("Txt_name", True)(0)
        ' Here f is typed only as Form, so the error provider is read by reflection from the
        ' non-public instance field _ErrPro. If a form has no such field, GetField returns Nothing
        ' and the GetValue call fails.
        Dim err As ErrorProvider = f.GetType().GetField("_ErrPro", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
        ' n0 counts the rows already in the grid. The rows this job adds are then found at indexes
        ' n0 and n0 + 1.
        Dim n0 = g.Rows.Count
        Invoke(f, "T_Add")
        Invoke(f, "T_Save")
        ' The refused save must put the refusal text on the name box. It must also leave the table
        ' holding exactly as many rows as the grid showed at the start.
        Assert.Equal(refusal, err.GetError(name))
        Assert.Equal(CLng(n0), Scalar("select count(*) from " & table))
        ' The first pass reuses the add that the refused save left open. Only the second pass
        ' starts a new add. For example, pass 1 saves N1 and pass 2 adds and saves N2.
        For i = 1 To 2
            If i = 2 Then Invoke(f, "T_Add")
            name.Text = "N" & i
            ' fill receives the pass number, so a caller can set other fields differently per row.
            ' J31 uses this to tick its box only on row 1.
            If fill IsNot Nothing Then fill(i)
            Invoke(f, "T_Save")
        Next
        ' Row n0 holds N1. It is put in edit mode and renamed to N1x, and then row n0 + 1, which
        ' holds N2, is chosen for deletion.
        g.CurrentCell = g(0, n0)
        Invoke(f, "T_Edit")
        name.Text = "N1x"
        Invoke(f, "T_Save")
        g.CurrentCell = g(0, n0 + 1)
        Answer(DialogResult.Yes)
        Invoke(f, "T_Del")
        ' The delete must raise exactly one message, the row-delete confirmation that the Yes
        ' above answers.
        Assert.Equal({"确定要删除该行数据吗？"}, Messages)
        ' With N1 renamed and N2 deleted, the names starting with N must collapse to the single
        ' value N1x.
        Assert.Equal("N1x", Scalar("select group_concat(d_name) from " & table & " where d_name like 'N%'"))
        Assert.Equal(n0 + 1, g.Rows.Count)
    End Sub

    <Fact>
    Public Sub J24ProductClassesAddRenameDelete()
        Try
            Dim f = Open(New welrono.Main_Product_Class2)
            ' Two classes are added at the top level and one under Drinks. Tea's full name is then
            ' built from its parent's name, a backslash and its own name.
            AddClass(f, f.Trv_main, "", "Drinks")
            AddClass(f, f.Trv_main, "", "Food")
            AddClass(f, f.Trv_main, "Drinks", "Tea")
            Assert.Equal("Drinks\Tea", Scalar("select d_allname from main_pro_class where d_name='Tea'"))
            ' The child's code is its parent's code followed by four characters.
            Assert.Equal(Scalar("select d_no from main_pro_class where d_name='Drinks'") & "0000", Scalar("select d_no from main_pro_class where d_name='Tea'"))
            ' Renaming a class renames it in its descendants' full names.
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "Drinks")
            ' T_Edit acts on the node selected just above. Renaming Drinks to Beverage must carry
            ' through to Tea's stored full name.
            Invoke(f, "T_Edit")
            f.Txt_name.Text = "Beverage"
            Invoke(f, "T_Save")
            Assert.Equal("Beverage\Tea", Scalar("select d_allname from main_pro_class where d_name='Tea'"))
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "Food")
            Answer(DialogResult.Yes)
            ' Food has no children, so the Yes answer lets the delete go ahead.
            Invoke(f, "T_Del")
            Assert.Equal({"确定要删除分类【Food】吗？"}, Messages)
            ' The classes are ordered by code. A child's code extends its parent's code, so Tea
            ' sorts right after Beverage: a parent coded X has a child coded X0000.
            Assert.Equal("Beverage,Tea", Scalar("select group_concat(d_name) from (select d_name from main_pro_class order by d_no)"))
            ' Besides the row, the deleted class's node must also be gone from the tree.
            Assert.Null(Node(f.Trv_main.Nodes, "Food"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ClassTreeRefusesBadCodesDeepLevelsAndParentDelete()
        Try
            Dim f = Open(New welrono.Main_Product_Class2)
            f.Trv_main.SelectedNode = f.Trv_main.Nodes(0)
            Invoke(f, "T_Add")
            ' A two-character code is refused with the four-digit message before the name is
            ' checked.
            f.Txt_no.Text = "12"
            f.Txt_name.Text = "A"
            Invoke(f, "T_Save")
            Assert.Equal("编号必须输入四位！", f.ErrPro.GetError(f.Txt_no))
            f.Txt_no.Text = "0001"
            ' A valid code with a name of one space is still refused, so whitespace counts as no
            ' name.
            f.Txt_name.Text = " "
            Invoke(f, "T_Save")
            Assert.Equal("请输入名称！", f.ErrPro.GetError(f.Txt_name))
            ' Neither refused save may write a row.
            Assert.Equal(0L, Scalar("select count(*) from main_pro_class"))
            ' T_Cancel leaves the open add before AddClass starts its own adds.
            Invoke(f, "T_Cancel")
            ' Five levels are allowed; a sixth is refused.
            Dim parent = ""
            ' Each class is added under the one before it, giving the chain L1 > L2 > L3 > L4 >
            ' L5.
            For Each n In {"L1", "L2", "L3", "L4", "L5"}
                AddClass(f, f.Trv_main, parent, n)
                parent = n
            Next
            ' Five levels of four characters each give a 20-character code at L5.
            Assert.Equal(20L, Scalar("select length(d_no) from main_pro_class where d_name='L5'"))
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "L5")
            Answer()
            Invoke(f, "T_Add")
            ' Adding under L5 must be refused with one message and nothing else.
            Assert.Equal({"目录层次最多只能5级，不允许添加！"}, Messages)
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "L4")
            Answer()
            ' L4 still has L5 under it, so the delete is refused and all five rows remain.
            Invoke(f, "T_Del")
            Assert.Equal({"删除的类别中有子类别，不允许删除！"}, Messages)
            Assert.Equal(5L, Scalar("select count(*) from main_pro_class"))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>
    ''' In both class trees, add, rename and delete follow one another with no click on a node, and
    ''' an add after an earlier sibling's delete gets a free code.
    ''' </summary>
    <Fact>
    Public Sub ClassTreesAddRenameDeleteInAnyOrder()
        Try
            ' The same steps run on both tree forms. Their controls are found by name because the
            ' loop types each form only as Form.
            For Each f As Form In {New welrono.Main_Product_Class2, New welrono.Main_Company_Class}
                Open(f)
                Dim tv As TreeView = f.Controls.Find("Trv_main", True)(0)
                Dim name As TextBox = f.Controls.Find("Txt_name", True)(0)
                AddClass(f, tv, "", "A")
                AddClass(f, tv, "", "B")
                tv.SelectedNode = Node(tv.Nodes, "A")
                Answer(DialogResult.Yes)
                Invoke(f, "T_Del")
                ' No node is clicked after A's delete. The add goes wherever the form's selection
                ' was left, and it must still get a code that does not clash.
                Invoke(f, "T_Add")
                name.Text = "C"
                Invoke(f, "T_Save")
                ' T_Edit acts on C, the class just saved, still without any click on a node. It
                ' renames C to D, which is then deleted.
                Invoke(f, "T_Edit")
                name.Text = "D"
                Invoke(f, "T_Save")
                Answer(DialogResult.Yes)
                Invoke(f, "T_Del")
                Assert.Equal({"确定要删除分类【D】吗？"}, Messages)
                ' The table is chosen from the form's type, so the same query checks each tree.
                Dim table = If(TypeOf f Is welrono.Main_Company_Class, "main_company_class", "main_pro_class")
                Assert.Equal("B", Scalar("select group_concat(d_name) from " & table))
                ' A rename the database refuses (the row changed meanwhile) leaves the children's full names.
                AddClass(f, tv, "B", "E")
                ' Changing B's d_sort directly in the database makes the stored row differ from
                ' the copy the form loaded.
                MyDB.ExecData("update " & table & " set d_sort=9 where d_name='B'")
                tv.SelectedNode = Node(tv.Nodes, "B")
                Invoke(f, "T_Edit")
                name.Text = "F"
                Answer()
                Invoke(f, "T_Save")
                ' The refused rename must show exactly one message.
                Assert.Single(Messages)
                Assert.Equal("B\E", Scalar("select d_allname from " & table & " where d_name='E'"))
                ' Each form is disposed before the next pass, so the next pass's lookups find only
                ' the second tree form.
                f.Dispose()
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J25ProductsAddEditDeleteAndOfferedToPurchase()
        Try
            Dim l = Open(New welrono.Main_Product)
            Invoke(l, "T_Add")
            ' T_Add on the list opens a separate product card. The newest card is the last
            ' Main_Product_docu among the open forms.
            Dim d = Application.OpenForms.OfType(Of welrono.Main_Product_docu)().Last()
            d.P_no = "P001"
            ' The card has a code but no name, so the save is refused on the name box.
            Invoke(d, "T_Save")
            Assert.Equal("请输入名称！", d.ErrPro.GetError(d.Txt_name))
            d.P_name = "GreenTea"
            d.P_saleprice = 8
            Invoke(d, "T_Save")
            ' T_Add on the card itself starts the second product. Both saves must show up as rows
            ' in the list.
            Invoke(d, "T_Add")
            d.P_no = "P002"
            d.P_name = "Cookie"
            Invoke(d, "T_Save")
            Assert.Equal(2, l.Dgv_main.Rows.Count)
            ' The card pages back to the first product and edits it.
            Invoke(d, "T_First")
            ' T_First brings the card back to P001. Only the name is edited, so the 8 saved
            ' earlier must survive, as checked below.
            Invoke(d, "T_Edit")
            d.P_name = "GreenTeaBig"
            Invoke(d, "T_Save")
            Assert.Equal("GreenTeaBig", Scalar("select d_name from main_pro where d_no='P001'"))
            Assert.Equal(8.0, Scalar("select d_saleprice from main_pro where d_no='P001'"))
            l.Dgv_main.CurrentCell = l.Dgv_main(0, 1)
            Answer(DialogResult.Yes)
            Invoke(l, "T_Del")
            ' Row 1 is chosen for deletion, and the confirmation names Cookie, which shows which
            ' product was removed.
            Assert.Equal({"确定删除商品【Cookie】吗？"}, Messages)
            Assert.Equal(1, l.Dgv_main.Rows.Count)
            Assert.Equal(1L, Scalar("select count(*) from main_pro"))
            ' The purchase-in document's product lookup reads V_Main_Pro.
            Assert.Equal("GreenTeaBig", Scalar("select d_name from V_Main_Pro where d_enable=1"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J26Brands()
        Try
            ' The brand list must refuse an empty name, and it runs the shared add, edit and
            ' delete job.
            ListJob(New welrono.Main_Product_brand, "main_pro_brand", "请输入名称！")
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J27SupplierClasses()
        Try
            Dim f = Open(New welrono.Main_Company_Class)
            ' With the root selected, a save with no name must be refused. T_Cancel then leaves
            ' that add before the tree is built.
            f.Trv_main.SelectedNode = f.Trv_main.Nodes(0)
            Invoke(f, "T_Add")
            Invoke(f, "T_Save")
            Assert.Equal("请输入名称！", f.ErrPro.GetError(f.Txt_name))
            Invoke(f, "T_Cancel")
            AddClass(f, f.Trv_main, "", "Local")
            AddClass(f, f.Trv_main, "Local", "Shop")
            AddClass(f, f.Trv_main, "", "Import")
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "Local")
            Invoke(f, "T_Edit")
            f.Txt_name.Text = "Home"
            Invoke(f, "T_Save")
            ' Renaming Local to Home must carry through to the full name of its child Shop.
            Assert.Equal("Home\Shop", Scalar("select d_allname from main_company_class where d_name='Shop'"))
            f.Trv_main.SelectedNode = Node(f.Trv_main.Nodes, "Import")
            Answer(DialogResult.Yes)
            Invoke(f, "T_Del")
            ' After Import is deleted, ordering by code lists Home and then its child Shop.
            Assert.Equal("Home,Shop", Scalar("select group_concat(d_name) from (select d_name from main_company_class order by d_no)"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J28Suppliers()
        Try
            Dim l = Open(New welrono.Main_Company)
            Invoke(l, "T_Add")
            Dim d = Application.OpenForms.OfType(Of welrono.Main_Company_docu)().Last()
            ' A card saved with nothing filled in is refused on the name box.
            Invoke(d, "T_Save")
            Assert.Equal("请输入名称！", d.ErrPro.GetError(d.Txt_name))
            d.P_name = "Acme"
            d.P_tel = "555"
            Invoke(d, "T_Save")
            Invoke(d, "T_Add")
            d.P_name = "Zeta"
            Invoke(d, "T_Save")
            Assert.Equal(2, l.Dgv_main.Rows.Count)
            Invoke(d, "T_First")
            Invoke(d, "T_Edit")
            d.P_name = "AcmeX"
            Invoke(d, "T_Save")
            ' The name, phone and type are checked together. The type is never set in this test,
            ' so 0 is the value the card saves on its own.
            Assert.Equal("AcmeX|555|0", Scalar("select d_name||'|'||d_tel||'|'||d_type from main_company where d_name like 'Acme%'"))
            l.Dgv_main.CurrentCell = l.Dgv_main(0, 1)
            Answer(DialogResult.Yes)
            Invoke(l, "T_Del")
            Assert.Equal({"确定要删除单位【Zeta)】吗？"}, Messages)
            Assert.Equal(1, l.Dgv_main.Rows.Count)
            Assert.Equal("AcmeX", Scalar("select group_concat(d_name) from main_company"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SupplierSearchKeepsAllTypesAndFiltersByName()
        Try
            ' The three suppliers span types 0 and 1, so the search has to keep both types to find
            ' both Acme rows.
            MyDB.ExecData("insert into main_company(d_name,d_type,d_enable) values('Acme',0,1),('AcmeShop',1,1),('Zeta',0,1)")
            Dim l = Open(New welrono.Main_Company)
            Invoke(l, "T_Search")
            Dim s = Application.OpenForms.OfType(Of welrono.Main_Company_search)().Last()
            ' The list opens the search with its own type 2, which the box shows as 全部.
            Assert.Equal("全部", s.Cbb_type.Text)
            s.P_name = "Acme"
            Invoke(s, "T_Ok")
            ' The name match keeps Acme and AcmeShop and drops Zeta, with no type filter narrowing
            ' the result.
            Assert.Equal(2, l.Dgv_main.Rows.Count)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ProductSearchFiltersByNameAndBrand()
        Try
            MyDB.ExecData("insert into main_pro_brand(d_id,d_name,d_enable) values('11111111-1111-4111-8111-111111111111','Lipton',1)")
            MyDB.ExecData("insert into main_pro(d_no,d_name,d_brand,d_enable) values('P1','Tea','11111111-1111-4111-8111-111111111111',1),('P2','Green Tea',null,1),('P3','Cola',null,1)")
            Dim l = Open(New welrono.Main_Product)
            Invoke(l, "T_Search")
            Dim s = Application.OpenForms.OfType(Of welrono.Main_Product_search)().Last()
            s.P_name = "Tea"
            Invoke(s, "T_Ok")
            ' Tea and Green Tea both match Tea, so the name condition matches inside the name, not
            ' only at its start.
            Assert.Equal(2, l.Dgv_main.Rows.Count)
            s.P_brand = "11111111-1111-4111-8111-111111111111"
            ' The name condition is still set when the brand is added, and both conditions
            ' together leave only P1.
            Invoke(s, "T_Ok")
            Assert.Equal(1, l.Dgv_main.Rows.Count)
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>In each list form, 取消 after 添加 on a list with rows drops the added row and leaves the form browsing.</summary>
    <Fact>
    Public Sub ListFormsCancelAnAdd()
        Try
            For Each f As Form In {New welrono.Main_Product_brand, New welrono.Main_Store, New welrono.Main_jbr, New welrono.Main_fin_xj, New welrono.Main_xj_item}
                Open(f)
                Dim g As DataGridView = f.Controls.Find("Dgv_main", True)(0)
                Invoke(f, "T_Add")
                f.Controls.Find("Txt_name", True)(0).Text = "N"
                ' One row is saved first, so the add that gets cancelled is made on a list that
                ' already has rows.
                Invoke(f, "T_Save")
                Dim n = g.Rows.Count
                Invoke(f, "T_Add")
                Invoke(f, "T_Cancel")
                Assert.Equal(n, g.Rows.Count)
                ' f is typed as Form, so Action is read late-bound through CObj.
                Assert.Equal(2, CObj(f).Action)
                f.Dispose()
            Next
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J29Warehouses()
        Try
            ' The warehouse list runs the shared list job with the name refusal.
            ListJob(New welrono.Main_Store, "main_store", "请输入名称！")
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub AfterASaveAClickedBoxTakesTheTypingAndWhatIsShownIsSaved()
        Try
            ' Saved from the last box, whose panel the save disables.
            Dim f = Open(New welrono.Main_Store)
            Invoke(f, "T_Add")
            f.Txt_name.Text = "East"
            ' The save runs while Txt_sort, the last box, has focus. After the next add, clicking
            ' the name box must give it focus.
            f.Txt_sort.Focus()
            f.Txt_sort.Text = "3"
            Invoke(f, "T_Save")
            Pump(100)
            Invoke(f, "T_Add")
            f.Txt_name.Focus()
            Pump(100)
            Assert.True(f.Txt_name.Focused)
            ' A price typed again in the product card.
            Invoke(Open(New welrono.Main_Product), "T_Add")
            Dim d = Application.OpenForms.OfType(Of welrono.Main_Product_docu)().Last()
            d.P_no = "P001"
            d.P_name = "Tea"
            ' The price is typed as text into the numeric box. After the edit, the value saved
            ' must be the 9 shown, not the 13 saved first.
            d.Nud_saleprice.Text = "13"
            Invoke(d, "T_Save")
            Invoke(d, "T_Edit")
            d.Nud_saleprice.Text = "9"
            Invoke(d, "T_Save")
            Assert.Equal(9.0, Scalar("select d_saleprice from main_pro"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J30Promoters()
        Try
            ' The promoter list refuses an empty name with its own prompt text, which is passed in
            ' here.
            ListJob(New welrono.Main_jbr, "main_jbr", "请输入姓名！")
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J31AccountsKeepTheTillFlag()
        Try
            Dim f As New welrono.Main_fin_xj
            ' f is declared first so that the lambda can tick its box. Only N1 is saved with the
            ' flag set, and N1 is the row that survives as N1x.
            ListJob(f, "main_count", "请输入名称！", Sub(i) f.Chk_wastion.Checked = (i = 1))
            Assert.Equal(True, Scalar("select d_wastion from main_count where d_name='N1x'"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub J32IncomeExpenseItems()
        Try
            ' The income and expense item list runs the shared list job.
            ListJob(New welrono.Main_xj_item, "main_count_item", "请输入名称！")
        Finally
            CloseAll()
        End Try
    End Sub
End Class
