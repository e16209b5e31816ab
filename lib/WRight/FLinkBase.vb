''' <summary>
''' A link table edited by ticking: pick an owner on the left (a group, a window), tick the items on
''' the right (users, operations); 保存 adds and deletes the link rows of that owner.
''' </summary>
Public Class FLinkBase
    Inherits FOwnerBase

    Protected WithEvents DgvItem As DataGridView
    ''' <summary>
    ''' The tick column, and the only column ActionChanged can unlock.
    ''' </summary>
    Private ColSel As DataGridViewColumn
    Private _itemSql, _itemCol As String
    ''' <summary>
    ''' The item list plus the unbound sel column, rebuilt by every LoadData.
    ''' </summary>
    Private items As DataTable

    Public Sub New(pv As PubVariable, ownerSql As String, ownerCaption As String, itemSql As String, itemCaption As String,
                   linkTable As String, ownerCol As String, itemCol As String)
        MyBase.New(pv, ownerSql, linkTable, ownerCol)
        _itemSql = itemSql
        _itemCol = itemCol
        DgvItem = NewGrid(False)
        ColSel = AddCol(DgvItem, "sel", "选择", 50, 1)
        PlaceOwner(ownerCaption, 380, DgvItem, itemCaption)
    End Sub

    Protected Overrides Sub ActionChanged()
        MyBase.ActionChanged()
        For Each c As DataGridViewColumn In DgvItem.Columns
            ' Columns other than sel are always read-only, and sel is editable only in add or edit
            ' mode.
            c.ReadOnly = (c IsNot ColSel) OrElse (Action = 2)
        Next
    End Sub

    Protected Overrides Sub LoadData()
        MyBase.LoadData()
        items = GetTable(_itemSql)
        ' sel is not in the item query, so it is added here and LoadChecks fills it for each row.
        items.Columns.Add("sel", GetType(Boolean))
        DgvItem.DataSource = items
        LoadChecks()
    End Sub

    ''' <summary>Ticks the items linked to the current owner.</summary>
    Protected Overrides Sub LoadChecks()
        Dim linked As New HashSet(Of String)
        For Each r As DataRow In OwnerRows(_itemCol).Rows
            ' Column 0 is the item id, because OwnerRows was asked for that single column.
            linked.Add(IdStr(r(0)))
        Next
        For Each r As DataRow In items.Rows
            r("sel") = linked.Contains(IdStr(r("d_id")))
        Next
        items.AcceptChanges()
    End Sub

    Protected Overrides Sub SaveRows(link As DataTable, owner As String)
        DgvItem.EndEdit()
        ' Commits a pending grid edit so a tick just clicked is in items before the comparison.
        Me.BindingContext(items).EndCurrentEdit()
        Dim have As New Dictionary(Of String, DataRow)
        For Each r As DataRow In link.Rows
            ' Existing links are keyed by lowercase item id, so if an item is linked twice only
            ' the last row is kept here.
            have(IdStr(r(_itemCol))) = r
        Next
        For Each it As DataRow In items.Rows
            Dim k As String = IdStr(it("d_id"))
            ' CBool fails on DBNull, so LoadChecks must have set sel on every row first.
            Dim want As Boolean = CBool(it("sel"))
            ' For example, a ticked item with no link gets a new row, and an unticked item with a
            ' link has that row deleted. Unchanged items are left alone.
            If want AndAlso Not have.ContainsKey(k) Then
                Dim n As DataRow = NewOwnerRow(link, owner)
                SetId(n, _itemCol, k)
                link.Rows.Add(n)
            ElseIf Not want AndAlso have.ContainsKey(k) Then
                have(k).Delete()
            End If
        Next
    End Sub

End Class
