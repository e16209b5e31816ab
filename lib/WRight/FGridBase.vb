Imports System.Data.SQLite

''' <summary>
''' One table edited in a grid: 添加 appends a row, 修改 unlocks the grid, 删除 deletes the current
''' row and saves at once, 保存 checks the changed rows and writes them through the command builder.
''' </summary>
Public Class FGridBase
    Inherits FBase

    Protected WithEvents Dgv As DataGridView
    Protected ada As SQLiteDataAdapter
    Protected dt As DataTable

    Public Sub New(pv As PubVariable, sql As String)
        MyBase.New(pv)
        Dgv = NewGrid(False)
        Me.Controls.Add(Dgv)
        Dgv.BringToFront()
        If pv IsNot Nothing Then ada = NewAdapter(sql)
    End Sub

    ''' <summary>Called at the end of a subclass constructor, after its columns exist.</summary>
    Protected Sub Start()
        Try
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        Action = 2
    End Sub

    ''' <summary>Reloads the lookup lists of combo columns.</summary>
    Protected Overridable Sub LoadLookups()
    End Sub

    Protected Overrides Sub LoadData()
        Conn()
        Dgv.DataSource = Nothing
        LoadLookups()
        dt = New DataTable()
        ada.Fill(dt)
        Dgv.DataSource = dt
    End Sub

    Protected Overrides Sub ActionChanged()
        Dgv.ReadOnly = (Action = 2)
    End Sub

    ''' <summary>Fills the defaults of a new row (d_id is already set).</summary>
    Protected Overridable Sub InitRow(r As DataRow)
    End Sub

    ''' <summary>Returns a message when an added or changed row is not valid, else "".</summary>
    Protected Overridable Function CheckRow(r As DataRow) As String
        Return ""
    End Function

    Protected Overridable Function CanDelete(r As DataRow) As Boolean
        Return True
    End Function

    ''' <summary>Runs just before Update (e.g. to fill computed columns).</summary>
    Protected Overridable Sub BeforeUpdate()
    End Sub

    ''' <summary>Runs after a successful Update (e.g. to drop link rows of deleted records).</summary>
    Protected Overridable Sub AfterUpdate()
    End Sub

    Protected Function CurrentDataRow() As DataRow
        If Dgv.CurrentRow Is Nothing Then Return Nothing
        Dim drv As DataRowView = TryCast(Dgv.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return Nothing
        Return drv.Row
    End Function

    Protected Sub SelectRow(r As DataRow, Optional edit As Boolean = False)
        For Each gr As DataGridViewRow In Dgv.Rows
            Dim drv As DataRowView = TryCast(gr.DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso drv.Row Is r Then
                For Each c As DataGridViewColumn In Dgv.Columns
                    If c.Visible AndAlso Not c.ReadOnly Then
                        Dgv.CurrentCell = gr.Cells(c.Index)
                        Exit For
                    End If
                Next
                If edit Then Dgv.BeginEdit(True)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>True when another row has the same values (text compared without case).</summary>
    Protected Function IsDup(r As DataRow, ParamArray cols() As String) As Boolean
        For Each o As DataRow In dt.Rows
            If o Is r OrElse o.RowState = DataRowState.Deleted Then Continue For
            Dim same As Boolean = True
            For Each c As String In cols
                If IdStr(o(c)) <> IdStr(r(c)) Then
                    same = False
                    Exit For
                End If
            Next
            If same Then Return True
        Next
        Return False
    End Function

    Protected Function IsBlank(v As Object) As Boolean
        Return v Is Nothing OrElse IsDBNull(v) OrElse v.ToString().Trim() = ""
    End Function

    ''' <summary>Largest d_sort plus one.</summary>
    Protected Function NextSort() As Integer
        Dim m As Integer = 0
        For Each o As DataRow In dt.Rows
            If o.RowState <> DataRowState.Deleted AndAlso Not IsDBNull(o("d_sort")) Then m = Math.Max(m, CInt(o("d_sort")))
        Next
        Return m + 1
    End Function

    Protected Overrides Sub T_Add()
        Dgv.EndEdit()
        Dim r As DataRow = dt.NewRow()
        SetId(r, "d_id", NewId())
        InitRow(r)
        dt.Rows.Add(r)
        Action = 0
        SelectRow(r, True)
    End Sub

    Protected Overrides Sub T_Edit()
        If Dgv.CurrentRow Is Nothing Then Exit Sub
        Action = 1
        Dgv.BeginEdit(True)
    End Sub

    Protected Overrides Sub T_Del()
        Dim r As DataRow = CurrentDataRow()
        If r Is Nothing Then Exit Sub
        If Not CanDelete(r) Then Exit Sub
        If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        r.Delete()
        Try
            Conn()
            ada.Update(dt)
            AfterUpdate()
        Catch ex As Exception
            MessageBox.Show("删除失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        LoadData()
        Action = 2
    End Sub

    Protected Overrides Sub T_Save()
        Dgv.EndEdit()
        Me.BindingContext(dt).EndCurrentEdit()
        For Each r As DataRow In dt.Rows
            If r.RowState = DataRowState.Added OrElse r.RowState = DataRowState.Modified Then
                Dim msg As String = CheckRow(r)
                If msg <> "" Then
                    SelectRow(r)
                    MessageBox.Show(msg, "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Next
        Try
            Conn()
            BeforeUpdate()
            ' Rows written successfully are accepted; on an error the rest stay pending and the
            ' mode stays add/edit, so the user can correct them and save again.
            ada.Update(dt)
            AfterUpdate()
        Catch ex As Exception
            MessageBox.Show("保存失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        LoadData()
        Action = 2
    End Sub

    Private Sub Dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles Dgv.DataError
        e.ThrowException = False
        ' A lookup value missing from its list only shows blank; a bad typed value is reported.
        If (e.Context And DataGridViewDataErrorContexts.Commit) <> 0 OrElse (e.Context And DataGridViewDataErrorContexts.Parsing) <> 0 Then
            MessageBox.Show("数据格式错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
