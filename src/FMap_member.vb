' A menu form whose four buttons each open a separate module window. The constructor disables any
' button whose "look" right the permission check refuses, and each click builds a new form and
' passes it, with this form's MdiParent, to MdiOpenWin.
Imports DevExpress.XtraEditors
Imports Db.Sqlite3.CPubSys
Public Class FMap_member
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        SetQx()
    End Sub
    ''' <summary>
    ''' Runs once, after InitializeComponent, so the buttons exist. It only disables buttons, so
    ''' each one otherwise stays as the designer left it. Each permission key matches the form its
    ''' button opens, so change both together.
    ''' </summary>
    Private Sub SetQx()
        Dim m_id As String = "A688A553-6380-49F0-85F1-F92A11375743"
        If Not MyDB.IsTrans(m_id, "main_vip_class", "look") Then
            SimpleButton1.Enabled = False
        End If

        If Not MyDB.IsTrans(m_id, "main_jf_rule", "look") Then
            SimpleButton3.Enabled = False
        End If

        If Not MyDB.IsTrans(m_id, "main_vip_num", "look") Then
            SimpleButton2.Enabled = False
        End If

        If Not MyDB.IsTrans(m_id, "main_vip", "look") Then
            SimpleButton4.Enabled = False
        End If
    End Sub


    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Dim wiz As New Main_vip_class
        ' A new instance is created on every click.
        MdlMain.P_funDb.MdiOpenWin(wiz, Me.MdiParent)
    End Sub

    Private Sub SimpleButton3_Click(sender As Object, e As EventArgs) Handles SimpleButton3.Click
        Dim wiz As New Main_jf_rule
        MdlMain.P_funDb.MdiOpenWin(wiz, Me.MdiParent)
    End Sub

    Private Sub SimpleButton2_Click(sender As Object, e As EventArgs) Handles SimpleButton2.Click
        Dim wiz As New Main_vip_num
        MdlMain.P_funDb.MdiOpenWin(wiz, Me.MdiParent)
    End Sub

    Private Sub SimpleButton4_Click(sender As Object, e As EventArgs) Handles SimpleButton4.Click
        Dim wiz As New Main_vip
        MdlMain.P_funDb.MdiOpenWin(wiz, Me.MdiParent)
    End Sub
End Class
