Imports System.ComponentModel
Imports System.IO
Imports System.Text

''' <summary>
''' Lookup box: a text box with a pop-up grid over DataSource (a DataView). Typing filters the
''' view through RowFilter on the Filters columns and opens the pop-up; Up/Down move in it;
''' Enter or a double-click picks the row and raises GetDataEvent. The handlers set Text and
''' Value themselves.
''' </summary>
<DefaultEvent("GetDataEvent")>
Public Class Lcb_DataGridView
    Inherits UserControl

    Public Delegate Sub DelegateGetData(ByVal drv As DataRowView)

    ''' <summary>Raised when the user picks a row of DataSource.</summary>
    Public Event GetDataEvent As DelegateGetData

    Friend WithEvents Txt As TextBox
    Private _popup As LcbPopup
    Private _ownerForm As Form
    Private _hostForm As Form
    Private _dataSource As Object
    Private _dv As DataView
    Private _headerStr As String = ""
    Private _settingText As Boolean
    ' Text was typed by the user since the last pick or code assignment.
    Private _typed As Boolean
    Private _popupSize As Size = Size.Empty
    Private _sizeKey As String

    Public Sub New()
        MyBase.New()
        Txt = New TextBox()
        Txt.BorderStyle = BorderStyle.None
        Txt.Dock = DockStyle.Fill
        Me.Padding = New Padding(2, 2, 1, 0)
        Me.BackColor = SystemColors.Window
        Me.BorderStyle = BorderStyle.Fixed3D
        Me.Controls.Add(Txt)
        Me.Size = New Size(150, 21)
    End Sub

#Region "Properties"

    <Browsable(True), Bindable(True), EditorBrowsable(EditorBrowsableState.Always),
     DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return Txt.Text
        End Get
        Set(ByVal value As String)
            ' A value set from code neither filters nor opens the pop-up, and keeps Value.
            _settingText = True
            Try
                Txt.Text = If(value, "")
            Finally
                _settingText = False
            End Try
            _typed = False
        End Set
    End Property

    ''' <summary>The key of the picked row, stored as given (Guid, String, DBNull or Nothing).</summary>
    <Bindable(True), Browsable(True), DefaultValue(CType(Nothing, Object))>
    Public Property Value As Object

    ''' <summary>The DataView listed in the pop-up; typing sets its RowFilter.</summary>
    <DefaultValue(CType(Nothing, Object)), AttributeProvider(GetType(IListSource))>
    Public Property DataSource As Object
        Get
            Return _dataSource
        End Get
        Set(ByVal value As Object)
            _dataSource = value
            _dv = TryCast(value, DataView)
            BindPopup()
        End Set
    End Property

    ''' <summary>Pop-up columns: "Caption#Field#Width#0#0" entries separated by ",".</summary>
    <DefaultValue("")>
    Public Property HeaderStr As String
        Get
            Return _headerStr
        End Get
        Set(ByVal value As String)
            _headerStr = If(value, "")
            BindPopup()
        End Set
    End Property

    ''' <summary>Columns that typed text is matched against.</summary>
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Filters As String()

    ''' <summary>When True, leaving the box with typed text that was not picked clears Text and Value.</summary>
    <DefaultValue(True)>
    Public Property IsAutoClear As Boolean = True

    Friend ReadOnly Property IsPopupVisible As Boolean
        Get
            Return _popup IsNot Nothing AndAlso _popup.Visible
        End Get
    End Property

#End Region

#Region "Public methods"

    Public Shadows Function Focus() As Boolean
        Return Txt.Focus()
    End Function

    ''' <summary>Stores the pop-up size for this form and control; the next opening restores it.</summary>
    Public Sub SaveSize()
        If _popupSize.IsEmpty OrElse String.IsNullOrEmpty(_sizeKey) Then Return
        LcbSizeStore.Save(_sizeKey, _popupSize)
    End Sub

    ''' <summary>Closes the pop-up; the filter stays as typed.</summary>
    Friend Sub ClosePopup()
        If _popup Is Nothing OrElse Not _popup.Visible Then Return
        Dim wasActive As Boolean = Form.ActiveForm Is _popup
        _popup.Hide()
        If wasActive Then FocusText()
    End Sub

#End Region

#Region "Overridable hooks"

    ''' <summary>Raises the pick events.</summary>
    Protected Overridable Sub OnGetData(ByVal drv As DataRowView)
        RaiseEvent GetDataEvent(drv)
    End Sub

    ''' <summary>Called after the user changed the text.</summary>
    Protected Overridable Sub OnUserTyped()
    End Sub

    ''' <summary>Called after the user resized the pop-up.</summary>
    Protected Overridable Sub OnPopupResized()
    End Sub

    ''' <summary>Whether Down opens the whole list while the pop-up is closed.</summary>
    Protected Overridable ReadOnly Property DownOpensList As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>The key the pop-up size is stored under: form name and control name.</summary>
    Protected Overridable Function GetSizeKey() As String
        Dim f As Form = Me.FindForm()
        Return If(f Is Nothing, "", f.Name) & "." & Me.Name
    End Function

#End Region

#Region "Text box and keys"

    Private Sub Txt_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Txt.TextChanged
        OnTextChanged(e)
        If _settingText Then Return
        _typed = True
        ' An emptied box has no pick left, even before it is left.
        If Txt.Text.Trim() = "" Then Me.Value = Nothing
        OnUserTyped()
        If Not Me.Enabled Then Return
        ApplyFilter(Txt.Text)
        ShowPopup()
        SelectRow(0)
    End Sub

    ' Mono still sends keys to a focused text box after it is disabled.
    Private Sub Txt_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Txt.KeyDown
        If Not Me.Enabled Then e.SuppressKeyPress = True
    End Sub

    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles Txt.KeyPress
        If Not Me.Enabled Then e.Handled = True
    End Sub

    Private Sub Txt_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Txt.DoubleClick
        OpenFullList()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If HandleKey(keyData) Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>Up/Down/Enter/Escape for the pop-up. Returns True when the key was used.</summary>
    Friend Function HandleKey(ByVal keyData As Keys) As Boolean
        Dim open As Boolean = IsPopupVisible
        Select Case keyData
            Case Keys.Up
                If open Then MoveRow(-1) : Return True
            Case Keys.Down
                If open Then
                    MoveRow(1)
                    Return True
                ElseIf DownOpensList AndAlso _dv IsNot Nothing Then
                    OpenFullList()
                    Return True
                End If
            Case Keys.PageUp
                If open Then MoveRow(-10) : Return True
            Case Keys.PageDown
                If open Then MoveRow(10) : Return True
            Case Keys.Enter
                If open Then
                    If Not PickCurrent() Then ClosePopup()
                    Return True
                End If
            Case Keys.Escape
                If open Then ClosePopup() : Return True
        End Select
        Return False
    End Function

    ''' <summary>A character typed while the pop-up had the focus goes to the text box.</summary>
    Friend Sub TypeChar(ByVal c As Char)
        FocusText()
        If c = ChrW(8) Then
            If Txt.SelectionLength = 0 AndAlso Txt.SelectionStart > 0 Then
                Txt.SelectionStart -= 1
                Txt.SelectionLength = 1
            End If
            Txt.SelectedText = ""
        Else
            Txt.SelectedText = c.ToString()
        End If
    End Sub

    Private Sub FocusText()
        Dim f As Form = TryCast(Me.TopLevelControl, Form)
        ' Only when the pop-up took the activation: activating an MDI parent refocuses its child,
        ' which (under Mono) fires Leave on this box and clears what was typed.
        If f IsNot Nothing AndAlso Form.ActiveForm Is _popup Then f.Activate()
        If Not Txt.Focused Then Txt.Focus()
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MyBase.OnGotFocus(e)
        Txt.Focus()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ClosePopup()
        If _typed AndAlso IsAutoClear Then
            Me.Text = ""
            Me.Value = Nothing
            If _dv IsNot Nothing Then _dv.RowFilter = ""
        End If
        _typed = False
        MyBase.OnLeave(e)
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        If Not Me.Enabled Then ClosePopup()
        ' Mono lets a focused child of a disabled control keep taking keys.
        Txt.Enabled = Me.Enabled
        MyBase.OnEnabledChanged(e)
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        If Not Me.Visible Then ClosePopup()
        MyBase.OnVisibleChanged(e)
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        ClosePopup()
        MyBase.OnParentChanged(e)
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        MyBase.OnBackColorChanged(e)
        Txt.BackColor = Me.BackColor
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)
        MyBase.OnForeColorChanged(e)
        Txt.ForeColor = Me.ForeColor
    End Sub

#End Region

#Region "Filter"

    ''' <summary>
    ''' Sets the view's RowFilter to "f1 LIKE '%text%' OR f2 LIKE ..." over the Filters columns that
    ''' exist; non-text columns are converted to text. Empty text clears the filter.
    ''' </summary>
    Private Sub ApplyFilter(ByVal text As String)
        If _dv Is Nothing Then Return
        Dim t As String = If(text, "").Trim()
        If t = "" OrElse Filters Is Nothing Then
            _dv.RowFilter = ""
            Return
        End If
        Dim pat As String = EscapeLike(t)
        Dim parts As New List(Of String)
        For Each f As String In Filters
            If String.IsNullOrEmpty(f) OrElse _dv.Table Is Nothing OrElse Not _dv.Table.Columns.Contains(f) Then Continue For
            Dim col As DataColumn = _dv.Table.Columns(f)
            Dim name As String = "[" & col.ColumnName.Replace("\", "\\").Replace("]", "\]") & "]"
            If col.DataType IsNot GetType(String) Then name = "Convert(" & name & ", 'System.String')"
            parts.Add(name & " LIKE '%" & pat & "%'")
        Next
        _dv.RowFilter = String.Join(" OR ", parts.ToArray())
    End Sub

    ''' <summary>Escapes text for a LIKE pattern inside single quotes.</summary>
    Friend Shared Function EscapeLike(ByVal s As String) As String
        Dim sb As New StringBuilder(s.Length + 8)
        For Each c As Char In s
            Select Case c
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("["c).Append(c).Append("]"c)
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString()
    End Function

#End Region

#Region "Pop-up"

    Private Sub OpenFullList()
        If _dv Is Nothing OrElse Not Me.Enabled Then Return
        _dv.RowFilter = ""
        ShowPopup()
        SelectRow(0)
    End Sub

    Private Sub EnsurePopup()
        Dim f As Form = TryCast(Me.TopLevelControl, Form)
        If _popup Is Nothing Then
            _popup = New LcbPopup(Me)
            BindPopup()
        End If
        Dim h As Form = Me.FindForm()
        If h Is f Then h = Nothing
        If f IsNot _ownerForm OrElse h IsNot _hostForm Then
            UnhookForms()
            _ownerForm = f
            _hostForm = h
            If f IsNot Nothing Then
                AddHandler f.Deactivate, AddressOf Owner_Deactivate
                AddHandler f.Move, AddressOf Owner_Move
            End If
            ' An MDI child (or other inner form) hides the pop-up when another child is activated.
            If h IsNot Nothing Then AddHandler h.Deactivate, AddressOf Owner_Deactivate
            _popup.Owner = f
        End If
    End Sub

    Private Sub UnhookForms()
        If _ownerForm IsNot Nothing Then
            RemoveHandler _ownerForm.Deactivate, AddressOf Owner_Deactivate
            RemoveHandler _ownerForm.Move, AddressOf Owner_Move
        End If
        If _hostForm IsNot Nothing Then RemoveHandler _hostForm.Deactivate, AddressOf Owner_Deactivate
        _ownerForm = Nothing
        _hostForm = Nothing
    End Sub

    Private Sub Owner_Deactivate(ByVal sender As Object, ByVal e As EventArgs)
        If Not IsPopupVisible Then Return
        ' ActiveForm is only known once the switch is done.
        Me.BeginInvoke(New MethodInvoker(AddressOf CloseIfInactive))
    End Sub

    ''' <summary>Hides the pop-up once neither it nor the box's form is active.</summary>
    Friend Sub CloseIfInactive()
        If Not IsPopupVisible Then Return
        Dim a As Form = Form.ActiveForm
        If a Is _popup Then Return
        If a IsNot _ownerForm OrElse (_hostForm IsNot Nothing AndAlso _hostForm.IsMdiChild AndAlso _ownerForm.ActiveMdiChild IsNot _hostForm) Then
            _popup.Hide()
        End If
    End Sub

    Private Sub Owner_Move(ByVal sender As Object, ByVal e As EventArgs)
        ClosePopup()
    End Sub

    ''' <summary>Shows the pop-up under the box (above it when there is no room below).</summary>
    Private Sub ShowPopup()
        If _dv Is Nothing OrElse Not Me.Visible OrElse Not Me.IsHandleCreated Then Return
        EnsurePopup()
        Dim key As String = GetSizeKey()
        If key <> _sizeKey Then
            _sizeKey = key
            _popupSize = LcbSizeStore.Load(key)
        End If
        Dim sz As Size = If(_popupSize.IsEmpty, DefaultPopupSize(), _popupSize)
        Dim p As Point = Me.PointToScreen(New Point(0, Me.Height))
        Dim wa As Rectangle = Screen.FromControl(Me).WorkingArea
        If p.Y + sz.Height > wa.Bottom Then
            Dim up As Integer = Me.PointToScreen(Point.Empty).Y - sz.Height
            If up >= wa.Top Then p.Y = up
        End If
        If p.X + sz.Width > wa.Right Then p.X = Math.Max(wa.Left, wa.Right - sz.Width)
        _popup.Bounds = New Rectangle(p, sz)
        If Not _popup.Visible Then
            _popup.Show()
            ' The pop-up never keeps the keyboard: typing stays in the text box.
            If Not Txt.Focused Then FocusText()
        End If
    End Sub

    Private Function DefaultPopupSize() As Size
        Dim w As Integer = 24
        For Each c As DataGridViewColumn In _popup.Grid.Columns
            w += c.Width
        Next
        Return New Size(Math.Max(w, Me.Width), 220)
    End Function

    ''' <summary>Rebuilds the pop-up columns from HeaderStr and binds the view.</summary>
    Private Sub BindPopup()
        If _popup Is Nothing Then Return
        Dim g As DataGridView = _popup.Grid
        g.DataSource = Nothing
        g.Columns.Clear()
        For Each entry As String In _headerStr.Split(","c)
            If entry.Trim() = "" Then Continue For
            Dim f As String() = entry.Split("#"c)
            Dim field As String = If(f.Length > 1, f(1).Trim(), f(0).Trim())
            Dim w As Integer = 100
            If f.Length > 2 Then Integer.TryParse(f(2), w)
            ' Field names come in any case; DataColumnCollection lookups ignore it.
            If _dv IsNot Nothing AndAlso _dv.Table IsNot Nothing AndAlso _dv.Table.Columns.Contains(field) Then
                field = _dv.Table.Columns(field).ColumnName
            End If
            Dim col As New DataGridViewTextBoxColumn()
            col.HeaderText = f(0)
            col.DataPropertyName = field
            col.Name = field
            col.Width = Math.Max(w, 5)
            ' Sorting would change the shared view.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            g.Columns.Add(col)
        Next
        g.DataSource = _dv
    End Sub

    Private Sub SelectRow(ByVal index As Integer)
        If Not IsPopupVisible Then Return
        Dim g As DataGridView = _popup.Grid
        If g.Rows.Count = 0 OrElse g.Columns.Count = 0 Then Return
        index = Math.Max(0, Math.Min(g.Rows.Count - 1, index))
        Dim c As Integer = 0
        For i As Integer = 0 To g.Columns.Count - 1
            If g.Columns(i).Visible Then c = i : Exit For
        Next
        g.CurrentCell = g.Rows(index).Cells(c)
        g.Rows(index).Selected = True
    End Sub

    Private Sub MoveRow(ByVal delta As Integer)
        Dim g As DataGridView = _popup.Grid
        Dim cur As Integer = If(g.CurrentRow Is Nothing, -1, g.CurrentRow.Index)
        If cur < 0 AndAlso delta < 0 Then cur = 0
        SelectRow(cur + delta)
    End Sub

    ''' <summary>Picks the pop-up's current row: closes the pop-up and raises the pick events.</summary>
    Friend Function PickCurrent() As Boolean
        If Not IsPopupVisible Then Return False
        Dim g As DataGridView = _popup.Grid
        If g.CurrentRow Is Nothing Then Return False
        Dim drv As DataRowView = TryCast(g.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return False
        _popup.Hide()
        FocusText()
        _typed = False
        OnGetData(drv)
        ' Typing right after a pick starts a new search (the handler may have ended a grid edit).
        ' Select, not SelectAll: after a Text set and SelectAll, Mono's text box selects all again
        ' on its next focus, which the pop-up opened by the first key takes away and gives back.
        If Not Me.IsDisposed AndAlso Txt.Focused Then Txt.Select(0, Txt.TextLength)
        Return True
    End Function

    Friend Sub PopupResized(ByVal sz As Size)
        _popupSize = sz
        OnPopupResized()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            UnhookForms()
            If _popup IsNot Nothing Then
                _popup.Dispose()
                _popup = Nothing
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class

''' <summary>
''' The borderless pop-up window: the grid plus a bottom strip that resizes it by dragging.
''' It is shown without activation; keys typed while it has the focus go back to the box.
''' </summary>
Friend Class LcbPopup
    Inherits Form

    Friend ReadOnly Grid As DataGridView
    Private ReadOnly _grip As Panel
    Private ReadOnly _owner As Lcb_DataGridView
    Private _dragStart As Point
    Private _dragSize As Size
    Private _dragging As Boolean

    Public Sub New(ByVal owner As Lcb_DataGridView)
        _owner = owner
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.TopMost = True
        Me.KeyPreview = True
        Me.BackColor = SystemColors.ControlDark
        Me.Padding = New Padding(1)
        Me.MinimumSize = New Size(60, 50)

        Grid = New DataGridView()
        With Grid
            .Dock = DockStyle.Fill
            .AutoGenerateColumns = False
            .ReadOnly = True
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToResizeRows = False
            .AllowUserToOrderColumns = False
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .RowHeadersVisible = False
            .BorderStyle = BorderStyle.None
            .BackgroundColor = SystemColors.Window
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .RowTemplate.Height = 20
            .StandardTab = True
            .TabStop = False
        End With
        _grip = New Panel()
        With _grip
            .Dock = DockStyle.Bottom
            .Height = 7
            .Cursor = Cursors.SizeNWSE
            .BackColor = SystemColors.Control
        End With
        Me.Controls.Add(Grid)
        Me.Controls.Add(_grip)
        AddHandler Grid.CellDoubleClick, AddressOf Grid_CellDoubleClick
        AddHandler _grip.MouseDown, AddressOf Grip_MouseDown
        AddHandler _grip.MouseMove, AddressOf Grip_MouseMove
        AddHandler _grip.MouseUp, AddressOf Grip_MouseUp
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ExStyle = cp.ExStyle Or &H80 ' WS_EX_TOOLWINDOW: no taskbar button
            ' WS_POPUP without a caption: under Mono/X11 the window is override-redirect, so the
            ' window manager neither decorates nor activates it and the keyboard stays in the box.
            cp.Style = cp.Style Or &H80000000
            Return cp
        End Get
    End Property

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        If e.RowIndex >= 0 Then _owner.PickCurrent()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter, Keys.Escape
                If _owner.HandleKey(keyData) Then Return True
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        If Not Char.IsControl(e.KeyChar) OrElse e.KeyChar = ChrW(8) Then
            _owner.TypeChar(e.KeyChar)
            e.Handled = True
        End If
        MyBase.OnKeyPress(e)
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        MyBase.OnDeactivate(e)
        If Me.Visible Then Me.BeginInvoke(New MethodInvoker(AddressOf _owner.CloseIfInactive))
    End Sub

    Private Sub Grip_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Return
        _dragging = True
        _dragStart = Control.MousePosition
        _dragSize = Me.Size
    End Sub

    Private Sub Grip_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not _dragging Then Return
        Dim p As Point = Control.MousePosition
        Me.Size = New Size(_dragSize.Width + p.X - _dragStart.X, _dragSize.Height + p.Y - _dragStart.Y)
    End Sub

    Private Sub Grip_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Not _dragging Then Return
        _dragging = False
        _owner.PopupResized(Me.Size)
    End Sub
End Class

''' <summary>
''' Pop-up sizes per "form.control" key, kept in LcbSize.txt in the program folder (where the
''' database lives too), one "key=width,height" line each.
''' </summary>
Friend Module LcbSizeStore
    Private _sizes As Dictionary(Of String, Size)
    Private ReadOnly _path As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LcbSize.txt")

    Private Sub EnsureLoaded()
        If _sizes IsNot Nothing Then Return
        _sizes = New Dictionary(Of String, Size)(StringComparer.OrdinalIgnoreCase)
        If Not File.Exists(_path) Then Return
        For Each line As String In File.ReadAllLines(_path, Encoding.UTF8)
            Dim i As Integer = line.LastIndexOf("="c)
            Dim wh As String() = line.Substring(i + 1).Split(","c)
            _sizes(line.Substring(0, i)) = New Size(CInt(wh(0)), CInt(wh(1)))
        Next
    End Sub

    Public Function Load(ByVal key As String) As Size
        EnsureLoaded()
        Dim s As Size
        If _sizes.TryGetValue(key, s) Then Return s
        Return Size.Empty
    End Function

    Public Sub Save(ByVal key As String, ByVal sz As Size)
        EnsureLoaded()
        _sizes(key) = sz
        Dim lines As New List(Of String)
        For Each kv As KeyValuePair(Of String, Size) In _sizes
            lines.Add(kv.Key & "=" & kv.Value.Width & "," & kv.Value.Height)
        Next
        File.WriteAllLines(_path, lines.ToArray(), Encoding.UTF8)
    End Sub
End Module
