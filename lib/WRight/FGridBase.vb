Imports System.Data.SQLite

''' <summary>
''' One table edited in a grid: 添加 appends a row, 修改 unlocks the grid, 删除 deletes the current
''' row and saves at once, 保存 writes the changed rows through the command builder.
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
        ada = NewAdapter(sql)
    End Sub

    Protected Overrides Sub LoadData()
        Conn()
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

    Protected Function CurrentDataRow() As DataRow
        If Dgv.CurrentRow Is Nothing Then Return Nothing
        Dim drv As DataRowView = TryCast(Dgv.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return Nothing
        Return drv.Row
    End Function

    ''' <summary>Puts the cursor into the first editable cell of a row and starts editing.</summary>
    Private Sub EditRow(r As DataRow)
        For Each gr As DataGridViewRow In Dgv.Rows
            Dim drv As DataRowView = TryCast(gr.DataBoundItem, DataRowView)
            If drv IsNot Nothing AndAlso drv.Row Is r Then
                For Each c As DataGridViewColumn In Dgv.Columns
                    If c.Visible AndAlso Not c.ReadOnly Then
                        Dgv.CurrentCell = gr.Cells(c.Index)
                        Exit For
                    End If
                Next
                Dgv.BeginEdit(True)
                Exit For
            End If
        Next
    End Sub

    Protected Overrides Sub T_Add()
        Dgv.EndEdit()
        Dim r As DataRow = dt.NewRow()
        SetId(r, "d_id", NewId())
        InitRow(r)
        dt.Rows.Add(r)
        Action = 0
        EditRow(r)
    End Sub

    Protected Overrides Sub T_Edit()
        If Dgv.CurrentRow Is Nothing Then Exit Sub
        Action = 1
        Dgv.BeginEdit(True)
    End Sub

    Protected Overrides Sub T_Del()
        Dim r As DataRow = CurrentDataRow()
        If r Is Nothing Then Exit Sub
        If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        r.Delete()
        Try
            Conn()
            ada.Update(dt)
        Catch ex As Exception
            MessageBox.Show("删除失败：" & Db.Sqlite3.CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        LoadData()
        Action = 2
    End Sub

    Protected Overrides Sub T_Save()
        Dgv.EndEdit()
        Me.BindingContext(dt).EndCurrentEdit()
        Try
            Conn()
            ' Rows written successfully are accepted; on an error (e.g. a user name that exists)
            ' the rest stay pending and the mode stays add/edit, so they can be corrected.
            ada.Update(dt)
        Catch ex As Exception
            MessageBox.Show("保存失败：" & Db.Sqlite3.CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        LoadData()
        Action = 2
    End Sub

    Private Sub Dgv_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles Dgv.DataError
        e.ThrowException = False
        ' A typed value that does not fit its column (e.g. text in 排序) is reported.
        If (e.Context And (DataGridViewDataErrorContexts.Commit Or DataGridViewDataErrorContexts.Parsing)) <> 0 Then
            MessageBox.Show("数据格式错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

End Class
