''' <summary>
''' Rights of one owner (a user or a group): pick the owner on the left, tick module → window →
''' operation in the tree; 保存 writes one row (d_mdlid, d_win = r_win.d_no, d_op = r_op.d_no) per
''' ticked operation. Stored rows that the tree does not show are left alone.
''' </summary>
Public Class FRightBase
    Inherits FOwnerBase

    Protected WithEvents Tree As TreeView
    ' Operation nodes by key "mdlid|win|op" (lowercase).
    Private leaves As New Dictionary(Of String, TreeNode)
    ''' <summary>
    ''' True while code changes ticks. BeforeCheck then lets them through in browse mode, and
    ''' AfterCheck does not cascade them.
    ''' </summary>
    Private _busy As Boolean

    Public Sub New(pv As PubVariable, ownerSql As String, ownerCaption As String, rightTable As String, ownerCol As String)
        MyBase.New(pv, ownerSql, rightTable, ownerCol)
        Tree = New TreeView()
        Tree.CheckBoxes = True
        Tree.HideSelection = False
        PlaceOwner(ownerCaption, 330, Tree, "权限")
    End Sub

    Private Shared Function MakeKey(mdl As Object, win As Object, op As Object) As String
        ' Parts are trimmed and lowercased so stored rows and leaves match whatever their case or
        ' padding; for example, "ABC", " w1" and "Add" give "abc|w1|add".
        Return IdStr(mdl) & "|" & IdStr(win) & "|" & IdStr(op)
    End Function

    Protected Overrides Sub LoadData()
        MyBase.LoadData()
        ' The tree is rebuilt before ticking because LoadChecks only ticks the leaves registered
        ' by the build.
        BuildTree()
        LoadChecks()
    End Sub

    ''' <summary>Module → window → operation, from r_mdl, r_win and r_winop/r_op.</summary>
    Private Sub BuildTree()
        Dim mdls As DataTable = GetTable("select d_id, d_no, d_name from r_mdl order by d_sort, d_no")
        Dim wins As DataTable = GetTable("select d_id, d_mdlid, d_no, d_name from r_win order by d_sort, d_no")
        ' The ids are joined lowercased, so a link stored in another case still matches its
        ' operation.
        Dim ops As DataTable = GetTable("select wo.d_winid, o.d_no, o.d_name from r_winop wo inner join r_op o on lower(o.d_id)=lower(wo.d_opid) order by o.d_sort, o.d_no")
        leaves.Clear()
        Tree.BeginUpdate()
        Tree.Nodes.Clear()
        For Each m As DataRow In mdls.Rows
            Dim mn As TreeNode = Tree.Nodes.Add(m("d_name").ToString())
            For Each w As DataRow In wins.Rows
                ' Each module scans every window and each window scans every operation row,
                ' matching them by lowercase id.
                If IdStr(w("d_mdlid")) <> IdStr(m("d_id")) Then Continue For
                Dim wn As TreeNode = mn.Nodes.Add(w("d_name").ToString() & "（" & w("d_no").ToString() & "）")
                For Each o As DataRow In ops.Rows
                    If IdStr(o("d_winid")) <> IdStr(w("d_id")) Then Continue For
                    ' The key holds the window and operation codes rather than their ids, the same
                    ' values the rights table stores.
                    Dim k As String = MakeKey(m("d_id"), w("d_no"), o("d_no"))
                    ' If one module has two windows with the same code, or an operation is linked
                    ' to a window twice, only the first leaf is created.
                    If leaves.ContainsKey(k) Then Continue For
                    Dim opn As TreeNode = wn.Nodes.Add(o("d_name").ToString())
                    ' The values written to the rights table.
                    opn.Tag = New String() {IdStr(m("d_id")), w("d_no").ToString().Trim(), o("d_no").ToString().Trim()}
                    leaves.Add(k, opn)
                Next
            Next
            mn.Expand()
        Next
        Tree.EndUpdate()
    End Sub

    ''' <summary>Ticks the operations the current owner holds.</summary>
    Protected Overrides Sub LoadChecks()
        Dim have As New HashSet(Of String)
        ' Stored rights with no leaf still go into have, but no node matches them.
        For Each r As DataRow In OwnerRows("d_mdlid, d_win, d_op").Rows
            have.Add(MakeKey(r("d_mdlid"), r("d_win"), r("d_op")))
        Next
        ' Set around the ticking so BeforeCheck allows it in browse mode and AfterCheck does not
        ' cascade each change.
        _busy = True
        Try
            For Each kv In leaves
                kv.Value.Checked = have.Contains(kv.Key)
            Next
            ' Windows are synced before their module because a module's tick is derived from its
            ' windows' ticks.
            For Each mn As TreeNode In Tree.Nodes
                For Each wn As TreeNode In mn.Nodes
                    SyncParent(wn)
                Next
                SyncParent(mn)
            Next
        Finally
            _busy = False
        End Try
    End Sub

    ''' <summary>A parent is ticked when all its children are.</summary>
    Private Sub SyncParent(n As TreeNode)
        ' A childless node keeps its own tick, so a window without operations is not changed here.
        If n.Nodes.Count = 0 Then Exit Sub
        Dim all As Boolean = True
        For Each c As TreeNode In n.Nodes
            If Not c.Checked Then
                all = False
                Exit For
            End If
        Next
        ' For example, a window with two operations, one of them unticked, ends up unticked, and
        ' so does its module.
        n.Checked = all
    End Sub

    Private Sub SetChildren(n As TreeNode, v As Boolean)
        For Each c As TreeNode In n.Nodes
            ' Setting Checked raises AfterCheck, which returns at once because the caller has set
            ' _busy.
            c.Checked = v
            SetChildren(c, v)
        Next
    End Sub

    Private Sub Tree_BeforeCheck(sender As Object, e As TreeViewCancelEventArgs) Handles Tree.BeforeCheck
        ' Ticks change only in edit mode.
        If Not _busy AndAlso Action = 2 Then e.Cancel = True
    End Sub

    Private Sub Tree_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles Tree.AfterCheck
        ' Ticks made by this handler or by LoadChecks stop here, so one user click cascades only
        ' once.
        If _busy Then Exit Sub
        _busy = True
        Try
            ' A tick goes down to every descendant first, then each ancestor up to the module is
            ' re-derived from its children.
            SetChildren(e.Node, e.Node.Checked)
            Dim p As TreeNode = e.Node.Parent
            While p IsNot Nothing
                SyncParent(p)
                p = p.Parent
            End While
        Finally
            _busy = False
        End Try
    End Sub

    Protected Overrides Sub SaveRows(rt As DataTable, owner As String)
        Dim have As New HashSet(Of String)
        For Each r As DataRow In rt.Rows
            Dim k As String = MakeKey(r("d_mdlid"), r("d_win"), r("d_op"))
            ' Rows with no leaf in the tree are neither deleted nor counted.
            If Not leaves.ContainsKey(k) Then Continue For
            If leaves(k).Checked Then
                have.Add(k)
            Else
                ' The row is only marked, so the ada.Update in T_Save issues the delete.
                r.Delete()
            End If
        Next
        For Each kv In leaves
            ' Ticked leaves with no stored row get a new row built from their Tag: the module id,
            ' window code and operation code.
            If kv.Value.Checked AndAlso Not have.Contains(kv.Key) Then
                Dim v() As String = CType(kv.Value.Tag, String())
                ' NewOwnerRow sets d_id and the owner column, while d_win and d_op are written as
                ' trimmed text codes.
                Dim n As DataRow = NewOwnerRow(rt, owner)
                SetId(n, "d_mdlid", v(0))
                n("d_win") = v(1)
                n("d_op") = v(2)
                rt.Rows.Add(n)
            End If
        Next
    End Sub

End Class
