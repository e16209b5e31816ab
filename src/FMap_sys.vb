' Acts as a system-administration hub form whose buttons each open a rights, configuration,
' display or database window inside the same MDI parent through P_funDb.MdiOpenWin. The
' constructor builds one WRight.PubVariable holding a database connection and passes that single
' instance to every WRight window it opens. SetQx runs once at construction and disables the
' buttons whose "look" right the current user lacks. A key-sequence handler toggles a hidden
' group, and the carry-forward button checks its own right before changing data and restarting the
' application.
Imports welrono.MdlMain

Public Class FMap_sys
    ''' <summary>
    ''' Created once per hub form and passed to each WRight child, so the children all receive this
    ''' same User, UKey and connection.
    ''' </summary>
    Private _pvariable As WRight.PubVariable
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        _pvariable = New WRight.PubVariable
        _pvariable.User = ""
        _pvariable.UKey = ""
        ' The connection must be set before any WRight form is opened from this hub.
        _pvariable.Conn = Db.Sqlite3.CPubSys.MyDB.P_conn(False)
        SetQx()
    End Sub

    ''' <summary>
    ''' Buttons are only ever disabled here, never re-enabled; buttons 1, 12, 13 and 14 are not
    ''' gated, and button 12 checks its right at click time instead.
    ''' </summary>
    Private Sub SetQx()
        ' The user whose id matches this fixed value, compared case-insensitively, skips every
        ' check and keeps all buttons enabled.
        If LCase(P_userinfo.UsrId) <> LCase("59873F12-57AB-4947-BA93-BB45C81B9BB4") Then
            ' All ten checks below share this module id and differ only by table name.
            Dim mdl As String = "79071848-6642-49C0-B2D5-798B06D3989A"

            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_grp", "look") Then SimpleButton4.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_grpright", "look") Then SimpleButton7.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_grpusr", "look") Then SimpleButton5.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_mdl", "look") Then SimpleButton8.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_op", "look") Then SimpleButton10.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_usr", "look") Then SimpleButton3.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_usrright", "look") Then SimpleButton6.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_win", "look") Then SimpleButton9.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_winop", "look") Then SimpleButton11.Enabled = False
            If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(mdl, "sys_config", "look") Then SimpleButton2.Enabled = False

        End If
    End Sub


    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim f As New sys_config
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        ' The password form is given the logged-in user's id as well as the shared variable.
        Dim f As New WRight.Fpsw(P_userinfo.UsrId, _pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub


    Private Sub SimpleButton8_Click(sender As Object, e As EventArgs) Handles SimpleButton8.Click
        Dim f As New WRight.FModule(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton9_Click(sender As Object, e As EventArgs) Handles SimpleButton9.Click
        Dim f As New WRight.FWindow(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton10_Click(sender As Object, e As EventArgs) Handles SimpleButton10.Click
        Dim f As New WRight.FOperate(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton11_Click(sender As Object, e As EventArgs) Handles SimpleButton11.Click
        Dim f As New WRight.FWinOperate(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim f As New WRight.FUser(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim f As New WRight.FGroup(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton5_Click(sender As Object, e As EventArgs) Handles SimpleButton5.Click
        Dim f As New WRight.FGroupUser(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton7_Click(sender As Object, e As EventArgs) Handles SimpleButton7.Click
        Dim f As New WRight.FGroupRight(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton6_Click(sender As Object, e As EventArgs) Handles SimpleButton6.Click
        Dim f As New WRight.FUserRight(_pvariable)
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    ''' <summary>
    ''' Keys typed no more than 200 ms apart build up in _keystr; _watcher measures the gap since
    ''' the previous key.
    ''' </summary>
    Dim _keystr As String = ""
    Dim _watcher As New Stopwatch()
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' An empty buffer restarts the timer first, so the first key is always appended rather
        ' than treated as a late key.
        If _keystr = "" Then _watcher.Restart()
        If _watcher.ElapsedMilliseconds < 200 Then
            _keystr &= keyData.ToString()
            _watcher.Restart()
        Else
            _keystr = keyData.ToString()
            _watcher.Restart()
        End If
        ' Typing W,O,O,D,M,A,N quickly makes the buffer "WOODMAN"; the match clears it and stops
        ' the timer, so the next key begins a fresh sequence.
        If _keystr.ToLower = "woodman" Then
            _keystr = ""
            GroupControl2.Visible = Not GroupControl2.Visible
            _watcher.Stop()
        End If
        ' The base handler is always called, so each key still reaches the focused control.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub SimpleButton12_Click(sender As Object, e As EventArgs) Handles SimpleButton12.Click
        Try
            Try
                ' Carry-forward is guarded by a separate module id and the "cw_next" right,
                ' checked on every click.
                If Not Db.Sqlite3.CPubSys.MyDB.IsTrans("005B8D7A-B8A5-4FC6-B782-8003E0DE33B6".ToLower(), "cw_next", "look") Then
                    MessageBox.Show("对不起，您没有权限做该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                If MessageBox.Show("确定要结转系统？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                ' Restart happens only after a successful SetSysNextJxc; any exception skips the
                ' restart and shows its message instead.
                P_func.SetSysNextJxc()
                MessageBox.Show("系统结转成功，点击确定重启程序！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.Restart()
            Catch ex As Exception
                MessageBox.Show("系统转结失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally

        End Try
    End Sub

    Private Sub SimpleButton13_Click(sender As Object, e As EventArgs) Handles SimpleButton13.Click
        Dim f As New sys_display
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub

    Private Sub SimpleButton14_Click(sender As Object, e As EventArgs) Handles SimpleButton14.Click
        Dim f As New sys_dbmanage
        P_funDb.MdiOpenWin(f, MdiParent)
    End Sub
End Class
