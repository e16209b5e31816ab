<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fmain
    Inherits Fstyle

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
        Me.W_ToolStrip1 = New MyCtl.W_ToolStrip()
        Me.Tlook = New MyCtl.W_ToolStripButton()
        Me.W_ToolStripSeparator3 = New MyCtl.W_ToolStripSeparator()
        Me.Tok = New MyCtl.W_ToolStripButton()
        Me.Tadd = New MyCtl.W_ToolStripButton()
        Me.Tedit = New MyCtl.W_ToolStripButton()
        Me.Tcopy = New System.Windows.Forms.ToolStripButton()
        Me.Tdel = New MyCtl.W_ToolStripButton()
        Me.Tsave = New MyCtl.W_ToolStripButton()
        Me.Tcancel = New MyCtl.W_ToolStripButton()
        Me.W_ToolStripSeparator2 = New MyCtl.W_ToolStripSeparator()
        Me.Tchkorder = New MyCtl.W_ToolStripButton()
        Me.Tsearch = New MyCtl.W_ToolStripButton()
        Me.Treload = New MyCtl.W_ToolStripButton()
        Me.Tdatain = New MyCtl.W_ToolStripButton()
        Me.Tdataout = New MyCtl.W_ToolStripButton()
        Me.Tprint = New System.Windows.Forms.ToolStripSplitButton()
        Me.Tmi_print = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tmi_printS = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tbatch = New MyCtl.W_ToolStripButton()
        Me.Tother = New MyCtl.W_ToolStripDropDownButton()
        Me.Tmi_format = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tmi_file = New System.Windows.Forms.ToolStripMenuItem()
        Me.Tfirst = New MyCtl.W_ToolStripButton()
        Me.Tpre = New MyCtl.W_ToolStripButton()
        Me.Tnext = New MyCtl.W_ToolStripButton()
        Me.Tlast = New MyCtl.W_ToolStripButton()
        Me.W_ToolStripSeparator1 = New MyCtl.W_ToolStripSeparator()
        Me.Tcheck = New System.Windows.Forms.ToolStripButton()
        Me.Trecheck = New System.Windows.Forms.ToolStripButton()
        Me.Tendcheck = New MyCtl.W_ToolStripButton()
        Me.Tstop = New System.Windows.Forms.ToolStripButton()
        Me.Tsetred = New System.Windows.Forms.ToolStripButton()
        Me.W_ToolStripSeparator4 = New MyCtl.W_ToolStripSeparator()
        Me.TCbb_Report = New System.Windows.Forms.ToolStripComboBox()
        Me.TCbb_ReportPaper = New System.Windows.Forms.ToolStripComboBox()
        Me.Texit = New MyCtl.W_ToolStripButton()
        Me.StatusMain = New System.Windows.Forms.StatusStrip()
        Me.W_ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'W_ToolStrip1
        '
        Me.W_ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tlook, Me.W_ToolStripSeparator3, Me.Tok, Me.Tadd, Me.Tedit, Me.Tcopy, Me.Tdel, Me.Tsave, Me.Tcancel, Me.W_ToolStripSeparator2, Me.Tchkorder, Me.Tsearch, Me.Treload, Me.Tdatain, Me.Tdataout, Me.Tprint, Me.Tbatch, Me.Tother, Me.Tfirst, Me.Tpre, Me.Tnext, Me.Tlast, Me.W_ToolStripSeparator1, Me.Tcheck, Me.Trecheck, Me.Tendcheck, Me.Tstop, Me.Tsetred, Me.W_ToolStripSeparator4, Me.TCbb_Report, Me.TCbb_ReportPaper, Me.Texit})
        Me.W_ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.W_ToolStrip1.Name = "W_ToolStrip1"
        Me.W_ToolStrip1.Operate = ""
        Me.W_ToolStrip1.Size = New System.Drawing.Size(1045, 25)
        Me.W_ToolStrip1.TabIndex = 2
        Me.W_ToolStrip1.Text = "W_ToolStrip1"
        '
        'Tlook
        '
        Me.Tlook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tlook.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tlook.Name = "Tlook"
        Me.Tlook.Operate = ""
        Me.Tlook.Size = New System.Drawing.Size(33, 22)
        Me.Tlook.Tag = "docu"
        Me.Tlook.Text = "查看"
        '
        'W_ToolStripSeparator3
        '
        Me.W_ToolStripSeparator3.Name = "W_ToolStripSeparator3"
        Me.W_ToolStripSeparator3.Operate = ""
        Me.W_ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'Tok
        '
        Me.Tok.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tok.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tok.Name = "Tok"
        Me.Tok.Operate = ""
        Me.Tok.Size = New System.Drawing.Size(33, 22)
        Me.Tok.Tag = "ok"
        Me.Tok.Text = "确定"
        '
        'Tadd
        '
        Me.Tadd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tadd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tadd.Name = "Tadd"
        Me.Tadd.Operate = ""
        Me.Tadd.Size = New System.Drawing.Size(33, 22)
        Me.Tadd.Tag = "add"
        Me.Tadd.Text = "添加"
        '
        'Tedit
        '
        Me.Tedit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tedit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tedit.Name = "Tedit"
        Me.Tedit.Operate = ""
        Me.Tedit.Size = New System.Drawing.Size(33, 22)
        Me.Tedit.Tag = "edit"
        Me.Tedit.Text = "修改"
        '
        'Tcopy
        '
        Me.Tcopy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tcopy.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tcopy.Name = "Tcopy"
        Me.Tcopy.Size = New System.Drawing.Size(33, 22)
        Me.Tcopy.Text = "复制"
        '
        'Tdel
        '
        Me.Tdel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tdel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tdel.Name = "Tdel"
        Me.Tdel.Operate = ""
        Me.Tdel.Size = New System.Drawing.Size(33, 22)
        Me.Tdel.Tag = "del"
        Me.Tdel.Text = "删除"
        '
        'Tsave
        '
        Me.Tsave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsave.Name = "Tsave"
        Me.Tsave.Operate = ""
        Me.Tsave.Size = New System.Drawing.Size(33, 22)
        Me.Tsave.Tag = "save"
        Me.Tsave.Text = "保存"
        '
        'Tcancel
        '
        Me.Tcancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tcancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tcancel.Name = "Tcancel"
        Me.Tcancel.Operate = ""
        Me.Tcancel.Size = New System.Drawing.Size(33, 22)
        Me.Tcancel.Tag = "cancel"
        Me.Tcancel.Text = "取消"
        '
        'W_ToolStripSeparator2
        '
        Me.W_ToolStripSeparator2.Name = "W_ToolStripSeparator2"
        Me.W_ToolStripSeparator2.Operate = ""
        Me.W_ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'Tchkorder
        '
        Me.Tchkorder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tchkorder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tchkorder.Name = "Tchkorder"
        Me.Tchkorder.Operate = ""
        Me.Tchkorder.Size = New System.Drawing.Size(33, 22)
        Me.Tchkorder.Tag = "selorder"
        Me.Tchkorder.Text = "选单"
        '
        'Tsearch
        '
        Me.Tsearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsearch.Name = "Tsearch"
        Me.Tsearch.Operate = ""
        Me.Tsearch.Size = New System.Drawing.Size(33, 22)
        Me.Tsearch.Tag = "search"
        Me.Tsearch.Text = "查找"
        '
        'Treload
        '
        Me.Treload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Treload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Treload.Name = "Treload"
        Me.Treload.Operate = ""
        Me.Treload.Size = New System.Drawing.Size(33, 22)
        Me.Treload.Tag = "reload"
        Me.Treload.Text = "刷新"
        '
        'Tdatain
        '
        Me.Tdatain.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tdatain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tdatain.Name = "Tdatain"
        Me.Tdatain.Operate = ""
        Me.Tdatain.Size = New System.Drawing.Size(33, 22)
        Me.Tdatain.Text = "导入"
        '
        'Tdataout
        '
        Me.Tdataout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tdataout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tdataout.Name = "Tdataout"
        Me.Tdataout.Operate = ""
        Me.Tdataout.Size = New System.Drawing.Size(33, 22)
        Me.Tdataout.Text = "导出"
        '
        'Tprint
        '
        Me.Tprint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tprint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tmi_print, Me.Tmi_printS})
        Me.Tprint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tprint.Name = "Tprint"
        Me.Tprint.Size = New System.Drawing.Size(45, 22)
        Me.Tprint.Text = "打印"
        '
        'Tmi_print
        '
        Me.Tmi_print.Name = "Tmi_print"
        Me.Tmi_print.Size = New System.Drawing.Size(118, 22)
        Me.Tmi_print.Text = "打印预览"
        Me.Tmi_print.Visible = False
        '
        'Tmi_printS
        '
        Me.Tmi_printS.Name = "Tmi_printS"
        Me.Tmi_printS.Size = New System.Drawing.Size(118, 22)
        Me.Tmi_printS.Text = "打印设置"
        Me.Tmi_printS.Visible = False
        '
        'Tbatch
        '
        Me.Tbatch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tbatch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tbatch.Name = "Tbatch"
        Me.Tbatch.Operate = ""
        Me.Tbatch.Size = New System.Drawing.Size(33, 22)
        Me.Tbatch.Tag = "batch"
        Me.Tbatch.Text = "批量"
        '
        'Tother
        '
        Me.Tother.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tother.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Tmi_format, Me.Tmi_file})
        Me.Tother.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tother.Name = "Tother"
        Me.Tother.Operate = ""
        Me.Tother.Size = New System.Drawing.Size(42, 22)
        Me.Tother.Text = "其它"
        '
        'Tmi_format
        '
        Me.Tmi_format.Name = "Tmi_format"
        Me.Tmi_format.Size = New System.Drawing.Size(94, 22)
        Me.Tmi_format.Text = "格式"
        Me.Tmi_format.Visible = False
        '
        'Tmi_file
        '
        Me.Tmi_file.Name = "Tmi_file"
        Me.Tmi_file.Size = New System.Drawing.Size(94, 22)
        Me.Tmi_file.Text = "附件"
        Me.Tmi_file.Visible = False
        '
        'Tfirst
        '
        Me.Tfirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tfirst.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tfirst.Name = "Tfirst"
        Me.Tfirst.Operate = ""
        Me.Tfirst.Size = New System.Drawing.Size(33, 22)
        Me.Tfirst.Text = "首条"
        '
        'Tpre
        '
        Me.Tpre.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tpre.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tpre.Name = "Tpre"
        Me.Tpre.Operate = ""
        Me.Tpre.Size = New System.Drawing.Size(45, 22)
        Me.Tpre.Text = "上一条"
        '
        'Tnext
        '
        Me.Tnext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tnext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tnext.Name = "Tnext"
        Me.Tnext.Operate = ""
        Me.Tnext.Size = New System.Drawing.Size(45, 22)
        Me.Tnext.Text = "下一条"
        '
        'Tlast
        '
        Me.Tlast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tlast.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tlast.Name = "Tlast"
        Me.Tlast.Operate = ""
        Me.Tlast.Size = New System.Drawing.Size(33, 22)
        Me.Tlast.Text = "尾条"
        '
        'W_ToolStripSeparator1
        '
        Me.W_ToolStripSeparator1.Name = "W_ToolStripSeparator1"
        Me.W_ToolStripSeparator1.Operate = ""
        Me.W_ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'Tcheck
        '
        Me.Tcheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tcheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tcheck.Name = "Tcheck"
        Me.Tcheck.Size = New System.Drawing.Size(33, 22)
        Me.Tcheck.Text = "审核"
        '
        'Trecheck
        '
        Me.Trecheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Trecheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Trecheck.Name = "Trecheck"
        Me.Trecheck.Size = New System.Drawing.Size(33, 22)
        Me.Trecheck.Text = "反审"
        '
        'Tendcheck
        '
        Me.Tendcheck.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tendcheck.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tendcheck.Name = "Tendcheck"
        Me.Tendcheck.Operate = ""
        Me.Tendcheck.Size = New System.Drawing.Size(33, 22)
        Me.Tendcheck.Text = "记账"
        '
        'Tstop
        '
        Me.Tstop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tstop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tstop.Name = "Tstop"
        Me.Tstop.Size = New System.Drawing.Size(33, 22)
        Me.Tstop.Text = "终止"
        '
        'Tsetred
        '
        Me.Tsetred.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Tsetred.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Tsetred.Name = "Tsetred"
        Me.Tsetred.Size = New System.Drawing.Size(33, 22)
        Me.Tsetred.Text = "取消"
        '
        'W_ToolStripSeparator4
        '
        Me.W_ToolStripSeparator4.Name = "W_ToolStripSeparator4"
        Me.W_ToolStripSeparator4.Operate = ""
        Me.W_ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'TCbb_Report
        '
        Me.TCbb_Report.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TCbb_Report.Name = "TCbb_Report"
        Me.TCbb_Report.Size = New System.Drawing.Size(121, 25)
        '
        'TCbb_ReportPaper
        '
        Me.TCbb_ReportPaper.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TCbb_ReportPaper.Name = "TCbb_ReportPaper"
        Me.TCbb_ReportPaper.Size = New System.Drawing.Size(75, 20)
        '
        'Texit
        '
        Me.Texit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.Texit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Texit.Name = "Texit"
        Me.Texit.Operate = ""
        Me.Texit.Size = New System.Drawing.Size(33, 16)
        Me.Texit.Text = "返回"
        '
        'StatusMain
        '
        Me.StatusMain.Location = New System.Drawing.Point(0, 385)
        Me.StatusMain.Name = "StatusMain"
        Me.StatusMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusMain.Size = New System.Drawing.Size(1045, 26)
        Me.StatusMain.TabIndex = 3
        Me.StatusMain.Text = "StatusStrip1"
        Me.StatusMain.Visible = False
        '
        'Fmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1045, 411)
        Me.Controls.Add(Me.StatusMain)
        Me.Controls.Add(Me.W_ToolStrip1)
        Me.ImeMode = System.Windows.Forms.ImeMode.KatakanaHalf
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "Fmain"
        Me.Text = "Form1"
        Me.W_ToolStrip1.ResumeLayout(False)
        Me.W_ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents W_ToolStrip1 As MyCtl.W_ToolStrip
    Friend WithEvents Tlook As MyCtl.W_ToolStripButton
    Friend WithEvents W_ToolStripSeparator3 As MyCtl.W_ToolStripSeparator
    Friend WithEvents Tadd As MyCtl.W_ToolStripButton
    Friend WithEvents Tedit As MyCtl.W_ToolStripButton
    Friend WithEvents Tdel As MyCtl.W_ToolStripButton
    Friend WithEvents Tsave As MyCtl.W_ToolStripButton
    Friend WithEvents Tcancel As MyCtl.W_ToolStripButton
    Friend WithEvents W_ToolStripSeparator2 As MyCtl.W_ToolStripSeparator
    Friend WithEvents Tchkorder As MyCtl.W_ToolStripButton
    Friend WithEvents Tsearch As MyCtl.W_ToolStripButton
    Friend WithEvents Tok As MyCtl.W_ToolStripButton
    Friend WithEvents Treload As MyCtl.W_ToolStripButton
    Friend WithEvents Tdataout As MyCtl.W_ToolStripButton
    Friend WithEvents Tbatch As MyCtl.W_ToolStripButton
    Friend WithEvents Tother As MyCtl.W_ToolStripDropDownButton
    Friend WithEvents Tmi_format As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tfirst As MyCtl.W_ToolStripButton
    Friend WithEvents Tpre As MyCtl.W_ToolStripButton
    Friend WithEvents Tnext As MyCtl.W_ToolStripButton
    Friend WithEvents Tlast As MyCtl.W_ToolStripButton
    Friend WithEvents W_ToolStripSeparator1 As MyCtl.W_ToolStripSeparator
    Friend WithEvents Tcheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents Trecheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tendcheck As MyCtl.W_ToolStripButton
    Friend WithEvents Tstop As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tsetred As System.Windows.Forms.ToolStripButton
    Friend WithEvents W_ToolStripSeparator4 As MyCtl.W_ToolStripSeparator
    Friend WithEvents Texit As MyCtl.W_ToolStripButton
    Friend WithEvents Tmi_file As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tdatain As MyCtl.W_ToolStripButton
    Friend WithEvents TCbb_Report As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TCbb_ReportPaper As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Tcopy As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusMain As System.Windows.Forms.StatusStrip
    Friend WithEvents Tprint As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents Tmi_print As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tmi_printS As System.Windows.Forms.ToolStripMenuItem

End Class
