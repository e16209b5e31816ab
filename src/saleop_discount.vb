' A dialog for editing a discount. The caller passes it as a fraction, and it is shown as a
' percentage in Txt_discount. Enter or Button1 raises Evg_Return with the value converted back to
' a fraction, then closes the form.
Imports System.Windows.Forms
Imports MyCtl
Public Class saleop_discount
    Inherits saleop_main
#Region "属性、事件、委托"
    Public Delegate Sub DeleReturn(ByVal discount As Double)
    Public Event Evg_Return As DeleReturn
    Public Property P_discount() As Double
        Get
            ' The text is read as a percentage: "85" gives 0.85, and non-numeric text gives 1.
            If MdlMain.P_funDb.IsNum(Txt_discount.Text) Then
                Return Double.Parse(Txt_discount.Text) / 100
            Else
                Return 1
            End If
        End Get
        Set(ByVal value As Double)
            ' A fraction is shown as a percentage: 0.85 is written as "85".
            Txt_discount.Text = (value * 100).ToString()
        End Set
    End Property
#End Region
#Region "窗体事件"
    '创建窗体
    Public Sub New(ByVal discount As Double)
        InitializeComponent()
        P_wname = "Sale_out"
        P_discount = discount
    End Sub
    '快捷键
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' Enter confirms through Button1_Click, which closes the form, and the key is still passed
        ' to the base.
        If keyData = Keys.Enter Then
            Button1_Click(Nothing, Nothing)
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region
#Region "私有函数"
    '退出
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    '确认
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        RaiseEvent Evg_Return(P_discount)
        Me.Close()
    End Sub
    '选择文本
    Private Sub saleop_qty_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' All of the text is selected when the form opens, so typing replaces the old value.
        Txt_discount.SelectAll()
    End Sub
#End Region
End Class
