<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_vip_docufamily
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
        Me.W_Panel1 = New MyCtl.W_Panel
        Me.W_GroupBox1 = New MyCtl.W_GroupBox
        Me.W_GroupBox3 = New MyCtl.W_GroupBox
        Me.W_Label1 = New MyCtl.W_Label
        Me.Txt_no = New MyCtl.W_TextBox
        Me.W_Label2 = New MyCtl.W_Label
        Me.Txt_name = New MyCtl.W_TextBox
        Me.Chk_enable = New MyCtl.W_CheckBox
        Me.W_GroupBox4 = New MyCtl.W_GroupBox
        Me.W_Label3 = New MyCtl.W_Label
        Me.Cbb_sex = New MyCtl.W_ComBoBox
        Me.W_Label5 = New MyCtl.W_Label
        Me.Txt_tel = New MyCtl.W_TextBox
        Me.W_Label9 = New MyCtl.W_Label
        Me.Cbb_brithtype = New MyCtl.W_ComBoBox
        Me.Nud_month = New MyCtl.W_NumericUpDown
        Me.W_Label10 = New MyCtl.W_Label
        Me.Nud_day = New MyCtl.W_NumericUpDown
        Me.W_Label11 = New MyCtl.W_Label
        Me.W_Label12 = New MyCtl.W_Label
        Me.Txt_address = New MyCtl.W_TextBox
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox3.SuspendLayout()
        Me.W_GroupBox4.SuspendLayout()
        CType(Me.Nud_month, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_day, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.W_Panel1.Size = New System.Drawing.Size(413, 190)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox3)
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox4)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(413, 190)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "家庭成员明细"
        '
        'W_GroupBox3
        '
        Me.W_GroupBox3.Controls.Add(Me.W_Label1)
        Me.W_GroupBox3.Controls.Add(Me.Txt_no)
        Me.W_GroupBox3.Controls.Add(Me.W_Label2)
        Me.W_GroupBox3.Controls.Add(Me.Txt_name)
        Me.W_GroupBox3.Controls.Add(Me.Chk_enable)
        Me.W_GroupBox3.Location = New System.Drawing.Point(6, 20)
        Me.W_GroupBox3.Name = "W_GroupBox3"
        Me.W_GroupBox3.Operate = ""
        Me.W_GroupBox3.Size = New System.Drawing.Size(401, 49)
        Me.W_GroupBox3.TabStop = False
        Me.W_GroupBox3.Text = "必填信息"
        Me.W_GroupBox3.ForeColor = System.Drawing.Color.Red
        Me.W_GroupBox3.TabIndex = 0
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(5, 22)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(65, 12)
        Me.W_Label1.Text = "会 员 号："
        Me.W_Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label1.TabIndex = 0
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(66, 19)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(100, 21)
        Me.Txt_no.TabIndex = 1
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(172, 22)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.Text = "姓    名："
        Me.W_Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label2.TabIndex = 2
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(233, 19)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(110, 21)
        Me.Txt_name.TabIndex = 3
        '
        'Chk_enable
        '
        Me.Chk_enable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Checked = True
        Me.Chk_enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_enable.Location = New System.Drawing.Point(349, 21)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        Me.Chk_enable.TabIndex = 4
        '
        'W_GroupBox4
        '
        Me.W_GroupBox4.Controls.Add(Me.W_Label3)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_sex)
        Me.W_GroupBox4.Controls.Add(Me.W_Label5)
        Me.W_GroupBox4.Controls.Add(Me.Txt_tel)
        Me.W_GroupBox4.Controls.Add(Me.W_Label9)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_brithtype)
        Me.W_GroupBox4.Controls.Add(Me.Nud_month)
        Me.W_GroupBox4.Controls.Add(Me.W_Label10)
        Me.W_GroupBox4.Controls.Add(Me.Nud_day)
        Me.W_GroupBox4.Controls.Add(Me.W_Label11)
        Me.W_GroupBox4.Controls.Add(Me.W_Label12)
        Me.W_GroupBox4.Controls.Add(Me.Txt_address)
        Me.W_GroupBox4.Location = New System.Drawing.Point(6, 74)
        Me.W_GroupBox4.Name = "W_GroupBox4"
        Me.W_GroupBox4.Operate = ""
        Me.W_GroupBox4.Size = New System.Drawing.Size(401, 106)
        Me.W_GroupBox4.TabStop = False
        Me.W_GroupBox4.Text = "选填信息"
        Me.W_GroupBox4.TabIndex = 1
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(7, 23)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(65, 12)
        Me.W_Label3.Text = "性    别："
        Me.W_Label3.TabIndex = 0
        '
        'Cbb_sex
        '
        Me.Cbb_sex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_sex.FormattingEnabled = True
        Me.Cbb_sex.Location = New System.Drawing.Point(68, 20)
        Me.Cbb_sex.Name = "Cbb_sex"
        Me.Cbb_sex.Operate = ""
        Me.Cbb_sex.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_sex.TabIndex = 1
        '
        'W_Label5
        '
        Me.W_Label5.AutoSize = True
        Me.W_Label5.Location = New System.Drawing.Point(194, 23)
        Me.W_Label5.Name = "W_Label5"
        Me.W_Label5.Operate = ""
        Me.W_Label5.Size = New System.Drawing.Size(65, 12)
        Me.W_Label5.Text = "电    话："
        Me.W_Label5.TabIndex = 2
        '
        'Txt_tel
        '
        Me.Txt_tel.Location = New System.Drawing.Point(265, 20)
        Me.Txt_tel.Name = "Txt_tel"
        Me.Txt_tel.Operate = ""
        Me.Txt_tel.Size = New System.Drawing.Size(130, 21)
        Me.Txt_tel.TabIndex = 3
        '
        'W_Label9
        '
        Me.W_Label9.AutoSize = True
        Me.W_Label9.Location = New System.Drawing.Point(7, 50)
        Me.W_Label9.Name = "W_Label9"
        Me.W_Label9.Operate = ""
        Me.W_Label9.Size = New System.Drawing.Size(65, 12)
        Me.W_Label9.Text = "生    日："
        Me.W_Label9.TabIndex = 4
        '
        'Cbb_brithtype
        '
        Me.Cbb_brithtype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_brithtype.FormattingEnabled = True
        Me.Cbb_brithtype.Location = New System.Drawing.Point(68, 47)
        Me.Cbb_brithtype.Name = "Cbb_brithtype"
        Me.Cbb_brithtype.Operate = ""
        Me.Cbb_brithtype.Size = New System.Drawing.Size(60, 20)
        Me.Cbb_brithtype.TabIndex = 5
        '
        'Nud_month
        '
        Me.Nud_month.Location = New System.Drawing.Point(134, 47)
        Me.Nud_month.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.Nud_month.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_month.Name = "Nud_month"
        Me.Nud_month.Size = New System.Drawing.Size(45, 21)
        Me.Nud_month.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_month.TabIndex = 6
        '
        'W_Label10
        '
        Me.W_Label10.AutoSize = True
        Me.W_Label10.Location = New System.Drawing.Point(182, 50)
        Me.W_Label10.Name = "W_Label10"
        Me.W_Label10.Operate = ""
        Me.W_Label10.Size = New System.Drawing.Size(17, 12)
        Me.W_Label10.Text = "月"
        Me.W_Label10.TabIndex = 7
        '
        'Nud_day
        '
        Me.Nud_day.Location = New System.Drawing.Point(200, 47)
        Me.Nud_day.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.Nud_day.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_day.Name = "Nud_day"
        Me.Nud_day.Size = New System.Drawing.Size(45, 21)
        Me.Nud_day.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_day.TabIndex = 8
        '
        'W_Label11
        '
        Me.W_Label11.AutoSize = True
        Me.W_Label11.Location = New System.Drawing.Point(248, 50)
        Me.W_Label11.Name = "W_Label11"
        Me.W_Label11.Operate = ""
        Me.W_Label11.Size = New System.Drawing.Size(17, 12)
        Me.W_Label11.Text = "日"
        Me.W_Label11.TabIndex = 9
        '
        'W_Label12
        '
        Me.W_Label12.AutoSize = True
        Me.W_Label12.Location = New System.Drawing.Point(7, 77)
        Me.W_Label12.Name = "W_Label12"
        Me.W_Label12.Operate = ""
        Me.W_Label12.Size = New System.Drawing.Size(65, 12)
        Me.W_Label12.Text = "地    址："
        Me.W_Label12.TabIndex = 10
        '
        'Txt_address
        '
        Me.Txt_address.Location = New System.Drawing.Point(68, 74)
        Me.Txt_address.Name = "Txt_address"
        Me.Txt_address.Operate = ""
        Me.Txt_address.Size = New System.Drawing.Size(327, 21)
        Me.Txt_address.TabIndex = 11
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_vip_docufamily
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(413, 237)
        Me.Text = "家庭成员明细"
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_vip_docufamily"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox3.ResumeLayout(False)
        Me.W_GroupBox3.PerformLayout()
        Me.W_GroupBox4.ResumeLayout(False)
        Me.W_GroupBox4.PerformLayout()
        CType(Me.Nud_month, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_day, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents W_GroupBox3 As MyCtl.W_GroupBox
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents Txt_no As MyCtl.W_TextBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents Chk_enable As MyCtl.W_CheckBox
    Friend WithEvents W_GroupBox4 As MyCtl.W_GroupBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents Cbb_sex As MyCtl.W_ComBoBox
    Friend WithEvents W_Label5 As MyCtl.W_Label
    Friend WithEvents Txt_tel As MyCtl.W_TextBox
    Friend WithEvents W_Label9 As MyCtl.W_Label
    Friend WithEvents Cbb_brithtype As MyCtl.W_ComBoBox
    Friend WithEvents Nud_month As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label10 As MyCtl.W_Label
    Friend WithEvents Nud_day As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label11 As MyCtl.W_Label
    Friend WithEvents W_Label12 As MyCtl.W_Label
    Friend WithEvents Txt_address As MyCtl.W_TextBox
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
End Class
