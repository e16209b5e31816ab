<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Product_docu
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
        Me.W_Label_barcode = New MyCtl.W_Label
        Me.Txt_barcode = New MyCtl.W_TextBox
        Me.W_Label_otherno = New MyCtl.W_Label
        Me.Txt_otherno = New MyCtl.W_TextBox
        Me.W_Label_spec = New MyCtl.W_Label
        Me.Txt_spec = New MyCtl.W_TextBox
        Me.W_Label_class = New MyCtl.W_Label
        Me.Cbb_class = New MyCtl.Lcb_DataGridView
        Me.W_Label_unit = New MyCtl.W_Label
        Me.Txt_unit = New MyCtl.W_TextBox
        Me.W_Label_fzunit = New MyCtl.W_Label
        Me.Txt_fzunit = New MyCtl.W_TextBox
        Me.W_Label_fzrate = New MyCtl.W_Label
        Me.Nud_fzrate = New MyCtl.W_NumericUpDown
        Me.W_Label_brand = New MyCtl.W_Label
        Me.Cbb_brand = New MyCtl.Lcb_DataGridView
        Me.W_Label_provider = New MyCtl.W_Label
        Me.Cbb_provider = New MyCtl.Lcb_DataGridView
        Me.W_Label_cj = New MyCtl.W_Label
        Me.Txt_cj = New MyCtl.W_TextBox
        Me.W_Label_cd = New MyCtl.W_Label
        Me.Txt_cd = New MyCtl.W_TextBox
        Me.W_Label_buyprice = New MyCtl.W_Label
        Me.Nud_buyprice = New MyCtl.W_NumericUpDown
        Me.W_Label_saleprice = New MyCtl.W_Label
        Me.Nud_saleprice = New MyCtl.W_NumericUpDown
        Me.W_Label_memberprice = New MyCtl.W_Label
        Me.Nud_memberprice = New MyCtl.W_NumericUpDown
        Me.W_Label_cost = New MyCtl.W_Label
        Me.Txt_cost = New MyCtl.W_TextBox
        Me.W_Label_rem = New MyCtl.W_Label
        Me.Txt_rem = New MyCtl.W_TextBox
        Me.W_GroupBox5 = New MyCtl.W_GroupBox
        Me.W_Label8 = New MyCtl.W_Label
        Me.Txt_input = New MyCtl.W_TextBox
        Me.W_Label9 = New MyCtl.W_Label
        Me.Txt_inputtime = New MyCtl.W_TextBox
        Me.W_Label11 = New MyCtl.W_Label
        Me.Txt_edit = New MyCtl.W_TextBox
        Me.W_Label10 = New MyCtl.W_Label
        Me.Txt_edittime = New MyCtl.W_TextBox
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox3.SuspendLayout()
        Me.W_GroupBox4.SuspendLayout()
        Me.W_GroupBox5.SuspendLayout()
        CType(Me.Nud_fzrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_buyprice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_saleprice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Nud_memberprice, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.W_Panel1.Size = New System.Drawing.Size(449, 462)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox3)
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox4)
        Me.W_GroupBox1.Controls.Add(Me.W_GroupBox5)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(449, 462)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "商品资料明细"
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
        Me.W_GroupBox3.Size = New System.Drawing.Size(431, 49)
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
        Me.W_Label1.Text = "货    号："
        Me.W_Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label1.TabIndex = 0
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(66, 19)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(110, 21)
        Me.Txt_no.TabIndex = 1
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(182, 22)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.Text = "名    称："
        Me.W_Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.W_Label2.TabIndex = 2
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(243, 19)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(128, 21)
        Me.Txt_name.TabIndex = 3
        '
        'Chk_enable
        '
        Me.Chk_enable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Checked = True
        Me.Chk_enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_enable.Location = New System.Drawing.Point(377, 21)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        Me.Chk_enable.TabIndex = 4
        '
        'W_GroupBox4
        '
        Me.W_GroupBox4.Controls.Add(Me.W_Label_barcode)
        Me.W_GroupBox4.Controls.Add(Me.Txt_barcode)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_otherno)
        Me.W_GroupBox4.Controls.Add(Me.Txt_otherno)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_spec)
        Me.W_GroupBox4.Controls.Add(Me.Txt_spec)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_class)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_class)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_unit)
        Me.W_GroupBox4.Controls.Add(Me.Txt_unit)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_fzunit)
        Me.W_GroupBox4.Controls.Add(Me.Txt_fzunit)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_fzrate)
        Me.W_GroupBox4.Controls.Add(Me.Nud_fzrate)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_brand)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_brand)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_provider)
        Me.W_GroupBox4.Controls.Add(Me.Cbb_provider)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_cj)
        Me.W_GroupBox4.Controls.Add(Me.Txt_cj)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_cd)
        Me.W_GroupBox4.Controls.Add(Me.Txt_cd)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_buyprice)
        Me.W_GroupBox4.Controls.Add(Me.Nud_buyprice)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_saleprice)
        Me.W_GroupBox4.Controls.Add(Me.Nud_saleprice)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_memberprice)
        Me.W_GroupBox4.Controls.Add(Me.Nud_memberprice)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_cost)
        Me.W_GroupBox4.Controls.Add(Me.Txt_cost)
        Me.W_GroupBox4.Controls.Add(Me.W_Label_rem)
        Me.W_GroupBox4.Controls.Add(Me.Txt_rem)
        Me.W_GroupBox4.Location = New System.Drawing.Point(6, 74)
        Me.W_GroupBox4.Name = "W_GroupBox4"
        Me.W_GroupBox4.Operate = ""
        Me.W_GroupBox4.Size = New System.Drawing.Size(431, 292)
        Me.W_GroupBox4.TabStop = False
        Me.W_GroupBox4.Text = "选填信息"
        Me.W_GroupBox4.TabIndex = 1
        '
        'W_Label_barcode
        '
        Me.W_Label_barcode.AutoSize = True
        Me.W_Label_barcode.Location = New System.Drawing.Point(7, 23)
        Me.W_Label_barcode.Name = "W_Label_barcode"
        Me.W_Label_barcode.Operate = ""
        Me.W_Label_barcode.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_barcode.Text = "条    码："
        Me.W_Label_barcode.TabIndex = 0
        '
        'Txt_barcode
        '
        Me.Txt_barcode.Location = New System.Drawing.Point(68, 20)
        Me.Txt_barcode.Name = "Txt_barcode"
        Me.Txt_barcode.Operate = ""
        Me.Txt_barcode.Size = New System.Drawing.Size(148, 21)
        Me.Txt_barcode.TabIndex = 1
        '
        'W_Label_otherno
        '
        Me.W_Label_otherno.AutoSize = True
        Me.W_Label_otherno.Location = New System.Drawing.Point(222, 23)
        Me.W_Label_otherno.Name = "W_Label_otherno"
        Me.W_Label_otherno.Operate = ""
        Me.W_Label_otherno.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_otherno.Text = "其它编号："
        Me.W_Label_otherno.TabIndex = 2
        '
        'Txt_otherno
        '
        Me.Txt_otherno.Location = New System.Drawing.Point(283, 20)
        Me.Txt_otherno.Name = "Txt_otherno"
        Me.Txt_otherno.Operate = ""
        Me.Txt_otherno.Size = New System.Drawing.Size(142, 21)
        Me.Txt_otherno.TabIndex = 3
        '
        'W_Label_spec
        '
        Me.W_Label_spec.AutoSize = True
        Me.W_Label_spec.Location = New System.Drawing.Point(7, 50)
        Me.W_Label_spec.Name = "W_Label_spec"
        Me.W_Label_spec.Operate = ""
        Me.W_Label_spec.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_spec.Text = "规    格："
        Me.W_Label_spec.TabIndex = 4
        '
        'Txt_spec
        '
        Me.Txt_spec.Location = New System.Drawing.Point(68, 47)
        Me.Txt_spec.Name = "Txt_spec"
        Me.Txt_spec.Operate = ""
        Me.Txt_spec.Size = New System.Drawing.Size(148, 21)
        Me.Txt_spec.TabIndex = 5
        '
        'W_Label_class
        '
        Me.W_Label_class.AutoSize = True
        Me.W_Label_class.Location = New System.Drawing.Point(222, 50)
        Me.W_Label_class.Name = "W_Label_class"
        Me.W_Label_class.Operate = ""
        Me.W_Label_class.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_class.Text = "商品类别："
        Me.W_Label_class.TabIndex = 6
        '
        'Cbb_class
        '
        Me.Cbb_class.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_class.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_class.DataSource = Nothing
        Me.Cbb_class.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_class.Location = New System.Drawing.Point(283, 47)
        Me.Cbb_class.Name = "Cbb_class"
        Me.Cbb_class.Size = New System.Drawing.Size(142, 21)
        Me.Cbb_class.Value = ""
        Me.Cbb_class.TabIndex = 7
        '
        'W_Label_unit
        '
        Me.W_Label_unit.AutoSize = True
        Me.W_Label_unit.Location = New System.Drawing.Point(7, 77)
        Me.W_Label_unit.Name = "W_Label_unit"
        Me.W_Label_unit.Operate = ""
        Me.W_Label_unit.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_unit.Text = "单    位："
        Me.W_Label_unit.TabIndex = 8
        '
        'Txt_unit
        '
        Me.Txt_unit.Location = New System.Drawing.Point(68, 74)
        Me.Txt_unit.Name = "Txt_unit"
        Me.Txt_unit.Operate = ""
        Me.Txt_unit.Size = New System.Drawing.Size(148, 21)
        Me.Txt_unit.TabIndex = 9
        '
        'W_Label_fzunit
        '
        Me.W_Label_fzunit.AutoSize = True
        Me.W_Label_fzunit.Location = New System.Drawing.Point(222, 77)
        Me.W_Label_fzunit.Name = "W_Label_fzunit"
        Me.W_Label_fzunit.Operate = ""
        Me.W_Label_fzunit.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_fzunit.Text = "辅助单位："
        Me.W_Label_fzunit.TabIndex = 10
        '
        'Txt_fzunit
        '
        Me.Txt_fzunit.Location = New System.Drawing.Point(283, 74)
        Me.Txt_fzunit.Name = "Txt_fzunit"
        Me.Txt_fzunit.Operate = ""
        Me.Txt_fzunit.Size = New System.Drawing.Size(142, 21)
        Me.Txt_fzunit.TabIndex = 11
        '
        'W_Label_fzrate
        '
        Me.W_Label_fzrate.AutoSize = True
        Me.W_Label_fzrate.Location = New System.Drawing.Point(7, 104)
        Me.W_Label_fzrate.Name = "W_Label_fzrate"
        Me.W_Label_fzrate.Operate = ""
        Me.W_Label_fzrate.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_fzrate.Text = "换 算 率："
        Me.W_Label_fzrate.TabIndex = 12
        '
        'Nud_fzrate
        '
        Me.Nud_fzrate.DecimalPlaces = 2
        Me.Nud_fzrate.Location = New System.Drawing.Point(68, 101)
        Me.Nud_fzrate.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Nud_fzrate.Name = "Nud_fzrate"
        Me.Nud_fzrate.Size = New System.Drawing.Size(148, 21)
        Me.Nud_fzrate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Nud_fzrate.TabIndex = 13
        '
        'W_Label_brand
        '
        Me.W_Label_brand.AutoSize = True
        Me.W_Label_brand.Location = New System.Drawing.Point(222, 104)
        Me.W_Label_brand.Name = "W_Label_brand"
        Me.W_Label_brand.Operate = ""
        Me.W_Label_brand.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_brand.Text = "品    牌："
        Me.W_Label_brand.TabIndex = 14
        '
        'Cbb_brand
        '
        Me.Cbb_brand.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_brand.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_brand.DataSource = Nothing
        Me.Cbb_brand.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_brand.Location = New System.Drawing.Point(283, 101)
        Me.Cbb_brand.Name = "Cbb_brand"
        Me.Cbb_brand.Size = New System.Drawing.Size(142, 21)
        Me.Cbb_brand.Value = ""
        Me.Cbb_brand.TabIndex = 15
        '
        'W_Label_provider
        '
        Me.W_Label_provider.AutoSize = True
        Me.W_Label_provider.Location = New System.Drawing.Point(7, 131)
        Me.W_Label_provider.Name = "W_Label_provider"
        Me.W_Label_provider.Operate = ""
        Me.W_Label_provider.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_provider.Text = "供 应 商："
        Me.W_Label_provider.TabIndex = 16
        '
        'Cbb_provider
        '
        Me.Cbb_provider.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_provider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_provider.DataSource = Nothing
        Me.Cbb_provider.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_provider.Location = New System.Drawing.Point(68, 128)
        Me.Cbb_provider.Name = "Cbb_provider"
        Me.Cbb_provider.Size = New System.Drawing.Size(357, 21)
        Me.Cbb_provider.Value = ""
        Me.Cbb_provider.TabIndex = 17
        '
        'W_Label_cj
        '
        Me.W_Label_cj.AutoSize = True
        Me.W_Label_cj.Location = New System.Drawing.Point(7, 158)
        Me.W_Label_cj.Name = "W_Label_cj"
        Me.W_Label_cj.Operate = ""
        Me.W_Label_cj.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_cj.Text = "厂    家："
        Me.W_Label_cj.TabIndex = 18
        '
        'Txt_cj
        '
        Me.Txt_cj.Location = New System.Drawing.Point(68, 155)
        Me.Txt_cj.Name = "Txt_cj"
        Me.Txt_cj.Operate = ""
        Me.Txt_cj.Size = New System.Drawing.Size(148, 21)
        Me.Txt_cj.TabIndex = 19
        '
        'W_Label_cd
        '
        Me.W_Label_cd.AutoSize = True
        Me.W_Label_cd.Location = New System.Drawing.Point(222, 158)
        Me.W_Label_cd.Name = "W_Label_cd"
        Me.W_Label_cd.Operate = ""
        Me.W_Label_cd.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_cd.Text = "产    地："
        Me.W_Label_cd.TabIndex = 20
        '
        'Txt_cd
        '
        Me.Txt_cd.Location = New System.Drawing.Point(283, 155)
        Me.Txt_cd.Name = "Txt_cd"
        Me.Txt_cd.Operate = ""
        Me.Txt_cd.Size = New System.Drawing.Size(142, 21)
        Me.Txt_cd.TabIndex = 21
        '
        'W_Label_buyprice
        '
        Me.W_Label_buyprice.AutoSize = True
        Me.W_Label_buyprice.Location = New System.Drawing.Point(7, 185)
        Me.W_Label_buyprice.Name = "W_Label_buyprice"
        Me.W_Label_buyprice.Operate = ""
        Me.W_Label_buyprice.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_buyprice.Text = "进    价："
        Me.W_Label_buyprice.TabIndex = 22
        '
        'Nud_buyprice
        '
        Me.Nud_buyprice.DecimalPlaces = 2
        Me.Nud_buyprice.Location = New System.Drawing.Point(68, 182)
        Me.Nud_buyprice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Nud_buyprice.Name = "Nud_buyprice"
        Me.Nud_buyprice.Size = New System.Drawing.Size(148, 21)
        Me.Nud_buyprice.TabIndex = 23
        '
        'W_Label_saleprice
        '
        Me.W_Label_saleprice.AutoSize = True
        Me.W_Label_saleprice.Location = New System.Drawing.Point(222, 185)
        Me.W_Label_saleprice.Name = "W_Label_saleprice"
        Me.W_Label_saleprice.Operate = ""
        Me.W_Label_saleprice.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_saleprice.Text = "零 售 价："
        Me.W_Label_saleprice.TabIndex = 24
        '
        'Nud_saleprice
        '
        Me.Nud_saleprice.DecimalPlaces = 2
        Me.Nud_saleprice.Location = New System.Drawing.Point(283, 182)
        Me.Nud_saleprice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Nud_saleprice.Name = "Nud_saleprice"
        Me.Nud_saleprice.Size = New System.Drawing.Size(142, 21)
        Me.Nud_saleprice.TabIndex = 25
        '
        'W_Label_memberprice
        '
        Me.W_Label_memberprice.AutoSize = True
        Me.W_Label_memberprice.Location = New System.Drawing.Point(7, 212)
        Me.W_Label_memberprice.Name = "W_Label_memberprice"
        Me.W_Label_memberprice.Operate = ""
        Me.W_Label_memberprice.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_memberprice.Text = "会 员 价："
        Me.W_Label_memberprice.TabIndex = 26
        '
        'Nud_memberprice
        '
        Me.Nud_memberprice.DecimalPlaces = 2
        Me.Nud_memberprice.Location = New System.Drawing.Point(68, 209)
        Me.Nud_memberprice.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.Nud_memberprice.Name = "Nud_memberprice"
        Me.Nud_memberprice.Size = New System.Drawing.Size(148, 21)
        Me.Nud_memberprice.TabIndex = 27
        '
        'W_Label_cost
        '
        Me.W_Label_cost.AutoSize = True
        Me.W_Label_cost.Location = New System.Drawing.Point(222, 212)
        Me.W_Label_cost.Name = "W_Label_cost"
        Me.W_Label_cost.Operate = ""
        Me.W_Label_cost.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_cost.Text = "成 本 价："
        Me.W_Label_cost.TabIndex = 28
        '
        'Txt_cost
        '
        Me.Txt_cost.Location = New System.Drawing.Point(283, 209)
        Me.Txt_cost.Name = "Txt_cost"
        Me.Txt_cost.Operate = ""
        Me.Txt_cost.Size = New System.Drawing.Size(142, 21)
        Me.Txt_cost.ReadOnly = True
        Me.Txt_cost.TabStop = False
        Me.Txt_cost.TabIndex = 29
        '
        'W_Label_rem
        '
        Me.W_Label_rem.AutoSize = True
        Me.W_Label_rem.Location = New System.Drawing.Point(7, 239)
        Me.W_Label_rem.Name = "W_Label_rem"
        Me.W_Label_rem.Operate = ""
        Me.W_Label_rem.Size = New System.Drawing.Size(65, 12)
        Me.W_Label_rem.Text = "备    注："
        Me.W_Label_rem.TabIndex = 30
        '
        'Txt_rem
        '
        Me.Txt_rem.Location = New System.Drawing.Point(68, 236)
        Me.Txt_rem.Name = "Txt_rem"
        Me.Txt_rem.Operate = ""
        Me.Txt_rem.Size = New System.Drawing.Size(357, 47)
        Me.Txt_rem.Multiline = True
        Me.Txt_rem.TabIndex = 31
        '
        'W_GroupBox5
        '
        Me.W_GroupBox5.Controls.Add(Me.W_Label8)
        Me.W_GroupBox5.Controls.Add(Me.Txt_input)
        Me.W_GroupBox5.Controls.Add(Me.W_Label9)
        Me.W_GroupBox5.Controls.Add(Me.Txt_inputtime)
        Me.W_GroupBox5.Controls.Add(Me.W_Label11)
        Me.W_GroupBox5.Controls.Add(Me.Txt_edit)
        Me.W_GroupBox5.Controls.Add(Me.W_Label10)
        Me.W_GroupBox5.Controls.Add(Me.Txt_edittime)
        Me.W_GroupBox5.Location = New System.Drawing.Point(6, 372)
        Me.W_GroupBox5.Name = "W_GroupBox5"
        Me.W_GroupBox5.Operate = ""
        Me.W_GroupBox5.Size = New System.Drawing.Size(431, 79)
        Me.W_GroupBox5.TabStop = False
        Me.W_GroupBox5.Text = "其它信息"
        Me.W_GroupBox5.TabIndex = 2
        '
        'W_Label8
        '
        Me.W_Label8.AutoSize = True
        Me.W_Label8.Location = New System.Drawing.Point(7, 26)
        Me.W_Label8.Name = "W_Label8"
        Me.W_Label8.Operate = ""
        Me.W_Label8.Size = New System.Drawing.Size(65, 12)
        Me.W_Label8.Text = "录 入 员："
        Me.W_Label8.TabIndex = 0
        '
        'Txt_input
        '
        Me.Txt_input.Location = New System.Drawing.Point(66, 23)
        Me.Txt_input.Name = "Txt_input"
        Me.Txt_input.Operate = ""
        Me.Txt_input.Size = New System.Drawing.Size(124, 21)
        Me.Txt_input.ReadOnly = True
        Me.Txt_input.TabStop = False
        Me.Txt_input.TabIndex = 1
        '
        'W_Label9
        '
        Me.W_Label9.AutoSize = True
        Me.W_Label9.Location = New System.Drawing.Point(206, 26)
        Me.W_Label9.Name = "W_Label9"
        Me.W_Label9.Operate = ""
        Me.W_Label9.Size = New System.Drawing.Size(65, 12)
        Me.W_Label9.Text = "录入日期："
        Me.W_Label9.TabIndex = 2
        '
        'Txt_inputtime
        '
        Me.Txt_inputtime.Location = New System.Drawing.Point(277, 23)
        Me.Txt_inputtime.Name = "Txt_inputtime"
        Me.Txt_inputtime.Operate = ""
        Me.Txt_inputtime.Size = New System.Drawing.Size(148, 21)
        Me.Txt_inputtime.ReadOnly = True
        Me.Txt_inputtime.TabStop = False
        Me.Txt_inputtime.TabIndex = 3
        '
        'W_Label11
        '
        Me.W_Label11.AutoSize = True
        Me.W_Label11.Location = New System.Drawing.Point(7, 50)
        Me.W_Label11.Name = "W_Label11"
        Me.W_Label11.Operate = ""
        Me.W_Label11.Size = New System.Drawing.Size(65, 12)
        Me.W_Label11.Text = "修 改 人："
        Me.W_Label11.TabIndex = 4
        '
        'Txt_edit
        '
        Me.Txt_edit.Location = New System.Drawing.Point(66, 47)
        Me.Txt_edit.Name = "Txt_edit"
        Me.Txt_edit.Operate = ""
        Me.Txt_edit.Size = New System.Drawing.Size(124, 21)
        Me.Txt_edit.ReadOnly = True
        Me.Txt_edit.TabStop = False
        Me.Txt_edit.TabIndex = 5
        '
        'W_Label10
        '
        Me.W_Label10.AutoSize = True
        Me.W_Label10.Location = New System.Drawing.Point(206, 50)
        Me.W_Label10.Name = "W_Label10"
        Me.W_Label10.Operate = ""
        Me.W_Label10.Size = New System.Drawing.Size(65, 12)
        Me.W_Label10.Text = "修改日期："
        Me.W_Label10.TabIndex = 6
        '
        'Txt_edittime
        '
        Me.Txt_edittime.Location = New System.Drawing.Point(277, 47)
        Me.Txt_edittime.Name = "Txt_edittime"
        Me.Txt_edittime.Operate = ""
        Me.Txt_edittime.Size = New System.Drawing.Size(148, 21)
        Me.Txt_edittime.ReadOnly = True
        Me.Txt_edittime.TabStop = False
        Me.Txt_edittime.TabIndex = 7
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_Product_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 509)
        Me.Text = "商品资料明细"
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_Product_docu"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox3.ResumeLayout(False)
        Me.W_GroupBox3.PerformLayout()
        Me.W_GroupBox4.ResumeLayout(False)
        Me.W_GroupBox4.PerformLayout()
        Me.W_GroupBox5.ResumeLayout(False)
        Me.W_GroupBox5.PerformLayout()
        CType(Me.Nud_fzrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_buyprice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_saleprice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Nud_memberprice, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents W_Label_barcode As MyCtl.W_Label
    Friend WithEvents Txt_barcode As MyCtl.W_TextBox
    Friend WithEvents W_Label_otherno As MyCtl.W_Label
    Friend WithEvents Txt_otherno As MyCtl.W_TextBox
    Friend WithEvents W_Label_spec As MyCtl.W_Label
    Friend WithEvents Txt_spec As MyCtl.W_TextBox
    Friend WithEvents W_Label_class As MyCtl.W_Label
    Friend WithEvents Cbb_class As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label_unit As MyCtl.W_Label
    Friend WithEvents Txt_unit As MyCtl.W_TextBox
    Friend WithEvents W_Label_fzunit As MyCtl.W_Label
    Friend WithEvents Txt_fzunit As MyCtl.W_TextBox
    Friend WithEvents W_Label_fzrate As MyCtl.W_Label
    Friend WithEvents Nud_fzrate As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label_brand As MyCtl.W_Label
    Friend WithEvents Cbb_brand As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label_provider As MyCtl.W_Label
    Friend WithEvents Cbb_provider As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label_cj As MyCtl.W_Label
    Friend WithEvents Txt_cj As MyCtl.W_TextBox
    Friend WithEvents W_Label_cd As MyCtl.W_Label
    Friend WithEvents Txt_cd As MyCtl.W_TextBox
    Friend WithEvents W_Label_buyprice As MyCtl.W_Label
    Friend WithEvents Nud_buyprice As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label_saleprice As MyCtl.W_Label
    Friend WithEvents Nud_saleprice As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label_memberprice As MyCtl.W_Label
    Friend WithEvents Nud_memberprice As MyCtl.W_NumericUpDown
    Friend WithEvents W_Label_cost As MyCtl.W_Label
    Friend WithEvents Txt_cost As MyCtl.W_TextBox
    Friend WithEvents W_Label_rem As MyCtl.W_Label
    Friend WithEvents Txt_rem As MyCtl.W_TextBox
    Friend WithEvents W_GroupBox5 As MyCtl.W_GroupBox
    Friend WithEvents W_Label8 As MyCtl.W_Label
    Friend WithEvents Txt_input As MyCtl.W_TextBox
    Friend WithEvents W_Label9 As MyCtl.W_Label
    Friend WithEvents Txt_inputtime As MyCtl.W_TextBox
    Friend WithEvents W_Label11 As MyCtl.W_Label
    Friend WithEvents Txt_edit As MyCtl.W_TextBox
    Friend WithEvents W_Label10 As MyCtl.W_Label
    Friend WithEvents Txt_edittime As MyCtl.W_TextBox
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
End Class
