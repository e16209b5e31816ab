Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' 打印样式设置: the mast_rdlc rows (name, .rdlc file, paper, default) of one order type. Opened
''' modally from Fmain's style combo; raises EventSuccess after a save.
''' </summary>
Public Class Base_Rdlc

    ''' <summary>
    ''' Raised after a successful save, before the grid is reloaded.
    ''' </summary>
    Public Event EventSuccess()

    ''' <summary>The order type (Main_ordertype.d_id) whose styles are edited.</summary>
    Public P_ReportNo As String = ""

    ''' <summary>
    ''' Adapter and command builder stay alive between BindData and T_Save, because _ada.Update
    ''' needs the commands the builder makes from this select.
    ''' </summary>
    Private _ada As SQLiteDataAdapter
    Private _cb As SQLiteCommandBuilder
    Private _dt As DataTable
    ''' <summary>
    ''' True while CellValueChanged rewrites other rows, so those writes do not run the handler
    ''' again.
    ''' </summary>
    Private _busy As Boolean
    ''' <summary>
    ''' Paper id (as text) to name; it feeds the combo column and the id-to-name mapping in
    ''' CellFormatting and CellEndEdit.
    ''' </summary>
    Private _papers As DataTable

    Public Sub New()
        InitializeComponent()
        IniGrid()
    End Sub

    Private Sub IniGrid()
        ' d_id||'' turns the id into text, so it can be matched as a string in the Select filters
        ' below.
        _papers = MyDB.GetDataset("select d_id||'' as d_id,d_no from mast_rdlcpaper order by d_sort", "paper", Nothing).Tables(0)
        ' Columns are built by hand, so the other mast_rdlc columns fetched by select * stay
        ' hidden.
        Dgv_main.AutoGenerateColumns = False
        Dgv_main.Columns.Clear()
        Dim txt As DataGridViewTextBoxColumn
        txt = New DataGridViewTextBoxColumn With {.Name = "d_name", .DataPropertyName = "d_name", .HeaderText = "名称", .Width = 140}
        Dgv_main.Columns.Add(txt)
        txt = New DataGridViewTextBoxColumn With {.Name = "d_path", .DataPropertyName = "d_path", .HeaderText = "路径", .Width = 240}
        Dgv_main.Columns.Add(txt)
        ' An unbound button column; its clicks are handled in Dgv_main_CellContentClick.
        Dim btn As New DataGridViewButtonColumn With {.Name = "c_path", .HeaderText = "", .Text = "...", .UseColumnTextForButtonValue = True, .Width = 30}
        Dgv_main.Columns.Add(btn)
        Dim cbb As New DataGridViewComboBoxColumn With {.Name = "d_page", .DataPropertyName = "d_page", .HeaderText = "纸张", .Width = 80}
        cbb.DataSource = _papers.DefaultView
        cbb.DisplayMember = "d_no"
        cbb.ValueMember = "d_id"
        Dgv_main.Columns.Add(cbb)
        txt = New DataGridViewTextBoxColumn With {.Name = "d_sort", .DataPropertyName = "d_sort", .HeaderText = "排序", .Width = 50}
        Dgv_main.Columns.Add(txt)
        ' d_default is an integer; the grid edits a Boolean copy of it (c_default).
        Dim chk As New DataGridViewCheckBoxColumn With {.Name = "c_default", .DataPropertyName = "c_default", .HeaderText = "默认", .Width = 50}
        Dgv_main.Columns.Add(chk)
    End Sub

    Private Sub BindData()
        Try
            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            _ada = New SQLiteDataAdapter("select * from mast_rdlc where d_no=@no order by d_sort", MyDB.P_conn)
            _ada.SelectCommand.Parameters.AddWithValue("@no", P_ReportNo)
            ' Built on _ada before Fill, so the adapter's insert, update and delete commands come
            ' from it at Update time.
            _cb = New SQLiteCommandBuilder(_ada)
            _dt = New DataTable("mast_rdlc")
            _ada.Fill(_dt)
            ' c_default is filled from d_default: only an integer 1 gives True, and NULL or any
            ' other value gives False.
            _dt.Columns.Add("c_default", GetType(Boolean))
            For Each dr As DataRow In _dt.Rows
                dr("c_default") = Not IsDBNull(dr("d_default")) AndAlso CInt(dr("d_default")) = 1
            Next
            ' Without this, filling c_default would mark every loaded row as modified and the next
            ' save would write them all back.
            _dt.AcceptChanges()
            Dgv_main.DataSource = _dt.DefaultView
            P_IsDataChange = False
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tdel.Visible = True
        Me.Tsave.Visible = True
        Me.Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        If _dt Is Nothing Then Return
        ' Compute returns DBNull on an empty table, so the first style gets sort 1; with sorts 1,
        ' 2 and 5 the new row gets 6.
        Dim mx As Object = _dt.Compute("max(d_sort)", "")
        ' Added to the table directly, so the grid gets one committed row.
        Dim dr As DataRow = _dt.NewRow()
        dr("d_id") = Guid.NewGuid()
        ' P_ReportNo must be GUID text here, or New Guid throws.
        dr("d_no") = New Guid(P_ReportNo)
        dr("d_sort") = If(IsDBNull(mx), 1, CInt(mx) + 1)
        dr("d_default") = 0
        dr("c_default") = False
        _dt.Rows.Add(dr)
        P_IsDataChange = True
        ' The new row is appended at the end of the unsorted view, so the last grid row is the one
        ' just added.
        Dgv_main.CurrentCell = Dgv_main("d_name", Dgv_main.Rows.Count - 1)
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        If Dgv_main.CurrentRow Is Nothing Then Return
        Dim drv As DataRowView = CType(Dgv_main.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return
        If MessageBox.Show("确定要删除样式【" & drv("d_name") & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
        ' Delete only marks a loaded row; the database row goes at the next save, while a row
        ' added since the load is dropped at once.
        drv.Delete()
        P_IsDataChange = True
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        If _dt Is Nothing Then Return
        ' Pushes any half-typed cell into its row so the checks and Update below see it.
        Dgv_main.EndEdit()
        BindingContext(_dt.DefaultView).EndCurrentEdit()
        Dim i As Integer = 0
        ' Deleted rows are not in the default view, so they are not checked; i counts from 1 in
        ' view order, so a blank name on the second shown row reports 第2行.
        For Each drv As DataRowView In _dt.DefaultView
            i += 1
            ' Appending "" turns DBNull into "", so NULL and blank both fail.
            If (drv("d_name") & "").Trim = "" Then
                MessageBox.Show("第" & i & "行请输入名称！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            If (drv("d_path") & "").Trim = "" Then
                MessageBox.Show("第" & i & "行请选择样式文件！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        Next
        Try
            _ada.Update(_dt)
            P_IsDataChange = False
            RaiseEvent EventSuccess()
            ' Reloading recomputes c_default from the saved d_default and clears the row states.
            BindData()
        Catch ex As Exception
            MessageBox.Show("保存失败：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Base_Rdlc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' P_ReportNo is set by the opener after the constructor.
        BindData()
    End Sub

    Private Sub Dgv_main_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellContentClick
        ' Only the "..." column reacts; header clicks come with RowIndex -1.
        If e.RowIndex < 0 OrElse Dgv_main.Columns(e.ColumnIndex).Name <> "c_path" Then Return
        Dim fd As New OpenFileDialog
        fd.Filter = "打印样式(*.rdlc)|*.rdlc|所有文件(*.*)|*.*"
        If fd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        ' A file under the program folder is stored relative to it, like the seeded styles.
        Dim path As String = fd.FileName
        Dim basedir As String = AppDomain.CurrentDomain.BaseDirectory
        ' With the program in C:\App\ and a file at C:\App\rdlc\a.rdlc, d_path becomes
        ' rdlc\a.rdlc; a file elsewhere keeps its full path.
        If path.StartsWith(basedir, StringComparison.OrdinalIgnoreCase) Then
            path = path.Substring(basedir.Length).Replace("/", "\")
        End If
        Dim drv As DataRowView = CType(Dgv_main.Rows(e.RowIndex).DataBoundItem, DataRowView)
        drv("d_path") = path
        ' The name falls back to the file name without extension, so a.rdlc gives a, and only when
        ' no name was typed.
        If (drv("d_name") & "") = "" Then drv("d_name") = IO.Path.GetFileNameWithoutExtension(fd.FileName)
        drv.EndEdit()
        P_IsDataChange = True
    End Sub

    Private Sub Dgv_main_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.CurrentCellDirtyStateChanged
        ' Commit a check box at once so CellValueChanged sees it.
        If Dgv_main.IsCurrentCellDirty AndAlso Dgv_main.CurrentCell.OwningColumn.Name = "c_default" Then
            Dgv_main.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub Dgv_main_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellValueChanged
        ' P_IsDataChange is set for a change in any column; only the default check box goes on to
        ' the steps below.
        If e.RowIndex < 0 OrElse _dt Is Nothing OrElse _busy Then Return
        P_IsDataChange = True
        If Dgv_main.Columns(e.ColumnIndex).Name <> "c_default" Then Return
        ' At most one default style per order type.
        Dim cur As DataRowView = CType(Dgv_main.Rows(e.RowIndex).DataBoundItem, DataRowView)
        Dim ison As Boolean = Not IsDBNull(cur("c_default")) AndAlso CBool(cur("c_default"))
        _busy = True
        For Each drv As DataRowView In _dt.DefaultView
            ' Other rows are cleared only when this box was turned on; turning it off leaves them
            ' alone. With A checked and B then ticked, A becomes 0 and B becomes 1.
            If ison AndAlso drv.Row IsNot cur.Row AndAlso Not IsDBNull(drv("c_default")) AndAlso CBool(drv("c_default")) Then
                drv("c_default") = False
                drv("d_default") = 0
                drv.EndEdit()
            End If
        Next
        ' d_default is kept in step with the check box, since c_default is a grid-only column.
        cur("d_default") = IIf(ison, 1, 0)
        cur.EndEdit()
        _busy = False
    End Sub

    ' Mono's combo cell neither shows the DisplayMember of its value nor turns a picked name back
    ' into the ValueMember, so the paper column maps id to name here and name to id at the end
    ' of an edit.
    Private Sub Dgv_main_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles Dgv_main.CellFormatting
        If Dgv_main.Columns(e.ColumnIndex).Name <> "d_page" OrElse e.Value Is Nothing OrElse IsDBNull(e.Value) Then Return
        ' Quotes are doubled so the value cannot break the filter expression; an id not in _papers
        ' leaves the raw value shown.
        Dim rows() As DataRow = _papers.Select("d_id='" & e.Value.ToString().Replace("'", "''") & "'")
        If rows.Length > 0 Then e.Value = rows(0)("d_no") : e.FormattingApplied = True
    End Sub

    Private Sub Dgv_main_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv_main.CellEndEdit
        If e.RowIndex < 0 OrElse Dgv_main.Columns(e.ColumnIndex).Name <> "d_page" Then Return
        Dim drv As DataRowView = CType(Dgv_main.Rows(e.RowIndex).DataBoundItem, DataRowView)
        ' After an edit the cell may hold a paper name; a name found in _papers is swapped for its
        ' id, anything else is left as it is.
        Dim rows() As DataRow = _papers.Select("d_no='" & (drv("d_page") & "").Replace("'", "''") & "'")
        If rows.Length > 0 Then drv("d_page") = rows(0)("d_id")
    End Sub

    Private Sub Dgv_main_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Dgv_main.DataError
        ' A paper id missing from mast_rdlcpaper shows as blank instead of an error.
        e.ThrowException = False
    End Sub

End Class
