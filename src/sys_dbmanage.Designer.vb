<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class sys_dbmanage
    Inherits welrono.sys_main

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Dgv_main = New MyCtl.W_DataGridView()
        Me.d_file = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.d_revert = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SimpleButton1
        '
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 12)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(102, 23)
        Me.SimpleButton1.TabIndex = 4
        Me.SimpleButton1.Text = "备份数据"
        '
        'Dgv_main
        '
        Me.Dgv_main.AllowUserToAddRows = False
        Me.Dgv_main.AllowUserToDeleteRows = False
        Me.Dgv_main.AllowUserToResizeColumns = False
        Me.Dgv_main.AllowUserToResizeRows = False
        Me.Dgv_main.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Dgv_main.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.d_file, Me.d_revert})
        Me.Dgv_main.Location = New System.Drawing.Point(12, 41)
        Me.Dgv_main.Name = "Dgv_main"
        Me.Dgv_main.Operate = ""
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_main.RowTemplate.Height = 23
        Me.Dgv_main.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.Dgv_main.Size = New System.Drawing.Size(405, 378)
        Me.Dgv_main.SortId_htop = 0
        Me.Dgv_main.SortId_rtop = 0
        Me.Dgv_main.SortId_Width = 0
        Me.Dgv_main.TabIndex = 5
        '
        'd_file
        '
        Me.d_file.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.d_file.HeaderText = "备份名"
        Me.d_file.Name = "d_file"
        Me.d_file.ReadOnly = True
        Me.d_file.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.d_file.Width = 68
        '
        'd_revert
        '
        Me.d_revert.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.DisplayedCells
        Me.d_revert.HeaderText = "还原数据"
        Me.d_revert.Name = "d_revert"
        Me.d_revert.ReadOnly = True
        Me.d_revert.Width = 61
        '
        'SimpleButton2
        '
        Me.SimpleButton2.Location = New System.Drawing.Point(152, 12)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(102, 23)
        Me.SimpleButton2.TabIndex = 6
        Me.SimpleButton2.Text = "删除备份"
        '
        'sys_dbmanage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(809, 530)
        Me.Controls.Add(Me.SimpleButton2)
        Me.Controls.Add(Me.SimpleButton1)
        Me.Controls.Add(Me.Dgv_main)
        Me.Name = "sys_dbmanage"
        Me.Text = "数据维护"
        Me.Controls.SetChildIndex(Me.Dgv_main, 0)
        Me.Controls.SetChildIndex(Me.SimpleButton1, 0)
        Me.Controls.SetChildIndex(Me.SimpleButton2, 0)
        CType(Me.Dgv_main, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Dgv_main As MyCtl.W_DataGridView
    Friend WithEvents d_file As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents d_revert As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
End Class
