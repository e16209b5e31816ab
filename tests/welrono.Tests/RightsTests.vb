Imports System.Reflection
Imports System.Windows.Forms

''' <summary>J42 own password, J43 users/groups/rights, J44 display table: through the WRight forms and sys_display opened from FMap_sys.</summary>
<Collection("ui")>
Public Class RightsTests
    ''' <summary>
    ''' Module key used in the rights tree's leaf keys (module|table|action) and in MyDB.IsTrans.
    ''' The clerk check passes it upper-cased, so that lookup is expected to ignore the case of the
    ''' key.
    ''' </summary>
    Private Const SysMdl As String = "79071848-6642-49c0-b2d5-798b06d3989a"

    Public Sub New()
        ' Every test starts from a freshly reset database, so users, groups and rights added by
        ' one test never reach another.
        ResetDb()
    End Sub

    ''' <summary>A private field of a form (WithEvents fields carry a leading "_").</summary>
    Private Shared Function Fld(o As Object, name As String) As Object
        ' DeclaredOnly finds only fields declared on that exact type, so the loop climbs the base
        ' types until one declares the name. Returns Nothing when none does, and the callers'
        ' CType then passes Nothing on.
        Dim t As Type = o.GetType()
        While t IsNot Nothing
            Dim f As FieldInfo = t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        End While
        Return Nothing
    End Function

    ''' <summary>Clicks a map button and returns the form it opened.</summary>
    Private Shared Function Click(Of T As Form)(map As FMap_sys, button As String) As T
        ' Runs the map's click handler directly, then takes the last open form of type T, which is
        ' the one just opened. If the handler opened no such form, Last throws.
        Invoke(map, button & "_Click", Nothing, EventArgs.Empty)
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>Logs in and opens the settings map under Main, as its 系统设置 button does.</summary>
    Private Shared Function OpenMap(user As String, psw As String) As FMap_sys
        ' The form LogIn returns is the MDI parent that MdiOpenWin puts the map under.
        Dim m = LogIn(user, psw)
        Dim map As New FMap_sys
        P_funDb.MdiOpenWin(map, m)
        Return map
    End Function

    ''' <summary>添加 on a list form; ends the cell edit it opens and returns the new row.</summary>
    Private Shared Function NewRow(f As Form) As DataRow
        ' T_Add starts editing a fresh grid row, and EndEdit commits the cell so the row reaches
        ' dt.
        Invoke(f, "T_Add")
        CType(Fld(f, "_Dgv"), DataGridView).EndEdit()
        ' Index 0 assumes the earlier added rows were saved already. That leaves the new row as
        ' the only one still in the Added state.
        Return CType(Fld(f, "dt"), DataTable).Select("", "", DataViewRowState.Added)(0)
    End Function

    Private Shared Sub SelectOwner(f As Form, id As String)
        Dim g As DataGridView = CType(Fld(f, "_DgvOwner"), DataGridView)
        ' Compares d_id as text against the bound DataRowView of each row and makes the matching
        ' row's first cell current, so T_Edit works on that owner. First throws when no row
        ' matches.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.DataBoundItem, DataRowView)("d_id").ToString() = id).Cells(0)
        Invoke(f, "T_Edit")
    End Sub

    <Fact>
    Public Sub NewUserInGroupWithOneLookRightGetsOnlyThatButton()
        Answer()
        Try
            Dim map = OpenMap("admin", "admin")
            Dim fu = Click(Of WRight.FUser)(map, "SimpleButton3")
            Dim usr As DataRow = NewRow(fu)
            usr("d_no") = "clerk"
            usr("d_name") = "Clerk"
            CType(Fld(fu, "TxtPsw"), TextBox).Text = "pw1"
            ' Saves clerk with the password typed into TxtPsw, which is what the later
            ' LogIn("clerk", "pw1") relies on.
            Invoke(fu, "T_Save")
            ' A second user of the same name is refused by the table, in the program's words;
            ' corrected, it saves.
            Dim dup As DataRow = NewRow(fu)
            dup("d_no") = "clerk"
            ' This save is refused with the duplicate message that is asserted further down. The
            ' same unsaved row is then renamed and saved again.
            Invoke(fu, "T_Save")
            dup("d_no") = "clerk2"
            Invoke(fu, "T_Save")
            Assert.Equal(1L, Scalar("select count(*) from r_usr where d_no='clerk2'"))

            Dim fg = Click(Of WRight.FGroup)(map, "SimpleButton4")
            Dim grp As DataRow = NewRow(fg)
            grp("d_no") = "02"
            grp("d_name") = "Clerks"
            Invoke(fg, "T_Save")
            ' The group's d_id is read back by its number because it only exists once the save has
            ' stored the row.
            Dim grpId As String = Scalar("select d_id from r_grp where d_no='02'").ToString()

            Dim fgu = Click(Of WRight.FGroupUser)(map, "SimpleButton5")
            SelectOwner(fgu, grpId)
            ' items lists every user with a sel flag. Ticking clerk and saving makes clerk a
            ' member of the group that SelectOwner picked.
            CType(Fld(fgu, "items"), DataTable).Select("d_no='clerk'")(0)("sel") = True
            Invoke(fgu, "T_Save")

            Dim fgr = Click(Of WRight.FGroupRight)(map, "SimpleButton7")
            SelectOwner(fgr, grpId)
            ' leaves maps module|table|action keys to tree nodes. Checking this one node gives the
            ' group the look right on sys_grp and nothing else.
            CType(Fld(fgr, "leaves"), Dictionary(Of String, TreeNode))(SysMdl & "|sys_grp|look").Checked = True
            Invoke(fgr, "T_Save")
            ' The refused duplicate is the only message raised across the whole sequence, so every
            ' other save ran without complaint.
            Assert.Equal({"保存失败：数据重复：该编号或名称已经存在！"}, Messages)
            CloseAll()

            map = OpenMap("clerk", "pw1")
            ' After logging in as clerk, the rights follow the group: look on sys_grp is granted,
            ' and look on sys_usr is not.
            Assert.True(MyDB.IsTrans(SysMdl.ToUpper(), "sys_grp", "look"))
            Assert.False(MyDB.IsTrans(SysMdl, "sys_usr", "look"))
            ' The map enables each button according to those rights: the group list
            ' (SimpleButton4) is on and the user list (SimpleButton3) is off.
            Assert.True(map.SimpleButton4.Enabled)
            Assert.False(map.SimpleButton3.Enabled)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub OwnPasswordChangesOnlyWithTheOldOne()
        Answer()
        Try
            Dim f = Click(Of WRight.Fpsw)(OpenMap("admin", "admin"), "SimpleButton1")
            Dim tOld = CType(Fld(f, "TxtOld"), TextBox), tNew = CType(Fld(f, "TxtNew"), TextBox), tNew2 = CType(Fld(f, "TxtNew2"), TextBox)
            tNew.Text = "new1"
            tNew2.Text = "new1"
            ' The first try still has an empty old-password box and is refused the same way as
            ' "wrong". The old password is therefore checked before the two new entries are
            ' compared.
            Invoke(f, "BtnOk_Click", Nothing, EventArgs.Empty)
            tOld.Text = "wrong"
            Invoke(f, "BtnOk_Click", Nothing, EventArgs.Empty)
            tOld.Text = "admin"
            tNew2.Text = "new2"
            ' With the right old password but differing new entries, the mismatch is what is
            ' reported. Only the fourth try, with matching entries, changes the password.
            Invoke(f, "BtnOk_Click", Nothing, EventArgs.Empty)
            tNew2.Text = "new1"
            Invoke(f, "BtnOk_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"原密码错误！", "原密码错误！", "两次输入的新密码不一致！", "密码修改成功！"}, Messages)
            CloseAll()
            Answer()
            ' After a fresh Answer, logging in with the old password gives Nothing and logging in
            ' with new1 succeeds.
            Assert.Null(LogIn("admin", "admin"))
            Assert.NotNull(LogIn("admin", "new1"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub DisplayRowEditedInSysDisplayChangesTheGrid()
        Answer()
        Try
            Dim d = Click(Of sys_display)(OpenMap("admin", "admin"), "SimpleButton13")
            ' The window list is picked by its Value (the view name) and the module list by its
            ' visible Text.
            d.Cbb_mdl.SelectedItem = d.Cbb_mdl.Items.Cast(Of MyCtl.w_Item).First(Function(i) i.Text = "基础资料")
            d.Cbb_win.SelectedItem = d.Cbb_win.Items.Cast(Of MyCtl.w_Item).First(Function(i) i.Value = "v_main_company")
            ' Btn_edit makes the display rows in _dv editable. Each row is keyed by the grid field
            ' name held in d_no.
            Invoke(d, "Btn_edit_Click", Nothing, EventArgs.Empty)
            Dim t As DataTable = CType(Fld(d, "_dv"), DataView).Table
            ' d_name holds the column caption and d_display decides whether the column is shown.
            t.Select("d_no='d_name'")(0)("d_name") = "供应商名"
            t.Select("d_no='d_tel'")(0)("d_display") = False
            Invoke(d, "Btn_save_Click", Nothing, EventArgs.Empty)
            ' A fresh Main_Company builds its grid from the saved rows: the caption is replaced
            ' and d_tel gets no column at all.
            Dim c As New Main_Company
            c.Show()
            Assert.Empty(Messages)
            Assert.Equal("供应商名", c.Dgv_main.Columns("d_name").HeaderText)
            Assert.False(c.Dgv_main.Columns.Contains("d_tel"))
        Finally
            CloseAll()
        End Try
    End Sub
End Class
