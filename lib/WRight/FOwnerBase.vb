Imports System.Data.SQLite

''' <summary>
''' Rows of one owner in a table (the links or rights of a group, user or window): pick the owner
''' on the left, tick on the right; 保存 writes the owner's rows through SaveRows.
''' </summary>
Public MustInherit Class FOwnerBase
    Inherits FBase

    Protected WithEvents DgvOwner As DataGridView
    Private _ownerSql, _table, _ownerCol As String

    Public Sub New(pv As PubVariable, ownerSql As String, table As String, ownerCol As String)
        MyBase.New(pv)
        _ownerSql = ownerSql
        _table = table
        _ownerCol = ownerCol
        Tadd.Visible = False
        Tdel.Visible = False
        DgvOwner = NewGrid(True)
    End Sub

    ''' <summary>Lays out the owner list on the left and the subclass's control on the right.</summary>
    Protected Sub PlaceOwner(ownerCaption As String, ownerWidth As Integer, rightCtl As Control, rightCaption As String)
        Dim right As GroupBox = Boxed(rightCtl, rightCaption, DockStyle.Fill, 0)
        Dim left As GroupBox = Boxed(DgvOwner, ownerCaption, DockStyle.Left, ownerWidth)
        Me.Controls.Add(right)
        Me.Controls.Add(left)
        ' Docking order: tool bar across the top, then the owner list, then the rest.
        Tool.SendToBack()
        right.BringToFront()
    End Sub

    ''' <summary>Ticks the right side from the current owner's rows.</summary>
    Protected MustOverride Sub LoadChecks()

    ''' <summary>Adds and deletes rows of the owner's table (already filled) to match the ticks.</summary>
    Protected MustOverride Sub SaveRows(t As DataTable, owner As String)

    Protected Overrides Sub ActionChanged()
        ' The owner is fixed while its items are being ticked.
        DgvOwner.Enabled = (Action = 2)
    End Sub

    Protected Function OwnerId() As String
        If DgvOwner.CurrentRow Is Nothing Then Return ""
        Dim drv As DataRowView = TryCast(DgvOwner.CurrentRow.DataBoundItem, DataRowView)
        If drv Is Nothing Then Return ""
        Return IdStr(drv("d_id"))
    End Function

    Protected Overrides Sub LoadData()
        DgvOwner.DataSource = GetTable(_ownerSql)
    End Sub

    ''' <summary>The given columns of the current owner's rows.</summary>
    Protected Function OwnerRows(cols As String) As DataTable
        Return GetTable("select " & cols & " from " & _table & " where lower(" & _ownerCol & ")=@o", "@o", OwnerId())
    End Function

    ''' <summary>A new row of the owner's table with its d_id and owner set (not yet added).</summary>
    Protected Function NewOwnerRow(t As DataTable, owner As String) As DataRow
        Dim n As DataRow = t.NewRow()
        SetId(n, "d_id", NewId())
        SetId(n, _ownerCol, owner)
        Return n
    End Function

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
        Dim owner As String = OwnerId()
        If owner = "" Then Exit Sub
        Try
            Dim ada As SQLiteDataAdapter = NewAdapter("select * from " & _table & " where lower(" & _ownerCol & ")=@o")
            ada.SelectCommand.Parameters.AddWithValue("@o", owner)
            Conn()
            Dim t As New DataTable()
            ada.Fill(t)
            SaveRows(t, owner)
            ada.Update(t)
        Catch ex As Exception
            MessageBox.Show("保存失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        LoadChecks()
        Action = 2
    End Sub

End Class
