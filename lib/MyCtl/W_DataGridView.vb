Imports System.ComponentModel

''' <summary>
''' DataGridView that raises ProcessCmdKeyEx on Enter and can number its rows in the row header.
''' </summary>
Public Class W_DataGridView
    Inherits DataGridView

    Public Event ProcessCmdKeyEx(ByRef msg As Message, ByVal keyData As Keys)

    <DefaultValue("")> Public Property Operate As String = ""

    ''' <summary>Draws 1-based row numbers in the row header.</summary>
    <DefaultValue(False)> Public Property Show_id As Boolean

    ''' <summary>Row number layout the designer sets; every form keeps the grid's own (0).</summary>
    <DefaultValue(0)> Public Property SortId_Width As Integer
    <DefaultValue(0)> Public Property SortId_htop As Integer
    <DefaultValue(0)> Public Property SortId_rtop As Integer

    ' Enter raises ProcessCmdKeyEx. Outside cell editing the key is consumed, so the form's own
    ' Enter handling does not run a second time and the grid does not move down a row. While a
    ' cell is being edited the grid still handles Enter itself (commit, move down).
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' An open lookup pop-up in the cell being edited gets its keys first.
        Dim cbb As w_CbbEditingControl = TryCast(Me.EditingControl, w_CbbEditingControl)
        If cbb IsNot Nothing AndAlso cbb.IsPopupVisible AndAlso cbb.HandleKey(keyData) Then Return True
        If keyData = Keys.Enter Then
            Dim editing As Boolean = Me.IsCurrentCellInEditMode
            RaiseEvent ProcessCmdKeyEx(msg, keyData)
            If Not editing Then Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ' Mono's grid links its columns to the data fields only when DataSource is set, so a
    ' BindingSource bound while still empty and given its list later showed blank cells. The grid
    ' is bound again whenever the BindingSource gets a new list.
    Private WithEvents _bs As BindingSource

    Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
        _bs = TryCast(Me.DataSource, BindingSource)
        MyBase.OnDataSourceChanged(e)
        WatchList()
    End Sub

    Private Sub Bs_DataSourceChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _bs.DataSourceChanged
        Dim bs As BindingSource = _bs
        Me.DataSource = Nothing
        Me.DataSource = bs
    End Sub

    Protected Overrides Sub OnRowPostPaint(ByVal e As DataGridViewRowPostPaintEventArgs)
        MyBase.OnRowPostPaint(e)
        If Not Show_id OrElse Not Me.RowHeadersVisible Then Return
        Dim r As New Rectangle(e.RowBounds.Left, e.RowBounds.Top, Me.RowHeadersWidth - 4, e.RowBounds.Height)
        TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), Me.RowHeadersDefaultCellStyle.Font,
                              r, Me.RowHeadersDefaultCellStyle.ForeColor,
                              TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
    End Sub

    ' Mono's grid writes the edited value back and raises CellValueChanged at the end of every
    ' edit. As in .NET, an edit whose control reports no change and leaves the value as it was
    ' raises nothing.
    Private _editStartValue As Object

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        MyBase.OnCellBeginEdit(e)
        _editStartValue = Me(e.ColumnIndex, e.RowIndex).Value
    End Sub

    Protected Overrides Sub OnCellValueChanged(ByVal e As DataGridViewCellEventArgs)
        Dim ec As IDataGridViewEditingControl = TryCast(Me.EditingControl, IDataGridViewEditingControl)
        If ec IsNot Nothing AndAlso Me.IsCurrentCellInEditMode AndAlso Not ec.EditingControlValueChanged AndAlso
           Me.CurrentCellAddress = New Point(e.ColumnIndex, e.RowIndex) AndAlso
           Object.Equals(Me(e.ColumnIndex, e.RowIndex).Value, _editStartValue) Then Return
        MyBase.OnCellValueChanged(e)
    End Sub

    ' Mono's DataView raises ItemAdded again when a row made by AddNew is ended, and Mono's grid
    ' then shows that row twice. A refresh of the list's manager rebuilds the rows; the current
    ' cell is kept. The handler moves itself behind the grid's own after each change, so it sees
    ' the grid's rows.
    Private WithEvents _cm As CurrencyManager

    Protected Overrides Sub OnBindingContextChanged(ByVal e As EventArgs)
        MyBase.OnBindingContextChanged(e)
        WatchList()
    End Sub

    Private Sub WatchList()
        If _cm IsNot Nothing Then RemoveHandler _cm.ListChanged, AddressOf List_Changed
        _cm = Nothing
        If Me.DataSource Is Nothing OrElse Me.BindingContext Is Nothing Then Return
        _cm = TryCast(Me.BindingContext(Me.DataSource, Me.DataMember), CurrencyManager)
        If _cm IsNot Nothing Then AddHandler _cm.ListChanged, AddressOf List_Changed
    End Sub

    Private Sub List_Changed(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        Dim cm As CurrencyManager = CType(sender, CurrencyManager)
        RemoveHandler cm.ListChanged, AddressOf List_Changed
        AddHandler cm.ListChanged, AddressOf List_Changed
        If e.ListChangedType <> System.ComponentModel.ListChangedType.ItemAdded OrElse
           Me.Rows.Count - If(Me.NewRowIndex >= 0, 1, 0) <= cm.Count Then Return
        Dim cur As Point = Me.CurrentCellAddress
        cm.Refresh()
        If cur.X >= 0 AndAlso cur.Y >= 0 AndAlso cur.Y < Me.Rows.Count Then Me.CurrentCell = Me(cur.X, cur.Y)
    End Sub

    ' When a BindingSource gets a shorter list (取消 after 添加 rebinds without the added row),
    ' Mono's manager tells of the new list's fields while its position is still past the list's
    ' end; the grid then fails moving there, and so would the bound boxes reading that row. A
    ' refresh with the boxes held back brings the position into the list first.
    Private Sub Cm_MetaDataChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _cm.MetaDataChanged
        If _cm.Position < _cm.Count Then Return
        _cm.SuspendBinding()
        _cm.Refresh()
        _cm.ResumeBinding()
    End Sub
End Class
