Imports System.Data.SQLite

''' <summary>
''' Common frame of the rights windows: the tool bar (添加/修改/删除/保存/取消/刷新/退出), the shared
''' PubVariable and its connection, and the browse/add/edit mode that enables the buttons.
''' </summary>
Public Class FBase
    Inherits Form

    Protected _pv As PubVariable
    Protected Tool As ToolStrip
    Protected WithEvents Tadd As ToolStripButton
    Protected WithEvents Tedit As ToolStripButton
    Protected WithEvents Tdel As ToolStripButton
    Protected WithEvents Tsave As ToolStripButton
    Protected WithEvents Tcancel As ToolStripButton
    Protected WithEvents Treload As ToolStripButton
    Protected WithEvents Texit As ToolStripButton
    ' 0 add, 1 edit, 2 browse (same codes as the program's list forms).
    Private _action As Integer = -1

    Public Sub New(pv As PubVariable)
        _pv = pv
        Me.ClientSize = New Size(800, 500)
        Tool = New ToolStrip()
        Tool.GripStyle = ToolStripGripStyle.Hidden
        Tadd = NewButton("添加")
        Tedit = NewButton("修改")
        Tdel = NewButton("删除")
        Tsave = NewButton("保存")
        Tcancel = NewButton("取消")
        Treload = NewButton("刷新")
        Texit = NewButton("退出")
        Tool.Items.AddRange(New ToolStripItem() {Tadd, Tedit, Tdel, Tsave, Tcancel, New ToolStripSeparator(), Treload, New ToolStripSeparator(), Texit})
        ' Added first: controls added later by the subclasses are brought to front and fill the rest.
        Me.Controls.Add(Tool)
    End Sub

    Private Function NewButton(text As String) As ToolStripButton
        Dim b As New ToolStripButton(text)
        b.DisplayStyle = ToolStripItemDisplayStyle.Text
        Return b
    End Function

    ''' <summary>The shared connection, opened if a caller closed it.</summary>
    Protected Function Conn() As SQLiteConnection
        If _pv.Conn.State <> ConnectionState.Open Then _pv.Conn.Open()
        Return _pv.Conn
    End Function

    ''' <summary>An adapter over one table with a command builder for Update.</summary>
    Protected Function NewAdapter(sql As String) As SQLiteDataAdapter
        Dim ada As New SQLiteDataAdapter(New SQLiteCommand(sql, _pv.Conn))
        Dim sb As New SQLiteCommandBuilder(ada)
        ' Rows are found by their key only, so a value stored in another case (e.g. an uppercase
        ' id in d_mdlid) does not make updates and deletes miss the row.
        sb.ConflictOption = ConflictOption.OverwriteChanges
        Return ada
    End Function

    ''' <summary>Reads a query into a new table.</summary>
    Protected Function GetTable(sql As String, ParamArray prms() As Object) As DataTable
        Dim cmd As New SQLiteCommand(sql, Conn())
        For i As Integer = 0 To prms.Length - 1 Step 2
            cmd.Parameters.AddWithValue(CStr(prms(i)), prms(i + 1))
        Next
        Dim dt As New DataTable
        Using ada As New SQLiteDataAdapter(cmd)
            ada.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>An id value as the lowercase dashed text the tables store.</summary>
    Protected Shared Function IdStr(v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return v.ToString().Trim().ToLower()
    End Function

    ''' <summary>Puts an id into a uniqueidentifier column (read as Guid).</summary>
    Protected Shared Sub SetId(r As DataRow, col As String, id As String)
        r(col) = New Guid(id)
    End Sub

    ''' <summary>Adds a bound column: kind 0 text, 1 check box.</summary>
    Protected Shared Function AddCol(dgv As DataGridView, col As String, header As String, width As Integer, Optional kind As Integer = 0) As DataGridViewColumn
        Dim c As DataGridViewColumn
        If kind = 1 Then
            c = New DataGridViewCheckBoxColumn()
        Else
            c = New DataGridViewTextBoxColumn()
        End If
        c.Name = col
        c.DataPropertyName = col
        c.HeaderText = header
        c.Width = width
        c.SortMode = DataGridViewColumnSortMode.NotSortable
        dgv.Columns.Add(c)
        Return c
    End Function

    ''' <summary>A grid for lists: no user-added rows, whole-row selection when read-only.</summary>
    Protected Shared Function NewGrid(readOnlyList As Boolean) As DataGridView
        Dim g As New DataGridView()
        g.Dock = DockStyle.Fill
        g.AutoGenerateColumns = False
        g.AllowUserToAddRows = False
        g.AllowUserToDeleteRows = False
        g.AllowUserToResizeRows = False
        g.RowHeadersWidth = 25
        g.BackgroundColor = SystemColors.Window
        g.MultiSelect = False
        If readOnlyList Then
            g.ReadOnly = True
            g.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End If
        Return g
    End Function

    ''' <summary>A group box with a caption around one docked control.</summary>
    Protected Shared Function Boxed(ctl As Control, caption As String, dock As DockStyle, width As Integer) As GroupBox
        Dim gb As New GroupBox()
        gb.Text = caption
        gb.Dock = dock
        gb.Width = width
        ctl.Dock = DockStyle.Fill
        gb.Controls.Add(ctl)
        Return gb
    End Function

    ''' <summary>A strip docked at the top or bottom: a caption and one control after it.</summary>
    Protected Sub AddBar(dock As DockStyle, caption As String, ctl As Control, left As Integer, width As Integer)
        Dim pnl As New Panel()
        pnl.Dock = dock
        pnl.Height = 32
        Dim lbl As New Label()
        lbl.Text = caption
        lbl.AutoSize = True
        lbl.Location = New Point(8, 9)
        ctl.Location = New Point(left, 5)
        ctl.Width = width
        pnl.Controls.Add(lbl)
        pnl.Controls.Add(ctl)
        Me.Controls.Add(pnl)
    End Sub

    Protected Shared Function NewId() As String
        Return Guid.NewGuid().ToString("D").ToLower()
    End Function

    Protected Property Action() As Integer
        Get
            Return _action
        End Get
        Set(value As Integer)
            _action = value
            Tadd.Enabled = (value = 2)
            Tedit.Enabled = (value = 2)
            Tdel.Enabled = (value = 2)
            Tsave.Enabled = (value <> 2)
            Tcancel.Enabled = (value <> 2)
            Treload.Enabled = (value = 2)
            ActionChanged()
        End Set
    End Property

    ''' <summary>Called at the end of a subclass constructor, after its columns exist.</summary>
    Protected Sub Start()
        Run(AddressOf LoadData)
        Action = 2
    End Sub

    ''' <summary>Lets a subclass lock or unlock its editors for the current mode.</summary>
    Protected Overridable Sub ActionChanged()
    End Sub

    Protected Overridable Sub LoadData()
    End Sub
    Protected Overridable Sub T_Add()
    End Sub
    Protected Overridable Sub T_Edit()
    End Sub
    Protected Overridable Sub T_Del()
    End Sub
    Protected Overridable Sub T_Save()
    End Sub
    Protected Overridable Sub T_Cancel()
        LoadData()
        Action = 2
    End Sub

    Private Sub Run(a As Action)
        Try
            a()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Tadd_Click(sender As Object, e As EventArgs) Handles Tadd.Click
        Run(AddressOf T_Add)
    End Sub
    Private Sub Tedit_Click(sender As Object, e As EventArgs) Handles Tedit.Click
        Run(AddressOf T_Edit)
    End Sub
    Private Sub Tdel_Click(sender As Object, e As EventArgs) Handles Tdel.Click
        Run(AddressOf T_Del)
    End Sub
    Private Sub Tsave_Click(sender As Object, e As EventArgs) Handles Tsave.Click
        Run(AddressOf T_Save)
    End Sub
    Private Sub Tcancel_Click(sender As Object, e As EventArgs) Handles Tcancel.Click
        Run(AddressOf T_Cancel)
    End Sub
    Private Sub Treload_Click(sender As Object, e As EventArgs) Handles Treload.Click
        Run(Sub()
                LoadData()
                Action = 2
            End Sub)
    End Sub
    Private Sub Texit_Click(sender As Object, e As EventArgs) Handles Texit.Click
        Me.Close()
    End Sub

End Class
