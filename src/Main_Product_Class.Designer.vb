<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Product_Class
    Inherits Main_main

    '窗体重写 Dispose，以清理组件列表。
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
        Me.Trv_main = New MyCtl.W_TreeView()
        Me.W_GroupBox1 = New MyCtl.W_GroupBox()
        Me.W_GroupBox2 = New MyCtl.W_GroupBox()
        Me.Num_sort = New MyCtl.W_NumericUpDown()
        Me.W_Label3 = New MyCtl.W_Label()
        Me.Txt_name = New MyCtl.W_TextBox()
        Me.W_Label2 = New MyCtl.W_Label()
        Me.Txt_no = New MyCtl.W_MaskedTextBox()
        Me.W_Label1 = New MyCtl.W_Label()
        Me.ErrPro = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.W_GroupBox1.SuspendLayout()
        Me.W_GroupBox2.SuspendLayout()
        CType(Me.Num_sort, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Trv_main
        '
        Me.Trv_main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Trv_main.HideSelection = False
        Me.Trv_main.Location = New System.Drawing.Point(3, 17)
        Me.Trv_main.Name = "Trv_main"
        Me.Trv_main.Operate = ""
        Me.Trv_main.Size = New System.Drawing.Size(287, 327)
        Me.Trv_main.TabIndex = 1
        '
        'W_GroupBox1
        '
        Me.W_GroupBox1.Controls.Add(Me.Trv_main)
        Me.W_GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.W_GroupBox1.Location = New System.Drawing.Point(0, 25)
        Me.W_GroupBox1.Name = "W_GroupBox1"
        Me.W_GroupBox1.Operate = ""
        Me.W_GroupBox1.Size = New System.Drawing.Size(293, 347)
        Me.W_GroupBox1.TabIndex = 2
        Me.W_GroupBox1.TabStop = False
        Me.W_GroupBox1.Text = "单位类别"
        '
        'W_GroupBox2
        '
        Me.W_GroupBox2.Controls.Add(Me.Num_sort)
        Me.W_GroupBox2.Controls.Add(Me.W_Label3)
        Me.W_GroupBox2.Controls.Add(Me.Txt_name)
        Me.W_GroupBox2.Controls.Add(Me.W_Label2)
        Me.W_GroupBox2.Controls.Add(Me.Txt_no)
        Me.W_GroupBox2.Controls.Add(Me.W_Label1)
        Me.W_GroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.W_GroupBox2.Location = New System.Drawing.Point(293, 25)
        Me.W_GroupBox2.Name = "W_GroupBox2"
        Me.W_GroupBox2.Operate = ""
        Me.W_GroupBox2.Size = New System.Drawing.Size(168, 347)
        Me.W_GroupBox2.TabIndex = 3
        Me.W_GroupBox2.TabStop = False
        Me.W_GroupBox2.Text = "分区类别"
        '
        'Num_sort
        '
        Me.Num_sort.Location = New System.Drawing.Point(50, 78)
        Me.Num_sort.Name = "Num_sort"
        Me.Num_sort.Size = New System.Drawing.Size(100, 21)
        Me.Num_sort.TabIndex = 5
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(12, 80)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(41, 12)
        Me.W_Label3.TabIndex = 4
        Me.W_Label3.Text = "排序："
        '
        'Txt_name
        '
        Me.Txt_name.Location = New System.Drawing.Point(50, 50)
        Me.Txt_name.Name = "Txt_name"
        Me.Txt_name.Operate = ""
        Me.Txt_name.Size = New System.Drawing.Size(100, 21)
        Me.Txt_name.TabIndex = 3
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(12, 53)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(41, 12)
        Me.W_Label2.TabIndex = 2
        Me.W_Label2.Text = "名称："
        '
        'Txt_no
        '
        Me.Txt_no.Location = New System.Drawing.Point(50, 23)
        Me.Txt_no.Mask = "aaaa"
        Me.Txt_no.Name = "Txt_no"
        Me.Txt_no.Operate = ""
        Me.Txt_no.Size = New System.Drawing.Size(100, 21)
        Me.Txt_no.TabIndex = 1
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(12, 26)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(41, 12)
        Me.W_Label1.TabIndex = 0
        Me.W_Label1.Text = "编号："
        '
        'ErrPro
        '
        Me.ErrPro.ContainerControl = Me
        '
        'Main_Company_Class
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 372)
        Me.Controls.Add(Me.W_GroupBox1)
        Me.Controls.Add(Me.W_GroupBox2)
        Me.Name = "Main_Company_Class"
        Me.Text = "单位类别"
        Me.Controls.SetChildIndex(Me.W_GroupBox2, 0)
        Me.Controls.SetChildIndex(Me.W_GroupBox1, 0)
        Me.W_GroupBox1.ResumeLayout(False)
        Me.W_GroupBox2.ResumeLayout(False)
        Me.W_GroupBox2.PerformLayout()
        CType(Me.Num_sort, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrPro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Trv_main As MyCtl.W_TreeView
    Friend WithEvents W_GroupBox1 As MyCtl.W_GroupBox
    Friend WithEvents W_GroupBox2 As MyCtl.W_GroupBox
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents Txt_no As MyCtl.W_MaskedTextBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_name As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents Num_sort As MyCtl.W_NumericUpDown
    Friend WithEvents ErrPro As System.Windows.Forms.ErrorProvider
End Class
