''' <summary>
''' Registration dialog: the constructor fills the company and machine boxes, the user types a
''' registration number, and the confirm button checks all three boxes before calling P_funDb.Reg.
''' The company box only shows P_sysconfig.P_name, so a blank configured name blocks registration.
''' </summary>
Public Class Freg
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.Txt_company.Text = P_sysconfig.P_name
        Me.Txt_machine.Text = P_funDb._main.GetMachine

    End Sub
    Private Sub Freg_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Me.Txt_key.Focus()
    End Sub
    Private Sub W_Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_Button2.Click
        Me.Close()
    End Sub
    Private Sub W_Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles W_Button1.Click
        ' Checks run in order and stop at the first failure; Trim makes whitespace-only input
        ' count as blank.
        If Me.Txt_company.Text.Trim = "" Then
            MessageBox.Show("公司名称不能为空，请在系统设置中输入！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Me.Txt_machine.Text.Trim = "" Then
            MessageBox.Show("系统出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If Me.Txt_key.Text.Trim = "" Then
            MessageBox.Show("请输入注册号！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Txt_key.Focus()
            Exit Sub
        End If

        Try
            ' Reg receives P_name rather than the box's text; a result CBool cannot convert is
            ' reported by the Catch below.
            Dim result As Boolean = CBool(P_funDb.Reg(P_sysconfig.P_name, Me.Txt_key.Text))
            If result Then
                MessageBox.Show("注册成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("注册号错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("注册失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
