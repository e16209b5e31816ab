<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sys_areaqx
    Inherits sys_main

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
        Me.components = New System.ComponentModel.Container()
        Me.Tv_main = New MyCtl.W_TreeView()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.W_Panel1 = New MyCtl.W_Panel()
        Me.W_GroupBox2 = New MyCtl.W_GroupBox()
        Me.W_Splitter1 = New MyCtl.w_Splitter()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Cbb_type = New MyCtl.W_ComBoBox()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox2.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tv_main
        '
        Me.Tv_main.CheckBoxes = True
        Me.Tv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tv_main.Location = New System.Drawing.Point(3, 44)
        Me.Tv_main.Name = "Tv_main"
        Me.Tv_main.Operate = ""
        Me.Tv_main.Size = New System.Drawing.Size(212, 403)
        Me.Tv_main.TabIndex = 2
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
        Me.Dgv_main.Size = New System.Drawing.Size(378, 430)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 0
        '
        'W_Panel1
        '
        Me.W_Panel1.Controls.Add(Me.W_GroupBox2)
        Me.W_Panel1.Controls.Add(Me.W_Splitter1)
        Me.W_Panel1.Controls.Add(Me.W_GroupBox1)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel1.Location = New System.Drawing.Point(0, 25)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(607, 450)
        Me.W_Panel1.TabIndex = 2
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(384, 450)
        Me.W_GroupBox2.TabIndex = 1
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "用户列表"
        '
        'W_Splitter1
        '
        Me.W_Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_Splitter1.Location = New System.Drawing.Point(384, 0)
        Me.W_Splitter1.Name = "W_Splitter1"
        Me.W_Splitter1.Operate = ""
        Me.W_Splitter1.Size = New System.Drawing.Size(5, 450)
        Me.W_Splitter1.TabIndex = 2
        Me.W_Splitter1.TabStop = False
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Tv_main)
        Me.W_GroupBox1.Controls.Add(Me.Panel1)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_GroupBox1.Location = New System.Drawing.Point(389, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(218, 450)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "业务分组列表"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Cbb_type)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(212, 27)
        Me.Panel1.TabIndex = 3
        '
        'Cbb_type
        '
        Me.Cbb_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_type.FormattingEnabled = True
        Me.Cbb_type.Location = New System.Drawing.Point(0, 3)
        Me.Cbb_type.Name = "Cbb_type"
        Me.Cbb_type.Operate = ""
        Me.Cbb_type.Size = New System.Drawing.Size(209, 20)
        Me.Cbb_type.TabIndex = 0
        '
        'sys_areaqx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 475)
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "sys_areaqx"
        Me.Text = "数据分区设置"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Tv_main As MyCtl.W_TreeView
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents W_Splitter1 As MyCtl.w_Splitter
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Cbb_type As MyCtl.W_ComBoBox
End Class
