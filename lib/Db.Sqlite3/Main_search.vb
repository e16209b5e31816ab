''' <summary>
''' 查找: edits the operator and value of the search rows of IniSearchDv (caption d_name) and
''' raises EvgSearch(dv) on OK. Edits go to a copy and reach dv only on OK.
''' </summary>
Public Class Main_search
    Inherits Form

    Public Delegate Sub DeleSearch(ByVal dv As DataView)
    Public Event EvgSearch As DeleSearch

    Private ReadOnly _dv As DataView
    Private ReadOnly _copy As DataTable
    Private WithEvents Dgv_main As DataGridView
    Private WithEvents Btn_ok As Button
    Private WithEvents Btn_cancel As Button

    ''' <summary>
    ''' _copy holds the whole table. The grid shows it through the original view's filter, sort and
    ''' row state, so the same rows appear, and edits stay off dv until OK.
    ''' </summary>
    Public Sub New(ByVal dv As DataView, ByVal db As SqliteDb)
        _dv = dv
        _copy = dv.Table.Copy()
        InitializeComponent()
        Dgv_main.DataSource = New DataView(_copy, dv.RowFilter, dv.Sort, dv.RowStateFilter)
    End Sub

    Private Sub InitializeComponent()
        Me.Text = "查找"
        Me.Size = New Size(520, 360)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.KeyPreview = True

        Dgv_main = New DataGridView With {.Dock = DockStyle.Fill, .AutoGenerateColumns = False, .AllowUserToAddRows = False,
            .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.CellSelect,
            .EditMode = DataGridViewEditMode.EditOnEnter, .BackgroundColor = SystemColors.Window}
        Dgv_main.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "d_name", .DataPropertyName = "d_name", .HeaderText = "条件", .ReadOnly = True, .Width = 140})
        ' The operators FunDb.GetSearchStr understands.
        Dim opCol As New DataGridViewComboBoxColumn With {.Name = "d_operator", .DataPropertyName = "d_operator", .HeaderText = "比较", .Width = 100,
            .DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton}
        opCol.Items.AddRange("=", "<>", ">", ">=", "<", "<=", "like", "not like")
        Dgv_main.Columns.Add(opCol)
        Dgv_main.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "d_text", .DataPropertyName = "d_text", .HeaderText = "值", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill})

        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 38, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        Btn_cancel = New Button With {.Text = "取消", .Width = 80}
        Btn_ok = New Button With {.Text = "确定", .Width = 80}
        bar.Controls.Add(Btn_cancel)
        bar.Controls.Add(Btn_ok)
        Me.Controls.Add(Dgv_main)
        Me.Controls.Add(bar)
        Me.CancelButton = Btn_cancel
    End Sub

    ' The typed text is also the value searched for; a first value gets "like" for text, else "=".
    Private Sub Dgv_main_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv_main.CellValueChanged
        ' Only edits in the value column count. d_value mirrors d_text, and a first value picks
        ' "like" when d_type is 0, else "=".
        If e.RowIndex < 0 OrElse Dgv_main.Columns(e.ColumnIndex).Name <> "d_text" Then Return
        Dim drv As DataRowView = Dgv_main.Rows(e.RowIndex).DataBoundItem
        drv("d_value") = drv("d_text")
        If drv("d_text").ToString() <> "" AndAlso IsDBNull(drv("d_operator")) Then
            drv("d_operator") = If(Convert.ToInt32(drv("d_type")) = 0, "like", "=")
        End If
    End Sub

    Private Sub Dgv_main_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles Dgv_main.DataError
        ' Grid data errors, such as an operator not in the combo list, are suppressed rather than
        ' thrown.
        e.ThrowException = False
    End Sub

    Private Sub Btn_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_ok.Click
        ' Pending cell and row edits are committed first, or the last typed value would be lost.
        Dgv_main.EndEdit()
        Me.BindingContext(Dgv_main.DataSource).EndCurrentEdit()
        ' Copy the edited columns back, row by row (the copy keeps the row order).
        For i As Integer = 0 To _copy.Rows.Count - 1
            For Each name As String In New String() {"d_operator", "d_value", "d_text"}
                ' Index i pairs the rows because Copy keeps the original row order.
                _dv.Table.Rows(i)(name) = _copy.Rows(i)(name)
            Next
        Next
        ' Subscribers receive the original view, now carrying the edited values.
        RaiseEvent EvgSearch(_dv)
        Me.Close()
    End Sub

    Private Sub Btn_cancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_cancel.Click
        Me.Close()
    End Sub
End Class
