' Builds a launcher panel of buttons that each open another form inside this form's MDI parent.
' The constructor first lets the designer create the buttons, then SetQx asks CPubSys.MyDB.IsTrans
' about each target and disables any button whose check returns False. Each click handler then
' creates its target form and passes it to P_funDb.MdiOpenWin, except the SimpleButton3 handler,
' which uses Sale_out directly.
Imports Db.Sqlite3
Public Class FMap

    ''' <summary>
    ''' SetQx must run after InitializeComponent, because the buttons it disables do not exist
    ''' before then.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        SetQx()
    End Sub
    ''' <summary>
    ''' Adds no key handling of its own and passes every key straight to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    ''' <summary>
    ''' Each check passes the current fUId, a name and "look" to IsTrans, and disables one button
    ''' when the result is False. Nothing here enables a button again, so a button that is disabled
    ''' stays disabled for the life of the form.
    ''' </summary>
    Private Sub SetQx()
        Dim fUId As String = "B8E31440-7342-4D84-8FC2-191901F01DA3"
        If Not CPubSys.MyDB.IsTrans(fUId, "buy_in_main", "look") Then
            Me.SimpleButton1.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "buy_back_main", "look") Then
            Me.SimpleButton12.Enabled = False
        End If

        ' fUId is reassigned before each group, so a check uses whichever value was assigned most
        ' recently above it. Moving a check into another group changes the fUId it is tested with.
        fUId = "9FB7E23D-63FE-48DF-8944-98A937E104AE"
        If Not CPubSys.MyDB.IsTrans(fUId, "sale_out", "look") Then
            Me.SimpleButton3.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "sale_rep_docu", "look") Then
            Me.SimpleButton15.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "sale_paylist", "look") Then
            Me.SimpleButton20.Enabled = False
        End If
        fUId = "005B8D7A-B8A5-4FC6-B782-8003E0DE33B6"
        If Not CPubSys.MyDB.IsTrans(fUId, "cw_buy_main", "look") Then
            Me.SimpleButton13.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "cw_in_main", "look") Then
            Me.SimpleButton18.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "cw_out_main", "look") Then
            Me.SimpleButton19.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "cw_account_main", "look") Then
            Me.SimpleButton16.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "cw_yf_main", "look") Then
            Me.SimpleButton14.Enabled = False
        End If
        fUId = "34B761F5-D5D1-4EFF-8D60-3B2C6F77AF13"
        If Not CPubSys.MyDB.IsTrans(fUId, "store_kc_pandian", "look") Then
            Me.SimpleButton17.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(fUId, "store_kc_main", "look") Then
            Me.SimpleButton2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Every click creates a new instance, so opening the same screen twice gives two objects,
    ''' unless MdiOpenWin itself prevents that.
    ''' </summary>
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click

        Dim frm As New buy_in_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        Dim frm As New store_kc_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton12.Click
        Dim frm As New buy_back_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub
    Private Sub SimpleButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton13.Click
        Dim frm As New cw_buy_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub
    Private Sub SimpleButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton17.Click
        Dim frm As New store_kc_pandian
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub
    ''' <summary>
    ''' Unlike the other handlers, this one creates no instance and does not go through MdiOpenWin.
    ''' It attaches Sale_out to this form's MDI parent, shows it and brings it to the front.
    ''' </summary>
    Private Sub SimpleButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton3.Click
        Sale_out.MdiParent = Me.MdiParent
        Sale_out.Show()
        Sale_out.Activate()
    End Sub
    Private Sub SimpleButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton15.Click
        Dim frm As New sale_rep_docu
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton18.Click
        Dim frm As New cw_in_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton19.Click
        Dim frm As New cw_out_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton16.Click
        Dim frm As New cw_account_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    Private Sub SimpleButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton20.Click
        Dim frm As New sale_paylist
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

    ''' <summary>
    ''' Like the other handlers, this one relies on Me.MdiParent being set when the click happens.
    ''' </summary>
    Private Sub SimpleButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton14.Click
        Dim frm As New cw_yf_main
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub

End Class
