<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cw_buy_docu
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.W_label_xbt8 = New System.Windows.Forms.Label()
        Me.W_label_xbt4 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.W_label_xbt3 = New System.Windows.Forms.Label()
        Me.Lcb_account = New MyCtl.Lcb_DataGridView()
        Me.Lcb_provider = New MyCtl.Lcb_DataGridView()
        Me.Lcb_dep = New MyCtl.Lcb_DataGridView()
        Me.Lcb_jbr = New MyCtl.Lcb_DataGridView()
        Me.Txt_no = New System.Windows.Forms.TextBox()
        Me.Dt_date = New System.Windows.Forms.DateTimePicker()
        Me.Txt_rem = New System.Windows.Forms.TextBox()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.W_label_xbt8)
        Me.Panel1.Controls.Add(Me.W_label_xbt4)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.W_label_xbt3)
        Me.Panel1.Controls.Add(Me.Lcb_account)
        Me.Panel1.Controls.Add(Me.Lcb_provider)
        Me.Panel1.Controls.Add(Me.Lcb_dep)
        Me.Panel1.Controls.Add(Me.Lcb_jbr)
        Me.Panel1.Controls.Add(Me.Txt_no)
        Me.Panel1.Controls.Add(Me.Dt_date)
        Me.Panel1.Controls.Add(Me.Txt_rem)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(758, 118)
        Me.Panel1.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "单  号："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(228, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 12)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "开单日期："
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(463, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "账  户："
        '
        'W_label_xbt8
        '
        Me.W_label_xbt8.AutoSize = True
        Me.W_label_xbt8.Location = New System.Drawing.Point(4, 44)
        Me.W_label_xbt8.Name = "W_label_xbt8"
        Me.W_label_xbt8.Size = New System.Drawing.Size(53, 12)
        Me.W_label_xbt8.TabIndex = 20
        Me.W_label_xbt8.Text = "供应商："
        '
        'W_label_xbt4
        '
        Me.W_label_xbt4.AutoSize = True
        Me.W_label_xbt4.Location = New System.Drawing.Point(463, 44)
        Me.W_label_xbt4.Name = "W_label_xbt4"
        Me.W_label_xbt4.Size = New System.Drawing.Size(65, 12)
        Me.W_label_xbt4.TabIndex = 20
        Me.W_label_xbt4.Text = "部  门："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "备  注："
        '
        'W_label_xbt3
        '
        Me.W_label_xbt3.AutoSize = True
        Me.W_label_xbt3.Location = New System.Drawing.Point(463, 72)
        Me.W_label_xbt3.Name = "W_label_xbt3"
        Me.W_label_xbt3.Size = New System.Drawing.Size(53, 12)
        Me.W_label_xbt3.TabIndex = 20
        Me.W_label_xbt3.Text = "经办人："
        '
        'Lcb_account
        '
        Me.Lcb_account.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_account.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_account.DataSource = Nothing
        Me.Lcb_account.Location = New System.Drawing.Point(513, 13)
        Me.Lcb_account.Name = "Lcb_account"
        Me.Lcb_account.Size = New System.Drawing.Size(145, 21)
        Me.Lcb_account.TabIndex = 3
        Me.Lcb_account.Value = Nothing
        '
        'Lcb_provider
        '
        Me.Lcb_provider.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_provider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_provider.DataSource = Nothing
        Me.Lcb_provider.Location = New System.Drawing.Point(54, 40)
        Me.Lcb_provider.Name = "Lcb_provider"
        Me.Lcb_provider.Size = New System.Drawing.Size(387, 21)
        Me.Lcb_provider.TabIndex = 4
        Me.Lcb_provider.Value = Nothing
        '
        'Lcb_dep
        '
        Me.Lcb_dep.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_dep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_dep.DataSource = Nothing
        Me.Lcb_dep.Location = New System.Drawing.Point(513, 40)
        Me.Lcb_dep.Name = "Lcb_dep"
        Me.Lcb_dep.Size = New System.Drawing.Size(145, 21)
        Me.Lcb_dep.TabIndex = 5
        Me.Lcb_dep.Value = Nothing
        '
        'Lcb_jbr
        '
        Me.Lcb_jbr.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_jbr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_jbr.DataSource = Nothing
        Me.Lcb_jbr.Location = New System.Drawing.Point(513, 67)
        Me.Lcb_jbr.Name = "Lcb_jbr"
        Me.Lcb_jbr.Size = New System.Drawing.Size(145, 21)
        Me.Lcb_jbr.TabIndex = 7
        Me.Lcb_jbr.Value = Nothing
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(54, 13)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.ReadOnly = True
        Me.Txt_no.Size = New System.Drawing.Size(145, 21)
        Me.Txt_no.TabIndex = 1
        '
        'Dt_date
        '
        Me.Dt_date.Location = New System.Drawing.Point(289, 13)
        Me.Dt_date.Name = "Dt_date"
        Me.Dt_date.Size = New System.Drawing.Size(152, 21)
        Me.Dt_date.TabIndex = 2
        '
        'Txt_rem
        '
        Me.Txt_rem.AcceptsReturn = True
        Me.Txt_rem.Location = New System.Drawing.Point(54, 67)
        Me.Txt_rem.Multiline = True
        Me.Txt_rem.Name = "Txt_rem"
        Me.Txt_rem.Size = New System.Drawing.Size(387, 44)
        Me.Txt_rem.TabIndex = 6
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.Dgv_main.Location = New System.Drawing.Point(0, 143)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(758, 353)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 27
        '
        'cw_buy_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(880, 518)
        Me.Controls.Add(Me.Dgv_main)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "cw_buy_docu"
        Me.Text = "采购付款单"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents Txt_no As System.Windows.Forms.TextBox
    Friend WithEvents Dt_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Txt_rem As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents W_label_xbt8 As System.Windows.Forms.Label
    Friend WithEvents W_label_xbt4 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents W_label_xbt3 As System.Windows.Forms.Label
    Friend WithEvents Lcb_account As MyCtl.Lcb_DataGridView
    Friend WithEvents Lcb_provider As MyCtl.Lcb_DataGridView
    Friend WithEvents Lcb_dep As MyCtl.Lcb_DataGridView
    Friend WithEvents Lcb_jbr As MyCtl.Lcb_DataGridView
End Class
