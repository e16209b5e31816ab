<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class store_kc_pandian
    Inherits welrono.store_main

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
        Me.Txt_cost = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Lb_lastbuy = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Lb_lastsale = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Lb_input = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Txt_qty = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Lb_qm = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Lb_proname = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lcb_pro = New MyCtl.Lcb_DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.Lcb_store = New MyCtl.Lcb_DataGridView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Txt_cost)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Lb_lastbuy)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Lb_lastsale)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Lb_input)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Txt_qty)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Lb_qm)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Lb_proname)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Lcb_pro)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Lcb_store)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(727, 129)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "盘点的仓库与货品信息"
        '
        'Txt_cost
        '
        Me.Txt_cost.Location = New System.Drawing.Point(274, 99)
        Me.Txt_cost.Name = "Txt_cost"
        Me.Txt_cost.Size = New System.Drawing.Size(100, 21)
        Me.Txt_cost.TabIndex = 15
        Me.Txt_cost.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(203, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "平均成本："
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("SimSun", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(480, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(223, 48)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "注意：该功能操作后将直接调整库存以及成本"
        '
        'Lb_lastbuy
        '
        Me.Lb_lastbuy.AutoSize = True
        Me.Lb_lastbuy.Location = New System.Drawing.Point(552, 75)
        Me.Lb_lastbuy.Name = "Lb_lastbuy"
        Me.Lb_lastbuy.Size = New System.Drawing.Size(65, 12)
        Me.Lb_lastbuy.TabIndex = 22
        Me.Lb_lastbuy.Text = "盘点货号："
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(481, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "最近采购："
        '
        'Lb_lastsale
        '
        Me.Lb_lastsale.AutoSize = True
        Me.Lb_lastsale.Location = New System.Drawing.Point(365, 75)
        Me.Lb_lastsale.Name = "Lb_lastsale"
        Me.Lb_lastsale.Size = New System.Drawing.Size(65, 12)
        Me.Lb_lastsale.TabIndex = 20
        Me.Lb_lastsale.Text = "盘点货号："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(294, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "最近销售："
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(532, 97)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "退出 Esc"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Lb_input
        '
        Me.Lb_input.AutoSize = True
        Me.Lb_input.Location = New System.Drawing.Point(365, 20)
        Me.Lb_input.Name = "Lb_input"
        Me.Lb_input.Size = New System.Drawing.Size(65, 12)
        Me.Lb_input.TabIndex = 17
        Me.Lb_input.Text = "盘点货号："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(294, 20)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "操 作 员："
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(380, 97)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(132, 23)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "直接调整库存 Enter"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Txt_qty
        '
        Me.Txt_qty.Location = New System.Drawing.Point(83, 99)
        Me.Txt_qty.Name = "Txt_qty"
        Me.Txt_qty.Size = New System.Drawing.Size(100, 21)
        Me.Txt_qty.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "实盘数量："
        '
        'Lb_qm
        '
        Me.Lb_qm.AutoSize = True
        Me.Lb_qm.Location = New System.Drawing.Point(81, 75)
        Me.Lb_qm.Name = "Lb_qm"
        Me.Lb_qm.Size = New System.Drawing.Size(65, 12)
        Me.Lb_qm.TabIndex = 12
        Me.Lb_qm.Text = "盘点货号："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "库存数量："
        '
        'Lb_proname
        '
        Me.Lb_proname.AutoSize = True
        Me.Lb_proname.Location = New System.Drawing.Point(365, 47)
        Me.Lb_proname.Name = "Lb_proname"
        Me.Lb_proname.Size = New System.Drawing.Size(65, 12)
        Me.Lb_proname.TabIndex = 10
        Me.Lb_proname.Text = "盘点货号："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(294, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "商品名称："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "盘点商品："
        '
        'Lcb_pro
        '
        Me.Lcb_pro.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_pro.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_pro.DataSource = Nothing
        Me.Lcb_pro.Location = New System.Drawing.Point(83, 47)
        Me.Lcb_pro.Name = "Lcb_pro"
        Me.Lcb_pro.Size = New System.Drawing.Size(195, 21)
        Me.Lcb_pro.TabIndex = 7
        Me.Lcb_pro.Value = Nothing
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "盘点仓库："
        '
        'Lcb_store
        '
        Me.Lcb_store.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_store.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_store.DataSource = Nothing
        Me.Lcb_store.Location = New System.Drawing.Point(83, 20)
        Me.Lcb_store.Name = "Lcb_store"
        Me.Lcb_store.Size = New System.Drawing.Size(195, 21)
        Me.Lcb_store.TabIndex = 5
        Me.Lcb_store.Value = Nothing
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Dgv_main)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 154)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(727, 315)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "盘点调整记录"
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Dgv_main.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_main.Margin = New System.Windows.Forms.Padding(5)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(721, 295)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 16
        '
        'store_kc_pandian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 491)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "store_kc_pandian"
        Me.Text = "仓库盘点"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.GroupBox2, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lcb_store As MyCtl.Lcb_DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lcb_pro As MyCtl.Lcb_DataGridView
    Friend WithEvents Lb_proname As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lb_qm As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Txt_qty As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Lb_input As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Lb_lastsale As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Lb_lastbuy As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_cost As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
