<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Freg
    Inherits welrono.Fmain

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
        Me.W_Label1 = New MyCtl.W_Label
        Me.Txt_company = New MyCtl.W_TextBox
        Me.Txt_machine = New MyCtl.W_TextBox
        Me.W_Label2 = New MyCtl.W_Label
        Me.Txt_key = New MyCtl.W_TextBox
        Me.W_Label3 = New MyCtl.W_Label
        Me.W_Button1 = New MyCtl.W_Button
        Me.W_Button2 = New MyCtl.W_Button
        Me.SuspendLayout()
        '
        'W_Label1
        '
        Me.W_Label1.AutoSize = True
        Me.W_Label1.Location = New System.Drawing.Point(25, 21)
        Me.W_Label1.Name = "W_Label1"
        Me.W_Label1.Operate = ""
        Me.W_Label1.Size = New System.Drawing.Size(53, 12)
        Me.W_Label1.TabIndex = 3
        Me.W_Label1.Text = "公司名："
        '
        'Txt_company
        '
        Me.Txt_company.BackColor = System.Drawing.Color.White
        Me.Txt_company.Location = New System.Drawing.Point(84, 18)
        Me.Txt_company.Name = "Txt_company"
        Me.Txt_company.Operate = ""
        Me.Txt_company.ReadOnly = True
        Me.Txt_company.Size = New System.Drawing.Size(200, 21)
        Me.Txt_company.TabIndex = 4
        '
        'Txt_machine
        '
        Me.Txt_machine.BackColor = System.Drawing.Color.White
        Me.Txt_machine.Location = New System.Drawing.Point(84, 45)
        Me.Txt_machine.Name = "Txt_machine"
        Me.Txt_machine.Operate = ""
        Me.Txt_machine.ReadOnly = True
        Me.Txt_machine.Size = New System.Drawing.Size(200, 21)
        Me.Txt_machine.TabIndex = 6
        '
        'W_Label2
        '
        Me.W_Label2.AutoSize = True
        Me.W_Label2.Location = New System.Drawing.Point(25, 48)
        Me.W_Label2.Name = "W_Label2"
        Me.W_Label2.Operate = ""
        Me.W_Label2.Size = New System.Drawing.Size(53, 12)
        Me.W_Label2.TabIndex = 5
        Me.W_Label2.Text = "机器码："
        '
        'Txt_key
        '
        Me.Txt_key.Location = New System.Drawing.Point(84, 72)
        Me.Txt_key.Name = "Txt_key"
        Me.Txt_key.Operate = ""
        Me.Txt_key.Size = New System.Drawing.Size(200, 21)
        Me.Txt_key.TabIndex = 8
        '
        'W_Label3
        '
        Me.W_Label3.AutoSize = True
        Me.W_Label3.Location = New System.Drawing.Point(25, 75)
        Me.W_Label3.Name = "W_Label3"
        Me.W_Label3.Operate = ""
        Me.W_Label3.Size = New System.Drawing.Size(53, 12)
        Me.W_Label3.TabIndex = 7
        Me.W_Label3.Text = "注册码："
        '
        'W_Button1
        '
        Me.W_Button1.Location = New System.Drawing.Point(84, 99)
        Me.W_Button1.Name = "W_Button1"
        Me.W_Button1.Operate = ""
        Me.W_Button1.Size = New System.Drawing.Size(75, 23)
        Me.W_Button1.TabIndex = 9
        Me.W_Button1.Text = "注册"
        Me.W_Button1.UseVisualStyleBackColor = True
        '
        'W_Button2
        '
        Me.W_Button2.Location = New System.Drawing.Point(209, 99)
        Me.W_Button2.Name = "W_Button2"
        Me.W_Button2.Operate = ""
        Me.W_Button2.Size = New System.Drawing.Size(75, 23)
        Me.W_Button2.TabIndex = 10
        Me.W_Button2.Text = "退出"
        Me.W_Button2.UseVisualStyleBackColor = True
        '
        'Freg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 132)
        Me.Controls.Add(Me.W_Button2)
        Me.Controls.Add(Me.W_Button1)
        Me.Controls.Add(Me.Txt_key)
        Me.Controls.Add(Me.W_Label3)
        Me.Controls.Add(Me.Txt_machine)
        Me.Controls.Add(Me.W_Label2)
        Me.Controls.Add(Me.Txt_company)
        Me.Controls.Add(Me.W_Label1)
        Me.Name = "Freg"
        Me.Text = "软件注册"
        Me.Controls.SetChildIndex(Me.W_Label1, 0)
        Me.Controls.SetChildIndex(Me.Txt_company, 0)
        Me.Controls.SetChildIndex(Me.W_Label2, 0)
        Me.Controls.SetChildIndex(Me.Txt_machine, 0)
        Me.Controls.SetChildIndex(Me.W_Label3, 0)
        Me.Controls.SetChildIndex(Me.Txt_key, 0)
        Me.Controls.SetChildIndex(Me.W_Button1, 0)
        Me.Controls.SetChildIndex(Me.W_Button2, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_Label1 As MyCtl.W_Label
    Friend WithEvents Txt_company As MyCtl.W_TextBox
    Friend WithEvents Txt_machine As MyCtl.W_TextBox
    Friend WithEvents W_Label2 As MyCtl.W_Label
    Friend WithEvents Txt_key As MyCtl.W_TextBox
    Friend WithEvents W_Label3 As MyCtl.W_Label
    Friend WithEvents W_Button1 As MyCtl.W_Button
    Friend WithEvents W_Button2 As MyCtl.W_Button
End Class
