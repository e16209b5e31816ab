<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Lcb_provider = New MyCtl.Lcb_DataGridView
        Me.SuspendLayout()
        '
        'Lcb_provider
        '
        Me.Lcb_provider.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_provider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_provider.DataSource = Nothing
        Me.Lcb_provider.Location = New System.Drawing.Point(56, 122)
        Me.Lcb_provider.Name = "Lcb_provider"
        Me.Lcb_provider.Size = New System.Drawing.Size(165, 21)
        Me.Lcb_provider.TabIndex = 6
        Me.Lcb_provider.Value = Nothing
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 266)
        Me.Controls.Add(Me.Lcb_provider)
        Me.Name = "Form2"
        Me.Text = "Form2"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lcb_provider As MyCtl.Lcb_DataGridView
End Class
