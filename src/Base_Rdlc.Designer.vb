<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Base_Rdlc
    Inherits welrono.Fmain

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(0, 25)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(640, 275)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 11
        '
        'Base_Rdlc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 300)
        Me.Controls.Add(Me.Dgv_main)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Base_Rdlc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "打印样式设置"
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
End Class
