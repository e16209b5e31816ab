Imports System.ComponentModel

''' <summary>
''' The lookup box as a DataGridView editing control. The grid commits its Text; a pick raises
''' GetDataEventEx(Me, drv) as well as GetDataEvent.
''' </summary>
<ToolboxItem(False)>
Public Class w_CbbEditingControl
    Inherits Lcb_DataGridView
    Implements IDataGridViewEditingControl

    Public Event GetDataEventEx(ByVal sender As Object, ByVal drv As DataRowView)

    Public Sub New()
        MyBase.New()
        Me.BorderStyle = BorderStyle.None
        Me.Padding = New Padding(1, 2, 0, 0)
    End Sub

    ''' <summary>When True the pop-up size is stored as soon as the user resizes it.</summary>
    <DefaultValue(False)> Public Property IsAutoSave As Boolean

    Protected Overrides Sub OnGetData(ByVal drv As DataRowView)
        MyBase.OnGetData(drv)
        RaiseEvent GetDataEventEx(Me, drv)
    End Sub

    Protected Overrides Sub OnUserTyped()
        EditingControlValueChanged = True
        If EditingControlDataGridView IsNot Nothing Then EditingControlDataGridView.NotifyCurrentCellDirty(True)
    End Sub

    Protected Overrides Sub OnPopupResized()
        If IsAutoSave Then SaveSize()
    End Sub

    ' In a grid, Down with the pop-up closed moves to the next row.
    Protected Overrides ReadOnly Property DownOpensList As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>Form, grid and column name, so each lookup column keeps its own size.</summary>
    Protected Overrides Function GetSizeKey() As String
        Dim g As DataGridView = EditingControlDataGridView
        If g Is Nothing Then Return MyBase.GetSizeKey()
        Dim f As Form = g.FindForm()
        Dim col As String = ""
        If g.CurrentCell IsNot Nothing Then col = g.Columns(g.CurrentCell.ColumnIndex).Name
        Return If(f Is Nothing, "", f.Name) & "." & g.Name & "." & col
    End Function

#Region "IDataGridViewEditingControl"

    Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView

    Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.Text
        End Get
        Set(ByVal value As Object)
            Me.Text = If(value Is Nothing, "", value.ToString())
        End Set
    End Property

    Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex

    Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged

    Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return Cursors.Default
        End Get
    End Property

    Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Sub ApplyCellStyleToEditingControl(ByVal style As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        Me.Font = style.Font
        If style.BackColor.A = 255 Then Me.BackColor = style.BackColor
        Me.ForeColor = style.ForeColor
    End Sub

    Public Function EditingControlWantsInputKey(ByVal keyData As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        Select Case keyData And Keys.KeyCode
            Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Enter, Keys.Escape
                ' The pop-up uses them; otherwise the grid moves between cells.
                Return IsPopupVisible
            Case Keys.Left
                Return Txt.SelectionStart > 0 OrElse Txt.SelectionLength > 0
            Case Keys.Right
                Return Txt.SelectionStart + Txt.SelectionLength < Txt.TextLength OrElse Txt.SelectionLength > 0
            Case Keys.Home, Keys.End
                Return Txt.SelectionLength <> Txt.TextLength
            Case Keys.Delete
                Return Txt.SelectionLength > 0 OrElse Txt.SelectionStart < Txt.TextLength
        End Select
        Return Not dataGridViewWantsInputKey
    End Function

    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Text
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
        If selectAll Then
            Txt.SelectAll()
        Else
            Txt.SelectionStart = Txt.TextLength
        End If
        ' Mono's grid keeps the focus itself while editing; the text box takes it once the grid
        ' is done, so typing and the pop-up keys reach this control.
        If Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf TakeFocus))
    End Sub

    Private Sub TakeFocus()
        Dim g As DataGridView = EditingControlDataGridView
        If Me.IsDisposed OrElse g Is Nothing OrElse g.EditingControl IsNot Me Then Return
        If g.Focused AndAlso Not Txt.Focused Then Txt.Focus()
    End Sub

#End Region

End Class

''' <summary>Grid cell edited with w_CbbEditingControl; it shows and commits text.</summary>
Public Class w_CbbCell
    Inherits DataGridViewTextBoxCell

    ' Mono's text box cell initialises and positions its own TextBox editing control in place of
    ' the grid's, so under Mono these steps are done here instead of in the base class.
    Private Shared ReadOnly IsMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Public Overrides ReadOnly Property EditType As Type
        Get
            Return GetType(w_CbbEditingControl)
        End Get
    End Property

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        If Not IsMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        Dim ctl As w_CbbEditingControl = TryCast(Me.DataGridView.EditingControl, w_CbbEditingControl)
        If ctl IsNot Nothing Then
            ctl.Text = If(initialFormattedValue Is Nothing, "", initialFormattedValue.ToString())
            ctl.EditingControlValueChanged = False
            If IsMono Then ctl.ApplyCellStyleToEditingControl(dataGridViewCellStyle)
        End If
    End Sub

    Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, ByVal setSize As Boolean, ByVal cellBounds As Rectangle, ByVal cellClip As Rectangle,
                                                ByVal cellStyle As DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean,
                                                ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean,
                                                ByVal isFirstDisplayedRow As Boolean)
        If Not IsMono Then
            MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded,
                                          singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
            Return
        End If
        Dim ctl As Control = Me.DataGridView.EditingControl
        If ctl Is Nothing Then Return
        If setLocation Then ctl.Location = cellBounds.Location
        If setSize Then ctl.Size = New Size(Math.Max(cellBounds.Width - 1, 1), Math.Max(cellBounds.Height - 1, 1))
    End Sub

    Public Overrides Sub DetachEditingControl()
        Dim ctl As w_CbbEditingControl = Nothing
        If Me.DataGridView IsNot Nothing Then ctl = TryCast(Me.DataGridView.EditingControl, w_CbbEditingControl)
        If ctl IsNot Nothing Then ctl.ClosePopup()
        MyBase.DetachEditingControl()
    End Sub
End Class

''' <summary>Grid column whose cells edit with the lookup box (DgvHeader type 4).</summary>
Public Class w_CbbColumn
    Inherits DataGridViewTextBoxColumn

    Public Sub New()
        MyBase.New()
        Me.CellTemplate = New w_CbbCell()
    End Sub
End Class
