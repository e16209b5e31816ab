<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Pos
    Inherits welrono.Main_main

    '窗体重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.W_Panel1 = New MyCtl.W_Panel()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_Panel1
        '
        Me.W_Panel1.Controls.Add(Me.W_GroupBox1)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel1.Location = New System.Drawing.Point(0, 25)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(519, 325)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(519, 325)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "终端列表"
        '
        'Dgv_main
        '
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Size = New System.Drawing.Size(513, 305)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 0
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_Pos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 350)
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_Pos"
        Me.Text = "终端授权"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
