<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sale_out
    Inherits welrono.sale_main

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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Lb_preYs = New System.Windows.Forms.Label
        Me.Lb_preSs = New System.Windows.Forms.Label
        Me.Lb_preBack = New System.Windows.Forms.Label
        Me.Lb_ysye = New System.Windows.Forms.Label
        Me.Lb_ysye1 = New System.Windows.Forms.Label
        Me.Lb_discountje = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Lb_sum = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Lb_cx = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Lb_memdiscount = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lb_jf = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Lb_nowjf = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Lb_memName = New System.Windows.Forms.Label
        Me.Lb_memNo = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Lb_qx = New System.Windows.Forms.Label
        Me.Lb_msg = New System.Windows.Forms.Label
        Me.Txt = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Tl_banCi = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Tl_no = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Tl_user = New System.Windows.Forms.ToolStripStatusLabel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.Tdel2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Tqty = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.Tprice = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.Tdiscount = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.TpostOrder = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.TgetOrder = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.Tsave2 = New System.Windows.Forms.ToolStripButton
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Lb_title = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.W_Splitter1 = New MyCtl.w_Splitter
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Dgv_main)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Panel3)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(751, 621)
        Me.Panel1.TabIndex = 4
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(0, 112)
        Me.Dgv_main.Margin = New System.Windows.Forms.Padding(5)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(751, 356)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 13
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Panel7)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Controls.Add(Me.Lb_qx)
        Me.Panel4.Controls.Add(Me.Lb_msg)
        Me.Panel4.Controls.Add(Me.Txt)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 468)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(751, 126)
        Me.Panel4.TabIndex = 15
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel7.Controls.Add(Me.Lb_preYs)
        Me.Panel7.Controls.Add(Me.Lb_preSs)
        Me.Panel7.Controls.Add(Me.Lb_preBack)
        Me.Panel7.Controls.Add(Me.Lb_ysye)
        Me.Panel7.Controls.Add(Me.Lb_ysye1)
        Me.Panel7.Controls.Add(Me.Lb_discountje)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Controls.Add(Me.Lb_sum)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.Label4)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Controls.Add(Me.Label9)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Panel7.Size = New System.Drawing.Size(749, 56)
        Me.Panel7.TabIndex = 16
        '
        'Lb_preYs
        '
        Me.Lb_preYs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_preYs.AutoSize = True
        Me.Lb_preYs.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_preYs.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_preYs.Location = New System.Drawing.Point(684, 5)
        Me.Lb_preYs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_preYs.Name = "Lb_preYs"
        Me.Lb_preYs.Size = New System.Drawing.Size(55, 14)
        Me.Lb_preYs.TabIndex = 4
        Me.Lb_preYs.Text = "000.00"
        '
        'Lb_preSs
        '
        Me.Lb_preSs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_preSs.AutoSize = True
        Me.Lb_preSs.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_preSs.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_preSs.Location = New System.Drawing.Point(684, 21)
        Me.Lb_preSs.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_preSs.Name = "Lb_preSs"
        Me.Lb_preSs.Size = New System.Drawing.Size(55, 14)
        Me.Lb_preSs.TabIndex = 6
        Me.Lb_preSs.Text = "000.00"
        '
        'Lb_preBack
        '
        Me.Lb_preBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_preBack.AutoSize = True
        Me.Lb_preBack.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_preBack.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_preBack.Location = New System.Drawing.Point(684, 37)
        Me.Lb_preBack.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_preBack.Name = "Lb_preBack"
        Me.Lb_preBack.Size = New System.Drawing.Size(55, 14)
        Me.Lb_preBack.TabIndex = 8
        Me.Lb_preBack.Text = "000.00"
        '
        'Lb_ysye
        '
        Me.Lb_ysye.AutoSize = True
        Me.Lb_ysye.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        ' Under Mono only the compatible (GDI+) rendering draws text inside a 3D border.
        Me.Lb_ysye.UseCompatibleTextRendering = True
        Me.Lb_ysye.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_ysye.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_ysye.Location = New System.Drawing.Point(383, 33)
        Me.Lb_ysye.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_ysye.Name = "Lb_ysye"
        Me.Lb_ysye.Size = New System.Drawing.Size(64, 18)
        Me.Lb_ysye.TabIndex = 10
        Me.Lb_ysye.Text = "000.00"
        '
        'Lb_ysye1
        '
        Me.Lb_ysye1.AutoSize = True
        Me.Lb_ysye1.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_ysye1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_ysye1.Location = New System.Drawing.Point(290, 33)
        Me.Lb_ysye1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_ysye1.Name = "Lb_ysye1"
        Me.Lb_ysye1.Size = New System.Drawing.Size(93, 16)
        Me.Lb_ysye1.TabIndex = 9
        Me.Lb_ysye1.Text = "挂账金额："
        '
        'Lb_discountje
        '
        Me.Lb_discountje.AutoSize = True
        Me.Lb_discountje.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lb_discountje.UseCompatibleTextRendering = True
        Me.Lb_discountje.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_discountje.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_discountje.Location = New System.Drawing.Point(383, 5)
        Me.Lb_discountje.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_discountje.Name = "Lb_discountje"
        Me.Lb_discountje.Size = New System.Drawing.Size(64, 18)
        Me.Lb_discountje.TabIndex = 12
        Me.Lb_discountje.Text = "000.00"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label5.Location = New System.Drawing.Point(290, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "优惠金额："
        '
        'Lb_sum
        '
        Me.Lb_sum.AutoSize = True
        Me.Lb_sum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lb_sum.UseCompatibleTextRendering = True
        Me.Lb_sum.Font = New System.Drawing.Font("SimSun", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_sum.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Lb_sum.Location = New System.Drawing.Point(140, 18)
        Me.Lb_sum.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_sum.Name = "Lb_sum"
        Me.Lb_sum.Size = New System.Drawing.Size(104, 29)
        Me.Lb_sum.TabIndex = 2
        Me.Lb_sum.Text = "000.00"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("SimSun", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label1.Location = New System.Drawing.Point(0, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "合计金额："
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label4.Location = New System.Drawing.Point(607, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "上单应收："
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label7.Location = New System.Drawing.Point(607, 21)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 14)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "上单实收："
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("SimSun", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label9.Location = New System.Drawing.Point(607, 37)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 14)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "上单找零："
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Lb_cx)
        Me.Panel6.Controls.Add(Me.Label14)
        Me.Panel6.Controls.Add(Me.Lb_memdiscount)
        Me.Panel6.Controls.Add(Me.Label8)
        Me.Panel6.Controls.Add(Me.Lb_jf)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Lb_nowjf)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Lb_memName)
        Me.Panel6.Controls.Add(Me.Lb_memNo)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Location = New System.Drawing.Point(9, 92)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.Panel6.Size = New System.Drawing.Size(730, 27)
        Me.Panel6.TabIndex = 15
        '
        'Lb_cx
        '
        Me.Lb_cx.AutoSize = True
        Me.Lb_cx.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_cx.Location = New System.Drawing.Point(584, 5)
        Me.Lb_cx.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_cx.Name = "Lb_cx"
        Me.Lb_cx.Size = New System.Drawing.Size(96, 16)
        Me.Lb_cx.TabIndex = 13
        Me.Lb_cx.Text = "店小二(001)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.Location = New System.Drawing.Point(512, 5)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "促销员："
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_memdiscount
        '
        Me.Lb_memdiscount.AutoSize = True
        Me.Lb_memdiscount.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_memdiscount.Location = New System.Drawing.Point(496, 5)
        Me.Lb_memdiscount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_memdiscount.Name = "Lb_memdiscount"
        Me.Lb_memdiscount.Size = New System.Drawing.Size(16, 16)
        Me.Lb_memdiscount.TabIndex = 19
        Me.Lb_memdiscount.Text = "1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label8.Location = New System.Drawing.Point(440, 5)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "折扣："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_jf
        '
        Me.Lb_jf.AutoSize = True
        Me.Lb_jf.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_jf.Location = New System.Drawing.Point(400, 5)
        Me.Lb_jf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_jf.Name = "Lb_jf"
        Me.Lb_jf.Size = New System.Drawing.Size(40, 16)
        Me.Lb_jf.TabIndex = 17
        Me.Lb_jf.Text = "1000"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label19.Location = New System.Drawing.Point(312, 5)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(88, 16)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "本次积分："
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_nowjf
        '
        Me.Lb_nowjf.AutoSize = True
        Me.Lb_nowjf.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_nowjf.Location = New System.Drawing.Point(256, 5)
        Me.Lb_nowjf.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_nowjf.Name = "Lb_nowjf"
        Me.Lb_nowjf.Size = New System.Drawing.Size(56, 16)
        Me.Lb_nowjf.TabIndex = 15
        Me.Lb_nowjf.Text = "100000"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label17.Location = New System.Drawing.Point(168, 5)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 14
        Me.Label17.Text = "积分余额："
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_memName
        '
        Me.Lb_memName.AutoSize = True
        Me.Lb_memName.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_memName.Location = New System.Drawing.Point(112, 5)
        Me.Lb_memName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_memName.Name = "Lb_memName"
        Me.Lb_memName.Size = New System.Drawing.Size(56, 16)
        Me.Lb_memName.TabIndex = 11
        Me.Lb_memName.Text = "李四"
        '
        'Lb_memNo
        '
        Me.Lb_memNo.AutoSize = True
        Me.Lb_memNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.Lb_memNo.Location = New System.Drawing.Point(56, 5)
        Me.Lb_memNo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_memNo.Name = "Lb_memNo"
        Me.Lb_memNo.Size = New System.Drawing.Size(56, 16)
        Me.Lb_memNo.TabIndex = 10
        Me.Lb_memNo.Text = "000001"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label11.Location = New System.Drawing.Point(0, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 16)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "会员："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Lb_qx
        '
        Me.Lb_qx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Lb_qx.AutoSize = True
        Me.Lb_qx.ForeColor = System.Drawing.Color.Red
        Me.Lb_qx.Location = New System.Drawing.Point(648, 65)
        Me.Lb_qx.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_qx.Name = "Lb_qx"
        Me.Lb_qx.Size = New System.Drawing.Size(88, 16)
        Me.Lb_qx.TabIndex = 14
        Me.Lb_qx.Text = "已获得权限"
        '
        'Lb_msg
        '
        Me.Lb_msg.AutoSize = True
        Me.Lb_msg.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Lb_msg.ForeColor = System.Drawing.Color.Red
        Me.Lb_msg.Location = New System.Drawing.Point(302, 65)
        Me.Lb_msg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_msg.Name = "Lb_msg"
        Me.Lb_msg.Size = New System.Drawing.Size(93, 16)
        Me.Lb_msg.TabIndex = 2
        Me.Lb_msg.Text = "提示信息："
        '
        'Txt
        '
        Me.Txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Txt.Location = New System.Drawing.Point(93, 62)
        Me.Txt.Name = "Txt"
        Me.Txt.Size = New System.Drawing.Size(202, 26)
        Me.Txt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 65)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "货号/条码："
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.StatusStrip1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 594)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(751, 27)
        Me.Panel5.TabIndex = 16
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.Tl_banCi, Me.ToolStripStatusLabel3, Me.Tl_no, Me.ToolStripStatusLabel5, Me.Tl_user})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 5)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(751, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(45, 17)
        Me.ToolStripStatusLabel1.Text = "班次："
        '
        'Tl_banCi
        '
        Me.Tl_banCi.Name = "Tl_banCi"
        Me.Tl_banCi.Size = New System.Drawing.Size(89, 17)
        Me.Tl_banCi.Text = "01-20120308-09"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel3.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(45, 17)
        Me.ToolStripStatusLabel3.Text = "单号："
        '
        'Tl_no
        '
        Me.Tl_no.Name = "Tl_no"
        Me.Tl_no.Size = New System.Drawing.Size(101, 17)
        Me.Tl_no.Text = "0120120308120000"
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
                    Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.ToolStripStatusLabel5.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(57, 17)
        Me.ToolStripStatusLabel5.Text = "收银员："
        '
        'Tl_user
        '
        Me.Tl_user.Name = "Tl_user"
        Me.Tl_user.Size = New System.Drawing.Size(71, 17)
        Me.Tl_user.Text = "张三(001)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ToolStrip1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 37)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(751, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "常用功能"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("SimSun", 13.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tdel2, Me.ToolStripSeparator1, Me.Tqty, Me.ToolStripSeparator2, Me.Tprice, Me.ToolStripSeparator3, Me.Tdiscount, Me.ToolStripSeparator4, Me.TpostOrder, Me.ToolStripSeparator5, Me.TgetOrder, Me.ToolStripSeparator6, Me.Tsave2})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Location = New System.Drawing.Point(4, 23)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(743, 50)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Tdel2
        '
        Me.Tdel2.BackColor = System.Drawing.SystemColors.Control
        Me.Tdel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tdel2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tdel2.Name = "Tdel2"
        Me.Tdel2.Size = New System.Drawing.Size(174, 22)
        Me.Tdel2.Text = "删除当前行(Delete)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 23)
        '
        'Tqty
        '
        Me.Tqty.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tqty.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tqty.Name = "Tqty"
        Me.Tqty.Size = New System.Drawing.Size(111, 22)
        Me.Tqty.Text = "修改数量(*)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 23)
        '
        'Tprice
        '
        Me.Tprice.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tprice.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tprice.Name = "Tprice"
        Me.Tprice.Size = New System.Drawing.Size(174, 22)
        Me.Tprice.Text = "修改单价(PageDown)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 23)
        '
        'Tdiscount
        '
        Me.Tdiscount.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tdiscount.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tdiscount.Name = "Tdiscount"
        Me.Tdiscount.Size = New System.Drawing.Size(111, 22)
        Me.Tdiscount.Text = "修改折扣(/)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 23)
        '
        'TpostOrder
        '
        Me.TpostOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TpostOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TpostOrder.Name = "TpostOrder"
        Me.TpostOrder.Size = New System.Drawing.Size(84, 22)
        Me.TpostOrder.Text = "挂单(F2)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 23)
        '
        'TgetOrder
        '
        Me.TgetOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.TgetOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TgetOrder.Name = "TgetOrder"
        Me.TgetOrder.Size = New System.Drawing.Size(84, 22)
        Me.TgetOrder.Text = "取单(F3)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 23)
        '
        'Tsave2
        '
        Me.Tsave2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsave2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsave2.Name = "Tsave2"
        Me.Tsave2.Size = New System.Drawing.Size(111, 22)
        Me.Tsave2.Text = "结账(Enter)"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Lb_title)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(751, 37)
        Me.Panel3.TabIndex = 14
        '
        'Lb_title
        '
        Me.Lb_title.AutoSize = True
        Me.Lb_title.Font = New System.Drawing.Font("SimSun", 14.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.Lb_title.Location = New System.Drawing.Point(21, 9)
        Me.Lb_title.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Lb_title.Name = "Lb_title"
        Me.Lb_title.Size = New System.Drawing.Size(111, 19)
        Me.Lb_title.TabIndex = 0
        Me.Lb_title.Text = "--收银前台"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(764, 25)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.Panel2.Size = New System.Drawing.Size(168, 621)
        Me.Panel2.TabIndex = 5
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ToolStrip2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(165, 444)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "其它功能"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Font = New System.Drawing.Font("SimSun", 13.0!)
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton15, Me.ToolStripSeparator7, Me.ToolStripButton16, Me.ToolStripButton17, Me.ToolStripButton18, Me.ToolStripSeparator8, Me.ToolStripButton20, Me.ToolStripButton11, Me.ToolStripButton12, Me.ToolStripButton13, Me.ToolStripSeparator9, Me.ToolStripButton14})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(4, 23)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(157, 295)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton7.Text = "促销员(F4)"
        Me.ToolStripButton7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton8.Text = "刷会员卡(F5)"
        Me.ToolStripButton8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton9.Text = "会员开卡(F6)"
        Me.ToolStripButton9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton15.Text = "作废该单(F7)"
        Me.ToolStripButton15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(155, 6)
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton16.Text = "重打小票(F8)"
        Me.ToolStripButton16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton17.Text = "打开钱箱(F9)"
        Me.ToolStripButton17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton18.Text = "获取权限(F10)"
        Me.ToolStripButton18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolStripButton18.Visible = False
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(155, 6)
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton20.Text = "挂账单据(Ctrl+G)"
        Me.ToolStripButton20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton11.Text = "销售查询(Ctrl+S)"
        Me.ToolStripButton11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton12.Text = "商品资料(Ctrl+P)"
        Me.ToolStripButton12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton13.Text = "库存列表(Ctrl+K)"
        Me.ToolStripButton13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(155, 6)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(155, 22)
        Me.ToolStripButton14.Text = "切换界面(F11)"
        Me.ToolStripButton14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(0, 444)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(165, 177)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "其它信息"
        Me.GroupBox3.Visible = False
        '
        'W_Splitter1
        '
        Me.W_Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_Splitter1.Location = New System.Drawing.Point(751, 25)
        Me.W_Splitter1.Margin = New System.Windows.Forms.Padding(4)
        Me.W_Splitter1.Name = "W_Splitter1"
        Me.W_Splitter1.Operate = ""
        Me.W_Splitter1.Size = New System.Drawing.Size(13, 621)
        Me.W_Splitter1.TabIndex = 6
        Me.W_Splitter1.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Appearance
        '
        Me.Appearance.Font = New System.Drawing.Font("SimSun", 12.0!)
        Me.Appearance.Options.UseFont = True
        '
        'Sale_out
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 668)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.W_Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Sale_out"
        Me.ShowInTaskbar = True
        Me.Text = "销售开单"
        Me.Controls.SetChildIndex(Me.Panel2, 0)
        Me.Controls.SetChildIndex(Me.W_Splitter1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents W_Splitter1 As MyCtl.w_Splitter
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Lb_title As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lb_msg As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lb_preSs As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lb_preYs As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Tl_banCi As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Tl_no As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Tl_user As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TpostOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TgetOrder As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tdel2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tsave2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tqty As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tprice As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tdiscount As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Lb_preBack As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lb_memName As System.Windows.Forms.Label
    Friend WithEvents Lb_memNo As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Tupdate As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lb_cx As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Txt As System.Windows.Forms.TextBox
    Friend WithEvents Lb_qx As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton15 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton16 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton17 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton18 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lb_jf As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Lb_nowjf As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lb_sum As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton20 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Lb_ysye As System.Windows.Forms.Label
    Friend WithEvents Lb_ysye1 As System.Windows.Forms.Label
    Friend WithEvents Lb_discountje As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Lb_memdiscount As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton

End Class
