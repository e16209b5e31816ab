<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cw_out_docu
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_no = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Dt_date = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Lcb_account = New MyCtl.Lcb_DataGridView()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Lcb_item = New MyCtl.Lcb_DataGridView()
        Me.W_label_xbt4 = New System.Windows.Forms.Label()
        Me.Lcb_dep = New MyCtl.Lcb_DataGridView()
        Me.W_label_xbt3 = New System.Windows.Forms.Label()
        Me.Lcb_jbr = New MyCtl.Lcb_DataGridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Txt_sum = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Txt_rem = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Txt_no)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Dt_date)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Lcb_account)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Lcb_item)
        Me.Panel1.Controls.Add(Me.W_label_xbt4)
        Me.Panel1.Controls.Add(Me.Lcb_dep)
        Me.Panel1.Controls.Add(Me.W_label_xbt3)
        Me.Panel1.Controls.Add(Me.Lcb_jbr)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Txt_sum)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Txt_rem)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 230)
        Me.Panel1.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "财务其它支出单"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "单  号："
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(66, 45)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.ReadOnly = True
        Me.Txt_no.Size = New System.Drawing.Size(160, 21)
        Me.Txt_no.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(250, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "开单日期："
        '
        'Dt_date
        '
        Me.Dt_date.Location = New System.Drawing.Point(318, 45)
        Me.Dt_date.Name = "Dt_date"
        Me.Dt_date.Size = New System.Drawing.Size(160, 21)
        Me.Dt_date.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(10, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "账  户："
        '
        'Lcb_account
        '
        Me.Lcb_account.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_account.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_account.DataSource = Nothing
        Me.Lcb_account.Location = New System.Drawing.Point(66, 74)
        Me.Lcb_account.Name = "Lcb_account"
        Me.Lcb_account.Size = New System.Drawing.Size(160, 21)
        Me.Lcb_account.TabIndex = 3
        Me.Lcb_account.Value = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(250, 78)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(65, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "收支项目："
        '
        'Lcb_item
        '
        Me.Lcb_item.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_item.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_item.DataSource = Nothing
        Me.Lcb_item.Location = New System.Drawing.Point(318, 74)
        Me.Lcb_item.Name = "Lcb_item"
        Me.Lcb_item.Size = New System.Drawing.Size(160, 21)
        Me.Lcb_item.TabIndex = 4
        Me.Lcb_item.Value = Nothing
        '
        'W_label_xbt4
        '
        Me.W_label_xbt4.AutoSize = True
        Me.W_label_xbt4.Location = New System.Drawing.Point(10, 107)
        Me.W_label_xbt4.Name = "W_label_xbt4"
        Me.W_label_xbt4.Size = New System.Drawing.Size(53, 12)
        Me.W_label_xbt4.TabIndex = 0
        Me.W_label_xbt4.Text = "部  门："
        '
        'Lcb_dep
        '
        Me.Lcb_dep.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_dep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_dep.DataSource = Nothing
        Me.Lcb_dep.Location = New System.Drawing.Point(66, 103)
        Me.Lcb_dep.Name = "Lcb_dep"
        Me.Lcb_dep.Size = New System.Drawing.Size(160, 21)
        Me.Lcb_dep.TabIndex = 5
        Me.Lcb_dep.Value = Nothing
        '
        'W_label_xbt3
        '
        Me.W_label_xbt3.AutoSize = True
        Me.W_label_xbt3.Location = New System.Drawing.Point(250, 107)
        Me.W_label_xbt3.Name = "W_label_xbt3"
        Me.W_label_xbt3.Size = New System.Drawing.Size(65, 12)
        Me.W_label_xbt3.TabIndex = 0
        Me.W_label_xbt3.Text = "经 办 人："
        '
        'Lcb_jbr
        '
        Me.Lcb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_jbr.DataSource = Nothing
        Me.Lcb_jbr.Location = New System.Drawing.Point(318, 103)
        Me.Lcb_jbr.Name = "Lcb_jbr"
        Me.Lcb_jbr.Size = New System.Drawing.Size(160, 21)
        Me.Lcb_jbr.TabIndex = 6
        Me.Lcb_jbr.Value = Nothing
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 136)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "金  额："
        '
        'Txt_sum
        '
        Me.Txt_sum.Location = New System.Drawing.Point(66, 132)
        Me.Txt_sum.Name = "Txt_sum"
        Me.Txt_sum.Size = New System.Drawing.Size(160, 21)
        Me.Txt_sum.TabIndex = 7
        Me.Txt_sum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 165)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "备  注："
        '
        'Txt_rem
        '
        Me.Txt_rem.AcceptsReturn = True
        Me.Txt_rem.Location = New System.Drawing.Point(66, 161)
        Me.Txt_rem.Multiline = True
        Me.Txt_rem.Name = "Txt_rem"
        Me.Txt_rem.Size = New System.Drawing.Size(412, 50)
        Me.Txt_rem.TabIndex = 8
        '
        'cw_out_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 255)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "cw_out_docu"
        Me.Text = "财务其它支出单"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_no As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Dt_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Lcb_account As MyCtl.Lcb_DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Lcb_item As MyCtl.Lcb_DataGridView
    Friend WithEvents W_label_xbt4 As System.Windows.Forms.Label
    Friend WithEvents Lcb_dep As MyCtl.Lcb_DataGridView
    Friend WithEvents W_label_xbt3 As System.Windows.Forms.Label
    Friend WithEvents Lcb_jbr As MyCtl.Lcb_DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Txt_sum As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Txt_rem As System.Windows.Forms.TextBox
End Class
