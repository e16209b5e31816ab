' Main MDI window of the cashier program. On construction it sets up the print and Gx ports, opens
' the map form and starts a worker thread that repeats forever. Every thirty minutes that thread
' works out this year's birthday for members not yet handled today and writes it back through a
' SQLite adapter. It then asks CDBC.CUpdate for update data and saves any returned rows as an XML
' file. P_nowtime is shared state: Timer1 moves it forward and the thread stamps it on each member
' it handles.
Imports System.ComponentModel
Imports System.Threading

Public Class Main
    Private Delegate Sub SoftUpdateDele(ByVal ds As DataSet)
    Private _th As Thread
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        ' The MDI background area is a separate MdiClient control, so it is coloured directly
        ' here.
        For Each c As Control In Me.Controls
            If TypeOf c Is MdiClient Then
                c.BackColor = Color.White
            End If
        Next
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_func.InitPortPrint()
        P_func.InitPortGx()
        '开启后台线程
        _th = New Thread(AddressOf BackThread)
        _th.Start()
        P_isShowMap = True
        StatusMain.Visible = True
        StatusMain.Items.Add("当前操作员：" & P_userinfo.UsrName & "(" & P_userinfo.UsrNo & ")")
        StatusMain.Items.Add("  进销存期间：" & P_sysconfig.P_jxcstart & " 至 " & P_sysconfig.P_jxcend)
    End Sub
    ''' <summary>
    ''' Write-only trigger: assigning True opens a new FMap inside this MDI parent, and assigning
    ''' False does nothing.
    ''' </summary>
    Public WriteOnly Property P_isShowMap() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                Dim frm As New FMap()
                P_funDb.MdiOpenWin(frm, Me)
            End If
        End Set

    End Property
    Private Sub BackThread()
        Dim dtc As New Globalization.ChineseLunisolarCalendar
        ' The query picks members whose d_brithlastsave is null or is not today's local date, so
        ' each member is handled at most once per day even though the loop repeats every thirty
        ' minutes.
        While True
            '处理会员生日
            Dim sql As String = "select d_id,d_brithdaytype,d_brithyear,d_brithmonth,d_brithdday,d_brithday,d_brithlastsave from main_member" _
            & " where date(d_brithlastsave,'localtime')<>date('now','localtime') or d_brithlastsave is null"
            Dim dv As DataView = Db.Sqlite3.CPubSys.MyDB.GetDataset(sql, "", Nothing, Nothing).Tables(0).DefaultView
            For i As Integer = 0 To dv.Count - 1
                Dim dw As DataRowView = dv(i)
                ' Type 0 is a Gregorian birthday, and the day is clamped to the month length, e.g.
                ' month 2, day 29 in a non-leap year gives 28 February.
                If dw("d_brithdaytype") = 0 Then
                    dw("d_brithday") = CDate(Now.Year & "-" & dw("d_brithmonth") & "-" & Math.Min(CInt(dw("d_brithdday")), Date.DaysInMonth(Now.Year, CInt(dw("d_brithmonth")))))
                Else
                    ' Otherwise month and day are lunar. ChineseLunisolarCalendar numbers the
                    ' months 1 to 13 in a leap year, and GetLeapMonth returns the leap month's
                    ' position. With leap = 7, a stored month 7 becomes 8 while month 6 stays 6.
                    ' The day is then clamped to that lunar month's length.
                    Dim lm As Integer = CInt(dw("d_brithmonth"))
                    Dim leap As Integer = dtc.GetLeapMonth(Now.Year)
                    If leap > 0 AndAlso lm >= leap Then lm += 1
                    dw("d_brithday") = dtc.ToDateTime(Now.Year, lm, Math.Min(CInt(dw("d_brithdday")), dtc.GetDaysInMonth(Now.Year, lm)), 0, 0, 0, 0)
                End If
                ' Stamped with the timer-driven P_nowtime rather than Now, so the next query skips
                ' this row for the rest of the day.
                dw("d_brithlastsave") = P_nowtime
                dw.EndEdit()
            Next
            ' GetChanges returns Nothing when no row was edited, which skips the write.
            Dim dt As DataTable = dv.Table.GetChanges()
            If Not dt Is Nothing Then
                ' The command builder derives its UPDATE from this select over main_member, so
                ' only d_brithday and d_brithlastsave are written back. AcceptChanges then clears
                ' the modified state.
                Dim da As New SQLite.SQLiteDataAdapter("select d_id,d_brithday,d_brithlastsave from main_member", Db.Sqlite3.CPubSys.MyDB.P_conn(False))
                Dim cb As New SQLite.SQLiteCommandBuilder(da)
                da.Update(dt)
                dv.Table.AcceptChanges()
            End If
            '检查软件更新
            If True Then
                ' Any failure during the update check is swallowed, so the loop still reaches the
                ' sleep.
                Try
                    Dim cps As New CDBC.CParams
                    cps.P_softexe = Process.GetCurrentProcess.MainModule.ModuleName
                    cps.P_softno = "welrono"
                    cps.P_softname = "收银软件"
                    cps.P_softver = My.Application.Info.Version.ToString
                    cps.P_connstr = Db.Sqlite3.CPubSys.MyDB.P_conn(False).ConnectionString
                    cps.Save()
                    Dim cu As New CDBC.CUpdate(cps)
                    Dim ds As DataSet = cu.DownFile()
                    If Not ds Is Nothing Then
                        ' Data is saved only when exactly two tables come back and at least one
                        ' has rows. It is written with its schema to dbcds.dll in the program
                        ' folder, and a trailing backslash is added first if missing.
                        If ds.Tables.Count = 2 Then
                            If ds.Tables(0).Rows.Count > 0 Or ds.Tables(1).Rows.Count > 0 Then
                                Dim fs As String = AppDomain.CurrentDomain.BaseDirectory
                                If fs.Substring(fs.Length - 1) <> "\" Then fs += "\"
                                fs += "dbcds.dll"
                                ds.WriteXml(fs, XmlWriteMode.WriteSchema)

                            End If
                        End If
                    End If

                Catch ex As Exception
                End Try
            End If
            ' The thread waits thirty minutes (1,800,000 ms) between passes.
            Thread.Sleep(30 * 60 * 1000)
        End While
    End Sub
    ''' <summary>
    ''' The close is cancelled unless the user confirms, and on Yes the Login form is closed as
    ''' well.
    ''' </summary>
    Private Sub me_closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.Closing
        If MessageBox.Show("确定要退出系统吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            e.Cancel = False
            Login.Close()
        Else
            e.Cancel = True
        End If

    End Sub
    ''' <summary>
    ''' The title joins the product name with d_name from the first P_syscon row. Permissions and
    ''' sale settings load before the window is maximised.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '设置标题
        Me.Text = My.Application.Info.ProductName & "——" & P_syscon(0).Item("d_name")
        '设置权限
        SetQx()
        '读取销售单数据
        P_SaleParam.ReadSetup()

        Me.WindowState = FormWindowState.Maximized

    End Sub
    ''' <summary>
    ''' F11 toggles the Sale_out window, and the key is still passed on to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.F11
                If Sale_out.Visible Then
                    Sale_out.Close()
                Else
                    Sale_out.Show()
                End If
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Moves the shared clock P_nowtime forward one second per tick; this is the time the birthday
    ''' thread records.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        P_nowtime = P_nowtime.AddSeconds(1)
    End Sub

    ''' <summary>
    ''' The map page and the other pages use different close-button display modes. Nothing happens
    ''' when no page is selected.
    ''' </summary>
    Private Sub XtraTabbedMdiManager1_SelectedPageChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles XtraTabbedMdiManager1.SelectedPageChanged
        If XtraTabbedMdiManager1.SelectedPage Is Nothing Then Return
        If TypeOf (XtraTabbedMdiManager1.SelectedPage.MdiChild) Is FMap Then
            XtraTabbedMdiManager1.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.Default
        Else
            XtraTabbedMdiManager1.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InActiveTabPageHeaderAndOnMouseHover
        End If
    End Sub

    ''' <summary>
    ''' Each button opens a new form instance in this MDI parent, and this one reuses P_isShowMap to
    ''' open the map.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        P_isShowMap = True
    End Sub

    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        Dim frm As New FMap_member()
        P_funDb.MdiOpenWin(frm, Me)
    End Sub

    Private Sub SimpleButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton3.Click
        Dim frm As New Fmap_base()
        P_funDb.MdiOpenWin(frm, Me)
    End Sub

    Private Sub SimpleButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton4.Click
        Dim frm As New FMap_sys()
        P_funDb.MdiOpenWin(frm, Me)
    End Sub

    ''' <summary>
    ''' The about box is modeless and owned by this form.
    ''' </summary>
    Private Sub SimpleButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton5.Click
        Dim ab As New AboutBox()
        ab.Owner = Me
        ab.Show()
    End Sub

    Private Sub SimpleButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton6.Click
        Process.Start("http://www.pos-support.example/forum/")
    End Sub
End Class
