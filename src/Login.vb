Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Timers
Imports System.IO
Imports DevExpress
Imports Db.Sqlite3
Imports FuncEx

''' <summary>
''' Login form: the constructor prepares the shared MdlMain objects and applies a pending database
''' restore, and the login button checks the user, then loads machine, shift, group, permission and
''' Sys_con settings into MdlMain before opening Main.
''' </summary>
Public Class Login
    Inherits Fmain
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        Dim Mymain As System.Data.SQLite.Lib.Main = New System.Data.SQLite.Lib.Main

        W.Print.Func.P_format = "jxc"
        Me.Text = My.Application.Info.Title + "--用户登录"
        MdlMain.P_syspsw = "<SYSTEM_PASSWORD>"
        ' These shared objects are created before any click, because SimpleButton1_Click writes
        ' into P_userinfo and P_sysconfig and calls P_func.GetBanCi without creating them itself.
        MdlMain.P_func = New Func()
        CPubSys.ErrClass.InitErrList()
        MdlMain.P_funMain = New FuncEx.Main
        MdlMain.P_userinfo = New UserClass
        MdlMain.P_sysconfig = New SysConfig
        ' The constructor leaves the print format as "A4"; a successful login sets it back to
        ' "jxc" just before the print root path is set.
        W.Print.Func.P_format = "A4"
        '系统启动的时候
        '执行备份数据还原
        Dim srcfile As String
        ' Builds the restore-marker path under the application folder, adding a backslash only
        ' when BaseDirectory lacks one, so "C:\App" and "C:\App\" both give "C:\App\data\back.db".
        Dim tmprootpath As String = System.AppDomain.CurrentDomain.BaseDirectory
        If tmprootpath.Substring(tmprootpath.Length - 1) <> "\" Then
            tmprootpath = tmprootpath & "\"
        End If
        tmprootpath = tmprootpath + "data\back.db"
        ' back.db holds the path of the file to restore, trimmed of whitespace. The marker is
        ' deleted before the move, so a restore is attempted at most once per marker. If the named
        ' file does not exist, the current database is left untouched.
        If System.IO.File.Exists(tmprootpath) = True Then
            srcfile = System.IO.File.ReadAllText(tmprootpath).Trim()
            IO.File.Delete(tmprootpath)
            If System.IO.File.Exists(srcfile) = True Then
                ' The current database is deleted first because File.Move throws when the
                ' destination file already exists.
                IO.File.Delete(MyDB.P_dbfilepath)
                System.IO.File.Move(srcfile, MyDB.P_dbfilepath)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Pressing Enter anywhere on the form runs the login handler with Nothing arguments. Returning
    ''' True marks the key as handled, so the focused control does not also process it. Every other
    ''' key goes to the base form.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                      ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Enter Then
            SimpleButton1_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Starts AutoUp.exe without a folder in the file name. A start failure is shown in an error
    ''' box and login continues.
    ''' </summary>
    Private Sub SoftUpdate()
        Try
            Dim p As New System.Diagnostics.ProcessStartInfo
            p.FileName = "AutoUp.exe"
            Try
                Dim appProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(p)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs once the form is visible. A missing database file shows a message and closes the form.
    ''' The updater is started only when dbcds.dll exists in the application folder, and only its
    ''' existence is checked.
    ''' </summary>
    Private Sub Login_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If IO.File.Exists(MyDB.P_dbfilepath) = False Then
            MessageBox.Show("数据库文件丢失，无法使用软件！", "提示", MessageBoxButtons.OK)
            Me.Close()
        End If

        Dim tmprootpath As String = System.AppDomain.CurrentDomain.BaseDirectory
        If tmprootpath.Substring(tmprootpath.Length - 1) <> "\" Then
            tmprootpath = tmprootpath & "\"
        End If
        tmprootpath = tmprootpath + "dbcds.dll"
        If System.IO.File.Exists(tmprootpath) = True Then
            SoftUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Login sequence: open the connection, verify the credentials, check that the machine is
    ''' enabled, then load the shift, groups, permissions and Sys_con settings into MdlMain, compare
    ''' versions, and finally show Main.
    ''' </summary>
    Private Sub SimpleButton1_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton1.Click
        '登录到主程序
        Dim con As SQLiteDataReader = Nothing
        Dim loginOk As Boolean
        Dim comcode As String
        Dim sql, uno, Upsw As String

        Try
            ' Opening the connection, creating FunDb and reading the server time are all done
            ' before the credentials are read. Any failure here shows the message and ends the
            ' click with nothing else changed.
            CPubSys.MyDB.P_conn(True).Open()
            MdlMain.P_funDb = New FuncEx.FunDb
            MdlMain.P_sysconfig.P_machine = MdlMain.P_funDb._main.P_machine
            MdlMain.P_nowtime = CPubSys.MyDB.GetSevDate
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        loginOk = False
        uno = Txt_user.Text
        Upsw = Txt_psw.Text
        ' The typed password is hashed with P_funMain.md5 and compared with d_psw. The stored
        ' value must therefore hold the same hash text, not the plain password.
        Upsw = P_funMain.md5(Upsw)
        Try
            ' Only rows with d_enable=1 match, so a disabled user gets the same "wrong user or
            ' password" message as a bad password.
            sql = "select * from r_usr where d_no=@no and d_psw=@psw and d_enable=1"
            Dim userparam(1) As SQLiteParameter
            userparam(0) = New SQLiteParameter("@no", uno)
            userparam(1) = New SQLiteParameter("@psw", Upsw)
            con = CPubSys.MyDB.ExecReader(sql, userparam)
            ' Only the first matching row is read.
            If con.Read = True Then
                If IsDBNull(con("d_id")) = False Then
                    ' UsrId is the lowercase text form of d_id. It is passed as @usrid in the
                    ' group query below.
                    MdlMain.P_userinfo.Id = CType(con("d_id"), Guid)
                    MdlMain.P_userinfo.UsrId = con("d_id").ToString.ToLower
                End If
                If IsDBNull(con("d_no")) = False Then MdlMain.P_userinfo.UsrNo = con("d_no")
                If IsDBNull(con("d_name")) = False Then
                    MdlMain.P_userinfo.UsrName = con("d_name").ToString
                End If
                loginOk = True
            Else
                MessageBox.Show("用户名或密码错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' The reader is closed here so that the same variable can be reused for the group
            ' query.
            con.Close()

            If loginOk = True Then
                '登录机器信息
                CPubSys.Machine.Init(MdlMain.P_sysconfig.P_machine)
                ' This check runs after P_userinfo has already been filled. A machine that is not
                ' enabled stops login at this point.
                If CPubSys.Machine.Enable = False Then
                    MessageBox.Show("本机未经授权，不允许登录！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                MdlMain.P_sysconfig.P_posid = CPubSys.Machine.PosID

                '获取班次
                CPubSys.BanCi.Init(MdlMain.P_func.GetBanCi)
                MdlMain.P_sysconfig.P_banci = CPubSys.BanCi.BanCiNo


                '获取操作员所在组
                sql = "select d_grpid from r_grpusr where d_usrid=@usrid"
                Dim grpparam(0) As SQLiteParameter
                grpparam(0) = New SQLiteParameter("@usrid", MdlMain.P_userinfo.UsrId)
                con = CPubSys.MyDB.ExecReader(sql, grpparam)
                ' Each non-blank d_grpid grows GrpId by one slot. ReDim Preserve to the old Length
                ' adds one index, so two rows fill GrpId(0) and then GrpId(1).
                Do While con.Read = True
                    If IsDBNull(con(0)) = False Then
                        If con(0).ToString.Trim <> "" Then
                            If MdlMain.P_userinfo.GrpId Is Nothing = True Then
                                ReDim MdlMain.P_userinfo.GrpId(0)
                            Else
                                ReDim Preserve MdlMain.P_userinfo.GrpId(MdlMain.P_userinfo.GrpId.Length)
                            End If
                            MdlMain.P_userinfo.GrpId(MdlMain.P_userinfo.GrpId.Length - 1) = con(0).ToString
                        End If
                    End If
                Loop
                con.Close()


                '取操作员权限
                If MdlMain.P_userinfo.GrpId Is Nothing = False Then
                    comcode = String.Join("','", MdlMain.P_userinfo.GrpId)
                Else
                    comcode = "00000000-0000-0000-0000-000000000000"
                End If
                comcode = "'" + comcode + "'"
                CPubSys.MyDB.GetQxDv(comcode, MdlMain.P_userinfo.UsrId)

                '检查jxcdate文件
                If IO.File.Exists(MdlMain.P_setupaddre) = False Then
                    ' The ? placeholders are filled in array order, so sqlparam must follow the
                    ' column order in this statement.
                    sql = "update sys_con set d_jxclength=?,d_jxcbegin=?,d_jxcend=?,d_jxcdate=?,d_jxcyear=?,d_jxcmonth=?"
                    Dim sqlparam(5) As SQLiteParameter
                    Dim mBegindate, mNowdate As Date
                    ' The begin date is the first day of the current month.
                    mBegindate = Format(Now, "yyyy-MM-01")

                    ' Adding one month and then subtracting one day gives the last day of the
                    ' begin month: the 31st in a 31-day month, or the 28th or 29th in February.
                    mNowdate = DateAdd(DateInterval.Month, 1, mBegindate)
                    mNowdate = DateAdd(DateInterval.Day, -1, mNowdate)
                    sqlparam(0) = New SQLiteParameter("@jxclength", 1)
                    sqlparam(1) = New SQLiteParameter("@jxcbegin", mBegindate)
                    sqlparam(2) = New SQLiteParameter("@jxcend", mNowdate)
                    sqlparam(3) = New SQLiteParameter("@jxcdate", Format(mBegindate, "yyyyMM"))
                    sqlparam(4) = New SQLiteParameter("@jxcyear", Format(mBegindate, "yyyy"))
                    sqlparam(5) = New SQLiteParameter("@jxcmonth", Format(mBegindate, "MM"))
                    CPubSys.MyDB.ExecData(sql, sqlparam)
                    System.IO.File.WriteAllText(MdlMain.P_setupaddre, Format(mBegindate, "yyyyMM"))

                End If

                '老系统使用的系统
                '读取SYScon
                Dim dv As DataRowView
                sql = "select * from Sys_con"
                ' Loads every Sys_con row into P_syscon as a DataView. Only the first row is read
                ' below, and only when exactly one row exists.
                MdlMain.P_syscon = CPubSys.MyDB.GetDataset(sql, "", Nothing, Nothing).Tables(0).DefaultView

                ' Sale parameters are read whether or not Sys_con holds a usable row.
                MdlMain.P_SaleParam = New CSaleParam
                MdlMain.P_SaleParam.ReadSetup()


                ' Unless there is exactly one Sys_con row, the sys_config dialog is shown and none
                ' of the fields below are read. Login still continues after the dialog closes.
                If MdlMain.P_syscon.Count <> 1 Then
                    Dim setmain As sys_config
                    setmain = New sys_config()
                    setmain.ShowDialog()
                Else
                    ' Each column is copied only when it is not null. Null flags take defaults
                    ' (auto update and auto down False, department and handler input True, period
                    ' length 1). Other null columns leave the earlier P_sysconfig values in place.
                    dv = MdlMain.P_syscon(0)
                    If IsDBNull(dv("d_no")) = False Then
                        MdlMain.P_sysconfig.P_no = dv("d_no")
                    End If
                    If IsDBNull(dv("d_name")) = False Then
                        MdlMain.P_sysconfig.P_name = dv("d_name")
                    End If
                    If IsDBNull(dv("d_start")) = False Then
                        MdlMain.P_sysconfig.P_start = dv("d_start")
                    End If
                    If IsDBNull(dv("d_tel")) = False Then
                        MdlMain.P_sysconfig.P_tel = dv("d_tel")
                    End If
                    If IsDBNull(dv("d_fax")) = False Then
                        MdlMain.P_sysconfig.P_fax = dv("d_fax")
                    End If
                    If IsDBNull(dv("d_email")) = False Then
                        MdlMain.P_sysconfig.P_email = dv("d_email")
                    End If
                    If IsDBNull(dv("d_address")) = False Then
                        MdlMain.P_sysconfig.P_address = dv("d_address")
                    End If
                    If IsDBNull(dv("d_memautoup")) = False Then
                        MdlMain.P_sysconfig.P_memAutoUpdate = dv("d_memautoup")
                    Else
                        MdlMain.P_sysconfig.P_memAutoUpdate = False
                    End If
                    If IsDBNull(dv("d_memautodown")) = False Then
                        MdlMain.P_sysconfig.P_memAutoDown = dv("d_memautodown")
                    Else
                        MdlMain.P_sysconfig.P_memAutoDown = False
                    End If
                    If IsDBNull(dv("d_inputdepart")) = False Then
                        MdlMain.P_sysconfig.P_inputDepart = dv("d_inputdepart")
                    Else
                        MdlMain.P_sysconfig.P_inputDepart = True
                    End If
                    If IsDBNull(dv("d_inputjbr")) = False Then
                        MdlMain.P_sysconfig.P_inputJbr = dv("d_inputjbr")
                    Else
                        MdlMain.P_sysconfig.P_inputJbr = True
                    End If
                    If IsDBNull(dv("d_jxclength")) = False Then
                        MdlMain.P_sysconfig.P_jxcLength = dv("d_jxclength")
                    Else
                        MdlMain.P_sysconfig.P_jxcLength = 1
                    End If
                    '获取进销存期初时间
                    If IsDBNull(dv("d_jxcdate")) = False Then
                        MdlMain.P_sysconfig.P_jxcdate = dv("d_jxcdate")
                    End If
                    If IsDBNull(dv("d_jxcyear")) = False Then
                        MdlMain.P_sysconfig.P_jxcyear = dv("d_jxcyear")
                    End If
                    If IsDBNull(dv("d_jxcmonth")) = False Then
                        MdlMain.P_sysconfig.P_jxcmonth = dv("d_jxcmonth")
                    End If
                    If IsDBNull(dv("d_jxcbegin")) = False Then
                        MdlMain.P_sysconfig.P_jxcstart = dv("d_jxcbegin")
                    End If
                    If IsDBNull(dv("d_jxcend")) = False Then
                        MdlMain.P_sysconfig.P_jxcend = dv("d_jxcend")
                    End If
                    '从系统设置中得到日期 和 时间 的截取
                    If IsDBNull(dv("d_dateformat")) = False Then
                        MdlMain.P_DateFormat = dv("d_dateformat")
                    End If
                    If IsDBNull(dv("d_timeformat")) = False Then
                        MdlMain.P_TimeFormat = dv("d_timeformat")
                    End If
                    If IsDBNull(dv("d_zd2")) = False Then
                        MdlMain.P_sysconfig.P_ver = dv("d_zd2")
                    End If
                    If IsDBNull(dv("d_buyprice")) = False Then
                        MdlMain.P_sysconfig.P_buyprice = dv("d_buyprice")
                    End If
                    If IsDBNull(dv("d_saleprice")) = False Then
                        MdlMain.P_sysconfig.P_saleprice = dv("d_saleprice")
                    End If
                    '获取进销存期初时间 End
                    If IsDBNull(dv("d_numformat")) = False Then
                        MdlMain.P_sysconfig.P_numformat = dv("d_numformat")
                        ' P_numxs is the count of characters after the first "." in the number
                        ' format: "0.00" gives 2, and "0" gives 0.
                        MdlMain.P_sysconfig.P_numxs = If(MdlMain.P_sysconfig.P_numformat.IndexOf(".") < 0, 0, MdlMain.P_sysconfig.P_numformat.Substring(MdlMain.P_sysconfig.P_numformat.IndexOf(".") + 1).Length)
                    End If
                    'd_xjaccount
                    If IsDBNull(dv("d_xjaccount")) = False Then
                        MdlMain.P_sysconfig.P_xjaccount = CType(dv("d_xjaccount"), Guid)

                    End If
                    dv = Nothing
                End If

                '4.3.6.0148  查看本程序版本和数据库中记录的程序版本是否一致
                If MdlMain.P_sysconfig.P_ver <> My.Application.Info.Version.ToString() Then
                    If MessageBox.Show("软件数据库版本是：" & MdlMain.P_sysconfig.P_ver & "，您的程序版本太旧，可能会导致运行不稳定，请确定要继续登录！", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Yes Then
                        Exit Sub
                    End If
                End If

                '4.3.6.0148 end

                W.Print.Func.P_format = "jxc"
                Dim mt As String
                ' The printsetup folder under the application directory is created when missing,
                ' then used as the print root path.
                mt = System.AppDomain.CurrentDomain.BaseDirectory & "printsetup\"
                If Directory.Exists(mt) = False Then
                    Directory.CreateDirectory(mt)
                End If
                'PM0005_Modify_7月14日
                W.Print.Func.P_rootPath = mt
                'End PM0005

                Dim mainForm As Main
                ' Main is shown and the login form is hidden rather than closed, so the login form
                ' object stays alive.
                mainForm = New Main()
                mainForm.Show()
                Me.Hide()
            End If
        Catch ex As Exception
            ' Any failure after the connection opens closes a reader that is still open, then
            ' shows the exception message.
            If con IsNot Nothing AndAlso con.IsClosed = False Then con.Close()
            MessageBox.Show(ex.Message.ToString())
        End Try
    End Sub

    Private Sub SimpleButton2_Click(sender As System.Object, e As System.EventArgs) Handles SimpleButton2.Click
        ' Closing the login form is the only action of the second button.
        Me.Close()
    End Sub
End Class
