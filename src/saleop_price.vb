''' <summary>
''' A dialog for editing a price: the constructor writes it into Txt_price, and the confirmed value
''' goes to whoever handles Evg_Return. Button1 or Enter confirms only when P_funDb.IsNum accepts
''' the text; otherwise the form stays open with focus in the box and its text selected. Button2
''' closes without raising the event.
''' </summary>
Public Class saleop_price
    Public Delegate Sub DeleReturn(ByVal qty As Double)
    Event Evg_Return As DeleReturn
    Sub New(ByVal price As Double)

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "Sale_out"
        P_price = price
    End Sub
    Property P_price() As Double
        Get
            ' Text that is not accepted reads as 0, so Button1_Click checks the text first rather
            ' than returning 0 for bad input.
            If P_funDb.IsNum(Txt_price.Text) Then
                Return Double.Parse(Txt_price.Text)
            End If
            Return 0

        End Get
        Set(ByVal value As Double)
            Txt_price.Text = value.ToString
        End Set
    End Property
  

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' Enter is sent to Button1_Click and marked handled, so invalid text keeps the form
            ' open here as well.
            Button1_Click(Nothing, Nothing)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Not P_funDb.IsNum(Txt_price.Text) Then
            Txt_price.Focus()
            Txt_price.SelectAll()
            Return
        End If
        RaiseEvent Evg_Return(P_price)
        Me.Close()
    End Sub

    Private Sub saleop_qty_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Txt_price.SelectAll()
    End Sub
End Class
