<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Company_search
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
        Me.Cbb_type = New MyCtl.W_ComBoBox
        Me.Cbb_area = New MyCtl.Lcb_DataGridView
        Me.Cbb_jbr = New MyCtl.Lcb_DataGridView
        Me.Txt_name = New MyCtl.W_TextBox
        Me.Cbb_class = New MyCtl.Lcb_DataGridView
        Me.Chk_enable = New MyCtl.W_CheckBox
        Me.W_Label6 = New MyCtl.W_Label
        Me.W_Label5 = New MyCtl.W_Label
        Me.W_Label4 = New MyCtl.W_Label
        Me.W_Label3 = New MyCtl.W_Label
        Me.W_Label2 = New MyCtl.W_Label
        Me.W_GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Cbb_type)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_area)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_jbr)
        Me.W_GroupBox1.Controls.Add(Me.Txt_name)
        Me.W_GroupBox1.Controls.Add(Me.Cbb_class)
        Me.W_GroupBox1.Controls.Add(Me.Chk_enable)
        Me.W_GroupBox1.Controls.Add(Me.W_Label6)
        Me.W_GroupBox1.Controls.Add(Me.W_Label5)
        Me.W_GroupBox1.Controls.Add(Me.W_Label4)
        Me.W_GroupBox1.Controls.Add(Me.W_Label3)
        Me.W_GroupBox1.Controls.Add(Me.W_Label2)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(287, 141)
        Me.W_GroupBox1.TabIndex = 1
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "查找"
        '
        'Cbb_type
        '
        Me.Cbb_type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_type.FormattingEnabled = True
        Me.Cbb_type.Location = New System.Drawing.Point(79, 100)
        Me.Cbb_type.Name = "Cbb_type"
        Me.Cbb_type.Operate = ""
        Me.Cbb_type.Size = New System.Drawing.Size(133, 20)
        Me.Cbb_type.TabIndex = 5
        '
        'Cbb_area
        '
        Me.Cbb_area.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_area.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_area.DataSource = Nothing
        Me.Cbb_area.Location = New System.Drawing.Point(79, 47)
        Me.Cbb_area.Name = "Cbb_area"
        Me.Cbb_area.Size = New System.Drawing.Size(187, 21)
        Me.Cbb_area.TabIndex = 3
        Me.Cbb_area.Value = ""
        '
        'Cbb_jbr
        '
        Me.Cbb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_jbr.DataSource = Nothing
        Me.Cbb_jbr.Location = New System.Drawing.Point(79, 126)
        Me.Cbb_jbr.Name = "Cbb_jbr"
        Me.Cbb_jbr.Size = New System.Drawing.Size(187, 21)
        Me.Cbb_jbr.TabIndex = 7
        Me.Cbb_jbr.Value = ""
        Me.Cbb_jbr.Visible = False
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(79, 20)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(187, 21)
        Me.Txt_name.TabIndex = 2
        '
        'Cbb_class
        '
        Me.Cbb_class.BackColor = System.Drawing.SystemColors.Window
        Me.Cbb_class.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Cbb_class.DataSource = Nothing
        Me.Cbb_class.Location = New System.Drawing.Point(79, 73)
        Me.Cbb_class.Name = "Cbb_class"
        Me.Cbb_class.Size = New System.Drawing.Size(187, 21)
        Me.Cbb_class.TabIndex = 4
        Me.Cbb_class.Value = ""
        '
        'Chk_enable
        '
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Location = New System.Drawing.Point(218, 102)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.TabIndex = 6
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        '
        'W_Label6
        '
        Me.W_Label6.AutoSize = True
        Me.W_Label6.Location = New System.Drawing.Point(13, 103)
        Me.W_Label6.Name = "W_Label6"
        Me.W_Label6.Operate = ""
        Me.W_Label6.Size = New System.Drawing.Size(65, 12)
        Me.W_Label6.TabIndex = 5
        Me.W_Label6.Text = "应收应付："
        '
        'W_Label5
        '
        Me.W_Label5.AutoSize = True
        Me.W_Label5.Location = New System.Drawing.Point(13, 76)
        Me.W_Label5.Name = "W_Label5"
        Me.W_Label5.Operate = ""
        Me.W_Label5.Size = New System.Drawing.Size(65, 12)
        Me.W_Label5.TabIndex = 4
        Me.W_Label5.Text = "单位类别："
        '
        'W_Label4
        '
        Me.W_Label4.AutoSize = True
        Me.W_Label4.Location = New System.Drawing.Point(13, 126)
        Me.W_Label4.Name = "W_Label4"
        Me.W_Label4.Operate = ""
        Me.W_Label4.Size = New System.Drawing.Size(65, 12)
        Me.W_Label4.TabIndex = 3
        Me.W_Label4.Text = "经 办 人："
        Me.W_Label4.Visible = False
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(13, 49)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(65, 12)
        Me.W_Label3.TabIndex = 2
        Me.W_Label3.Text = "单位分区："
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(13, 24)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(65, 12)
        Me.W_Label2.TabIndex = 1
        Me.W_Label2.Text = "名    称："
        '
        'Main_Company_search
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 188)
        Me.Controls.Add(Me.W_GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Main_Company_search"
        Me.Text = "客户查找"
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents W_Label4 As MyCtl.W_Label
    Friend WithEvents W_Label5 As MyCtl.W_Label
    Friend WithEvents W_Label6 As MyCtl.W_Label
    Friend WithEvents Chk_enable As MyCtl.W_CheckBox
    Friend WithEvents Cbb_class As MyCtl.Lcb_DataGridView
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents Cbb_area As MyCtl.Lcb_DataGridView
    Friend WithEvents Cbb_jbr As MyCtl.Lcb_DataGridView
    Friend WithEvents Cbb_type As MyCtl.W_ComBoBox
End Class
