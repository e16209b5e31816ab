''' <summary>
''' 关于: shows the assembly's title, version, product, copyright and description.
''' </summary>
Public NotInheritable Class AboutBox

    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every text comes from the assembly attributes through My.Application.Info; the caption
        ' reads 关于 followed by the title.
        Me.Text = String.Format("关于 {0}", My.Application.Info.Title)
        Me.LabelProductName.Text = My.Application.Info.ProductName
        ' The version has four parts, shown for example as 版本 1.0.0.0.
        Me.LabelVersion.Text = String.Format("版本 {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
