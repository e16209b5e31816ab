<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMap_sys
    Inherits welrono.Fstyle

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton13 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton11 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton10 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton9 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton8 = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton12 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.AlertControl1 = New DevExpress.XtraBars.Alerter.AlertControl(Me.components)
        Me.SimpleButton14 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.SimpleButton13)
        Me.GroupControl2.Controls.Add(Me.SimpleButton11)
        Me.GroupControl2.Controls.Add(Me.SimpleButton10)
        Me.GroupControl2.Controls.Add(Me.SimpleButton9)
        Me.GroupControl2.Controls.Add(Me.SimpleButton8)
        Me.GroupControl2.Location = New System.Drawing.Point(459, 105)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(151, 268)
        Me.GroupControl2.TabIndex = 10
        Me.GroupControl2.Text = "权限模块"
        Me.GroupControl2.Visible = False
        '
        'SimpleButton13
        '
        Me.SimpleButton13.Location = New System.Drawing.Point(5, 141)
        Me.SimpleButton13.Name = "SimpleButton13"
        Me.SimpleButton13.Size = New System.Drawing.Size(141, 23)
        Me.SimpleButton13.TabIndex = 2
        Me.SimpleButton13.Text = "显示表设置"
        '
        'SimpleButton11
        '
        Me.SimpleButton11.Location = New System.Drawing.Point(5, 112)
        Me.SimpleButton11.Name = "SimpleButton11"
        Me.SimpleButton11.Size = New System.Drawing.Size(141, 23)
        Me.SimpleButton11.TabIndex = 1
        Me.SimpleButton11.Text = "窗口操作设置"
        '
        'SimpleButton10
        '
        Me.SimpleButton10.Location = New System.Drawing.Point(5, 83)
        Me.SimpleButton10.Name = "SimpleButton10"
        Me.SimpleButton10.Size = New System.Drawing.Size(141, 23)
        Me.SimpleButton10.TabIndex = 1
        Me.SimpleButton10.Text = "操作设置"
        '
        'SimpleButton9
        '
        Me.SimpleButton9.Location = New System.Drawing.Point(5, 54)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.Size = New System.Drawing.Size(141, 23)
        Me.SimpleButton9.TabIndex = 1
        Me.SimpleButton9.Text = "窗体设置"
        '
        'SimpleButton8
        '
        Me.SimpleButton8.Location = New System.Drawing.Point(5, 25)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.Size = New System.Drawing.Size(141, 23)
        Me.SimpleButton8.TabIndex = 0
        Me.SimpleButton8.Text = "功能模块设置"
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.SimpleButton7)
        Me.GroupControl1.Controls.Add(Me.SimpleButton6)
        Me.GroupControl1.Controls.Add(Me.SimpleButton5)
        Me.GroupControl1.Controls.Add(Me.SimpleButton4)
        Me.GroupControl1.Controls.Add(Me.SimpleButton3)
        Me.GroupControl1.Location = New System.Drawing.Point(12, 105)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(424, 268)
        Me.GroupControl1.TabIndex = 9
        Me.GroupControl1.Text = "权限管理"
        '
        'SimpleButton7
        '
        Me.SimpleButton7.Image = Global.welrono.My.Resources.Resources.main_4_6
        Me.SimpleButton7.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton7.Location = New System.Drawing.Point(301, 164)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton7.TabIndex = 13
        Me.SimpleButton7.Text = "用户组权限"
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Image = Global.welrono.My.Resources.Resources.main_4_4
        Me.SimpleButton6.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton6.Location = New System.Drawing.Point(301, 34)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton6.TabIndex = 12
        Me.SimpleButton6.Text = "用户权限"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Image = Global.welrono.My.Resources.Resources.main_4_7
        Me.SimpleButton5.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton5.Location = New System.Drawing.Point(161, 98)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton5.TabIndex = 11
        Me.SimpleButton5.Text = "用户分组"
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Image = Global.welrono.My.Resources.Resources.main_4_5
        Me.SimpleButton4.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton4.Location = New System.Drawing.Point(19, 164)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton4.TabIndex = 10
        Me.SimpleButton4.Text = "用户组管理"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Image = Global.welrono.My.Resources.Resources.main_4_3
        Me.SimpleButton3.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton3.Location = New System.Drawing.Point(19, 34)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton3.TabIndex = 9
        Me.SimpleButton3.Text = "用户管理"
        '
        'SimpleButton12
        '
        Me.SimpleButton12.Image = Global.welrono.My.Resources.Resources.main_4_8
        Me.SimpleButton12.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton12.Location = New System.Drawing.Point(212, 12)
        Me.SimpleButton12.Name = "SimpleButton12"
        Me.SimpleButton12.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton12.TabIndex = 12
        Me.SimpleButton12.Text = "系统转结"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Image = Global.welrono.My.Resources.Resources.main_4_1
        Me.SimpleButton1.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 12)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton1.TabIndex = 8
        Me.SimpleButton1.Text = "修改密码"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Image = Global.welrono.My.Resources.Resources.main_4_2
        Me.SimpleButton2.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton2.Location = New System.Drawing.Point(113, 12)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton2.TabIndex = 7
        Me.SimpleButton2.Text = "系统参数"
        '
        'SimpleButton14
        '
        Me.SimpleButton14.Image = Global.welrono.My.Resources.Resources.main_4_9
        Me.SimpleButton14.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton14.Location = New System.Drawing.Point(313, 12)
        Me.SimpleButton14.Name = "SimpleButton14"
        Me.SimpleButton14.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton14.TabIndex = 13
        Me.SimpleButton14.Text = "数据维护"
        '
        'FMap_sys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 507)
        Me.Controls.Add(Me.SimpleButton14)
        Me.Controls.Add(Me.SimpleButton12)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FMap_sys"
        Me.Text = "系统设置"
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton9 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton8 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton10 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton11 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton12 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents AlertControl1 As DevExpress.XtraBars.Alerter.AlertControl
    Friend WithEvents SimpleButton13 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton14 As DevExpress.XtraEditors.SimpleButton
End Class
