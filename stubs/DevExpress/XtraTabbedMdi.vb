' Stand-in for DevExpress.XtraTab / DevExpress.XtraTabbedMdi (DevExpress suite): a tab strip over MDI children.
Imports System.ComponentModel
Imports DevExpress.XtraTab

Namespace DevExpress.XtraTab

    <Flags()>
    Public Enum TabButtons
        Prev = 1
        [Next] = 2
    End Enum

    Public Enum TabButtonShowMode
        [Default]
        Always
    End Enum

    Public Enum ClosePageButtonShowMode
        [Default]
        InActiveTabPageHeaderAndOnMouseHover
    End Enum

End Namespace

Namespace DevExpress.XtraTabbedMdi

    ''' <summary>The tab of one MDI child.</summary>
    Public Class XtraMdiTabPage
        Friend ReadOnly Tab As TabPage

        Friend Sub New(ByVal child As Form)
            MdiChild = child
            Tab = New TabPage(child.Text) With {.Tag = Me}
        End Sub

        Public ReadOnly Property MdiChild As Form
    End Class

    ''' <summary>
    ''' Puts a tab strip above the MDI client of MdiParent: one tab per visible child (maximized,
    ''' borderless), showing the child's Text. Picking a tab activates its child; the x on a tab
    ''' closes the child. The strip scrolls its tabs when they overflow (HeaderButtons and
    ''' HeaderButtonsShowMode are kept only as values).
    ''' </summary>
    Public Class XtraTabbedMdiManager
        Inherits Component
        Implements ISupportInitialize

        Private _parent As Form
        Private _strip As TabStrip
        ' True while the strip's selection is changed from code, so it does not activate a child.
        Private _busy As Boolean
        ' The child that SelectedPageChanged was last raised for.
        Private _lastChild As Form
        Private _closeMode As ClosePageButtonShowMode

        Public Event SelectedPageChanged As EventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property HeaderButtons As TabButtons
        Public Property HeaderButtonsShowMode As TabButtonShowMode

        ''' <summary>Default: the selected tab has no close button; otherwise every tab has one.</summary>
        Public WriteOnly Property ClosePageButtonShowMode As ClosePageButtonShowMode
            Set(ByVal value As ClosePageButtonShowMode)
                _closeMode = value
                If _strip IsNot Nothing Then _strip.Invalidate()
            End Set
        End Property

        Public WriteOnly Property MdiParent As Form
            Set(ByVal value As Form)
                _parent = value
                AddHandler _parent.MdiChildActivate, AddressOf ParentChildActivate
            End Set
        End Property

        ''' <summary>The tab of the active child; Nothing when no child is shown.</summary>
        Public ReadOnly Property SelectedPage As XtraMdiTabPage
            Get
                If _strip Is Nothing OrElse _strip.SelectedTab Is Nothing Then Return Nothing
                Return CType(_strip.SelectedTab.Tag, XtraMdiTabPage)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ' Creates the strip over the parent's MdiClient (the designer sets IsMdiContainer after MdiParent).
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Dim client As MdiClient = _parent.Controls.OfType(Of MdiClient)().First()
            _strip = New TabStrip(Me)
            AddHandler _strip.SelectedIndexChanged, AddressOf StripSelectedIndexChanged
            AddHandler client.ControlAdded, AddressOf ClientControlAdded
            AddHandler client.ControlRemoved, AddressOf ClientControlRemoved
            _parent.Controls.Add(_strip)
            ' In front of the other docked controls, so it is docked last: right above the MDI area.
            _strip.BringToFront()
        End Sub

        Private Sub ClientControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs)
            If TypeOf e.Control Is Form Then Track(CType(e.Control, Form))
        End Sub

        Private Sub ClientControlRemoved(ByVal sender As Object, ByVal e As ControlEventArgs)
            Dim f As Form = TryCast(e.Control, Form)
            If f Is Nothing Then Return
            RemoveHandler f.VisibleChanged, AddressOf ChildVisibleChanged
            RemoveHandler f.TextChanged, AddressOf ChildTextChanged
            RemovePage(f)
        End Sub

        Private Sub Track(ByVal f As Form)
            f.FormBorderStyle = FormBorderStyle.None
            f.WindowState = FormWindowState.Maximized
            AddHandler f.VisibleChanged, AddressOf ChildVisibleChanged
            AddHandler f.TextChanged, AddressOf ChildTextChanged
            If f.Visible Then AddPage(f)
        End Sub

        Private Sub ChildVisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim f As Form = CType(sender, Form)
            If f.Visible Then
                AddPage(f)
            Else
                RemovePage(f)
            End If
        End Sub

        Private Sub ChildTextChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim p As XtraMdiTabPage = FindPage(CType(sender, Form))
            If p IsNot Nothing Then p.Tab.Text = p.MdiChild.Text
        End Sub

        Private Function FindPage(ByVal f As Form) As XtraMdiTabPage
            For Each tp As TabPage In _strip.TabPages
                If CType(tp.Tag, XtraMdiTabPage).MdiChild Is f Then Return CType(tp.Tag, XtraMdiTabPage)
            Next
            Return Nothing
        End Function

        Private Function AddPage(ByVal f As Form) As XtraMdiTabPage
            Dim p As XtraMdiTabPage = FindPage(f)
            If p IsNot Nothing Then Return p
            If f.WindowState <> FormWindowState.Maximized Then f.WindowState = FormWindowState.Maximized
            p = New XtraMdiTabPage(f)
            _busy = True
            _strip.TabPages.Add(p.Tab)
            _busy = False
            _strip.Visible = True
            ' Header height only; tabs scrolled out of view may report an empty rectangle.
            Dim h As Integer = Enumerable.Range(0, _strip.TabCount).Max(Function(i) _strip.GetTabRect(i).Bottom)
            If h > 0 Then _strip.Height = h + 3
            SyncLater()
            Return p
        End Function

        Private Sub RemovePage(ByVal f As Form)
            Dim p As XtraMdiTabPage = FindPage(f)
            If p Is Nothing Then Return
            _busy = True
            _strip.TabPages.Remove(p.Tab)
            _busy = False
            p.Tab.Dispose()
            If f Is _lastChild Then _lastChild = Nothing
            If _strip.TabCount = 0 Then _strip.Visible = False
            SyncLater()
        End Sub

        Private Sub ParentChildActivate(ByVal sender As Object, ByVal e As EventArgs)
            Sync()
        End Sub

        ' Children are added, hidden and closed in the middle of WinForms' own activation work,
        ' so the strip is brought in line afterwards.
        Private Sub SyncLater()
            If _parent.IsHandleCreated AndAlso Not _parent.IsDisposed Then
                _parent.BeginInvoke(New MethodInvoker(AddressOf Sync))
            Else
                Sync()
            End If
        End Sub

        ''' <summary>Selects the tab of the active child and raises SelectedPageChanged when that
        ''' child changed. Without a visible active child, the selected tab's child is activated.</summary>
        Private Sub Sync()
            If _strip Is Nothing OrElse _parent.IsDisposed Then Return
            Dim f As Form = _parent.ActiveMdiChild
            Dim p As XtraMdiTabPage = If(f IsNot Nothing AndAlso f.Visible, FindPage(f), Nothing)
            If p Is Nothing Then
                If _strip.SelectedTab IsNot Nothing Then SelectedPage.MdiChild.Activate()
                Return
            End If
            If _strip.SelectedTab IsNot p.Tab Then
                _busy = True
                _strip.SelectedTab = p.Tab
                _busy = False
            End If
            _strip.Invalidate()
            If f IsNot _lastChild Then
                _lastChild = f
                RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub StripSelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
            If _busy OrElse _strip.SelectedTab Is Nothing Then Return
            SelectedPage.MdiChild.Activate()
            Sync()
        End Sub

        Friend Function HasCloseButton(ByVal index As Integer) As Boolean
            Return index <> _strip.SelectedIndex OrElse _closeMode <> XtraTab.ClosePageButtonShowMode.Default
        End Function

        Friend Sub ClosePage(ByVal index As Integer)
            Dim f As Form = CType(_strip.TabPages(index).Tag, XtraMdiTabPage).MdiChild
            _strip.BeginInvoke(New MethodInvoker(AddressOf f.Close))
        End Sub

        ''' <summary>Tab headers only (the pages stay empty), each with an x close box at its right.</summary>
        Private Class TabStrip
            Inherits TabControl

            Private Const WM_LBUTTONDOWN As Integer = &H201
            Private ReadOnly _owner As XtraTabbedMdiManager

            Public Sub New(ByVal owner As XtraTabbedMdiManager)
                _owner = owner
                Dock = DockStyle.Top
                DrawMode = TabDrawMode.OwnerDrawFixed
                Padding = New Point(14, 3)
                TabStop = False
                Visible = False
            End Sub

            Private Function CloseBox(ByVal index As Integer) As Rectangle
                Dim r As Rectangle = GetTabRect(index)
                Return New Rectangle(r.Right - 15, r.Top + (r.Height - 10) \ 2, 10, 10)
            End Function

            Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
                Dim r As Rectangle = GetTabRect(e.Index)
                Dim sel As Boolean = e.Index = SelectedIndex
                e.Graphics.FillRectangle(If(sel, SystemBrushes.Window, SystemBrushes.Control), r)
                Dim hasClose As Boolean = _owner.HasCloseButton(e.Index)
                Dim tr As New Rectangle(r.X + 2, r.Y, r.Width - If(hasClose, 18, 4), r.Height)
                TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, tr, SystemColors.ControlText,
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
                If hasClose Then
                    Dim b As Rectangle = CloseBox(e.Index)
                    Using pen As New Pen(SystemColors.ControlDarkDark, 1.6F)
                        e.Graphics.DrawLine(pen, b.Left + 1, b.Top + 1, b.Right - 1, b.Bottom - 1)
                        e.Graphics.DrawLine(pen, b.Right - 1, b.Top + 1, b.Left + 1, b.Bottom - 1)
                    End Using
                End If
            End Sub

            ' A press on a close box closes that child and does not select the tab.
            Protected Overrides Sub WndProc(ByRef m As Message)
                If m.Msg = WM_LBUTTONDOWN Then
                    Dim pt As Point = PointToClient(MousePosition)
                    For i As Integer = 0 To TabCount - 1
                        If _owner.HasCloseButton(i) AndAlso CloseBox(i).Contains(pt) Then
                            _owner.ClosePage(i)
                            Return
                        End If
                    Next
                End If
                MyBase.WndProc(m)
            End Sub
        End Class
    End Class

End Namespace
