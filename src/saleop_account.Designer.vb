<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class saleop_account
    Inherits welrono.saleop_main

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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Lb_ys = New System.Windows.Forms.Label
        Me.Dgv_pay = New System.Windows.Forms.DataGridView
        Me.Label2 = New System.Windows.Forms.Label
        Me.Lb_ss = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Lb_zl = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Lb_gz = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.Dgv_pay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Lb_ys)
        Me.GroupBox1.Controls.Add(Me.Dgv_pay)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Lb_ss)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Lb_zl)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Lb_gz)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(450, 420)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "结账"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 20)
        Me.Label1.Text = "应收金额："
        Me.Label1.TabIndex = 0
        '
        'Lb_ys
        '
        Me.Lb_ys.AutoSize = True
        Me.Lb_ys.Location = New System.Drawing.Point(140, 30)
        Me.Lb_ys.Name = "Lb_ys"
        Me.Lb_ys.Size = New System.Drawing.Size(37, 20)
        Me.Lb_ys.Text = "0.00"
        Me.Lb_ys.Font = New System.Drawing.Font("宋体", 24!, System.Drawing.FontStyle.Bold)
        Me.Lb_ys.ForeColor = System.Drawing.Color.Red
        Me.Lb_ys.TabIndex = 1
        '
        'Dgv_pay
        '
        Me.Dgv_pay.AllowUserToAddRows = False
        Me.Dgv_pay.AllowUserToDeleteRows = False
        Me.Dgv_pay.AllowUserToResizeRows = False
        Me.Dgv_pay.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_pay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_pay.Location = New System.Drawing.Point(15, 75)
        Me.Dgv_pay.MultiSelect = False
        Me.Dgv_pay.Name = "Dgv_pay"
        Me.Dgv_pay.RowHeadersVisible = False
        Me.Dgv_pay.RowTemplate.Height = 30
        Me.Dgv_pay.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Dgv_pay.Size = New System.Drawing.Size(420, 170)
        Me.Dgv_pay.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 262)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Text = "实收金额："
        Me.Label2.TabIndex = 3
        '
        'Lb_ss
        '
        Me.Lb_ss.AutoSize = True
        Me.Lb_ss.Location = New System.Drawing.Point(140, 258)
        Me.Lb_ss.Name = "Lb_ss"
        Me.Lb_ss.Size = New System.Drawing.Size(37, 20)
        Me.Lb_ss.Text = "0.00"
        Me.Lb_ss.Font = New System.Drawing.Font("宋体", 18!, System.Drawing.FontStyle.Bold)
        Me.Lb_ss.ForeColor = System.Drawing.Color.Blue
        Me.Lb_ss.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 297)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.Text = "找    零："
        Me.Label3.TabIndex = 5
        '
        'Lb_zl
        '
        Me.Lb_zl.AutoSize = True
        Me.Lb_zl.Location = New System.Drawing.Point(140, 293)
        Me.Lb_zl.Name = "Lb_zl"
        Me.Lb_zl.Size = New System.Drawing.Size(37, 20)
        Me.Lb_zl.Text = "0.00"
        Me.Lb_zl.Font = New System.Drawing.Font("宋体", 18!, System.Drawing.FontStyle.Bold)
        Me.Lb_zl.ForeColor = System.Drawing.Color.Red
        Me.Lb_zl.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 332)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 20)
        Me.Label4.Text = "挂    账："
        Me.Label4.TabIndex = 7
        '
        'Lb_gz
        '
        Me.Lb_gz.AutoSize = True
        Me.Lb_gz.Location = New System.Drawing.Point(140, 328)
        Me.Lb_gz.Name = "Lb_gz"
        Me.Lb_gz.Size = New System.Drawing.Size(37, 20)
        Me.Lb_gz.Text = "0.00"
        Me.Lb_gz.Font = New System.Drawing.Font("宋体", 18!, System.Drawing.FontStyle.Bold)
        Me.Lb_gz.ForeColor = System.Drawing.Color.Black
        Me.Lb_gz.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(150, 370)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(130, 36)
        Me.Button1.Text = "结账Enter"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(295, 370)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(120, 36)
        Me.Button2.Text = "退出Esc"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.TabIndex = 10
        '
        'saleop_account
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(450, 445)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "结账"
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "saleop_account"
        Me.Controls.SetChildIndex(Me.GroupBox1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Dgv_pay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Lb_ys As System.Windows.Forms.Label
    Friend WithEvents Dgv_pay As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Lb_ss As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lb_zl As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Lb_gz As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
