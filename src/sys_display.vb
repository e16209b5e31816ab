''' <summary>
''' A settings form for the r_display table: the user picks a module and then one of its tables, and
''' the grid shows the display rows for that pair, which can then be edited and saved back to
''' SQLite. The constructor runs Init, which fills the module list, keeps the distinct module/table
''' pairs in _dvtable and binds the grid's two combo columns. Changing the module re-filters
''' _dvtable to rebuild the table list. Changing the table calls BindData, which loads _dv into the
''' grid. SetEnable switches between view and edit mode, and Save pushes the changes in _dv's table
''' through an adapter and then reloads.
''' </summary>
Public Class sys_display
    ''' <summary>显示表数据集</summary>
    Private _dv, _dvtable As DataView
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        Call Init()
        Call SetEnable(False)
        ' 在 InitializeComponent() 调用之后添加任何初始化。
    End Sub
    Private ReadOnly Property P_mdl() As String
        Get
            ' The first module item, "全部", carries an empty value, so this returns "" while it is
            ' selected.
            Return CType(Cbb_mdl.EditValue, MyCtl.w_Item).Value
        End Get
    End Property
    Private ReadOnly Property P_table() As String
        Get
            ' Table items use d_table as both their text and their value, so this is the table
            ' name itself.
            Return CType(Cbb_win.EditValue, MyCtl.w_Item).Value
        End Get
    End Property
    ''' <summary>初始化</summary>
    ''' <remarks></remarks>
    Private Sub Init()
        Try
            Dim ds As New DataSet
            ' Three result sets: enabled modules, the distinct module/table pairs, and a fixed
            ' four-row lookup that maps d_no 0–3 to control-type names for the d_type column.
            Dim sql As String = "select d_id,d_name from r_mdl where d_enable=1;select distinct d_mdlid,d_table from r_display;select 0 as d_no,'文本框' as d_name union select 1 as d_no,'选择框' as d_name union select 2 as d_no,'图片' as d_name union select 3 as d_no,'按钮' as d_name;"
            ds = Db.Sqlite3.CPubSys.MyDB.GetDataset(sql, "", ds, Nothing)
            ' This view is kept for the life of the form, so changing the module re-filters it
            ' instead of querying again.
            _dvtable = ds.Tables(1).DefaultView
            Cbb_mdl.Properties.Items.Add(New MyCtl.w_Item("全部", ""))
            For i As Integer = 0 To ds.Tables(0).DefaultView.Count - 1
                With ds.Tables(0).DefaultView(i)
                    Cbb_mdl.Properties.Items.Add(New MyCtl.w_Item(.Item("d_name"), .Item("d_id").ToString))
                End With
            Next
            Me.Dgv.AutoGenerateColumns = False
            '框架赋值
            Me.Cbb_mdl.SelectedIndex = 0
            With CType(Dgv.Columns("d_type"), DataGridViewComboBoxColumn)
                .DisplayMember = "d_name" : .ValueMember = "d_no" : .DataSource = ds.Tables(2).DefaultView
            End With
            With CType(Dgv.Columns("d_mdlid"), DataGridViewComboBoxColumn)
                .DisplayMember = "d_name" : .ValueMember = "d_id" : .DataSource = ds.Tables(0).DefaultView
            End With
            For Each c As DataGridViewColumn In Dgv.Columns
                c.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Next
        Catch ex As Exception
            MessageBox.Show("初始化数据失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>控制编辑</summary>
    ''' <param name="isedit"></param>
    ''' <remarks></remarks>
    Private Sub SetEnable(ByVal isedit As Boolean)
        ' In view mode only Edit is usable; in edit mode Delete, Cancel and Save are enabled and
        ' Edit is disabled.
        Dgv.ReadOnly = Not isedit
        Btn_edit.Enabled = Not isedit
        Btn_del.Enabled = isedit
        Btn_cancel.Enabled = isedit
        Btn_save.Enabled = isedit
    End Sub
    ''' <summary>打印数据</summary>
    ''' <remarks></remarks>
    Private Sub BindData()
        Try
            ' With "全部" selected P_mdl is "", so nothing is queried and the grid keeps whatever it
            ' showed before.
            If P_table <> "" And P_mdl <> "" Then
                Dim ds As New DataSet
                Dim sql As String = "select d_id,d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_display,d_edit,d_type,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit from r_display where d_mdlid=@mdlid and d_table=@table order by d_sort"
                ds = Db.Sqlite3.CPubSys.MyDB.GetDataset(sql, "", Nothing, New SQLite.SQLiteParameter() {New SQLite.SQLiteParameter("@mdlid", P_mdl), New SQLite.SQLiteParameter("@table", P_table)})
                '赋值变量
                _dv = ds.Tables(0).DefaultView
                Me.Dgv.DataSource = _dv
            End If
        Catch ex As Exception
            MessageBox.Show("加载显示表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Cbb_mdl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbb_mdl.SelectedIndexChanged
        Try
            If P_mdl = "" Then
                _dvtable.RowFilter = ""
            Else
                ' The module id is compared as a quoted string literal in the filter expression.
                _dvtable.RowFilter = "d_mdlid='" & P_mdl & "'"
            End If
            ' Only the table list is rebuilt here; the grid is reloaded when a table is chosen.
            Cbb_win.Properties.Items.Clear()
            For i As Integer = 0 To _dvtable.Count - 1
                With _dvtable(i)
                    Cbb_win.Properties.Items.Add(New MyCtl.w_Item(.Item("d_table"), .Item("d_table").ToString))
                End With
            Next
        Catch ex As Exception
            MessageBox.Show("加载功能列表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Cbb_win_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbb_win.SelectedIndexChanged
        Call BindData()
    End Sub
    Private Sub Btn_edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_edit.Click
        ' Editing is allowed only after BindData has bound the grid once.
        If Dgv.DataSource IsNot Nothing Then
            Call SetEnable(True)
        End If
    End Sub
    Private Sub Btn_cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_cancel.Click
        Call SetEnable(False)
        ' Reloading replaces _dv, which is how Cancel drops unsaved edits.
        Call BindData()
    End Sub
    Private Sub Btn_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_del.Click
        If Dgv.SelectedRows.Count = 0 Then
            MessageBox.Show("请选择要删除的记录！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            Dgv.Focus()
            ' The grid's own Delete-key handling removes the selected rows from _dv; this works
            ' because the grid is editable whenever this button is enabled.
            SendKeys.Send("{delete}")
        End If
    End Sub
    Private Sub Btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_save.Click
        Try
            ' Clearing the current cell commits a pending cell edit to its row before the changes
            ' are collected.
            Dgv.CurrentCell = Nothing
            ' GetChanges gives a copy holding only added, modified and deleted rows, or Nothing
            ' when there are none.
            Dim dt As DataTable = _dv.Table.GetChanges
            If dt IsNot Nothing Then
                ' The command builder derives the INSERT, UPDATE and DELETE commands from this
                ' select, so its column list must match the one in BindData.
                Dim sql As String = "select d_id,d_mdlid,d_table,d_no,d_name,d_sort,d_width,d_display,d_edit,d_type,d_immobility,d_lockwidth,d_lockdisplay,d_lockedit from r_display"
                If Not Db.Sqlite3.CPubSys.MyDB.P_conn(False).State = ConnectionState.Open Then Db.Sqlite3.CPubSys.MyDB.P_conn(False).Open()
                Dim da As New SQLite.SQLiteDataAdapter(sql, Db.Sqlite3.CPubSys.MyDB.P_conn(False))
                Dim b As New SQLite.SQLiteCommandBuilder(da)
                '初始化非null值
                For i As Integer = 0 To dt.Rows.Count - 1
                    With dt.Rows(i)
                        ' Deleted rows are skipped because their current values can't be read or
                        ' set.
                        If .RowState = DataRowState.Deleted Then
                        Else
                            ' Checkbox cells never touched in new rows are DBNull, so they are
                            ' stored as False.
                            If IsDBNull(.Item("d_display")) Then .Item("d_display") = False
                            If IsDBNull(.Item("d_edit")) Then .Item("d_edit") = False
                            If IsDBNull(.Item("d_immobility")) Then .Item("d_immobility") = False
                            If IsDBNull(.Item("d_lockwidth")) Then .Item("d_lockwidth") = False
                            If IsDBNull(.Item("d_lockdisplay")) Then .Item("d_lockdisplay") = False
                            If IsDBNull(.Item("d_lockedit")) Then .Item("d_lockedit") = False
                            .EndEdit()
                        End If
                    End With
                Next
                da.Update(dt)
            End If
            ' This runs only after a successful update; on an exception the form stays in edit
            ' mode with the edits still in the grid.
            SetEnable(False)
            Call BindData()
        Catch ex As Exception
            MessageBox.Show("保存失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
