<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_fin_xj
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
        Me.components = New System.ComponentModel.Container()
        Me.W_Panel1 = New MyCtl.W_Panel()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.W_Splitter1 = New MyCtl.w_Splitter()
        Me.W_GroupBox2 = New MyCtl.W_GroupBox()
        Me.Txt_sort = New MyCtl.W_TextBox()
        Me.W_Label3 = New MyCtl.W_Label()
        Me.Chk_wastion = New MyCtl.W_CheckBox()
        Me.Chk_enable = New MyCtl.W_CheckBox()
        Me.Txt_name = New MyCtl.W_TextBox()
        Me.W_Label2 = New MyCtl.W_Label()
        Me.Txt_no = New MyCtl.W_TextBox()
        Me.W_Label1 = New MyCtl.W_Label()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_Panel1.SuspendLayout()
        Me.W_GroupBox1.SuspendLayout()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.W_GroupBox2.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'W_Panel1
        '
        Me.W_Panel1.Controls.Add(Me.W_GroupBox1)
        Me.W_Panel1.Controls.Add(Me.W_Splitter1)
        Me.W_Panel1.Controls.Add(Me.W_GroupBox2)
        Me.W_Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_Panel1.Location = New System.Drawing.Point(0, 25)
        Me.W_Panel1.Name = "W_Panel1"
        Me.W_Panel1.Operate = ""
        Me.W_Panel1.Size = New System.Drawing.Size(519, 303)
        Me.W_Panel1.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Dgv_main)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(314, 303)
        Me.W_GroupBox1.TabIndex = 0
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "账户列表"
        '
        'Dgv_main
        '
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv_main.Location = New System.Drawing.Point(3, 17)
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Size = New System.Drawing.Size(308, 283)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 0
        Me.Dgv_main.TabStop = False
        '
        'W_Splitter1
        '
        Me.W_Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_Splitter1.Location = New System.Drawing.Point(314, 0)
        Me.W_Splitter1.Name = "W_Splitter1"
        Me.W_Splitter1.Operate = ""
        Me.W_Splitter1.Size = New System.Drawing.Size(5, 303)
        Me.W_Splitter1.TabIndex = 2
        Me.W_Splitter1.TabStop = False
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.Txt_sort)
        Me.W_GroupBox2.Controls.Add(Me.W_Label3)
        Me.W_GroupBox2.Controls.Add(Me.Chk_wastion)
        Me.W_GroupBox2.Controls.Add(Me.Chk_enable)
        Me.W_GroupBox2.Controls.Add(Me.Txt_name)
        Me.W_GroupBox2.Controls.Add(Me.W_Label2)
        Me.W_GroupBox2.Controls.Add(Me.Txt_no)
        Me.W_GroupBox2.Controls.Add(Me.W_Label1)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_GroupBox2.Location = New System.Drawing.Point(319, 0)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(200, 303)
        Me.W_GroupBox2.TabIndex = 1
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "详细信息"
        '
        'Txt_sort
        '
        Me.Txt_sort.Location = New System.Drawing.Point(46, 47)
        Me.Txt_sort.Name = "Txt_sort"
        Me.Txt_sort.Operate = ""
        Me.Txt_sort.Size = New System.Drawing.Size(120, 21)
        Me.Txt_sort.TabIndex = 3
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(8, 50)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(41, 12)
        Me.W_Label3.TabIndex = 16
        Me.W_Label3.Text = "排序："
        '
        'Chk_wastion
        '
        Me.Chk_wastion.AutoSize = True
        Me.Chk_wastion.Location = New System.Drawing.Point(46, 74)
        Me.Chk_wastion.Name = "Chk_wastion"
        Me.Chk_wastion.Operate = ""
        Me.Chk_wastion.Size = New System.Drawing.Size(144, 16)
        Me.Chk_wastion.TabIndex = 4
        Me.Chk_wastion.Text = "是否用于前台收款方式"
        Me.Chk_wastion.UseVisualStyleBackColor = True
        '
        'Chk_enable
        '
        Me.Chk_enable.AutoSize = True
        Me.Chk_enable.Location = New System.Drawing.Point(46, 96)
        Me.Chk_enable.Name = "Chk_enable"
        Me.Chk_enable.Operate = ""
        Me.Chk_enable.Size = New System.Drawing.Size(48, 16)
        Me.Chk_enable.TabIndex = 5
        Me.Chk_enable.Text = "有效"
        Me.Chk_enable.UseVisualStyleBackColor = True
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(46, 20)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(120, 21)
        Me.Txt_name.TabIndex = 2
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(8, 23)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(41, 12)
        Me.W_Label2.TabIndex = 2
        Me.W_Label2.Text = "名称："
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(55, 261)
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(120, 21)
        Me.Txt_no.TabIndex = 1
        Me.Txt_no.Visible = False
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(8, 264)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(41, 12)
        Me.W_Label1.TabIndex = 0
        Me.W_Label1.Text = "编号："
        Me.W_Label1.Visible = False
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_fin_xj
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(519, 350)
        Me.Controls.Add(Me.W_Panel1)
        Me.Name = "Main_fin_xj"
        Me.Text = "收支账户"
        Me.Controls.SetChildIndex(Me.W_Panel1, 0)
        Me.W_Panel1.ResumeLayout(False)
        Me.W_GroupBox1.ResumeLayout(False)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox2.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Panel1 As MyCtl.W_Panel
    Friend WithEvents W_Splitter1 As MyCtl.w_Splitter
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents Txt_no As MyCtl.W_TextBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents Chk_enable As MyCtl.W_CheckBox
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
    Friend WithEvents Chk_wastion As MyCtl.W_CheckBox
    Friend WithEvents Txt_sort As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
End Class
