''' <summary>
''' A link table edited by ticking: pick an owner on the left (a group, a window), tick the items on
''' the right (users, operations); 保存 adds and deletes the link rows of that owner.
''' </summary>
Public Class FLinkBase
    Inherits FBase

    Protected WithEvents DgvOwner As DataGridView
    Protected WithEvents DgvItem As DataGridView
    Private ColSel As DataGridViewColumn
    Private _ownerSql, _itemSql, _linkTable, _ownerCol, _itemCol As String
    Private items As DataTable

    Public Sub New(pv As PubVariable, ownerSql As String, ownerCaption As String, itemSql As String, itemCaption As String,
                   linkTable As String, ownerCol As String, itemCol As String)
        MyBase.New(pv)
        _ownerSql = ownerSql
        _itemSql = itemSql
        _linkTable = linkTable
        _ownerCol = ownerCol
        _itemCol = itemCol
        Tadd.Visible = False
        Tdel.Visible = False
        DgvOwner = NewGrid(True)
        DgvItem = NewGrid(False)
        ColSel = AddCol(DgvItem, "sel", "选择", 50, 1)
        Dim right As GroupBox = Boxed(DgvItem, itemCaption, DockStyle.Fill, 0)
        Dim left As GroupBox = Boxed(DgvOwner, ownerCaption, DockStyle.Left, 380)
        Me.Controls.Add(right)
        Me.Controls.Add(left)
        ' Docking order: tool bar across the top, then the owner list, then the rest.
        Tool.SendToBack()
        right.BringToFront()
    End Sub

    Protected Overrides Sub ActionChanged()
        ' The owner is fixed while its items are being ticked.
        DgvOwner.Enabled = (Action = 2)
        For Each c As DataGridViewColumn In DgvItem.Columns
            c.ReadOnly = (c IsNot ColSel) OrElse (Action = 2)
        Next
    End Sub

    Private Function OwnerId() As String
        If DgvOwner.CurrentRow Is Nothing Then Return ""
        Dim drv As DataRowView = TryCast(DgvOwner.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return ""
        Return IdStr(drv("d_id"))
    End Function

    Protected Overrides Sub LoadData()
        DgvOwner.DataSource = GetTable(_ownerSql)
        items = GetTable(_itemSql)
        items.Columns.Add("sel", GetType(Boolean))
        DgvItem.DataSource = items
        LoadChecks()
    End Sub

    ''' <summary>Ticks the items linked to the current owner.</summary>
    Private Sub LoadChecks()
        Dim linked As New HashSet(Of String)
        Dim owner As String = OwnerId()
        If owner <> "" Then
            For Each r As DataRow In GetTable("select " & _itemCol & " from " & _linkTable & " where lower(" & _ownerCol & ")=@o", "@o", owner).Rows
                linked.Add(IdStr(r(0)))
            Next
        End If
        For Each r As DataRow In items.Rows
            r("sel") = linked.Contains(IdStr(r("d_id")))
        Next
        items.AcceptChanges()
    End Sub

    Private Sub DgvOwner_SelectionChanged(sender As Object, e As EventArgs) Handles DgvOwner.SelectionChanged
        If Action <> 2 Then Exit Sub
        Try
            LoadChecks()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Protected Overrides Sub T_Edit()
        If OwnerId() = "" Then Exit Sub
        Action = 1
    End Sub

    Protected Overrides Sub T_Cancel()
        LoadChecks()
        Action = 2
    End Sub

    Protected Overrides Sub T_Save()
        DgvItem.EndEdit()
        Me.BindingContext(items).EndCurrentEdit()
        Dim owner As String = OwnerId()
        If owner = "" Then Exit Sub
        Try
            Dim ada = NewAdapter("select * from " & _linkTable & " where lower(" & _ownerCol & ")=@o")
            ada.SelectCommand.Parameters.AddWithValue("@o", owner)
            Conn()
            Dim link As New DataTable()
            ada.Fill(link)
            Dim have As New Dictionary(Of String, DataRow)
            For Each r As DataRow In link.Rows
                have(IdStr(r(_itemCol))) = r
            Next
            For Each it As DataRow In items.Rows
                Dim k As String = IdStr(it("d_id"))
                Dim want As Boolean = CBool(it("sel"))
                If want AndAlso Not have.ContainsKey(k) Then
                    Dim n As DataRow = link.NewRow()
                    SetId(n, "d_id", NewId())
                    SetId(n, _ownerCol, owner)
                    SetId(n, _itemCol, k)
                    link.Rows.Add(n)
                ElseIf Not want AndAlso have.ContainsKey(k) Then
                    have(k).Delete()
                End If
            Next
            ada.Update(link)
        Catch ex As Exception
            MessageBox.Show("保存失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        LoadChecks()
        Action = 2
    End Sub

End Class
