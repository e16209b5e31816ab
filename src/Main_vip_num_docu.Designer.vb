<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_vip_num_docu
    Inherits Main_main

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
        Me.W_Panel1 = New MyCtl.W_Panel
        Me.Lb_member = New MyCtl.W_Label
        Me.Lb_sum = New MyCtl.W_Label
        Me.W_GroupBox1 = New MyCtl.W_GroupBox
        Me.Dgv_main = New MyCtl.W_DataGridView
        Me.Splitter1 = New MyCtl.w_Splitter
        Me.W_GroupBox2 = New MyCtl.W_GroupBox
        Me.Dgv_docu = New MyCtl.W_DataGridView
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox2.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv_docu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_Panel1
        '
        Me.W_Panel1.Controls.Add(Me.Lb_member)
        Me.W_Panel1.Controls.Add(Me.Lb_sum)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.W_Panel1.Location = New System.Drawing.Point(0, 25)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(684, 48)
        Me.W_Panel1.TabIndex = 0
        '
        'Lb_member
        '
        Me.Lb_member.AutoSize = True
        Me.Lb_member.Location = New System.Drawing.Point(10, 8)
        Me.Lb_member.Name = "Lb_member"
        Me.Lb_member.Operate = ""
        Me.Lb_member.Size = New System.Drawing.Size(53, 12)
        Me.Lb_member.Text = "会员号："
        Me.Lb_member.TabIndex = 0
        '
        'Lb_sum
        '
        Me.Lb_sum.AutoSize = True
        Me.Lb_sum.Location = New System.Drawing.Point(10, 28)
        Me.Lb_sum.Name = "Lb_sum"
        Me.Lb_sum.Operate = ""
        Me.Lb_sum.Size = New System.Drawing.Size(65, 12)
        Me.Lb_sum.Text = "消费次数："
        Me.Lb_sum.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 73)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(684, 220)
        Me.W_GroupBox1.TabIndex = 1
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "销售记录"
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Size = New System.Drawing.Size(678, 200)
        Me.Dgv_main.TabIndex = 0
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Show_id = True
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 293)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Operate = ""
        Me.Splitter1.Size = New System.Drawing.Size(684, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.Dgv_docu)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox2.Location = New System.Drawing.Point(0, 296)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(684, 170)
        Me.W_GroupBox2.TabIndex = 3
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "销售明细"
        '
        'Dgv_docu
        '
        Me.Dgv_docu.AllowUserToAddRows = False
        Me.Dgv_docu.AllowUserToDeleteRows = False
        Me.Dgv_docu.BackgroundColor = System.Drawing.Color.White
        Me.Dgv_docu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_docu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_docu.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_docu.Name = "Dgv_docu"
        Me.Dgv_docu.Size = New System.Drawing.Size(678, 150)
        Me.Dgv_docu.TabIndex = 0
        Me.Dgv_docu.Operate = ""
        Me.Dgv_docu.ReadOnly = True
        Me.Dgv_docu.RowTemplate.Height = 23
        Me.Dgv_docu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_docu.Show_id = True
        Me.Dgv_docu.SortId_htop = 0
        Me.Dgv_docu.SortId_rtop = 0
        Me.Dgv_docu.SortId_Width = 0
        '
        'Main_vip_num_docu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 488)
        Me.Text = "积分明细"
        Me.Controls.Add(Me.W_Panel1)
        Me.Controls.Add(Me.W_GroupBox1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.W_GroupBox2)
        Me.Name = "Main_vip_num_docu"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.Controls.SetChildIndex(Me.Splitter1, 0)
        Me.Controls.SetChildIndex(Me.W_GroupBox2, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_Panel1.PerformLayout()
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox1.PerformLayout()
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox2.PerformLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv_docu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents Lb_member As MyCtl.W_Label
    Friend WithEvents Lb_sum As MyCtl.W_Label
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents Splitter1 As MyCtl.w_Splitter
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_docu As MyCtl.W_DataGridView
End Class
