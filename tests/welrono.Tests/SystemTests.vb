Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms
Imports welrono
Imports welrono.MdlMain

''' <summary>
''' J37 parameters, J38 receipt template, J39 clearing data, J41 backup/restore, J45 grid layout,
''' J47 about box: through the forms' own code as the system map and Main open them.
''' </summary>
<Collection("ui")>
Public Class SystemTests
    ''' <summary>
    ''' Settings file that CSaleParam.ReadSetup and SaveSetup use, as the test writing into it
    ''' shows.
    ''' </summary>
    Private ReadOnly _setup As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "dbinfo.dat")

    Public Sub New()
        ResetDb()
        ' Deleting it lets each test start from the default sale settings.
        File.Delete(_setup)
    End Sub

    Private Shared Function Open(Of T As Form)(f As T, m As welrono.Main) As T
        ' MdiOpenWin places the form under Main. Pump then lets its Load run before the test works
        ' the controls.
        P_funDb.MdiOpenWin(f, m)
        Pump()
        Return f
    End Function

    <Fact>
    Public Sub ParametersSavedHoldAfterANewLoginAndNeedACompanyName()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' A second company row is dropped on load, and a saved print port this machine
            ' does not offer is saved as none.
            MyDB.ExecData("insert into sys_con(d_no,d_name) values('X','dup')")
            ' COM9 is the saved port this machine does not offer.
            P_SaleParam.P_pPrintPort = "COM9"
            Dim f = Open(New sys_config(), m)
            Invoke(f, "T_Edit")
            f.P_tel = "0755-1234"
            f.P_memautoup = 1
            f.Chk_inputjbr.Checked = True
            f.P_storeid = New Guid("c0a80001-0000-4000-8000-000000000003")
            f.P_salexs = 2
            Invoke(f, "T_Save")
            Assert.Empty(Messages)
            ' After the save a single id remains across all sys_con rows, so the duplicate row
            ' inserted above is gone.
            Assert.Equal("c0a80001-0000-4000-8000-000000000000", Scalar("select group_concat(d_id) from sys_con"))

            Invoke(f, "T_Edit")
            ' A name of only a space counts as missing, and the whole save is refused.
            f.P_name = " "
            f.P_tel = "1"
            Invoke(f, "T_Save")
            Assert.Equal({"请输入公司名称！"}, Messages)
            ' The name is unchanged, and the later login still reads 0755-1234, so the tel of "1"
            ' was not stored either.
            Assert.Equal("welrono", Scalar("select d_name from sys_con"))
            CloseAll()

            Answer()
            LogIn("admin", "admin")
            ' A fresh login reads the saved values back into P_sysconfig and P_SaleParam.
            Assert.Equal("0755-1234", P_sysconfig.P_tel)
            Assert.True(P_sysconfig.P_memAutoUpdate)
            Assert.True(P_sysconfig.P_inputJbr)
            Assert.False(P_SaleParam.P_isinputcx)
            ' The unavailable COM9 comes back as an empty port.
            Assert.Equal("", P_SaleParam.P_pPrintPort)
            Assert.Equal(2, P_SaleParam.P_xs)
            Assert.Equal(New Guid("c0a80001-0000-4000-8000-000000000003"), P_SaleParam.P_storeid)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub ReceiptFormatAddedMadeDefaultAndUsedForTheReceipt()
        Answer()
        LogIn("admin", "admin")
        Try
            ' sys_config's 小票格式 shows it with ShowDialog; Show runs the same Load.
            Dim f As New sys_config_printstr()
            f.Show()
            Pump()
            Invoke(f, "T_Add")
            f.P_str1 = "welrono shop" & vbCrLf & "[单号]" & vbCrLf
            f.P_str2 = "[货号*6][品名]" & vbCrLf
            f.p_str3 = "[付款方式]thanks"
            Invoke(f, "T_Save")
            ' The first template saved receives key 1, and once it is saved LinkLabel1 (set as
            ' default) is enabled.
            Assert.Equal(1, f.P_key)
            Assert.True(f.LinkLabel1.Enabled)
            ' Clicking the link makes this template the default. The default then refuses
            ' deletion.
            Invoke(f, "LinkLabel1_LinkClicked", Nothing, Nothing)
            Invoke(f, "T_Del")
            Assert.Equal({"默认格式不允许删除！"}, Messages)

            ' A new CSaleParam reads key 1 from the settings file, so making the template default
            ' also wrote the file.
            Dim sp As New CSaleParam()
            sp.ReadSetup()
            Assert.Equal(1S, sp.P_fPrintKey)
            Dim main As New DataTable()
            main.Columns.Add("p_no")
            main.Rows.Add("S0001")
            Dim docu As New DataTable()
            docu.Columns.Add("d_prono")
            docu.Columns.Add("d_proname")
            docu.Rows.Add("P01", "可乐")
            Dim pay As New DataTable()
            pay.Columns.Add("d_accountname")
            pay.Columns.Add("d_sum", GetType(Double))
            pay.Rows.Add("现金", 12.5)
            ' [货号*6] pads P01 to six columns before 可乐. [付款方式] prints each payment as name:amount
            ' with two decimals, and thanks follows on the next line.
            Assert.Equal("welrono shop" & vbCrLf & "S0001" & vbCrLf & "P01   可乐" & vbCrLf & "现金:12.50" & vbCrLf & "thanks",
                         sp.GetPrintStr(main.DefaultView, docu.DefaultView, pay.DefaultView))
            ' A name wider than its field is cut at a whole character; an empty field prints blank.
            sp.P_fPrint(sp.P_fPrintKey) = CSaleParam._fgstr & "[品名*3]|" & CSaleParam._fgstr
            docu.Rows.Add("P02", DBNull.Value)
            ' 可乐 takes more than 3 columns, so only 可 plus one space of padding fits. The null
            ' name of P02 prints as three spaces.
            Assert.Equal("可 |   |", sp.GetPrintStr(main.DefaultView, docu.DefaultView, pay.DefaultView))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub SaleSettingsSaveAndReadBackOnlyFromTheirOwnTypes()
        ' With no settings file, the defaults are one decimal place, port LPT1 and no templates.
        Dim sp As New CSaleParam()
        sp.ReadSetup()
        Assert.Equal(1, sp.P_xs)
        Assert.Equal("LPT1", sp.P_pPrintPort)
        Assert.Empty(sp.P_fPrint)

        sp.P_storeid = Guid.NewGuid()
        sp.P_isinputcx = True
        sp.P_pPrintPort = "COM2"
        sp.P_fPrint.Add("3", "a㊣b㊣c")
        sp.P_fPrintKey = 3
        sp.SaveSetup()
        Dim back As New CSaleParam()
        back.ReadSetup()
        Assert.Equal(sp.P_storeid, back.P_storeid)
        Assert.True(back.P_isinputcx)
        Assert.Equal("COM2", back.P_pPrintPort)
        Assert.Equal("a㊣b㊣c", back.P_fPrint("3"))
        Assert.Equal(3S, back.P_fPrintKey)

        ' An ArrayList serialized into the settings file must be refused when it is read.
        Using s As New FileStream(_setup, FileMode.Create)
            Call New BinaryFormatter().Serialize(s, New ArrayList())
        End Using
        ' Assert.Throws(Of Exception) needs exactly System.Exception, carrying the program's
        ' message about a type that is not allowed.
        Dim ex = Assert.Throws(Of Exception)(Sub() back.ReadSetup())
        Assert.StartsWith("读取配置文件出错：配置文件包含不允许的类型", ex.Message)
    End Sub

    <Fact>
    Public Sub ClearingEmptiesBusinessTablesAndKeepsBaseData()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' One sale, one purchase and one product are seeded, so both what is cleared and what
            ' is kept can be counted.
            MyDB.ExecData("insert into sale_main(p_no,p_posid) values('S0001',1); insert into store_in_main(p_no) values('J0001'); insert into main_pro(d_no,d_name) values('P01','可乐')")
            Dim f = Open(New sys_config(), m)
            ' Answering No to the confirmation leaves the data as it was.
            Answer(DialogResult.No)
            Invoke(f, "Button2_Click", Nothing, EventArgs.Empty)
            Assert.Equal(1L, Scalar("select count(*) from sale_main"))

            Answer(DialogResult.Yes)
            Invoke(f, "Button2_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"确定要清除采购、销售、账款等数据？", "数据已被清除！"}, Messages)
            ' sale_ban is part of the clearing too, and the sum of the three counts must be 0.
            Assert.Equal(0L, Scalar("select (select count(*) from sale_main)+(select count(*) from store_in_main)+(select count(*) from sale_ban)"))
            Assert.Equal(1L, Scalar("select count(*) from main_pro"))
            ' Base data such as products and the single company row survive the clearing.
            Assert.Equal(1L, Scalar("select count(*) from sys_con"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub BackupIsListedRestoredAtTheNextStartAndDeleted()
        Answer()
        Dim m = LogIn("admin", "admin")
        Dim dir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "databack")
        Try
            ' d_tel is 111 when the backup is taken and 999 afterwards, so the restored value
            ' shows which copy is in use.
            MyDB.ExecData("update sys_con set d_tel='111'")
            Dim f = Open(New sys_dbmanage(), m)
            Answer(DialogResult.Yes)
            Invoke(f, "SimpleButton1_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"确定要备份数据？"}, Messages)
            Dim name As String = CStr(f.Dgv_main("d_file", 0).Value)
            ' Backup files are named after the date and time to the second, ending in .db.
            Assert.Matches("^\d{4}-\d\d-\d\d-\d{6}\.db$", name)

            MyDB.ExecData("update sys_con set d_tel='999'")
            ' What the 还原 cell leaves for the next start. Its Application.Restart would restart
            ' the test runner, so the copy and the note are made here, then Login's constructor
            ' runs as at the next start.
            MyDB.P_conn.Close()
            ' Closing the connection and clearing SQLite's pools lets go of the database file so
            ' that Login can replace it.
            SQLite.SQLiteConnection.ClearAllPools()
            Dim data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")
            ' The copy sits in the data folder, and back.db holds its full path, the note Login's
            ' constructor looks for.
            File.Copy(Path.Combine(dir, name), Path.Combine(data, name))
            File.WriteAllText(Path.Combine(data, "back.db"), Path.Combine(data, name))
            ' Only the constructor matters here: it restores from the note and deletes back.db,
            ' and the form is disposed at once.
            Call New Login().Dispose()
            Assert.False(File.Exists(Path.Combine(data, "back.db")))
            Assert.Equal("111", Scalar("select d_tel from sys_con"))

            ' The delete acts on the selected rows and asks with their count, here 1, before
            ' removing the file from databack.
            f.Dgv_main.Rows(0).Selected = True
            Answer(DialogResult.Yes)
            Invoke(f, "SimpleButton2_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"确定要删除一下【1】个备份？"}, Messages)
            Assert.False(File.Exists(Path.Combine(dir, name)))
        Finally
            CloseAll()
            ' The backup folder is removed whether or not the test passed.
            If Directory.Exists(dir) Then Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub GridFollowsTheColumnLayoutSavedInMformat()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' buy_in_main starts with a p_departname column, so hiding it later is visible.
            Dim b = Open(New buy_in_main(), m)
            Assert.True(b.Dgv_main.Columns.Contains("p_departname"))
            Invoke(b, "Tmi_format_Click", Nothing, EventArgs.Empty)
            Dim fm = Application.OpenForms.OfType(Of Mformat)().Single()
            Invoke(fm, "T_Edit")
            Dim t As DataTable = CType(fm.BindingSource1.DataSource, DataView).Table
            ' Layout rows in Mformat are keyed by field name. d_width sets the column width and
            ' d_display whether the column exists.
            t.Select("d_no='p_no'")(0)("d_width") = 200
            t.Select("d_no='p_departname'")(0)("d_display") = False
            Invoke(fm, "T_Save")
            Assert.Empty(Messages)
            ' Saving the layout reshapes the open grid at once, without reopening buy_in_main.
            Assert.Equal(200, b.Dgv_main.Columns("p_no").Width)
            Assert.False(b.Dgv_main.Columns.Contains("p_departname"))
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTitleAndVersion()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            ' Main's SimpleButton5 opens the about box with Main as its owner.
            Invoke(m, "SimpleButton5_Click", Nothing, EventArgs.Empty)
            Dim ab = Application.OpenForms.OfType(Of AboutBox)().Single()
            Assert.Same(m, ab.Owner)
            Assert.Equal("关于 welrono", ab.Text)
            Assert.Equal("版本 1.0.0.0", ab.LabelVersion.Text)
        Finally
            CloseAll()
        End Try
    End Sub
End Class
