<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_jf_rule
    Inherits welrono.Main_main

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
        Me.W_Panel1 = New MyCtl.W_Panel()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.W_Splitter1 = New MyCtl.w_Splitter()
        Me.W_GroupBox2 = New MyCtl.W_GroupBox()
        Me.W_Label8 = New MyCtl.W_Label()
        Me.Txt_jf = New MyCtl.W_TextBox()
        Me.W_Label1 = New MyCtl.W_Label()
        Me.Cbb_no = New MyCtl.Lcb_DataGridView()
        Me.Txt_je = New MyCtl.W_TextBox()
        Me.Chk_alway = New MyCtl.W_CheckBox()
        Me.W_Label4 = New MyCtl.W_Label()
        Me.Chk_enable = New MyCtl.W_CheckBox()
        Me.W_Label2 = New MyCtl.W_Label()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.W_GroupBox2.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_Panel1
        '
        Me.W_Panel1.Controls.Add(Me.W_GroupBox1)
        Me.W_Panel1.Controls.Add(Me.W_Splitter1)
        Me.W_Panel1.Controls.Add(Me.W_GroupBox2)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel1.Location = New System.Drawing.Point(0, 25)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(590, 303)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(334, 303)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "规则列表"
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
        Me.Dgv_main.Size = New System.Drawing.Size(328, 283)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 0
        Me.Dgv_main.TabStop = False
        '
        'W_Splitter1
        '
        Me.W_Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_Splitter1.Location = New System.Drawing.Point(334, 0)
        Me.W_Splitter1.Name = "W_Splitter1"
        Me.W_Splitter1.Operate = ""
        Me.W_Splitter1.Size = New System.Drawing.Size(5, 303)
        Me.W_Splitter1.TabIndex = 2
        Me.W_Splitter1.TabStop = False
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.W_Label8)
        Me.W_GroupBox2.Controls.Add(Me.Txt_jf)
        Me.W_GroupBox2.Controls.Add(Me.W_Label1)
        Me.W_GroupBox2.Controls.Add(Me.Cbb_no)
        Me.W_GroupBox2.Controls.Add(Me.Txt_je)
        Me.W_GroupBox2.Controls.Add(Me.Chk_alway)
        Me.W_GroupBox2.Controls.Add(Me.W_Label4)
        Me.W_GroupBox2.Controls.Add(Me.Chk_enable)
        Me.W_GroupBox2.Controls.Add(Me.W_Label2)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_GroupBox2.Location = New System.Drawing.Point(339, 0)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(251, 303)
        Me.W_GroupBox2.TabIndex = 1
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "详细信息"
        '
        'W_Label8
        '
        Me.W_Label8.AutoSize = True
        Me.W_Label8.Location = New System.Drawing.Point(192, 52)
        Me.W_Label8.Name = "W_Label8"
        Me.W_Label8.Operate = ""
        Me.W_Label8.Size = New System.Drawing.Size(17, 12)
        Me.W_Label8.TabIndex = 26
        Me.W_Label8.Text = "元"
        '
        'Txt_jf
        '
        Me.Txt_jf.Location = New System.Drawing.Point(66, 76)
        Me.Txt_jf.Name = "Txt_jf"
        Me.Txt_jf.Operate = ""
        Me.Txt_jf.Size = New System.Drawing.Size(120, 21)
        Me.Txt_jf.TabIndex = 3
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(6, 79)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(65, 12)
        Me.W_Label1.TabIndex = 24
        Me.W_Label1.Text = "所得积分："
        '
        'Cbb_no
        '
        Me.Cbb_no.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_no.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_no.DataSource = Nothing
        Me.Cbb_no.ForeColor = System.Drawing.Color.Black
        Me.Cbb_no.Location = New System.Drawing.Point(66, 22)
        Me.Cbb_no.Name = "Cbb_no"
        Me.Cbb_no.Size = New System.Drawing.Size(164, 21)
        Me.Cbb_no.TabIndex = 1
        Me.Cbb_no.Value = ""
        '
        'Txt_je
        '
        Me.Txt_je.Location = New System.Drawing.Point(66, 49)
        Me.Txt_je.Name = "Txt_je"
        Me.Txt_je.Operate = ""
        Me.Txt_je.Size = New System.Drawing.Size(120, 21)
        Me.Txt_je.TabIndex = 2
        '
        'Chk_alway
        '
        Me.Chk_alway.AutoSize = True
        Me.Chk_alway.Location = New System.Drawing.Point(66, 103)
        Me.Chk_alway.Name = "Chk_alway"
        Me.Chk_alway.Operate = ""
        Me.Chk_alway.Size = New System.Drawing.Size(96, 16)
        Me.Chk_alway.TabIndex = 4
        Me.Chk_alway.Text = "特价是否积分"
        Me.Chk_alway.UseVisualStyleBackColor = True
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.Location = New System.Drawing.Point(6, 52)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(65, 12)
        Me.W_Label4.TabIndex = 14
        Me.W_Label4.Text = "消费金额："
        '
        'Chk_enable
        '
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Location = New System.Drawing.Point(66, 125)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.TabIndex = 5
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(6, 26)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.TabIndex = 2
        Me.W_Label2.Text = "商品类别："
        '
        'BindingSource1
        '
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_jf_rule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(590, 350)
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_jf_rule"
        Me.Text = "积分规则"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox2.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_Splitter1 As MyCtl.w_Splitter
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Chk_enable As MyCtl.W_CheckBox
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents Chk_alway As MyCtl.W_CheckBox
    Friend WithEvents Txt_je As MyCtl.W_TextBox
    Friend WithEvents Cbb_no As MyCtl.Lcb_DataGridView
    Friend WithEvents Txt_jf As MyCtl.W_TextBox
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents W_Label8 As MyCtl.W_Label
End Class
