<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sys_config
    Inherits welrono.sys_main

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
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.W_Panel1 = New MyCtl.W_Panel
        Me.Txt_email = New MyCtl.W_TextBox
        Me.W_Label10 = New MyCtl.W_Label
        Me.Txt_address = New MyCtl.W_TextBox
        Me.Txt_fax = New MyCtl.W_TextBox
        Me.Txt_tel = New MyCtl.W_TextBox
        Me.Txt_name = New MyCtl.W_TextBox
        Me.Txt_no = New MyCtl.W_TextBox
        Me.W_Label1 = New MyCtl.W_Label
        Me.W_Label2 = New MyCtl.W_Label
        Me.W_Label3 = New MyCtl.W_Label
        Me.W_Label6 = New MyCtl.W_Label
        Me.W_Label5 = New MyCtl.W_Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.W_Panel2 = New MyCtl.W_Panel
        Me.Txt_numformat = New MyCtl.W_TextBox
        Me.W_Label8 = New MyCtl.W_Label
        Me.Cbb_saleprice = New System.Windows.Forms.ComboBox
        Me.W_Label7 = New MyCtl.W_Label
        Me.Cbb_buyprice = New System.Windows.Forms.ComboBox
        Me.W_Label4 = New MyCtl.W_Label
        Me.Txt_timeformat = New MyCtl.W_TextBox
        Me.W_Label13 = New MyCtl.W_Label
        Me.W_Label12 = New MyCtl.W_Label
        Me.Nud_jxclength = New MyCtl.W_NumericUpDown
        Me.W_Label11 = New MyCtl.W_Label
        Me.Chk_inputjbr = New System.Windows.Forms.CheckBox
        Me.Chk_inputdepart = New System.Windows.Forms.CheckBox
        Me.Chk_memautodown = New System.Windows.Forms.CheckBox
        Me.Chk_memautoup = New System.Windows.Forms.CheckBox
        Me.Txt_dateformat = New MyCtl.W_TextBox
        Me.W_Label9 = New MyCtl.W_Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.w_panel3 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Cbb_account = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Cbb_salestore = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Pnl_pPrint = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.Cbb_pPrintPort = New System.Windows.Forms.ComboBox
        Me.Chk_useCasbox = New System.Windows.Forms.CheckBox
        Me.Cbb_pPrintPortRate = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Chk_pPrint = New System.Windows.Forms.CheckBox
        Me.Nud_salexs = New MyCtl.W_NumericUpDown
        Me.Pnl_pScreen = New System.Windows.Forms.Panel
        Me.Cbb_pScreenPort = New System.Windows.Forms.ComboBox
        Me.Cbb_pScreenPortRate = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Chk_inputcx = New System.Windows.Forms.CheckBox
        Me.Chk_pScreen = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.W_Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.W_Panel2.SuspendLayout()
        CType(Me.Nud_jxclength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.w_panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Pnl_pPrint.SuspendLayout()
        CType(Me.Nud_salexs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Pnl_pScreen.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(0, 25)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(374, 313)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.W_Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(366, 286)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本信息"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'W_Panel1
        '
        Me.W_Panel1.AutoScroll = True
        Me.W_Panel1.Controls.Add(Me.Txt_email)
        Me.W_Panel1.Controls.Add(Me.W_Label10)
        Me.W_Panel1.Controls.Add(Me.Txt_address)
        Me.W_Panel1.Controls.Add(Me.Txt_fax)
        Me.W_Panel1.Controls.Add(Me.Txt_tel)
        Me.W_Panel1.Controls.Add(Me.Txt_name)
        Me.W_Panel1.Controls.Add(Me.Txt_no)
        Me.W_Panel1.Controls.Add(Me.W_Label1)
        Me.W_Panel1.Controls.Add(Me.W_Label2)
        Me.W_Panel1.Controls.Add(Me.W_Label3)
        Me.W_Panel1.Controls.Add(Me.W_Label6)
        Me.W_Panel1.Controls.Add(Me.W_Label5)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel1.Location = New System.Drawing.Point(3, 3)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(360, 280)
        Me.W_Panel1.TabIndex = 11
        '
        'Txt_email
        '
        Me.Txt_email.Location = New System.Drawing.Point(87, 138)
        Me.Txt_email.Name = "Txt_email"
        Me.Txt_email.Operate = ""
        Me.Txt_email.Size = New System.Drawing.Size(248, 22)
        Me.Txt_email.TabIndex = 12
        '
        'W_Label10
        '
        Me.W_Label10.AutoSize = True
        Me.W_Label10.Location = New System.Drawing.Point(15, 141)
        Me.W_Label10.Name = "W_Label10"
        Me.W_Label10.Operate = ""
        Me.W_Label10.Size = New System.Drawing.Size(67, 14)
        Me.W_Label10.TabIndex = 11
        Me.W_Label10.Text = "电子邮箱："
        '
        'Txt_address
        '
        Me.Txt_address.Location = New System.Drawing.Point(87, 169)
        Me.Txt_address.Multiline = True
        Me.Txt_address.Name = "Txt_address"
        Me.Txt_address.Operate = ""
        Me.Txt_address.Size = New System.Drawing.Size(248, 104)
        Me.Txt_address.TabIndex = 10
        '
        'Txt_fax
        '
        Me.Txt_fax.Location = New System.Drawing.Point(87, 106)
        Me.Txt_fax.Name = "Txt_fax"
        Me.Txt_fax.Operate = ""
        Me.Txt_fax.Size = New System.Drawing.Size(248, 22)
        Me.Txt_fax.TabIndex = 9
        '
        'Txt_tel
        '
        Me.Txt_tel.Location = New System.Drawing.Point(87, 75)
        Me.Txt_tel.Name = "Txt_tel"
        Me.Txt_tel.Operate = ""
        Me.Txt_tel.Size = New System.Drawing.Size(248, 22)
        Me.Txt_tel.TabIndex = 8
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(87, 43)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(248, 22)
        Me.Txt_name.TabIndex = 7
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(87, 12)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(248, 22)
        Me.Txt_no.TabIndex = 6
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(15, 15)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(67, 14)
        Me.W_Label1.TabIndex = 0
        Me.W_Label1.Text = "机构编号："
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(15, 47)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(67, 14)
        Me.W_Label2.TabIndex = 1
        Me.W_Label2.Text = "公司名称："
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(15, 78)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(59, 14)
        Me.W_Label3.TabIndex = 2
        Me.W_Label3.Text = "电    话："
        '
        'W_Label6
        '
        Me.W_Label6.AutoSize = True
        Me.W_Label6.Location = New System.Drawing.Point(15, 110)
        Me.W_Label6.Name = "W_Label6"
        Me.W_Label6.Operate = ""
        Me.W_Label6.Size = New System.Drawing.Size(59, 14)
        Me.W_Label6.TabIndex = 3
        Me.W_Label6.Text = "传    真："
        '
        'W_Label5
        '
        Me.W_Label5.AutoSize = True
        Me.W_Label5.Location = New System.Drawing.Point(15, 173)
        Me.W_Label5.Name = "W_Label5"
        Me.W_Label5.Operate = ""
        Me.W_Label5.Size = New System.Drawing.Size(59, 14)
        Me.W_Label5.TabIndex = 4
        Me.W_Label5.Text = "地    址："
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.W_Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(366, 286)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "系统参数"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'W_Panel2
        '
        Me.W_Panel2.AutoScroll = True
        Me.W_Panel2.Controls.Add(Me.Txt_numformat)
        Me.W_Panel2.Controls.Add(Me.W_Label8)
        Me.W_Panel2.Controls.Add(Me.Cbb_saleprice)
        Me.W_Panel2.Controls.Add(Me.W_Label7)
        Me.W_Panel2.Controls.Add(Me.Cbb_buyprice)
        Me.W_Panel2.Controls.Add(Me.W_Label4)
        Me.W_Panel2.Controls.Add(Me.Txt_timeformat)
        Me.W_Panel2.Controls.Add(Me.W_Label13)
        Me.W_Panel2.Controls.Add(Me.W_Label12)
        Me.W_Panel2.Controls.Add(Me.Nud_jxclength)
        Me.W_Panel2.Controls.Add(Me.W_Label11)
        Me.W_Panel2.Controls.Add(Me.Chk_inputjbr)
        Me.W_Panel2.Controls.Add(Me.Chk_inputdepart)
        Me.W_Panel2.Controls.Add(Me.Chk_memautodown)
        Me.W_Panel2.Controls.Add(Me.Chk_memautoup)
        Me.W_Panel2.Controls.Add(Me.Txt_dateformat)
        Me.W_Panel2.Controls.Add(Me.W_Label9)
        Me.W_Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel2.Location = New System.Drawing.Point(0, 0)
        Me.W_Panel2.Name = "W_Panel2"
        Me.W_Panel2.Operate = ""
        Me.W_Panel2.Size = New System.Drawing.Size(366, 286)
        Me.W_Panel2.TabIndex = 9
        '
        'Txt_numformat
        '
        Me.Txt_numformat.Location = New System.Drawing.Point(96, 124)
        Me.Txt_numformat.Name = "Txt_numformat"
        Me.Txt_numformat.Operate = ""
        Me.Txt_numformat.Size = New System.Drawing.Size(126, 22)
        Me.Txt_numformat.TabIndex = 23
        '
        'W_Label8
        '
        Me.W_Label8.AutoSize = True
        Me.W_Label8.Location = New System.Drawing.Point(9, 127)
        Me.W_Label8.Name = "W_Label8"
        Me.W_Label8.Operate = ""
        Me.W_Label8.Size = New System.Drawing.Size(67, 14)
        Me.W_Label8.TabIndex = 22
        Me.W_Label8.Text = "金额格式："
        '
        'Cbb_saleprice
        '
        Me.Cbb_saleprice.FormattingEnabled = True
        Me.Cbb_saleprice.Location = New System.Drawing.Point(96, 196)
        Me.Cbb_saleprice.Name = "Cbb_saleprice"
        Me.Cbb_saleprice.Size = New System.Drawing.Size(126, 22)
        Me.Cbb_saleprice.TabIndex = 20
        '
        'W_Label7
        '
        Me.W_Label7.AutoSize = True
        Me.W_Label7.Location = New System.Drawing.Point(9, 199)
        Me.W_Label7.Name = "W_Label7"
        Me.W_Label7.Operate = ""
        Me.W_Label7.Size = New System.Drawing.Size(79, 14)
        Me.W_Label7.TabIndex = 21
        Me.W_Label7.Text = "默认销售价："
        '
        'Cbb_buyprice
        '
        Me.Cbb_buyprice.FormattingEnabled = True
        Me.Cbb_buyprice.Location = New System.Drawing.Point(96, 161)
        Me.Cbb_buyprice.Name = "Cbb_buyprice"
        Me.Cbb_buyprice.Size = New System.Drawing.Size(126, 22)
        Me.Cbb_buyprice.TabIndex = 18
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.Location = New System.Drawing.Point(9, 164)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(79, 14)
        Me.W_Label4.TabIndex = 19
        Me.W_Label4.Text = "默认采购价："
        '
        'Txt_timeformat
        '
        Me.Txt_timeformat.Location = New System.Drawing.Point(97, 86)
        Me.Txt_timeformat.Name = "Txt_timeformat"
        Me.Txt_timeformat.Operate = ""
        Me.Txt_timeformat.Size = New System.Drawing.Size(126, 22)
        Me.Txt_timeformat.TabIndex = 17
        '
        'W_Label13
        '
        Me.W_Label13.AutoSize = True
        Me.W_Label13.Location = New System.Drawing.Point(10, 90)
        Me.W_Label13.Name = "W_Label13"
        Me.W_Label13.Operate = ""
        Me.W_Label13.Size = New System.Drawing.Size(67, 14)
        Me.W_Label13.TabIndex = 16
        Me.W_Label13.Text = "时间格式："
        '
        'W_Label12
        '
        Me.W_Label12.AutoSize = True
        Me.W_Label12.Location = New System.Drawing.Point(189, 15)
        Me.W_Label12.Name = "W_Label12"
        Me.W_Label12.Operate = ""
        Me.W_Label12.Size = New System.Drawing.Size(31, 14)
        Me.W_Label12.TabIndex = 15
        Me.W_Label12.Text = "个月"
        '
        'Nud_jxclength
        '
        Me.Nud_jxclength.Location = New System.Drawing.Point(127, 13)
        Me.Nud_jxclength.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.Nud_jxclength.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_jxclength.Name = "Nud_jxclength"
        Me.Nud_jxclength.Size = New System.Drawing.Size(55, 22)
        Me.Nud_jxclength.TabIndex = 14
        Me.Nud_jxclength.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'W_Label11
        '
        Me.W_Label11.AutoSize = True
        Me.W_Label11.Location = New System.Drawing.Point(10, 15)
        Me.W_Label11.Name = "W_Label11"
        Me.W_Label11.Operate = ""
        Me.W_Label11.Size = New System.Drawing.Size(103, 14)
        Me.W_Label11.TabIndex = 13
        Me.W_Label11.Text = "进销存期间长度："
        '
        'Chk_inputjbr
        '
        Me.Chk_inputjbr.AutoSize = True
        Me.Chk_inputjbr.Location = New System.Drawing.Point(231, 85)
        Me.Chk_inputjbr.Name = "Chk_inputjbr"
        Me.Chk_inputjbr.Size = New System.Drawing.Size(110, 18)
        Me.Chk_inputjbr.TabIndex = 12
        Me.Chk_inputjbr.Text = "必须选择促销员"
        Me.Chk_inputjbr.UseVisualStyleBackColor = True
        '
        'Chk_inputdepart
        '
        Me.Chk_inputdepart.AutoSize = True
        Me.Chk_inputdepart.Location = New System.Drawing.Point(232, 248)
        Me.Chk_inputdepart.Name = "Chk_inputdepart"
        Me.Chk_inputdepart.Size = New System.Drawing.Size(98, 18)
        Me.Chk_inputdepart.TabIndex = 11
        Me.Chk_inputdepart.Text = "必须输入部门"
        Me.Chk_inputdepart.UseVisualStyleBackColor = True
        Me.Chk_inputdepart.Visible = False
        '
        'Chk_memautodown
        '
        Me.Chk_memautodown.AutoSize = True
        Me.Chk_memautodown.Location = New System.Drawing.Point(232, 51)
        Me.Chk_memautodown.Name = "Chk_memautodown"
        Me.Chk_memautodown.Size = New System.Drawing.Size(98, 18)
        Me.Chk_memautodown.TabIndex = 10
        Me.Chk_memautodown.Text = "会员自动降级"
        Me.Chk_memautodown.UseVisualStyleBackColor = True
        '
        'Chk_memautoup
        '
        Me.Chk_memautoup.AutoSize = True
        Me.Chk_memautoup.Location = New System.Drawing.Point(232, 14)
        Me.Chk_memautoup.Name = "Chk_memautoup"
        Me.Chk_memautoup.Size = New System.Drawing.Size(98, 18)
        Me.Chk_memautoup.TabIndex = 9
        Me.Chk_memautoup.Text = "会员自动升级"
        Me.Chk_memautoup.UseVisualStyleBackColor = True
        '
        'Txt_dateformat
        '
        Me.Txt_dateformat.Location = New System.Drawing.Point(97, 49)
        Me.Txt_dateformat.Name = "Txt_dateformat"
        Me.Txt_dateformat.Operate = ""
        Me.Txt_dateformat.Size = New System.Drawing.Size(126, 22)
        Me.Txt_dateformat.TabIndex = 8
        '
        'W_Label9
        '
        Me.W_Label9.AutoSize = True
        Me.W_Label9.Location = New System.Drawing.Point(10, 52)
        Me.W_Label9.Name = "W_Label9"
        Me.W_Label9.Operate = ""
        Me.W_Label9.Size = New System.Drawing.Size(67, 14)
        Me.W_Label9.TabIndex = 7
        Me.W_Label9.Text = "日期格式："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.w_panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(366, 286)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "销售参数"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'w_panel3
        '
        Me.w_panel3.AutoScroll = True
        Me.w_panel3.Controls.Add(Me.GroupBox1)
        Me.w_panel3.Controls.Add(Me.Cbb_account)
        Me.w_panel3.Controls.Add(Me.Label7)
        Me.w_panel3.Controls.Add(Me.Cbb_salestore)
        Me.w_panel3.Controls.Add(Me.Button1)
        Me.w_panel3.Controls.Add(Me.Label1)
        Me.w_panel3.Controls.Add(Me.Pnl_pPrint)
        Me.w_panel3.Controls.Add(Me.Label2)
        Me.w_panel3.Controls.Add(Me.Chk_pPrint)
        Me.w_panel3.Controls.Add(Me.Nud_salexs)
        Me.w_panel3.Controls.Add(Me.Pnl_pScreen)
        Me.w_panel3.Controls.Add(Me.Chk_inputcx)
        Me.w_panel3.Controls.Add(Me.Chk_pScreen)
        Me.w_panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.w_panel3.Location = New System.Drawing.Point(0, 0)
        Me.w_panel3.Name = "w_panel3"
        Me.w_panel3.Size = New System.Drawing.Size(366, 286)
        Me.w_panel3.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(348, 73)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "数据清除"
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(101, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(201, 33)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "该功能慎用，除了基础资料外的其它数据将被清空，该操作无法恢复！"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(7, 23)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 27)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "开始清除"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Cbb_account
        '
        Me.Cbb_account.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_account.FormattingEnabled = True
        Me.Cbb_account.Location = New System.Drawing.Point(83, 162)
        Me.Cbb_account.Name = "Cbb_account"
        Me.Cbb_account.Size = New System.Drawing.Size(140, 22)
        Me.Cbb_account.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 166)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 14)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "现金账户："
        '
        'Cbb_salestore
        '
        Me.Cbb_salestore.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_salestore.FormattingEnabled = True
        Me.Cbb_salestore.Location = New System.Drawing.Point(83, 14)
        Me.Cbb_salestore.Name = "Cbb_salestore"
        Me.Cbb_salestore.Size = New System.Drawing.Size(140, 22)
        Me.Cbb_salestore.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(267, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 27)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "小票格式"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "销售仓库："
        '
        'Pnl_pPrint
        '
        Me.Pnl_pPrint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl_pPrint.Controls.Add(Me.Button3)
        Me.Pnl_pPrint.Controls.Add(Me.Cbb_pPrintPort)
        Me.Pnl_pPrint.Controls.Add(Me.Chk_useCasbox)
        Me.Pnl_pPrint.Controls.Add(Me.Cbb_pPrintPortRate)
        Me.Pnl_pPrint.Controls.Add(Me.Label5)
        Me.Pnl_pPrint.Controls.Add(Me.Label6)
        Me.Pnl_pPrint.Location = New System.Drawing.Point(133, 100)
        Me.Pnl_pPrint.Name = "Pnl_pPrint"
        Me.Pnl_pPrint.Size = New System.Drawing.Size(224, 51)
        Me.Pnl_pPrint.TabIndex = 17
        Me.Pnl_pPrint.Visible = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(138, 26)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "测试打印"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Cbb_pPrintPort
        '
        Me.Cbb_pPrintPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_pPrintPort.FormattingEnabled = True
        Me.Cbb_pPrintPort.Location = New System.Drawing.Point(34, 1)
        Me.Cbb_pPrintPort.Name = "Cbb_pPrintPort"
        Me.Cbb_pPrintPort.Size = New System.Drawing.Size(74, 22)
        Me.Cbb_pPrintPort.TabIndex = 2
        '
        'Chk_useCasbox
        '
        Me.Chk_useCasbox.AutoSize = True
        Me.Chk_useCasbox.Location = New System.Drawing.Point(34, 29)
        Me.Chk_useCasbox.Name = "Chk_useCasbox"
        Me.Chk_useCasbox.Size = New System.Drawing.Size(74, 18)
        Me.Chk_useCasbox.TabIndex = 18
        Me.Chk_useCasbox.Text = "启用钱箱"
        Me.Chk_useCasbox.UseVisualStyleBackColor = True
        '
        'Cbb_pPrintPortRate
        '
        Me.Cbb_pPrintPortRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_pPrintPortRate.FormattingEnabled = True
        Me.Cbb_pPrintPortRate.Location = New System.Drawing.Point(138, 1)
        Me.Cbb_pPrintPortRate.MaxDropDownItems = 11
        Me.Cbb_pPrintPortRate.Name = "Cbb_pPrintPortRate"
        Me.Cbb_pPrintPortRate.Size = New System.Drawing.Size(82, 22)
        Me.Cbb_pPrintPortRate.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(107, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 14)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "速率"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "端口"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(241, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "保留小数位"
        '
        'Chk_pPrint
        '
        Me.Chk_pPrint.AutoSize = True
        Me.Chk_pPrint.Location = New System.Drawing.Point(13, 104)
        Me.Chk_pPrint.Name = "Chk_pPrint"
        Me.Chk_pPrint.Size = New System.Drawing.Size(110, 18)
        Me.Chk_pPrint.TabIndex = 16
        Me.Chk_pPrint.Text = "启用小票打印机"
        Me.Chk_pPrint.UseVisualStyleBackColor = True
        '
        'Nud_salexs
        '
        Me.Nud_salexs.Location = New System.Drawing.Point(324, 42)
        Me.Nud_salexs.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Nud_salexs.Name = "Nud_salexs"
        Me.Nud_salexs.Size = New System.Drawing.Size(29, 22)
        Me.Nud_salexs.TabIndex = 3
        '
        'Pnl_pScreen
        '
        Me.Pnl_pScreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Pnl_pScreen.Controls.Add(Me.Cbb_pScreenPort)
        Me.Pnl_pScreen.Controls.Add(Me.Cbb_pScreenPortRate)
        Me.Pnl_pScreen.Controls.Add(Me.Label4)
        Me.Pnl_pScreen.Controls.Add(Me.Label3)
        Me.Pnl_pScreen.Location = New System.Drawing.Point(133, 71)
        Me.Pnl_pScreen.Name = "Pnl_pScreen"
        Me.Pnl_pScreen.Size = New System.Drawing.Size(224, 25)
        Me.Pnl_pScreen.TabIndex = 15
        Me.Pnl_pScreen.Visible = False
        '
        'Cbb_pScreenPort
        '
        Me.Cbb_pScreenPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_pScreenPort.FormattingEnabled = True
        Me.Cbb_pScreenPort.Location = New System.Drawing.Point(34, 1)
        Me.Cbb_pScreenPort.Name = "Cbb_pScreenPort"
        Me.Cbb_pScreenPort.Size = New System.Drawing.Size(74, 22)
        Me.Cbb_pScreenPort.TabIndex = 2
        '
        'Cbb_pScreenPortRate
        '
        Me.Cbb_pScreenPortRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_pScreenPortRate.FormattingEnabled = True
        Me.Cbb_pScreenPortRate.Location = New System.Drawing.Point(138, 1)
        Me.Cbb_pScreenPortRate.MaxDropDownItems = 11
        Me.Cbb_pScreenPortRate.Name = "Cbb_pScreenPortRate"
        Me.Cbb_pScreenPortRate.Size = New System.Drawing.Size(82, 22)
        Me.Cbb_pScreenPortRate.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(107, 5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "速率"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "端口"
        '
        'Chk_inputcx
        '
        Me.Chk_inputcx.AutoSize = True
        Me.Chk_inputcx.Location = New System.Drawing.Point(13, 44)
        Me.Chk_inputcx.Name = "Chk_inputcx"
        Me.Chk_inputcx.Size = New System.Drawing.Size(110, 18)
        Me.Chk_inputcx.TabIndex = 13
        Me.Chk_inputcx.Text = "必须输入促销员"
        Me.Chk_inputcx.UseVisualStyleBackColor = True
        '
        'Chk_pScreen
        '
        Me.Chk_pScreen.AutoSize = True
        Me.Chk_pScreen.Location = New System.Drawing.Point(13, 75)
        Me.Chk_pScreen.Name = "Chk_pScreen"
        Me.Chk_pScreen.Size = New System.Drawing.Size(110, 18)
        Me.Chk_pScreen.TabIndex = 14
        Me.Chk_pScreen.Text = "启用顾客显示屏"
        Me.Chk_pScreen.UseVisualStyleBackColor = True
        '
        'sys_config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(557, 477)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "sys_config"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "系统参数"
        Me.Controls.SetChildIndex(Me.TabControl1, 0)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.W_Panel2.ResumeLayout(False)
        Me.W_Panel2.PerformLayout()
        CType(Me.Nud_jxclength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.w_panel3.ResumeLayout(False)
        Me.w_panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Pnl_pPrint.ResumeLayout(False)
        Me.Pnl_pPrint.PerformLayout()
        CType(Me.Nud_salexs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pnl_pScreen.ResumeLayout(False)
        Me.Pnl_pScreen.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents W_Label5 As MyCtl.W_Label
    Friend WithEvents W_Label6 As MyCtl.W_Label
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_fax As MyCtl.W_TextBox
    Friend WithEvents Txt_tel As MyCtl.W_TextBox
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents Txt_no As MyCtl.W_TextBox
    Friend WithEvents Txt_address As MyCtl.W_TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents W_Label9 As MyCtl.W_Label
    Friend WithEvents Txt_dateformat As MyCtl.W_TextBox
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_Panel2 As MyCtl.W_Panel
    Friend WithEvents Txt_email As MyCtl.W_TextBox
    Friend WithEvents W_Label10 As MyCtl.W_Label
    Friend WithEvents Chk_memautoup As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_memautodown As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_inputdepart As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_inputjbr As System.Windows.Forms.CheckBox
    Friend WithEvents W_Label11 As MyCtl.W_Label
    Friend WithEvents W_Label12 As MyCtl.W_Label
    Friend WithEvents Nud_jxclength As MyCtl.W_NumericUpDown
    Friend WithEvents Txt_timeformat As MyCtl.W_TextBox
    Friend WithEvents W_Label13 As MyCtl.W_Label
    Friend WithEvents Cbb_buyprice As System.Windows.Forms.ComboBox
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents Cbb_saleprice As System.Windows.Forms.ComboBox
    Friend WithEvents W_Label7 As MyCtl.W_Label
    Friend WithEvents Txt_numformat As MyCtl.W_TextBox
    Friend WithEvents W_Label8 As MyCtl.W_Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbb_salestore As System.Windows.Forms.ComboBox
    Friend WithEvents Nud_salexs As MyCtl.W_NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Chk_inputcx As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_pScreen As System.Windows.Forms.CheckBox
    Friend WithEvents Pnl_pScreen As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Cbb_pScreenPortRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Cbb_pScreenPort As System.Windows.Forms.ComboBox
    Friend WithEvents Pnl_pPrint As System.Windows.Forms.Panel
    Friend WithEvents Cbb_pPrintPortRate As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Cbb_pPrintPort As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Chk_pPrint As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_useCasbox As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents w_panel3 As System.Windows.Forms.Panel
    Friend WithEvents Cbb_account As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button

End Class
