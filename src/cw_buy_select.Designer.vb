<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cw_buy_select
    Inherits welrono.cw_main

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
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Cbb_jsstate = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Lcb_provider = New MyCtl.Lcb_DataGridView
        Me.W_label_xbt8 = New System.Windows.Forms.Label
        Me.Lcb_jbr = New MyCtl.Lcb_DataGridView
        Me.W_label_xbt3 = New System.Windows.Forms.Label
        Me.Lcb_dep = New MyCtl.Lcb_DataGridView
        Me.Label7 = New System.Windows.Forms.Label
        Me.Cbb_ordertype = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Txt_sum2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Txt_sum1 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Dt_end = New System.Windows.Forms.DateTimePicker
        Me.Dt_start = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Txt_no = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(0, 114)
        Me.Dgv_main.Margin = New System.Windows.Forms.Padding(5)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(842, 515)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Cbb_jsstate)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Lcb_provider)
        Me.GroupBox1.Controls.Add(Me.W_label_xbt8)
        Me.GroupBox1.Controls.Add(Me.Lcb_jbr)
        Me.GroupBox1.Controls.Add(Me.W_label_xbt3)
        Me.GroupBox1.Controls.Add(Me.Lcb_dep)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Cbb_ordertype)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Txt_sum2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Txt_sum1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Dt_end)
        Me.GroupBox1.Controls.Add(Me.Dt_start)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Txt_no)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 89)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查找"
        '
        'Cbb_jsstate
        '
        Me.Cbb_jsstate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbb_jsstate.FormattingEnabled = True
        Me.Cbb_jsstate.Location = New System.Drawing.Point(594, 59)
        Me.Cbb_jsstate.Name = "Cbb_jsstate"
        Me.Cbb_jsstate.Size = New System.Drawing.Size(59, 20)
        Me.Cbb_jsstate.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(533, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "结算状态："
        '
        'Lcb_provider
        '
        Me.Lcb_provider.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_provider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_provider.DataSource = Nothing
        Me.Lcb_provider.Location = New System.Drawing.Point(67, 59)
        Me.Lcb_provider.Name = "Lcb_provider"
        Me.Lcb_provider.Size = New System.Drawing.Size(450, 21)
        Me.Lcb_provider.TabIndex = 23
        Me.Lcb_provider.Value = Nothing
        '
        'W_label_xbt8
        '
        Me.W_label_xbt8.AutoSize = True
        Me.W_label_xbt8.Location = New System.Drawing.Point(6, 64)
        Me.W_label_xbt8.Name = "W_label_xbt8"
        Me.W_label_xbt8.Size = New System.Drawing.Size(65, 12)
        Me.W_label_xbt8.TabIndex = 24
        Me.W_label_xbt8.Text = "供 应 商："
        Me.W_label_xbt8.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Lcb_jbr
        '
        Me.Lcb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_jbr.DataSource = Nothing
        Me.Lcb_jbr.Location = New System.Drawing.Point(594, 13)
        Me.Lcb_jbr.Name = "Lcb_jbr"
        Me.Lcb_jbr.Size = New System.Drawing.Size(145, 21)
        Me.Lcb_jbr.TabIndex = 18
        Me.Lcb_jbr.Value = Nothing
        '
        'W_label_xbt3
        '
        Me.W_label_xbt3.AutoSize = True
        Me.W_label_xbt3.Location = New System.Drawing.Point(533, 17)
        Me.W_label_xbt3.Name = "W_label_xbt3"
        Me.W_label_xbt3.Size = New System.Drawing.Size(65, 12)
        Me.W_label_xbt3.TabIndex = 19
        Me.W_label_xbt3.Text = "经 办 人："
        Me.W_label_xbt3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Lcb_dep
        '
        Me.Lcb_dep.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_dep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_dep.DataSource = Nothing
        Me.Lcb_dep.Location = New System.Drawing.Point(594, 36)
        Me.Lcb_dep.Name = "Lcb_dep"
        Me.Lcb_dep.Size = New System.Drawing.Size(145, 21)
        Me.Lcb_dep.TabIndex = 15
        Me.Lcb_dep.Value = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(533, 40)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "部    门："
        '
        'Cbb_ordertype
        '
        Me.Cbb_ordertype.FormattingEnabled = True
        Me.Cbb_ordertype.Location = New System.Drawing.Point(67, 37)
        Me.Cbb_ordertype.Name = "Cbb_ordertype"
        Me.Cbb_ordertype.Size = New System.Drawing.Size(134, 20)
        Me.Cbb_ordertype.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "单据类型："
        '
        'Txt_sum2
        '
        Me.Txt_sum2.Location = New System.Drawing.Point(406, 37)
        Me.Txt_sum2.Name = "Txt_sum2"
        Me.Txt_sum2.Size = New System.Drawing.Size(111, 21)
        Me.Txt_sum2.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(391, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "－"
        '
        'Txt_sum1
        '
        Me.Txt_sum1.Location = New System.Drawing.Point(276, 37)
        Me.Txt_sum1.Name = "Txt_sum1"
        Me.Txt_sum1.Size = New System.Drawing.Size(109, 21)
        Me.Txt_sum1.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(215, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "单据金额："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(391, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "－"
        '
        'Dt_end
        '
        Me.Dt_end.Location = New System.Drawing.Point(408, 13)
        Me.Dt_end.Name = "Dt_end"
        Me.Dt_end.Size = New System.Drawing.Size(109, 21)
        Me.Dt_end.TabIndex = 6
        '
        'Dt_start
        '
        Me.Dt_start.Location = New System.Drawing.Point(276, 13)
        Me.Dt_start.Name = "Dt_start"
        Me.Dt_start.Size = New System.Drawing.Size(109, 21)
        Me.Dt_start.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(216, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "开单日期："
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(67, 14)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Size = New System.Drawing.Size(134, 21)
        Me.Txt_no.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "单    号："
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(659, 59)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "查找(Enter)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'cw_buy_select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 651)
        Me.Controls.Add(Me.Dgv_main)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "cw_buy_select"
        Me.Text = "选择单据"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Txt_no As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_end As System.Windows.Forms.DateTimePicker
    Friend WithEvents Dt_start As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_sum2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Txt_sum1 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Cbb_ordertype As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lcb_dep As MyCtl.Lcb_DataGridView
    Friend WithEvents Lcb_jbr As MyCtl.Lcb_DataGridView
    Friend WithEvents W_label_xbt3 As System.Windows.Forms.Label
    Friend WithEvents Lcb_provider As MyCtl.Lcb_DataGridView
    Friend WithEvents W_label_xbt8 As System.Windows.Forms.Label
    Friend WithEvents Cbb_jsstate As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
