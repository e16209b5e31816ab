''' <summary>
''' A dialog that shows a number passed to the constructor in Txt_no and returns the edited text to
''' whoever handles Evg_Return. Button1 or Enter raises Evg_Return with the current Txt_no text and
''' then closes the form. Button2 closes it without raising the event. When the form is shown, the
''' text is selected so that typing replaces it.
''' </summary>
Public Class saleop_memberno
    Public Delegate Sub DeleReturn(ByVal no As String)
    Event Evg_Return As DeleReturn
    Sub New(ByVal no As String)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "Sale_out"
        P_no = no
    End Sub
    ''' <summary>
    ''' P_no keeps no value of its own; it reads and writes Txt_no.Text directly.
    ''' </summary>
    Property P_no() As String
        Get
            Return Txt_no.Text
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Enter anywhere on the form confirms: it raises Evg_Return and closes, and the key is
    ''' marked handled.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            Button1_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The text is passed on without any check, so an empty entry is returned as an empty
        ' string.
        RaiseEvent Evg_Return(P_no)
        Me.Close()
    End Sub

    Private Sub saleop_qty_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Txt_no.SelectAll()
    End Sub
End Class
