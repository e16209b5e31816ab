<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_vip_Search
    Inherits welrono.Main_Search

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.Txt_name = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Nud_brithday = New MyCtl.W_NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Txt_address = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Txt_tel = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Cbb_sex = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Txt_noend = New System.Windows.Forms.TextBox()
        Me.Txt_nostart = New System.Windows.Forms.TextBox()
        Me.Txt_jfend = New System.Windows.Forms.TextBox()
        Me.Txt_jfstart = New System.Windows.Forms.TextBox()
        Me.Cbb_enable = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Cbb_vipclass = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Dt_end2 = New MyCtl.W_DateTime()
        Me.Dt_start2 = New MyCtl.W_DateTime()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Dt_end = New MyCtl.W_DateTime()
        Me.Dt_start = New MyCtl.W_DateTime()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.W_GroupBox1.SuspendLayout()
        CType(Me.Nud_brithday, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Txt_name)
        Me.W_GroupBox1.Controls.Add(Me.Label14)
        Me.W_GroupBox1.Controls.Add(Me.Nud_brithday)
        Me.W_GroupBox1.Controls.Add(Me.Label15)
        Me.W_GroupBox1.Controls.Add(Me.Txt_address)
        Me.W_GroupBox1.Controls.Add(Me.Label13)
        Me.W_GroupBox1.Controls.Add(Me.Txt_tel)
        Me.W_GroupBox1.Controls.Add(Me.Label12)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_sex)
        Me.W_GroupBox1.Controls.Add(Me.Label11)
        Me.W_GroupBox1.Controls.Add(Me.Txt_noend)
        Me.W_GroupBox1.Controls.Add(Me.Txt_nostart)
        Me.W_GroupBox1.Controls.Add(Me.Txt_jfend)
        Me.W_GroupBox1.Controls.Add(Me.Txt_jfstart)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_enable)
        Me.W_GroupBox1.Controls.Add(Me.Label10)
        Me.W_GroupBox1.Controls.Add(Me.Label9)
        Me.W_GroupBox1.Controls.Add(Me.Label8)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_vipclass)
        Me.W_GroupBox1.Controls.Add(Me.Label7)
        Me.W_GroupBox1.Controls.Add(Me.Dt_end2)
        Me.W_GroupBox1.Controls.Add(Me.Dt_start2)
        Me.W_GroupBox1.Controls.Add(Me.Label3)
        Me.W_GroupBox1.Controls.Add(Me.Label6)
        Me.W_GroupBox1.Controls.Add(Me.Dt_end)
        Me.W_GroupBox1.Controls.Add(Me.Dt_start)
        Me.W_GroupBox1.Controls.Add(Me.Label4)
        Me.W_GroupBox1.Controls.Add(Me.Label5)
        Me.W_GroupBox1.Controls.Add(Me.Label2)
        Me.W_GroupBox1.Controls.Add(Me.Label1)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(377, 229)
        Me.W_GroupBox1.TabIndex = 3
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "查找"
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(80, 182)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Size = New System.Drawing.Size(110, 21)
        Me.Txt_name.TabIndex = 13
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(20, 185)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 12)
        Me.Label14.TabIndex = 55
        Me.Label14.Text = "姓    名："
        '
        'Nud_brithday
        '
        Me.Nud_brithday.Location = New System.Drawing.Point(80, 208)
        Me.Nud_brithday.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.Nud_brithday.Name = "Nud_brithday"
        Me.Nud_brithday.Size = New System.Drawing.Size(53, 21)
        Me.Nud_brithday.TabIndex = 15
        Me.Nud_brithday.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(136, 211)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(167, 12)
        Me.Label15.TabIndex = 53
        Me.Label15.Text = "天内生日  -1为不限  0为今天"
        '
        'Txt_address
        '
        Me.Txt_address.Location = New System.Drawing.Point(253, 155)
        Me.Txt_address.Name = "Txt_address"
        Me.Txt_address.Size = New System.Drawing.Size(110, 21)
        Me.Txt_address.TabIndex = 12
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(193, 158)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 49
        Me.Label13.Text = "家庭地址："
        '
        'Txt_tel
        '
        Me.Txt_tel.Location = New System.Drawing.Point(253, 182)
        Me.Txt_tel.Name = "Txt_tel"
        Me.Txt_tel.Size = New System.Drawing.Size(110, 21)
        Me.Txt_tel.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(193, 185)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "电    话："
        '
        'Cbb_sex
        '
        Me.Cbb_sex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_sex.FormattingEnabled = True
        Me.Cbb_sex.Location = New System.Drawing.Point(80, 155)
        Me.Cbb_sex.Name = "Cbb_sex"
        Me.Cbb_sex.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_sex.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 158)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "性    别："
        '
        'Txt_noend
        '
        Me.Txt_noend.Location = New System.Drawing.Point(253, 20)
        Me.Txt_noend.Name = "Txt_noend"
        Me.Txt_noend.Size = New System.Drawing.Size(110, 21)
        Me.Txt_noend.TabIndex = 2
        '
        'Txt_nostart
        '
        Me.Txt_nostart.Location = New System.Drawing.Point(80, 20)
        Me.Txt_nostart.Name = "Txt_nostart"
        Me.Txt_nostart.Size = New System.Drawing.Size(110, 21)
        Me.Txt_nostart.TabIndex = 1
        '
        'Txt_jfend
        '
        Me.Txt_jfend.Location = New System.Drawing.Point(253, 103)
        Me.Txt_jfend.Name = "Txt_jfend"
        Me.Txt_jfend.Size = New System.Drawing.Size(110, 21)
        Me.Txt_jfend.TabIndex = 8
        '
        'Txt_jfstart
        '
        Me.Txt_jfstart.Location = New System.Drawing.Point(80, 103)
        Me.Txt_jfstart.Name = "Txt_jfstart"
        Me.Txt_jfstart.Size = New System.Drawing.Size(110, 21)
        Me.Txt_jfstart.TabIndex = 7
        '
        'Cbb_enable
        '
        Me.Cbb_enable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_enable.FormattingEnabled = True
        Me.Cbb_enable.Location = New System.Drawing.Point(253, 129)
        Me.Cbb_enable.Name = "Cbb_enable"
        Me.Cbb_enable.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_enable.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(193, 132)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 39
        Me.Label10.Text = "有    效："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(215, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "至"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(20, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "剩余积分："
        '
        'Cbb_vipclass
        '
        Me.Cbb_vipclass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_vipclass.FormattingEnabled = True
        Me.Cbb_vipclass.Location = New System.Drawing.Point(80, 129)
        Me.Cbb_vipclass.Name = "Cbb_vipclass"
        Me.Cbb_vipclass.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_vipclass.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 132)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "会员类别："
        '
        'Dt_end2
        '
        Me.Dt_end2.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end2.Location = New System.Drawing.Point(253, 75)
        Me.Dt_end2.Name = "Dt_end2"
        Me.Dt_end2.Operate = ""
        Me.Dt_end2.Size = New System.Drawing.Size(110, 21)
        Me.Dt_end2.TabIndex = 6
        '
        'Dt_start2
        '
        Me.Dt_start2.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start2.Location = New System.Drawing.Point(80, 75)
        Me.Dt_start2.Name = "Dt_start2"
        Me.Dt_start2.Operate = ""
        Me.Dt_start2.Size = New System.Drawing.Size(110, 21)
        Me.Dt_start2.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(215, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "至"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 79)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "有效期结束："
        '
        'Dt_end
        '
        Me.Dt_end.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end.Location = New System.Drawing.Point(253, 48)
        Me.Dt_end.Name = "Dt_end"
        Me.Dt_end.Operate = ""
        Me.Dt_end.Size = New System.Drawing.Size(110, 21)
        Me.Dt_end.TabIndex = 4
        '
        'Dt_start
        '
        Me.Dt_start.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start.Location = New System.Drawing.Point(80, 48)
        Me.Dt_start.Name = "Dt_start"
        Me.Dt_start.Operate = ""
        Me.Dt_start.Size = New System.Drawing.Size(110, 21)
        Me.Dt_start.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(215, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 26
        Me.Label4.Text = "至"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 52)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "有效期开始："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(215, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "至"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "会员号段："
        '
        'Main_vip_Search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 276)
        Me.Controls.Add(Me.W_GroupBox1)
        Me.Name = "Main_vip_Search"
        Me.Text = "会员资料查找"
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox1.PerformLayout()
        CType(Me.Nud_brithday, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_end As MyCtl.W_DateTime
    Friend WithEvents Dt_start As MyCtl.W_DateTime
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Dt_end2 As MyCtl.W_DateTime
    Friend WithEvents Dt_start2 As MyCtl.W_DateTime
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbb_vipclass As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Cbb_enable As System.Windows.Forms.ComboBox
    Friend WithEvents Txt_jfend As System.Windows.Forms.TextBox
    Friend WithEvents Txt_jfstart As System.Windows.Forms.TextBox
    Friend WithEvents Txt_noend As System.Windows.Forms.TextBox
    Friend WithEvents Txt_nostart As System.Windows.Forms.TextBox
    Friend WithEvents Cbb_sex As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Txt_tel As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Txt_address As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Nud_brithday As MyCtl.W_NumericUpDown
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Txt_name As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
End Class
