<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Company_docu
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
        Me.W_GroupBox5 = New MyCtl.W_GroupBox
        Me.Txt_edittime = New MyCtl.W_TextBox
        Me.Txt_inputtime = New MyCtl.W_TextBox
        Me.Txt_edit = New MyCtl.W_TextBox
        Me.Txt_input = New MyCtl.W_TextBox
        Me.W_Label10 = New MyCtl.W_Label
        Me.W_Label11 = New MyCtl.W_Label
        Me.W_Label9 = New MyCtl.W_Label
        Me.W_Label8 = New MyCtl.W_Label
        Me.W_GroupBox4 = New MyCtl.W_GroupBox
        Me.Txt_foot = New MyCtl.W_TextBox
        Me.W_Label16 = New MyCtl.W_Label
        Me.Cbb_class = New MyCtl.Lcb_DataGridView
        Me.Txt_email = New MyCtl.W_TextBox
        Me.W_Label3 = New MyCtl.W_Label
        Me.W_Label15 = New MyCtl.W_Label
        Me.Txt_linkman = New MyCtl.W_TextBox
        Me.W_Label14 = New MyCtl.W_Label
        Me.Txt_fax = New MyCtl.W_TextBox
        Me.W_Label13 = New MyCtl.W_Label
        Me.Txt_tel = New MyCtl.W_TextBox
        Me.Cbb_jbr = New MyCtl.Lcb_DataGridView
        Me.W_Label4 = New MyCtl.W_Label
        Me.W_Label12 = New MyCtl.W_Label
        Me.Txt_address = New MyCtl.W_TextBox
        Me.W_Label6 = New MyCtl.W_Label
        Me.Txt_rem = New MyCtl.W_TextBox
        Me.W_Label7 = New MyCtl.W_Label
        Me.W_GroupBox3 = New MyCtl.W_GroupBox
        Me.Cbb_type = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Chk_enable = New MyCtl.W_CheckBox
        Me.Txt_name = New MyCtl.W_TextBox
        Me.W_Label2 = New MyCtl.W_Label
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox5.SuspendLayout()
        Me.W_GroupBox4.SuspendLayout()
        Me.W_GroupBox3.SuspendLayout()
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
        Me.W_Panel1.Size = New System.Drawing.Size(419, 439)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox5)
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox4)
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox3)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(419, 439)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "单位资料明细"
        '
        'W_GroupBox5
        '
        Me.W_GroupBox5.Controls.Add(Me.Txt_edittime)
        Me.W_GroupBox5.Controls.Add(Me.Txt_inputtime)
        Me.W_GroupBox5.Controls.Add(Me.Txt_edit)
        Me.W_GroupBox5.Controls.Add(Me.Txt_input)
        Me.W_GroupBox5.Controls.Add(Me.W_Label10)
        Me.W_GroupBox5.Controls.Add(Me.W_Label11)
        Me.W_GroupBox5.Controls.Add(Me.W_Label9)
        Me.W_GroupBox5.Controls.Add(Me.W_Label8)
        Me.W_GroupBox5.Location = New System.Drawing.Point(6, 340)
        Me.W_GroupBox5.Name = "W_GroupBox5"
        Me.W_GroupBox5.Operate = ""
        Me.W_GroupBox5.Size = New System.Drawing.Size(401, 79)
        Me.W_GroupBox5.TabIndex = 10
        Me.W_GroupBox5.TabStop = False
        Me.W_GroupBox5.Text = "其它信息"
        '
        'Txt_edittime
        '
        Me.Txt_edittime.Location = New System.Drawing.Point(257, 47)
        Me.Txt_edittime.Name = "Txt_edittime"
        Me.Txt_edittime.Operate = ""
        Me.Txt_edittime.ReadOnly = True
        Me.Txt_edittime.Size = New System.Drawing.Size(119, 21)
        Me.Txt_edittime.TabIndex = 12
        Me.Txt_edittime.TabStop = False
        '
        'Txt_inputtime
        '
        Me.Txt_inputtime.Location = New System.Drawing.Point(257, 23)
        Me.Txt_inputtime.Name = "Txt_inputtime"
        Me.Txt_inputtime.Operate = ""
        Me.Txt_inputtime.ReadOnly = True
        Me.Txt_inputtime.Size = New System.Drawing.Size(119, 21)
        Me.Txt_inputtime.TabIndex = 11
        Me.Txt_inputtime.TabStop = False
        '
        'Txt_edit
        '
        Me.Txt_edit.Location = New System.Drawing.Point(66, 47)
        Me.Txt_edit.Name = "Txt_edit"
        Me.Txt_edit.Operate = ""
        Me.Txt_edit.ReadOnly = True
        Me.Txt_edit.Size = New System.Drawing.Size(114, 21)
        Me.Txt_edit.TabIndex = 10
        Me.Txt_edit.TabStop = False
        '
        'Txt_input
        '
        Me.Txt_input.Location = New System.Drawing.Point(66, 23)
        Me.Txt_input.Name = "Txt_input"
        Me.Txt_input.Operate = ""
        Me.Txt_input.ReadOnly = True
        Me.Txt_input.Size = New System.Drawing.Size(114, 21)
        Me.Txt_input.TabIndex = 9
        Me.Txt_input.TabStop = False
        '
        'W_Label10
        '
        Me.W_Label10.AutoSize = True
        Me.W_Label10.Location = New System.Drawing.Point(186, 50)
        Me.W_Label10.Name = "W_Label10"
        Me.W_Label10.Operate = ""
        Me.W_Label10.Size = New System.Drawing.Size(65, 12)
        Me.W_Label10.TabIndex = 8
        Me.W_Label10.Text = "修改日期："
        '
        'W_Label11
        '
        Me.W_Label11.AutoSize = True
        Me.W_Label11.Location = New System.Drawing.Point(7, 50)
        Me.W_Label11.Name = "W_Label11"
        Me.W_Label11.Operate = ""
        Me.W_Label11.Size = New System.Drawing.Size(53, 12)
        Me.W_Label11.TabIndex = 7
        Me.W_Label11.Text = "修改人："
        '
        'W_Label9
        '
        Me.W_Label9.AutoSize = True
        Me.W_Label9.Location = New System.Drawing.Point(186, 26)
        Me.W_Label9.Name = "W_Label9"
        Me.W_Label9.Operate = ""
        Me.W_Label9.Size = New System.Drawing.Size(65, 12)
        Me.W_Label9.TabIndex = 6
        Me.W_Label9.Text = "录入日期："
        '
        'W_Label8
        '
        Me.W_Label8.AutoSize = True
        Me.W_Label8.Location = New System.Drawing.Point(7, 26)
        Me.W_Label8.Name = "W_Label8"
        Me.W_Label8.Operate = ""
        Me.W_Label8.Size = New System.Drawing.Size(53, 12)
        Me.W_Label8.TabIndex = 5
        Me.W_Label8.Text = "录入员："
        '
        'W_GroupBox4
        '
        Me.W_GroupBox4.Controls.Add(Me.Txt_foot)
        Me.W_GroupBox4.Controls.Add(Me.W_Label16)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_class)
        Me.W_GroupBox4.Controls.Add(Me.Txt_email)
        Me.W_GroupBox4.Controls.Add(Me.W_Label3)
        Me.W_GroupBox4.Controls.Add(Me.W_Label15)
        Me.W_GroupBox4.Controls.Add(Me.Txt_linkman)
        Me.W_GroupBox4.Controls.Add(Me.W_Label14)
        Me.W_GroupBox4.Controls.Add(Me.Txt_fax)
        Me.W_GroupBox4.Controls.Add(Me.W_Label13)
        Me.W_GroupBox4.Controls.Add(Me.Txt_tel)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_jbr)
        Me.W_GroupBox4.Controls.Add(Me.W_Label4)
        Me.W_GroupBox4.Controls.Add(Me.W_Label12)
        Me.W_GroupBox4.Controls.Add(Me.Txt_address)
        Me.W_GroupBox4.Controls.Add(Me.W_Label6)
        Me.W_GroupBox4.Controls.Add(Me.Txt_rem)
        Me.W_GroupBox4.Controls.Add(Me.W_Label7)
        Me.W_GroupBox4.Location = New System.Drawing.Point(6, 74)
        Me.W_GroupBox4.Name = "W_GroupBox4"
        Me.W_GroupBox4.Operate = ""
        Me.W_GroupBox4.Size = New System.Drawing.Size(401, 260)
        Me.W_GroupBox4.TabIndex = 9
        Me.W_GroupBox4.TabStop = False
        Me.W_GroupBox4.Text = "选填信息"
        '
        'Txt_foot
        '
        Me.Txt_foot.Location = New System.Drawing.Point(68, 182)
        Me.Txt_foot.Name = "Txt_foot"
        Me.Txt_foot.Operate = ""
        Me.Txt_foot.Size = New System.Drawing.Size(327, 21)
        Me.Txt_foot.TabIndex = 12
        '
        'W_Label16
        '
        Me.W_Label16.AutoSize = True
        Me.W_Label16.Location = New System.Drawing.Point(7, 185)
        Me.W_Label16.Name = "W_Label16"
        Me.W_Label16.Operate = ""
        Me.W_Label16.Size = New System.Drawing.Size(65, 12)
        Me.W_Label16.TabIndex = 31
        Me.W_Label16.Text = "结算备注："
        '
        'Cbb_class
        '
        Me.Cbb_class.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_class.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_class.DataSource = Nothing
        Me.Cbb_class.ForeColor = System.Drawing.Color.Black
        Me.Cbb_class.Location = New System.Drawing.Point(68, 20)
        Me.Cbb_class.Name = "Cbb_class"
        Me.Cbb_class.Size = New System.Drawing.Size(148, 21)
        Me.Cbb_class.TabIndex = 2
        Me.Cbb_class.Value = ""
        '
        'Txt_email
        '
        Me.Txt_email.Location = New System.Drawing.Point(68, 155)
        Me.Txt_email.Name = "Txt_email"
        Me.Txt_email.Operate = ""
        Me.Txt_email.Size = New System.Drawing.Size(327, 21)
        Me.Txt_email.TabIndex = 11
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.ForeColor = System.Drawing.Color.Black
        Me.W_Label3.Location = New System.Drawing.Point(7, 22)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(65, 12)
        Me.W_Label3.TabIndex = 4
        Me.W_Label3.Text = "单位类别："
        '
        'W_Label15
        '
        Me.W_Label15.AutoSize = True
        Me.W_Label15.Location = New System.Drawing.Point(7, 158)
        Me.W_Label15.Name = "W_Label15"
        Me.W_Label15.Operate = ""
        Me.W_Label15.Size = New System.Drawing.Size(65, 12)
        Me.W_Label15.TabIndex = 29
        Me.W_Label15.Text = "电子邮箱："
        '
        'Txt_linkman
        '
        Me.Txt_linkman.Location = New System.Drawing.Point(68, 47)
        Me.Txt_linkman.Name = "Txt_linkman"
        Me.Txt_linkman.Operate = ""
        Me.Txt_linkman.Size = New System.Drawing.Size(327, 21)
        Me.Txt_linkman.TabIndex = 7
        '
        'W_Label14
        '
        Me.W_Label14.AutoSize = True
        Me.W_Label14.Location = New System.Drawing.Point(6, 48)
        Me.W_Label14.Name = "W_Label14"
        Me.W_Label14.Operate = ""
        Me.W_Label14.Size = New System.Drawing.Size(65, 12)
        Me.W_Label14.TabIndex = 27
        Me.W_Label14.Text = "联 系 人："
        '
        'Txt_fax
        '
        Me.Txt_fax.Location = New System.Drawing.Point(68, 128)
        Me.Txt_fax.Name = "Txt_fax"
        Me.Txt_fax.Operate = ""
        Me.Txt_fax.Size = New System.Drawing.Size(327, 21)
        Me.Txt_fax.TabIndex = 10
        '
        'W_Label13
        '
        Me.W_Label13.AutoSize = True
        Me.W_Label13.Location = New System.Drawing.Point(7, 131)
        Me.W_Label13.Name = "W_Label13"
        Me.W_Label13.Operate = ""
        Me.W_Label13.Size = New System.Drawing.Size(65, 12)
        Me.W_Label13.TabIndex = 25
        Me.W_Label13.Text = "传    真："
        '
        'Txt_tel
        '
        Me.Txt_tel.Location = New System.Drawing.Point(68, 101)
        Me.Txt_tel.Name = "Txt_tel"
        Me.Txt_tel.Operate = ""
        Me.Txt_tel.Size = New System.Drawing.Size(327, 21)
        Me.Txt_tel.TabIndex = 9
        '
        'Cbb_jbr
        '
        Me.Cbb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_jbr.DataSource = Nothing
        Me.Cbb_jbr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_jbr.Location = New System.Drawing.Point(283, 20)
        Me.Cbb_jbr.Name = "Cbb_jbr"
        Me.Cbb_jbr.Size = New System.Drawing.Size(112, 21)
        Me.Cbb_jbr.TabIndex = 6
        Me.Cbb_jbr.Value = ""
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label4.Location = New System.Drawing.Point(222, 21)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(65, 12)
        Me.W_Label4.TabIndex = 4
        Me.W_Label4.Text = "经 办 人："
        '
        'W_Label12
        '
        Me.W_Label12.AutoSize = True
        Me.W_Label12.Location = New System.Drawing.Point(7, 104)
        Me.W_Label12.Name = "W_Label12"
        Me.W_Label12.Operate = ""
        Me.W_Label12.Size = New System.Drawing.Size(65, 12)
        Me.W_Label12.TabIndex = 23
        Me.W_Label12.Text = "电    话："
        '
        'Txt_address
        '
        Me.Txt_address.Location = New System.Drawing.Point(68, 74)
        Me.Txt_address.Name = "Txt_address"
        Me.Txt_address.Operate = ""
        Me.Txt_address.Size = New System.Drawing.Size(327, 21)
        Me.Txt_address.TabIndex = 8
        '
        'W_Label6
        '
        Me.W_Label6.AutoSize = True
        Me.W_Label6.Location = New System.Drawing.Point(7, 77)
        Me.W_Label6.Name = "W_Label6"
        Me.W_Label6.Operate = ""
        Me.W_Label6.Size = New System.Drawing.Size(65, 12)
        Me.W_Label6.TabIndex = 21
        Me.W_Label6.Text = "详细地址："
        '
        'Txt_rem
        '
        Me.Txt_rem.Location = New System.Drawing.Point(68, 207)
        Me.Txt_rem.Multiline = True
        Me.Txt_rem.Name = "Txt_rem"
        Me.Txt_rem.Operate = ""
        Me.Txt_rem.Size = New System.Drawing.Size(327, 47)
        Me.Txt_rem.TabIndex = 13
        '
        'W_Label7
        '
        Me.W_Label7.AutoSize = True
        Me.W_Label7.Location = New System.Drawing.Point(7, 207)
        Me.W_Label7.Name = "W_Label7"
        Me.W_Label7.Operate = ""
        Me.W_Label7.Size = New System.Drawing.Size(65, 12)
        Me.W_Label7.TabIndex = 8
        Me.W_Label7.Text = "备    注："
        '
        'W_GroupBox3
        '
        Me.W_GroupBox3.Controls.Add(Me.Chk_enable)
        Me.W_GroupBox3.Controls.Add(Me.Txt_name)
        Me.W_GroupBox3.Controls.Add(Me.Cbb_type)
        Me.W_GroupBox3.Controls.Add(Me.Label1)
        Me.W_GroupBox3.Controls.Add(Me.W_Label2)
        Me.W_GroupBox3.ForeColor = System.Drawing.Color.Red
        Me.W_GroupBox3.Location = New System.Drawing.Point(6, 20)
        Me.W_GroupBox3.Name = "W_GroupBox3"
        Me.W_GroupBox3.Operate = ""
        Me.W_GroupBox3.Size = New System.Drawing.Size(401, 49)
        Me.W_GroupBox3.TabIndex = 5
        Me.W_GroupBox3.TabStop = False
        Me.W_GroupBox3.Text = "必填信息"
        '
        'Cbb_type
        '
        Me.Cbb_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_type.FormattingEnabled = True
        Me.Cbb_type.Location = New System.Drawing.Point(272, 22)
        Me.Cbb_type.Name = "Cbb_type"
        Me.Cbb_type.Size = New System.Drawing.Size(95, 20)
        Me.Cbb_type.TabIndex = 1
        Me.Cbb_type.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(209, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "应收/应付类别："
        Me.Label1.Visible = False
        '
        'Chk_enable
        '
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Checked = True
        Me.Chk_enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_enable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_enable.Location = New System.Drawing.Point(345, 21)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.TabIndex = 5
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(66, 19)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(273, 21)
        Me.Txt_name.TabIndex = 4
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label2.Location = New System.Drawing.Point(5, 22)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.TabIndex = 2
        Me.W_Label2.Text = "单位名称："
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_Company_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 486)
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_Company_docu"
        Me.Text = "单位资料明细"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox5.ResumeLayout(False)
        Me.W_GroupBox5.PerformLayout()
        Me.W_GroupBox4.ResumeLayout(False)
        Me.W_GroupBox4.PerformLayout()
        Me.W_GroupBox3.ResumeLayout(False)
        Me.W_GroupBox3.PerformLayout()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents W_GroupBox3 As MyCtl.W_GroupBox
    Friend WithEvents W_GroupBox5 As MyCtl.W_GroupBox
    Friend WithEvents W_Label8 As MyCtl.W_Label
    Friend WithEvents W_Label9 As MyCtl.W_Label
    Friend WithEvents W_Label10 As MyCtl.W_Label
    Friend WithEvents W_Label11 As MyCtl.W_Label
    Friend WithEvents Txt_edittime As MyCtl.W_TextBox
    Friend WithEvents Txt_inputtime As MyCtl.W_TextBox
    Friend WithEvents Txt_edit As MyCtl.W_TextBox
    Friend WithEvents Txt_input As MyCtl.W_TextBox
    Friend WithEvents Cbb_class As MyCtl.Lcb_DataGridView
    Friend WithEvents Chk_enable As MyCtl.W_CheckBox
    Friend WithEvents Cbb_type As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents W_GroupBox4 As MyCtl.W_GroupBox
    Friend WithEvents Txt_foot As MyCtl.W_TextBox
    Friend WithEvents W_Label16 As MyCtl.W_Label
    Friend WithEvents Txt_email As MyCtl.W_TextBox
    Friend WithEvents W_Label15 As MyCtl.W_Label
    Friend WithEvents Txt_linkman As MyCtl.W_TextBox
    Friend WithEvents W_Label14 As MyCtl.W_Label
    Friend WithEvents Txt_fax As MyCtl.W_TextBox
    Friend WithEvents W_Label13 As MyCtl.W_Label
    Friend WithEvents Txt_tel As MyCtl.W_TextBox
    Friend WithEvents Cbb_jbr As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents W_Label12 As MyCtl.W_Label
    Friend WithEvents Txt_address As MyCtl.W_TextBox
    Friend WithEvents W_Label6 As MyCtl.W_Label
    Friend WithEvents Txt_rem As MyCtl.W_TextBox
    Friend WithEvents W_Label7 As MyCtl.W_Label
End Class
