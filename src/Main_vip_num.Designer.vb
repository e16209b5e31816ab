<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_vip_num
    Inherits Main_main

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
        Me.components = New System.ComponentModel.Container
        Me.W_GroupBox1 = New MyCtl.W_GroupBox
        Me.W_Label1 = New MyCtl.W_Label
        Me.Txt_start = New MyCtl.W_TextBox
        Me.W_Label2 = New MyCtl.W_Label
        Me.Txt_end = New MyCtl.W_TextBox
        Me.W_Label3 = New MyCtl.W_Label
        Me.Cbb_class = New MyCtl.W_ComBoBox
        Me.W_Label4 = New MyCtl.W_Label
        Me.Dtp_start = New System.Windows.Forms.DateTimePicker
        Me.W_Label5 = New MyCtl.W_Label
        Me.Dtp_end = New System.Windows.Forms.DateTimePicker
        Me.Lb_info = New MyCtl.W_Label
        Me.W_GroupBox2 = New MyCtl.W_GroupBox
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox2.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.W_Label1)
        Me.W_GroupBox1.Controls.Add(Me.Txt_start)
        Me.W_GroupBox1.Controls.Add(Me.W_Label2)
        Me.W_GroupBox1.Controls.Add(Me.Txt_end)
        Me.W_GroupBox1.Controls.Add(Me.W_Label3)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_class)
        Me.W_GroupBox1.Controls.Add(Me.W_Label4)
        Me.W_GroupBox1.Controls.Add(Me.Dtp_start)
        Me.W_GroupBox1.Controls.Add(Me.W_Label5)
        Me.W_GroupBox1.Controls.Add(Me.Dtp_end)
        Me.W_GroupBox1.Controls.Add(Me.Lb_info)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(760, 84)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "批量生成会员号"
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(10, 25)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(65, 12)
        Me.W_Label1.Text = "起 始 号："
        Me.W_Label1.TabIndex = 0
        '
        'Txt_start
        '
        Me.Txt_start.Location = New System.Drawing.Point(71, 22)
        Me.Txt_start.Name = "Txt_start"
        Me.Txt_start.Operate = ""
        Me.Txt_start.Size = New System.Drawing.Size(100, 21)
        Me.Txt_start.TabIndex = 1
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(185, 25)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.Text = "结 束 号："
        Me.W_Label2.TabIndex = 2
        '
        'Txt_end
        '
        Me.Txt_end.Location = New System.Drawing.Point(246, 22)
        Me.Txt_end.Name = "Txt_end"
        Me.Txt_end.Operate = ""
        Me.Txt_end.Size = New System.Drawing.Size(100, 21)
        Me.Txt_end.TabIndex = 3
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(360, 25)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(65, 12)
        Me.W_Label3.Text = "会员类别："
        Me.W_Label3.TabIndex = 4
        '
        'Cbb_class
        '
        Me.Cbb_class.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_class.FormattingEnabled = True
        Me.Cbb_class.Location = New System.Drawing.Point(421, 22)
        Me.Cbb_class.Name = "Cbb_class"
        Me.Cbb_class.Operate = ""
        Me.Cbb_class.Size = New System.Drawing.Size(120, 20)
        Me.Cbb_class.TabIndex = 5
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.Location = New System.Drawing.Point(10, 54)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(65, 12)
        Me.W_Label4.Text = "开卡日期："
        Me.W_Label4.TabIndex = 6
        '
        'Dtp_start
        '
        Me.Dtp_start.CustomFormat = "yyyy-MM-dd"
        Me.Dtp_start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp_start.Location = New System.Drawing.Point(71, 51)
        Me.Dtp_start.Name = "Dtp_start"
        Me.Dtp_start.Size = New System.Drawing.Size(100, 21)
        Me.Dtp_start.TabIndex = 7
        '
        'W_Label5
        '
        Me.W_Label5.AutoSize = True
        Me.W_Label5.Location = New System.Drawing.Point(185, 54)
        Me.W_Label5.Name = "W_Label5"
        Me.W_Label5.Operate = ""
        Me.W_Label5.Size = New System.Drawing.Size(65, 12)
        Me.W_Label5.Text = "有效期至："
        Me.W_Label5.TabIndex = 8
        '
        'Dtp_end
        '
        Me.Dtp_end.CustomFormat = "yyyy-MM-dd"
        Me.Dtp_end.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dtp_end.Location = New System.Drawing.Point(246, 51)
        Me.Dtp_end.Name = "Dtp_end"
        Me.Dtp_end.Size = New System.Drawing.Size(100, 21)
        Me.Dtp_end.TabIndex = 9
        '
        'Lb_info
        '
        Me.Lb_info.AutoSize = True
        Me.Lb_info.Location = New System.Drawing.Point(360, 54)
        Me.Lb_info.Name = "Lb_info"
        Me.Lb_info.Operate = ""
        Me.Lb_info.Size = New System.Drawing.Size(5, 12)
        Me.Lb_info.Text = ""
        Me.Lb_info.ForeColor = System.Drawing.Color.Blue
        Me.Lb_info.TabIndex = 10
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox2.Location = New System.Drawing.Point(0, 109)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(760, 350)
        Me.W_GroupBox2.TabIndex = 1
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "会员号列表"
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Size = New System.Drawing.Size(754, 330)
        Me.Dgv_main.TabIndex = 0
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_vip_num
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 481)
        Me.Text = "会员号设置"
        Me.Controls.Add(Me.W_GroupBox1)
        Me.Controls.Add(Me.W_GroupBox2)
        Me.Name = "Main_vip_num"
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.W_GroupBox2, 0)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox1.PerformLayout()
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox2.PerformLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents Txt_start As MyCtl.W_TextBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_end As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents Cbb_class As MyCtl.W_ComBoBox
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents Dtp_start As System.Windows.Forms.DateTimePicker
    Friend WithEvents W_Label5 As MyCtl.W_Label
    Friend WithEvents Dtp_end As System.Windows.Forms.DateTimePicker
    Friend WithEvents Lb_info As MyCtl.W_Label
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
End Class
