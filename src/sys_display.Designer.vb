<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sys_display
    Inherits DevExpress.XtraEditors.XtraForm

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
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.Btn_edit = New DevExpress.XtraEditors.SimpleButton()
        Me.Cbb_mdl = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Cbb_win = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.Dgv = New System.Windows.Forms.DataGridView()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.Btn_del = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_save = New DevExpress.XtraEditors.SimpleButton()
        Me.Btn_cancel = New DevExpress.XtraEditors.SimpleButton()
        Me.d_mdlid = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.d_table = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_no = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_sort = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_width = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_display = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.d_edit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.d_type = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.d_immobility = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.d_lockwidth = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.d_lockdisplay = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.d_lockedit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.Cbb_mdl.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Cbb_win.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(23, 5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(36, 14)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "模块："
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.Cbb_mdl)
        Me.PanelControl1.Controls.Add(Me.Cbb_win)
        Me.PanelControl1.Controls.Add(Me.LabelControl2)
        Me.PanelControl1.Controls.Add(Me.LabelControl1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(809, 30)
        Me.PanelControl1.TabIndex = 1
        '
        'Btn_edit
        '
        Me.Btn_edit.Location = New System.Drawing.Point(12, 5)
        Me.Btn_edit.Name = "Btn_edit"
        Me.Btn_edit.Size = New System.Drawing.Size(75, 23)
        Me.Btn_edit.TabIndex = 5
        Me.Btn_edit.Text = "编辑"
        '
        'Cbb_mdl
        '
        Me.Cbb_mdl.Location = New System.Drawing.Point(65, 2)
        Me.Cbb_mdl.Name = "Cbb_mdl"
        Me.Cbb_mdl.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Cbb_mdl.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Cbb_mdl.Size = New System.Drawing.Size(194, 20)
        Me.Cbb_mdl.TabIndex = 4
        '
        'Cbb_win
        '
        Me.Cbb_win.Location = New System.Drawing.Point(317, 2)
        Me.Cbb_win.Name = "Cbb_win"
        Me.Cbb_win.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.Cbb_win.Properties.DropDownRows = 20
        Me.Cbb_win.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.Cbb_win.Size = New System.Drawing.Size(221, 20)
        Me.Cbb_win.TabIndex = 3
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(275, 5)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(36, 14)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "功能："
        '
        'Dgv
        '
        Me.Dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.d_mdlid, Me.d_table, Me.d_no, Me.d_name, Me.d_sort, Me.d_width, Me.d_display, Me.d_edit, Me.d_type, Me.d_immobility, Me.d_lockwidth, Me.d_lockdisplay, Me.d_lockedit})
        Me.Dgv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Dgv.Location = New System.Drawing.Point(0, 30)
        Me.Dgv.Name = "Dgv"
        Me.Dgv.RowTemplate.Height = 23
        Me.Dgv.Size = New System.Drawing.Size(809, 464)
        Me.Dgv.TabIndex = 2
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.Btn_cancel)
        Me.PanelControl2.Controls.Add(Me.Btn_save)
        Me.PanelControl2.Controls.Add(Me.Btn_edit)
        Me.PanelControl2.Controls.Add(Me.Btn_del)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl2.Location = New System.Drawing.Point(0, 494)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(809, 36)
        Me.PanelControl2.TabIndex = 3
        '
        'Btn_del
        '
        Me.Btn_del.Location = New System.Drawing.Point(102, 6)
        Me.Btn_del.Name = "Btn_del"
        Me.Btn_del.Size = New System.Drawing.Size(75, 23)
        Me.Btn_del.TabIndex = 0
        Me.Btn_del.Text = "删除"
        '
        'Btn_save
        '
        Me.Btn_save.Location = New System.Drawing.Point(287, 6)
        Me.Btn_save.Name = "Btn_save"
        Me.Btn_save.Size = New System.Drawing.Size(75, 23)
        Me.Btn_save.TabIndex = 6
        Me.Btn_save.Text = "保存"
        '
        'Btn_cancel
        '
        Me.Btn_cancel.Location = New System.Drawing.Point(194, 6)
        Me.Btn_cancel.Name = "Btn_cancel"
        Me.Btn_cancel.Size = New System.Drawing.Size(75, 23)
        Me.Btn_cancel.TabIndex = 7
        Me.Btn_cancel.Text = "取消"
        '
        'd_mdlid
        '
        Me.d_mdlid.DataPropertyName = "d_mdlid"
        Me.d_mdlid.Frozen = True
        Me.d_mdlid.HeaderText = "模块"
        Me.d_mdlid.Name = "d_mdlid"
        Me.d_mdlid.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.d_mdlid.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'd_table
        '
        Me.d_table.DataPropertyName = "d_table"
        Me.d_table.Frozen = True
        Me.d_table.HeaderText = "显示表"
        Me.d_table.Name = "d_table"
        '
        'd_no
        '
        Me.d_no.DataPropertyName = "d_no"
        Me.d_no.HeaderText = "字段名"
        Me.d_no.Name = "d_no"
        '
        'd_name
        '
        Me.d_name.DataPropertyName = "d_name"
        Me.d_name.HeaderText = "中文名"
        Me.d_name.Name = "d_name"
        '
        'd_sort
        '
        Me.d_sort.DataPropertyName = "d_sort"
        Me.d_sort.HeaderText = "排序"
        Me.d_sort.Name = "d_sort"
        '
        'd_width
        '
        Me.d_width.DataPropertyName = "d_width"
        Me.d_width.HeaderText = "宽度"
        Me.d_width.Name = "d_width"
        '
        'd_display
        '
        Me.d_display.DataPropertyName = "d_display"
        Me.d_display.HeaderText = "是否显示"
        Me.d_display.Name = "d_display"
        '
        'd_edit
        '
        Me.d_edit.DataPropertyName = "d_edit"
        Me.d_edit.FalseValue = "false"
        Me.d_edit.HeaderText = "是否编辑"
        Me.d_edit.IndeterminateValue = "false"
        Me.d_edit.Name = "d_edit"
        Me.d_edit.TrueValue = "true"
        '
        'd_type
        '
        Me.d_type.DataPropertyName = "d_type"
        Me.d_type.HeaderText = "类型"
        Me.d_type.Name = "d_type"
        '
        'd_immobility
        '
        Me.d_immobility.DataPropertyName = "d_immobility"
        Me.d_immobility.HeaderText = "是否固定"
        Me.d_immobility.Name = "d_immobility"
        Me.d_immobility.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'd_lockwidth
        '
        Me.d_lockwidth.DataPropertyName = "d_lockwidth"
        Me.d_lockwidth.HeaderText = "宽度可调"
        Me.d_lockwidth.Name = "d_lockwidth"
        Me.d_lockwidth.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'd_lockdisplay
        '
        Me.d_lockdisplay.DataPropertyName = "d_lockdisplay"
        Me.d_lockdisplay.HeaderText = "是否显示(系统)"
        Me.d_lockdisplay.Name = "d_lockdisplay"
        '
        'd_lockedit
        '
        Me.d_lockedit.DataPropertyName = "d_lockedit"
        Me.d_lockedit.HeaderText = "是否编辑(系统)"
        Me.d_lockedit.Name = "d_lockedit"
        '
        'sys_display
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 530)
        Me.Controls.Add(Me.Dgv)
        Me.Controls.Add(Me.PanelControl2)
        Me.Controls.Add(Me.PanelControl1)
        Me.Name = "sys_display"
        Me.Text = "显示表设置"
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.Cbb_mdl.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Cbb_win.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Dgv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Dgv As System.Windows.Forms.DataGridView
    Friend WithEvents PanelControl2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Cbb_mdl As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Cbb_win As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents Btn_edit As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_del As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_save As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Btn_cancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents d_mdlid As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents d_table As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_no As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_sort As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_width As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_display As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents d_edit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents d_type As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents d_immobility As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents d_lockwidth As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents d_lockdisplay As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents d_lockedit As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
