''' <summary>
''' A quantity-entry dialog: the constructor seeds the numeric box, the user edits it, and
''' confirming a nonzero value raises Evg_Return with that value before closing, while cancelling
''' just closes.
''' </summary>
Public Class saleop_qty
    Public Delegate Sub DeleReturn(ByVal qty As Integer)
    Public Event Evg_Return As DeleReturn
    Public Sub New(ByVal qty As Integer)
        InitializeComponent()
        P_wname = "Sale_out"
        P_qty = qty
    End Sub
    Public Property P_qty() As Integer
        Get
            ' The Decimal value is converted to Integer, so a fractional entry comes back rounded.
            Return Nud_qty.Value
        End Get
        Set(ByVal value As Integer)
            ' NumericUpDown throws if the value lies outside its Minimum to Maximum range.
            Nud_qty.Value = value
        End Set
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter confirms from any control here, and the key is then consumed instead of
        ' being passed on to the base handler.
        If keyData = Keys.Enter Then Button1_Click(Nothing, Nothing) : Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only zero is rejected here; any other value the control allows is passed on.
        If P_qty = 0 Then
            MessageBox.Show("输入无效！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        RaiseEvent Evg_Return(P_qty)
        Me.Close()
    End Sub

    Private Sub saleop_qty_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Selects the whole number, e.g. two characters for 12, so typing replaces the seeded
        ' quantity.
        Nud_qty.Select(0, Nud_qty.Value.ToString.Length)
    End Sub
End Class
