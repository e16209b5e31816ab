<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sale_rep_docu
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Lcb_ban = New MyCtl.Lcb_DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Txt_no = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lcb_jbr = New MyCtl.Lcb_DataGridView
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Txt_memberno = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Txt_membername = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Txt_membertel = New System.Windows.Forms.TextBox
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Dt_start = New MyCtl.W_DateTime
        Me.Dt_end = New MyCtl.W_DateTime
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Txt_prono = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Txt_proname = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Txt_barcode = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Cbb_recbdj = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Panel12 = New System.Windows.Forms.Panel
        Me.Cbb_cx = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.Lcb_edit = New MyCtl.Lcb_DataGridView
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel14 = New System.Windows.Forms.Panel
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.GroupBox1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.FlowLayoutPanel1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(985, 174)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查找"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel1)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel2)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel4)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel5)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel6)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel7)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel8)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel9)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel10)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel11)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel12)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel13)
        Me.FlowLayoutPanel1.Controls.Add(Me.Panel14)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 20)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(978, 150)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Lcb_ban)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(233, 30)
        Me.Panel1.TabIndex = 13
        '
        'Lcb_ban
        '
        Me.Lcb_ban.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_ban.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_ban.DataSource = Nothing
        Me.Lcb_ban.Location = New System.Drawing.Point(82, 3)
        Me.Lcb_ban.Name = "Lcb_ban"
        Me.Lcb_ban.Size = New System.Drawing.Size(151, 22)
        Me.Lcb_ban.TabIndex = 4
        Me.Lcb_ban.Value = Nothing
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "班    次："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Txt_no)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Location = New System.Drawing.Point(242, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(226, 30)
        Me.Panel2.TabIndex = 14
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(77, 3)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Size = New System.Drawing.Size(145, 22)
        Me.Txt_no.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 27)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "小 票 号："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.Lcb_jbr)
        Me.Panel3.Location = New System.Drawing.Point(474, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(180, 30)
        Me.Panel3.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 27)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "促 销 员："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lcb_jbr
        '
        Me.Lcb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_jbr.DataSource = Nothing
        Me.Lcb_jbr.Location = New System.Drawing.Point(83, 3)
        Me.Lcb_jbr.Name = "Lcb_jbr"
        Me.Lcb_jbr.Size = New System.Drawing.Size(95, 22)
        Me.Lcb_jbr.TabIndex = 8
        Me.Lcb_jbr.Value = Nothing
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Txt_memberno)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Location = New System.Drawing.Point(660, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(149, 30)
        Me.Panel4.TabIndex = 16
        '
        'Txt_memberno
        '
        Me.Txt_memberno.Location = New System.Drawing.Point(76, 3)
        Me.Txt_memberno.Name = "Txt_memberno"
        Me.Txt_memberno.Size = New System.Drawing.Size(73, 22)
        Me.Txt_memberno.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 27)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "会 员 号："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Txt_membername)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(815, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(153, 30)
        Me.Panel5.TabIndex = 17
        '
        'Txt_membername
        '
        Me.Txt_membername.Location = New System.Drawing.Point(70, 3)
        Me.Txt_membername.Name = "Txt_membername"
        Me.Txt_membername.Size = New System.Drawing.Size(82, 22)
        Me.Txt_membername.TabIndex = 12
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(-2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 27)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "会员姓名："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Controls.Add(Me.Txt_membertel)
        Me.Panel6.Location = New System.Drawing.Point(3, 39)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(233, 30)
        Me.Panel6.TabIndex = 18
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 27)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "会员电话："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Txt_membertel
        '
        Me.Txt_membertel.Location = New System.Drawing.Point(83, 3)
        Me.Txt_membertel.Name = "Txt_membertel"
        Me.Txt_membertel.Size = New System.Drawing.Size(146, 22)
        Me.Txt_membertel.TabIndex = 14
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Dt_start)
        Me.Panel7.Controls.Add(Me.Dt_end)
        Me.Panel7.Controls.Add(Me.Label8)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Location = New System.Drawing.Point(242, 39)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(569, 30)
        Me.Panel7.TabIndex = 19
        '
        'Dt_start
        '
        Me.Dt_start.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.Dt_start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_start.Location = New System.Drawing.Point(77, 1)
        Me.Dt_start.Name = "Dt_start"
        Me.Dt_start.Operate = ""
        Me.Dt_start.Size = New System.Drawing.Size(233, 22)
        Me.Dt_start.TabIndex = 0
        '
        'Dt_end
        '
        Me.Dt_end.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.Dt_end.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_end.Location = New System.Drawing.Point(336, 1)
        Me.Dt_end.Name = "Dt_end"
        Me.Dt_end.Operate = ""
        Me.Dt_end.Size = New System.Drawing.Size(233, 22)
        Me.Dt_end.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(314, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 27)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "－"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 27)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "开单日期："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Txt_prono)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Location = New System.Drawing.Point(817, 39)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(153, 30)
        Me.Panel8.TabIndex = 20
        '
        'Txt_prono
        '
        Me.Txt_prono.Location = New System.Drawing.Point(70, 3)
        Me.Txt_prono.Name = "Txt_prono"
        Me.Txt_prono.Size = New System.Drawing.Size(82, 22)
        Me.Txt_prono.TabIndex = 8
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 27)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "货    号："
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Txt_proname)
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Location = New System.Drawing.Point(3, 75)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(233, 30)
        Me.Panel9.TabIndex = 21
        '
        'Txt_proname
        '
        Me.Txt_proname.Location = New System.Drawing.Point(82, 2)
        Me.Txt_proname.Name = "Txt_proname"
        Me.Txt_proname.Size = New System.Drawing.Size(147, 22)
        Me.Txt_proname.TabIndex = 10
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 27)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "商品名称："
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Txt_barcode)
        Me.Panel10.Controls.Add(Me.Label11)
        Me.Panel10.Location = New System.Drawing.Point(242, 75)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(203, 30)
        Me.Panel10.TabIndex = 22
        '
        'Txt_barcode
        '
        Me.Txt_barcode.Location = New System.Drawing.Point(77, 2)
        Me.Txt_barcode.Name = "Txt_barcode"
        Me.Txt_barcode.Size = New System.Drawing.Size(123, 22)
        Me.Txt_barcode.TabIndex = 12
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 27)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "条    码："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Cbb_recbdj)
        Me.Panel11.Controls.Add(Me.Label12)
        Me.Panel11.Location = New System.Drawing.Point(451, 75)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(218, 30)
        Me.Panel11.TabIndex = 23
        '
        'Cbb_recbdj
        '
        Me.Cbb_recbdj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_recbdj.FormattingEnabled = True
        Me.Cbb_recbdj.Location = New System.Drawing.Point(77, 2)
        Me.Cbb_recbdj.Name = "Cbb_recbdj"
        Me.Cbb_recbdj.Size = New System.Drawing.Size(140, 22)
        Me.Cbb_recbdj.TabIndex = 13
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 27)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "成本状态："
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Cbb_cx)
        Me.Panel12.Controls.Add(Me.Label13)
        Me.Panel12.Location = New System.Drawing.Point(675, 75)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(233, 30)
        Me.Panel12.TabIndex = 24
        '
        'Cbb_cx
        '
        Me.Cbb_cx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_cx.FormattingEnabled = True
        Me.Cbb_cx.Location = New System.Drawing.Point(77, 2)
        Me.Cbb_cx.Name = "Cbb_cx"
        Me.Cbb_cx.Size = New System.Drawing.Size(140, 22)
        Me.Cbb_cx.TabIndex = 15
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 27)
        Me.Label13.TabIndex = 14
        Me.Label13.Text = "促销状态："
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Lcb_edit)
        Me.Panel13.Controls.Add(Me.Label14)
        Me.Panel13.Location = New System.Drawing.Point(3, 111)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(233, 30)
        Me.Panel13.TabIndex = 25
        '
        'Lcb_edit
        '
        Me.Lcb_edit.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_edit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_edit.DataSource = Nothing
        Me.Lcb_edit.Location = New System.Drawing.Point(82, 3)
        Me.Lcb_edit.Name = "Lcb_edit"
        Me.Lcb_edit.Size = New System.Drawing.Size(151, 22)
        Me.Lcb_edit.TabIndex = 6
        Me.Lcb_edit.Value = Nothing
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 27)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "审 核 人："
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Button2)
        Me.Panel14.Controls.Add(Me.Button1)
        Me.Panel14.Location = New System.Drawing.Point(242, 111)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(233, 30)
        Me.Panel14.TabIndex = 26
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(135, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 27)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "退出(Esc)"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(106, 27)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "查找(Enter)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(0, 199)
        Me.Dgv_main.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(985, 407)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 15
        '
        'sale_rep_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(985, 628)
        Me.Controls.Add(Me.Dgv_main)
        Me.Controls.Add(Me.GroupBox1)
        Me.Margin = New System.Windows.Forms.Padding(3, 7, 3, 7)
        Me.Name = "sale_rep_docu"
        Me.Text = "销售明细查询"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lcb_ban As MyCtl.Lcb_DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Txt_no As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lcb_jbr As MyCtl.Lcb_DataGridView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_memberno As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_membername As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Txt_membertel As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Dt_end As MyCtl.W_DateTime
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Dt_start As MyCtl.W_DateTime
    Friend WithEvents Txt_prono As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Txt_proname As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Txt_barcode As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Cbb_recbdj As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Lcb_edit As MyCtl.Lcb_DataGridView
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Cbb_cx As System.Windows.Forms.ComboBox
End Class
