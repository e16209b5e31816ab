<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Product_search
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
        Me.W_GroupBox1 = New MyCtl.W_GroupBox
        Me.W_Label2 = New MyCtl.W_Label
        Me.Txt_no = New MyCtl.W_TextBox
        Me.W_Label3 = New MyCtl.W_Label
        Me.Txt_name = New MyCtl.W_TextBox
        Me.W_Label4 = New MyCtl.W_Label
        Me.Txt_barcode = New MyCtl.W_TextBox
        Me.W_Label5 = New MyCtl.W_Label
        Me.Cbb_brand = New MyCtl.W_ComBoBox
        Me.W_Label6 = New MyCtl.W_Label
        Me.Cbb_class = New MyCtl.Lcb_DataGridView
        Me.W_Label7 = New MyCtl.W_Label
        Me.Cbb_provider = New MyCtl.Lcb_DataGridView
        Me.W_Label8 = New MyCtl.W_Label
        Me.Dt_start = New MyCtl.W_DateTime
        Me.W_Label9 = New MyCtl.W_Label
        Me.Dt_end = New MyCtl.W_DateTime
        Me.W_Label10 = New MyCtl.W_Label
        Me.Dt_start2 = New MyCtl.W_DateTime
        Me.W_Label11 = New MyCtl.W_Label
        Me.Dt_end2 = New MyCtl.W_DateTime
        Me.W_Label12 = New MyCtl.W_Label
        Me.Txt_rem = New MyCtl.W_TextBox
        Me.W_Label13 = New MyCtl.W_Label
        Me.Cbb_enable = New MyCtl.W_ComBoBox
        Me.W_GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.W_Label2)
        Me.W_GroupBox1.Controls.Add(Me.Txt_no)
        Me.W_GroupBox1.Controls.Add(Me.W_Label3)
        Me.W_GroupBox1.Controls.Add(Me.Txt_name)
        Me.W_GroupBox1.Controls.Add(Me.W_Label4)
        Me.W_GroupBox1.Controls.Add(Me.Txt_barcode)
        Me.W_GroupBox1.Controls.Add(Me.W_Label5)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_brand)
        Me.W_GroupBox1.Controls.Add(Me.W_Label6)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_class)
        Me.W_GroupBox1.Controls.Add(Me.W_Label7)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_provider)
        Me.W_GroupBox1.Controls.Add(Me.W_Label8)
        Me.W_GroupBox1.Controls.Add(Me.Dt_start)
        Me.W_GroupBox1.Controls.Add(Me.W_Label9)
        Me.W_GroupBox1.Controls.Add(Me.Dt_end)
        Me.W_GroupBox1.Controls.Add(Me.W_Label10)
        Me.W_GroupBox1.Controls.Add(Me.Dt_start2)
        Me.W_GroupBox1.Controls.Add(Me.W_Label11)
        Me.W_GroupBox1.Controls.Add(Me.Dt_end2)
        Me.W_GroupBox1.Controls.Add(Me.W_Label12)
        Me.W_GroupBox1.Controls.Add(Me.Txt_rem)
        Me.W_GroupBox1.Controls.Add(Me.W_Label13)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_enable)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(377, 215)
        Me.W_GroupBox1.TabIndex = 1
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "查找"
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(13, 23)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.Text = "货    号："
        Me.W_Label2.TabIndex = 0
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(79, 20)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(110, 21)
        Me.Txt_no.TabIndex = 1
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(193, 23)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(65, 12)
        Me.W_Label3.Text = "名    称："
        Me.W_Label3.TabIndex = 2
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(253, 20)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(110, 21)
        Me.Txt_name.TabIndex = 3
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.Location = New System.Drawing.Point(13, 50)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(65, 12)
        Me.W_Label4.Text = "条    码："
        Me.W_Label4.TabIndex = 4
        '
        'Txt_barcode
        '
        Me.Txt_barcode.Location = New System.Drawing.Point(79, 47)
        Me.Txt_barcode.Name = "Txt_barcode"
        Me.Txt_barcode.Operate = ""
        Me.Txt_barcode.Size = New System.Drawing.Size(110, 21)
        Me.Txt_barcode.TabIndex = 5
        '
        'W_Label5
        '
        Me.W_Label5.AutoSize = True
        Me.W_Label5.Location = New System.Drawing.Point(193, 50)
        Me.W_Label5.Name = "W_Label5"
        Me.W_Label5.Operate = ""
        Me.W_Label5.Size = New System.Drawing.Size(65, 12)
        Me.W_Label5.Text = "品    牌："
        Me.W_Label5.TabIndex = 6
        '
        'Cbb_brand
        '
        Me.Cbb_brand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_brand.FormattingEnabled = True
        Me.Cbb_brand.Location = New System.Drawing.Point(253, 47)
        Me.Cbb_brand.Name = "Cbb_brand"
        Me.Cbb_brand.Operate = ""
        Me.Cbb_brand.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_brand.TabIndex = 7
        '
        'W_Label6
        '
        Me.W_Label6.AutoSize = True
        Me.W_Label6.Location = New System.Drawing.Point(13, 77)
        Me.W_Label6.Name = "W_Label6"
        Me.W_Label6.Operate = ""
        Me.W_Label6.Size = New System.Drawing.Size(65, 12)
        Me.W_Label6.Text = "商品类别："
        Me.W_Label6.TabIndex = 8
        '
        'Cbb_class
        '
        Me.Cbb_class.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_class.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_class.DataSource = Nothing
        Me.Cbb_class.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_class.Location = New System.Drawing.Point(79, 74)
        Me.Cbb_class.Name = "Cbb_class"
        Me.Cbb_class.Size = New System.Drawing.Size(284, 21)
        Me.Cbb_class.Value = ""
        Me.Cbb_class.TabIndex = 9
        '
        'W_Label7
        '
        Me.W_Label7.AutoSize = True
        Me.W_Label7.Location = New System.Drawing.Point(13, 104)
        Me.W_Label7.Name = "W_Label7"
        Me.W_Label7.Operate = ""
        Me.W_Label7.Size = New System.Drawing.Size(65, 12)
        Me.W_Label7.Text = "供 应 商："
        Me.W_Label7.TabIndex = 10
        '
        'Cbb_provider
        '
        Me.Cbb_provider.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_provider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_provider.DataSource = Nothing
        Me.Cbb_provider.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbb_provider.Location = New System.Drawing.Point(79, 101)
        Me.Cbb_provider.Name = "Cbb_provider"
        Me.Cbb_provider.Size = New System.Drawing.Size(284, 21)
        Me.Cbb_provider.Value = ""
        Me.Cbb_provider.TabIndex = 11
        '
        'W_Label8
        '
        Me.W_Label8.AutoSize = True
        Me.W_Label8.Location = New System.Drawing.Point(13, 131)
        Me.W_Label8.Name = "W_Label8"
        Me.W_Label8.Operate = ""
        Me.W_Label8.Size = New System.Drawing.Size(65, 12)
        Me.W_Label8.Text = "最近进货："
        Me.W_Label8.TabIndex = 12
        '
        'Dt_start
        '
        Me.Dt_start.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start.CustomFormat = "yyyy-MM-dd"
        Me.Dt_start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_start.Location = New System.Drawing.Point(79, 128)
        Me.Dt_start.Name = "Dt_start"
        Me.Dt_start.Operate = ""
        Me.Dt_start.Size = New System.Drawing.Size(110, 21)
        Me.Dt_start.TabIndex = 13
        '
        'W_Label9
        '
        Me.W_Label9.AutoSize = True
        Me.W_Label9.Location = New System.Drawing.Point(215, 131)
        Me.W_Label9.Name = "W_Label9"
        Me.W_Label9.Operate = ""
        Me.W_Label9.Size = New System.Drawing.Size(17, 12)
        Me.W_Label9.Text = "至"
        Me.W_Label9.TabIndex = 14
        '
        'Dt_end
        '
        Me.Dt_end.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end.CustomFormat = "yyyy-MM-dd"
        Me.Dt_end.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_end.Location = New System.Drawing.Point(253, 128)
        Me.Dt_end.Name = "Dt_end"
        Me.Dt_end.Operate = ""
        Me.Dt_end.Size = New System.Drawing.Size(110, 21)
        Me.Dt_end.TabIndex = 15
        '
        'W_Label10
        '
        Me.W_Label10.AutoSize = True
        Me.W_Label10.Location = New System.Drawing.Point(13, 158)
        Me.W_Label10.Name = "W_Label10"
        Me.W_Label10.Operate = ""
        Me.W_Label10.Size = New System.Drawing.Size(65, 12)
        Me.W_Label10.Text = "最近销售："
        Me.W_Label10.TabIndex = 16
        '
        'Dt_start2
        '
        Me.Dt_start2.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start2.CustomFormat = "yyyy-MM-dd"
        Me.Dt_start2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_start2.Location = New System.Drawing.Point(79, 155)
        Me.Dt_start2.Name = "Dt_start2"
        Me.Dt_start2.Operate = ""
        Me.Dt_start2.Size = New System.Drawing.Size(110, 21)
        Me.Dt_start2.TabIndex = 17
        '
        'W_Label11
        '
        Me.W_Label11.AutoSize = True
        Me.W_Label11.Location = New System.Drawing.Point(215, 158)
        Me.W_Label11.Name = "W_Label11"
        Me.W_Label11.Operate = ""
        Me.W_Label11.Size = New System.Drawing.Size(17, 12)
        Me.W_Label11.Text = "至"
        Me.W_Label11.TabIndex = 18
        '
        'Dt_end2
        '
        Me.Dt_end2.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end2.CustomFormat = "yyyy-MM-dd"
        Me.Dt_end2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_end2.Location = New System.Drawing.Point(253, 155)
        Me.Dt_end2.Name = "Dt_end2"
        Me.Dt_end2.Operate = ""
        Me.Dt_end2.Size = New System.Drawing.Size(110, 21)
        Me.Dt_end2.TabIndex = 19
        '
        'W_Label12
        '
        Me.W_Label12.AutoSize = True
        Me.W_Label12.Location = New System.Drawing.Point(13, 185)
        Me.W_Label12.Name = "W_Label12"
        Me.W_Label12.Operate = ""
        Me.W_Label12.Size = New System.Drawing.Size(65, 12)
        Me.W_Label12.Text = "备    注："
        Me.W_Label12.TabIndex = 20
        '
        'Txt_rem
        '
        Me.Txt_rem.Location = New System.Drawing.Point(79, 182)
        Me.Txt_rem.Name = "Txt_rem"
        Me.Txt_rem.Operate = ""
        Me.Txt_rem.Size = New System.Drawing.Size(110, 21)
        Me.Txt_rem.TabIndex = 21
        '
        'W_Label13
        '
        Me.W_Label13.AutoSize = True
        Me.W_Label13.Location = New System.Drawing.Point(193, 185)
        Me.W_Label13.Name = "W_Label13"
        Me.W_Label13.Operate = ""
        Me.W_Label13.Size = New System.Drawing.Size(65, 12)
        Me.W_Label13.Text = "状    态："
        Me.W_Label13.TabIndex = 22
        '
        'Cbb_enable
        '
        Me.Cbb_enable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_enable.FormattingEnabled = True
        Me.Cbb_enable.Location = New System.Drawing.Point(253, 182)
        Me.Cbb_enable.Name = "Cbb_enable"
        Me.Cbb_enable.Operate = ""
        Me.Cbb_enable.Size = New System.Drawing.Size(110, 20)
        Me.Cbb_enable.TabIndex = 23
        '
        'Main_Product_search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(377, 240)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "商品查找"
        Me.Controls.Add(Me.W_GroupBox1)
        Me.Name = "Main_Product_search"
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_no As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents Txt_barcode As MyCtl.W_TextBox
    Friend WithEvents W_Label5 As MyCtl.W_Label
    Friend WithEvents Cbb_brand As MyCtl.W_ComBoBox
    Friend WithEvents W_Label6 As MyCtl.W_Label
    Friend WithEvents Cbb_class As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label7 As MyCtl.W_Label
    Friend WithEvents Cbb_provider As MyCtl.Lcb_DataGridView
    Friend WithEvents W_Label8 As MyCtl.W_Label
    Friend WithEvents Dt_start As MyCtl.W_DateTime
    Friend WithEvents W_Label9 As MyCtl.W_Label
    Friend WithEvents Dt_end As MyCtl.W_DateTime
    Friend WithEvents W_Label10 As MyCtl.W_Label
    Friend WithEvents Dt_start2 As MyCtl.W_DateTime
    Friend WithEvents W_Label11 As MyCtl.W_Label
    Friend WithEvents Dt_end2 As MyCtl.W_DateTime
    Friend WithEvents W_Label12 As MyCtl.W_Label
    Friend WithEvents Txt_rem As MyCtl.W_TextBox
    Friend WithEvents W_Label13 As MyCtl.W_Label
    Friend WithEvents Cbb_enable As MyCtl.W_ComBoBox
End Class
