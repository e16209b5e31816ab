<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sale_paylist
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Dt_start = New MyCtl.W_DateTime()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Dt_end = New MyCtl.W_DateTime()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Txt_no = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Lcb_account = New MyCtl.Lcb_DataGridView()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Dt_start)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Dt_end)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Txt_no)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Lcb_account)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 72)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "查找"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "收款时间："
        '
        'Dt_start
        '
        Me.Dt_start.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_start.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.Dt_start.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_start.Location = New System.Drawing.Point(72, 16)
        Me.Dt_start.Name = "Dt_start"
        Me.Dt_start.Operate = ""
        Me.Dt_start.Size = New System.Drawing.Size(160, 21)
        Me.Dt_start.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(236, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "－"
        '
        'Dt_end
        '
        Me.Dt_end.BStyle = System.Windows.Forms.BorderStyle.None
        Me.Dt_end.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.Dt_end.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Dt_end.Location = New System.Drawing.Point(256, 16)
        Me.Dt_end.Name = "Dt_end"
        Me.Dt_end.Operate = ""
        Me.Dt_end.Size = New System.Drawing.Size(160, 21)
        Me.Dt_end.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(436, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "小票号："
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(490, 16)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Size = New System.Drawing.Size(150, 21)
        Me.Txt_no.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "收款账户："
        '
        'Lcb_account
        '
        Me.Lcb_account.BackColor = System.Drawing.SystemColors.Window
        Me.Lcb_account.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Lcb_account.DataSource = Nothing
        Me.Lcb_account.Location = New System.Drawing.Point(72, 43)
        Me.Lcb_account.Name = "Lcb_account"
        Me.Lcb_account.Size = New System.Drawing.Size(160, 21)
        Me.Lcb_account.TabIndex = 4
        Me.Lcb_account.Value = Nothing
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(0, 97)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.Size = New System.Drawing.Size(842, 455)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 17
        '
        'sale_paylist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(842, 552)
        Me.Controls.Add(Me.Dgv_main)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "sale_paylist"
        Me.Text = "销售收款查询"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Dt_start As MyCtl.W_DateTime
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Dt_end As MyCtl.W_DateTime
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Txt_no As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lcb_account As MyCtl.Lcb_DataGridView
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
End Class
