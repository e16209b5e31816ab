Imports System.Windows.Forms

''' <summary>J33-J36 member classes, points rules, member numbers and member records, through the forms' own code.</summary>
<Collection("ui")>
Public Class MembersTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from a freshly rebuilt
    ''' database.
    ''' </summary>
    Public Sub New()
        ResetDb()
    End Sub

    ''' <summary>
    ''' Opens the form through the program's own MDI opener and then pumps events for 100 ms, so the
    ''' form's load handlers have run before the caller reads its controls.
    ''' </summary>
    Private Function Open(Of T As Form)(f As T, parent As Form) As T
        MdlMain.P_funDb.MdiOpenWin(f, parent)
        Pump(100)
        Return f
    End Function

    ''' <summary>
    ''' Saves one member class through the form's add and save handlers and returns its id as text;
    ''' the id is looked up by name, so two classes with the same name would make the returned id
    ''' ambiguous.
    ''' </summary>
    Private Function AddClass(m As Form, name As String, isjf As Boolean) As String
        Dim f = Open(New welrono.Main_vip_class, m)
        Invoke(f, "T_Add")
        f.Txt_name.Text = name
        f.Txt_score.Text = "100"
        ' The second price choice is stored as d_saleprice, as the assertion on the Gold row
        ' shows.
        f.Cbb_price.SelectedIndex = 1
        f.Txt_discount.Text = "0.9"
        f.Chk_isjf.Checked = isjf
        f.Chk_enable.Checked = True
        Invoke(f, "T_Save")
        f.Dispose()
        Return Scalar("select d_id from main_vip_class where d_name=@p0", name).ToString
    End Function

    <Fact>
    Public Sub VipClassesSaveWithAndWithoutPointsAndNeedAName()
        Dim m = LogIn("admin", "admin")
        Try
            AddClass(m, "Gold", True)
            AddClass(m, "Plain", False)
            Assert.Equal("d_saleprice|0.9|1|1", Scalar("select d_price||'|'||d_discount||'|'||d_isjf||'|'||d_enable from main_vip_class where d_name='Gold'"))
            ' The provider hands d_isjf back as a Boolean here, which is why the assertion
            ' compares it with False and not with 0.
            Assert.Equal(False, Scalar("select d_isjf from main_vip_class where d_name='Plain'"))

            Dim f = Open(New welrono.Main_vip_class, m)
            Invoke(f, "T_Add")
            ' Saving an empty new class must put the name error on Txt_name and write nothing.
            Invoke(f, "T_Save")
            Assert.Equal("请输入姓名！", f.ErrPro.GetError(f.Txt_name))
            Invoke(f, "T_Cancel")
            ' After the cancel the grid holds exactly the two saved classes, so the refused save
            ' left no row behind.
            Assert.Equal(2, f.Dgv_main.Rows.Count)
            Assert.Equal(2L, Scalar("select count(*) from main_vip_class"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub PointsRuleSavesForAProductClassAndTheTillCountsWithIt()
        Dim m = LogIn("admin", "admin")
        Try
            ' A product class with a fixed id, so the points rule and the till call below can
            ' refer to the same value.
            MyDB.ExecData("insert into main_pro_class(d_id,d_no,d_name,d_allname) values('aaaaaaaa-0000-4000-8000-000000000001','01','Food','Food')")
            Dim f = Open(New welrono.Main_jf_rule, m)
            Invoke(f, "T_Add")
            Invoke(f, "T_Save")
            Assert.Equal("请输入商品编号！", f.ErrPro.GetError(f.Cbb_no))
            Dim dv As DataView = f.Cbb_no.DataSource
            ' Picks the first product class the way a double-click in the lookup would; the saved
            ' rule then stores that class id in d_no.
            Invoke(f, "Proclass_Dclick", dv(0))
            Invoke(f, "T_Save")
            Assert.Equal("请输入消费金额！", f.ErrPro.GetError(f.Txt_je))
            f.Txt_je.Text = "10"
            ' The checks run in order (class, then amount, then points), so each save reports only
            ' the first missing field.
            Invoke(f, "T_Save")
            Assert.Equal("请输入所得积分！", f.ErrPro.GetError(f.Txt_jf))
            f.Txt_jf.Text = "2"
            f.Chk_enable.Checked = True
            Invoke(f, "T_Save")
            Assert.Equal("aaaaaaaa-0000-4000-8000-000000000001|10.0|2.0|1", Scalar("select d_no||'|'||d_je||'|'||d_jf||'|'||d_enable from main_jf_rule"))

            ' The till: a points member buying 57.5 of that class earns floor(57.5/10)*2 = 10.
            Dim gold = AddClass(m, "Gold", True)
            ' The membership runs from yesterday to a year ahead, so it is in force now; its class
            ' is Gold, which earns points.
            MyDB.ExecData("insert into main_member(d_no,d_name,d_class,d_enable,d_startdate,d_enddate) values(7,'Ann',@p0,1,datetime('now','-1 day'),datetime('now','+1 year'))", {New SQLite.SQLiteParameter("@p0", gold)})
            Dim till As New welrono.sale_out
            Invoke(till, "LoadMember", 7)
            Dim cls As New Guid("aaaaaaaa-0000-4000-8000-000000000001")
            ' 57.5/10 gives 5 whole steps of 10, and 5 steps times 2 points is 10; 9.99 gives no
            ' whole step, so it earns 0.
            Assert.Equal(10, Invoke(till, "GetJf", cls, 57.5, False))
            Assert.Equal(0, Invoke(till, "GetJf", cls, 9.99, False))
        Finally
            CloseAll()
        End Try
    End Sub
    <Fact>
    Public Sub MemberNumbersAreIssuedForARangeSkippingTakenOnes()
        Dim m = LogIn("admin", "admin")
        Try
            MyDB.ExecData("insert into main_member(d_no,d_name) values(3,'Ann')")
            Dim f = Open(New welrono.Main_vip_num, m)
            ' With member number 3 taken, the form proposes 00004 as the start.
            Assert.Equal("00004", f.Txt_start.Text)
            f.Txt_start.Text = "1"
            f.Txt_end.Text = "5"
            ' The Yes answers the confirmation box; the summary box that follows gets the default
            ' OK.
            Answer(DialogResult.Yes)
            Invoke(f, "T_Add")
            Pump()
            Assert.Equal({"确定要生成会员号【00001】至【00005】吗？", "已生成4个会员号，跳过1个已存在的会员号！"}, Messages)
            ' The range 1 to 5 with number 3 already taken adds 4 members, so the table holds 5 in
            ' all.
            Assert.Equal(5L, Scalar("select count(*) from main_member"))
            f.Txt_start.Text = "x"
            ' A start that is not a number is refused with an error on the field, and no box is
            ' shown.
            Invoke(f, "T_Add")
            Assert.Equal("请输入正确的起始号！", f.ErrPro.GetError(f.Txt_start))
        Finally
            CloseAll()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the newest open form of type T once queued events have run; Last throws if no such
    ''' form was opened.
    ''' </summary>
    Private Function Docu(Of T As Form)() As T
        Pump(100)
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    <Fact>
    Public Sub MembersAreAddedFoundByPhoneDeletedAndShowTheirPoints()
        Dim m = LogIn("admin", "admin")
        Try
            Dim gold = AddClass(m, "Gold", True)
            ' Messages is cleared before Main_vip opens, so the next assertion proves the form
            ' showed no box while loading.
            Answer()
            Dim v = Open(New welrono.Main_vip, m)
            Assert.Empty(Messages)
            ' A card with an empty name is refused.
            Invoke(v, "T_Add")
            Dim d = Docu(Of welrono.Main_vip_docu)()
            ' The first card gets number 00001 because no member exists yet.
            Assert.Equal("00001", d.Txt_no.Text)
            Invoke(d, "T_Save")
            Assert.Equal("请输入姓名！", d.ErrPro.GetError(d.Txt_name))
            d.Txt_name.Text = "Ann"
            d.Txt_tel.Text = "13900001111"
            ' The class is set through the property rather than through a lookup pick.
            d.P_class = gold
            Invoke(d, "T_Save")
            d.Close()
            Invoke(v, "T_Add")
            d = Docu(Of welrono.Main_vip_docu)()
            d.Txt_name.Text = "Bob"
            d.Txt_tel.Text = "13800002222"
            d.P_class = gold
            Invoke(d, "T_Save")
            d.Close()
            Assert.Equal(2L, Scalar("select count(*) from main_member where d_class=@p0", gold))
            ' The grid shows one more row than the two members, just as the single search match
            ' below gives two rows.
            Assert.Equal(3, v.Dgv_main.Rows.Count)

            ' A family member of Ann takes her class.
            v.Dgv_main.CurrentCell = v.Dgv_main.Rows(0).Cells(1)
            ' Row 0 is Ann, so the family form opened here belongs to her.
            Invoke(v, "ToolStripButton1_Click", Nothing, EventArgs.Empty)
            Dim fam = Docu(Of welrono.Main_vip_docufamily)()
            fam.Txt_name.Text = "Kid"
            Invoke(fam, "T_Save")
            ' The new family member records Ann as its parent and takes her class.
            Assert.Equal(gold, Scalar("select d_class from main_member where d_name='Kid' and d_parid=(select d_id from main_member where d_name='Ann')").ToString)
            Assert.Equal(1, v.Dgv_docu.Rows.Count)

            ' The search finds Bob by phone.
            Invoke(v, "T_Search")
            Dim s = Docu(Of welrono.Main_vip_Search)()
            ' Part of Bob's number is enough to match 13800002222.
            s.Txt_tel.Text = "0002222"
            Invoke(s, "T_Ok")
            Assert.Equal(2, v.Dgv_main.Rows.Count)
            Assert.Equal("Bob", v.Dgv_main.Rows(0).Cells("d_name").Value)

            ' Points history of Bob.
            v.Dgv_main.CurrentCell = v.Dgv_main.Rows(0).Cells(1)
            Invoke(v, "T_ChkOrder")
            Dim h = Docu(Of welrono.Main_vip_num_docu)()
            ' The points history caption ends with Bob's member number, 00002.
            Assert.Equal("积分明细--00002", h.Text)

            ' Bob is deleted after the confirmation.
            v.Dgv_main.Rows(0).Selected = True
            Answer(DialogResult.Yes)
            Invoke(v, "T_Del")
            Assert.Equal({"确定要删除以下1个会员号吗？"}, Messages)
            Assert.Equal(0L, Scalar("select count(*) from main_member where d_name='Bob'"))
        Finally
            CloseAll()
        End Try
    End Sub
End Class
