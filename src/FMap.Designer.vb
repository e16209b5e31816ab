<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMap
    Inherits welrono.Fstyle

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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton14 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton13 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton12 = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton17 = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.SimpleButton20 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton19 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton18 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton16 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton15 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton11 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton10 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton9 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton8 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton7 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton6 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.SimpleButton14)
        Me.GroupControl1.Controls.Add(Me.SimpleButton13)
        Me.GroupControl1.Controls.Add(Me.SimpleButton12)
        Me.GroupControl1.Controls.Add(Me.SimpleButton1)
        Me.GroupControl1.Location = New System.Drawing.Point(15, 15)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(137, 248)
        Me.GroupControl1.TabIndex = 17
        Me.GroupControl1.Text = "采购管理"
        '
        'SimpleButton14
        '
        Me.SimpleButton14.Location = New System.Drawing.Point(12, 212)
        Me.SimpleButton14.Name = "SimpleButton14"
        Me.SimpleButton14.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton14.TabIndex = 20
        Me.SimpleButton14.Text = "应付统计"
        '
        'SimpleButton13
        '
        Me.SimpleButton13.Location = New System.Drawing.Point(12, 183)
        Me.SimpleButton13.Name = "SimpleButton13"
        Me.SimpleButton13.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton13.TabIndex = 19
        Me.SimpleButton13.Text = "采购付款"
        '
        'SimpleButton12
        '
        Me.SimpleButton12.Location = New System.Drawing.Point(12, 154)
        Me.SimpleButton12.Name = "SimpleButton12"
        Me.SimpleButton12.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton12.TabIndex = 18
        Me.SimpleButton12.Text = "采购退货"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.SimpleButton17)
        Me.GroupControl2.Controls.Add(Me.SimpleButton2)
        Me.GroupControl2.Location = New System.Drawing.Point(262, 15)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(137, 191)
        Me.GroupControl2.TabIndex = 21
        Me.GroupControl2.Text = "仓库管理"
        '
        'SimpleButton17
        '
        Me.SimpleButton17.Location = New System.Drawing.Point(13, 154)
        Me.SimpleButton17.Name = "SimpleButton17"
        Me.SimpleButton17.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton17.TabIndex = 18
        Me.SimpleButton17.Text = "仓库盘点"
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.SimpleButton20)
        Me.GroupControl3.Controls.Add(Me.SimpleButton19)
        Me.GroupControl3.Controls.Add(Me.SimpleButton18)
        Me.GroupControl3.Controls.Add(Me.SimpleButton16)
        Me.GroupControl3.Controls.Add(Me.SimpleButton15)
        Me.GroupControl3.Controls.Add(Me.SimpleButton3)
        Me.GroupControl3.Location = New System.Drawing.Point(505, 15)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(137, 300)
        Me.GroupControl3.TabIndex = 22
        Me.GroupControl3.Text = "销售管理"
        '
        'SimpleButton20
        '
        Me.SimpleButton20.Location = New System.Drawing.Point(13, 183)
        Me.SimpleButton20.Name = "SimpleButton20"
        Me.SimpleButton20.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton20.TabIndex = 22
        Me.SimpleButton20.Text = "销售收款查询"
        '
        'SimpleButton19
        '
        Me.SimpleButton19.Location = New System.Drawing.Point(13, 270)
        Me.SimpleButton19.Name = "SimpleButton19"
        Me.SimpleButton19.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton19.TabIndex = 21
        Me.SimpleButton19.Text = "账户支出单"
        '
        'SimpleButton18
        '
        Me.SimpleButton18.Location = New System.Drawing.Point(13, 241)
        Me.SimpleButton18.Name = "SimpleButton18"
        Me.SimpleButton18.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton18.TabIndex = 20
        Me.SimpleButton18.Text = "账户收入单"
        '
        'SimpleButton16
        '
        Me.SimpleButton16.Location = New System.Drawing.Point(13, 212)
        Me.SimpleButton16.Name = "SimpleButton16"
        Me.SimpleButton16.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton16.TabIndex = 19
        Me.SimpleButton16.Text = "账户资金汇总"
        '
        'SimpleButton15
        '
        Me.SimpleButton15.Location = New System.Drawing.Point(13, 154)
        Me.SimpleButton15.Name = "SimpleButton15"
        Me.SimpleButton15.Size = New System.Drawing.Size(111, 23)
        Me.SimpleButton15.TabIndex = 18
        Me.SimpleButton15.Text = "销售明细查询"
        '
        'SimpleButton11
        '
        Me.SimpleButton11.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton11.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton11.Location = New System.Drawing.Point(15, 335)
        Me.SimpleButton11.Name = "SimpleButton11"
        Me.SimpleButton11.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton11.TabIndex = 16
        Me.SimpleButton11.Text = "退货"
        Me.SimpleButton11.Visible = False
        '
        'SimpleButton10
        '
        Me.SimpleButton10.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton10.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton10.Location = New System.Drawing.Point(514, 507)
        Me.SimpleButton10.Name = "SimpleButton10"
        Me.SimpleButton10.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton10.TabIndex = 15
        Me.SimpleButton10.Text = "支出单"
        Me.SimpleButton10.Visible = False
        '
        'SimpleButton9
        '
        Me.SimpleButton9.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton9.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton9.Location = New System.Drawing.Point(384, 507)
        Me.SimpleButton9.Name = "SimpleButton9"
        Me.SimpleButton9.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton9.TabIndex = 14
        Me.SimpleButton9.Text = "收入单"
        Me.SimpleButton9.Visible = False
        '
        'SimpleButton8
        '
        Me.SimpleButton8.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton8.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton8.Location = New System.Drawing.Point(445, 335)
        Me.SimpleButton8.Name = "SimpleButton8"
        Me.SimpleButton8.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton8.TabIndex = 13
        Me.SimpleButton8.Text = "账户资金汇总"
        Me.SimpleButton8.Visible = False
        '
        'SimpleButton7
        '
        Me.SimpleButton7.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton7.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton7.Location = New System.Drawing.Point(15, 507)
        Me.SimpleButton7.Name = "SimpleButton7"
        Me.SimpleButton7.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton7.TabIndex = 12
        Me.SimpleButton7.Text = "应付统计"
        Me.SimpleButton7.Visible = False
        '
        'SimpleButton6
        '
        Me.SimpleButton6.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton6.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton6.Location = New System.Drawing.Point(262, 335)
        Me.SimpleButton6.Name = "SimpleButton6"
        Me.SimpleButton6.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton6.TabIndex = 11
        Me.SimpleButton6.Text = "盘点"
        Me.SimpleButton6.Visible = False
        '
        'SimpleButton5
        '
        Me.SimpleButton5.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton5.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton5.Location = New System.Drawing.Point(575, 335)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton5.TabIndex = 10
        Me.SimpleButton5.Text = "销售明细查询"
        Me.SimpleButton5.Visible = False
        '
        'SimpleButton4
        '
        Me.SimpleButton4.Image = My.Resources.Resources.main_3_3
        Me.SimpleButton4.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton4.Location = New System.Drawing.Point(145, 507)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton4.TabIndex = 9
        Me.SimpleButton4.Text = "付款"
        Me.SimpleButton4.Visible = False
        '
        'SimpleButton3
        '
        Me.SimpleButton3.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.SimpleButton3.Appearance.Options.UseFont = True
        Me.SimpleButton3.Image = My.Resources.Resources.main_1_2
        Me.SimpleButton3.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton3.Location = New System.Drawing.Point(27, 37)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton3.TabIndex = 8
        Me.SimpleButton3.Text = "销售"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.SimpleButton2.Appearance.Options.UseFont = True
        Me.SimpleButton2.Image = My.Resources.Resources.main_1_3
        Me.SimpleButton2.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton2.Location = New System.Drawing.Point(28, 37)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton2.TabIndex = 7
        Me.SimpleButton2.Text = "库存"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Appearance.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.SimpleButton1.Appearance.Options.UseFont = True
        Me.SimpleButton1.Image = My.Resources.Resources.main_1_1
        Me.SimpleButton1.ImageLocation = DevExpress.XtraEditors.ImageLocation.TopCenter
        Me.SimpleButton1.Location = New System.Drawing.Point(27, 37)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(82, 87)
        Me.SimpleButton1.TabIndex = 6
        Me.SimpleButton1.Text = "进货"
        '
        'FMap
        '
        Me.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(817, 600)
        Me.Controls.Add(Me.GroupControl3)
        Me.Controls.Add(Me.GroupControl2)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.SimpleButton11)
        Me.Controls.Add(Me.SimpleButton10)
        Me.Controls.Add(Me.SimpleButton9)
        Me.Controls.Add(Me.SimpleButton8)
        Me.Controls.Add(Me.SimpleButton7)
        Me.Controls.Add(Me.SimpleButton6)
        Me.Controls.Add(Me.SimpleButton5)
        Me.Controls.Add(Me.SimpleButton4)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FMap"
        Me.Padding = New System.Windows.Forms.Padding(12)
        Me.Text = "主要功能"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton4 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton5 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton6 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton7 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton8 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton9 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton10 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton11 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton12 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton13 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton14 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton17 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents SimpleButton15 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton16 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton18 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton19 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton20 As DevExpress.XtraEditors.SimpleButton
End Class
