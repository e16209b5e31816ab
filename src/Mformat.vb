' Lets the user edit the r_display rows for one module id and table name in a grid, without adding
' or deleting rows. The constructor sets up the grid, builds an update adapter, loads the rows
' through BindData and switches to view mode. Edit sets Action to 1, which allows edits on the
' bound DataView. Save commits pending grid edits, writes them through the field adapter, reloads
' and raises Evg_Complete, while Cancel just reloads and discards changes.
Imports System.Data.SQLite
Imports Db.Sqlite3
Public Class Mformat
    Public Event Evg_Complete As DeleComplete
    Public Delegate Sub DeleComplete()
    Dim ada As SQLiteDataAdapter
    Sub New(ByVal mdlid As String, ByVal ftable As String)
        InitializeComponent()
        Me._mdlid = mdlid
        Me._ftable = ftable
        tname = "r_display"
        ' Columns are '#'-separated entries with '*'-separated fields, handed to the base
        ' DgvHeader to build Dgv_main's columns.
        Dim headstr As String = "d_name*备注*0*100*1*0*0#d_sort*序号*0*60*1*1*0#d_width*宽度*0*60*1*1*0#d_display*显示*1*50*1*1*0#d_edit*编辑*1*50*1*1*0"

        Me.DgvHeader(headstr, Dgv_main)
        ada = New SQLiteDataAdapter("select * from r_display", MyDB.P_conn)
        ' The builder attaches to ada, so ada.Update in T_Save can generate its write commands
        ' from the plain r_display select.
        Dim mdr As New SQLiteCommandBuilder(ada)
        BindData()
        ' Must come after BindData, because the setter casts BindingSource1.DataSource to a
        ' DataView; since _action starts at 0, assigning 2 takes effect.
        Me.Action = 2
    End Sub
    Private _mdlid As String, _ftable As String

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
    End Sub
    Private _action As Integer
    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current mode again does nothing.
            If value <> _action Then
                Select Case value
                    Case 1
                        Me.Tedit.Enabled = False
                        Me.Tdel.Enabled = False
                        Me.Tsave.Enabled = True
                        Me.Tcancel.Enabled = True
                        CType(Me.BindingSource1.DataSource, System.Data.DataView).AllowEdit = True
                    Case 2
                        Me.Tedit.Enabled = True
                        Me.Tdel.Enabled = True
                        Me.Tsave.Enabled = False
                        Me.Tcancel.Enabled = False
                        CType(Me.BindingSource1.DataSource, System.Data.DataView).AllowEdit = False
                End Select
                _action = value
            End If
        End Set
    End Property
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tedit.Visible = True
        Me.Tsave.Visible = True
        Me.Tcancel.Visible = True
        Me.W_ToolStripSeparator1.Visible = True
        Me.Texit.Visible = True
    End Sub
    Dim ds As DataSet, tname As String
    Private Sub BindData()
        ' This local adapter only loads rows; saving goes through the field adapter, which the
        ' command builder prepared.
        Dim ada As New SQLiteDataAdapter("select r_mdl.d_name as d_mdlname,r_display.* from r_display inner join r_mdl on(r_display.d_mdlid=r_mdl.d_id) where d_mdlid=@mdlid and d_table=@ftable order by r_display.d_sort", MyDB.P_conn)
        ' A Nothing id or table is sent as an empty string rather than a null parameter.
        ada.SelectCommand.Parameters.AddWithValue("@mdlid", If(_mdlid, ""))
        ada.SelectCommand.Parameters.AddWithValue("@ftable", If(_ftable, ""))
        ds = New DataSet
        ada.Fill(ds, tname)
        ' Only edits to existing rows are allowed.
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowNew = False
        Me.BindingSource1.DataSource = ds.Tables(tname).DefaultView
        Me.Dgv_main.DataSource = Me.BindingSource1
    End Sub

    Protected Overrides Sub T_Cancel()
        BindData()
        Action = 2
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Me.Dgv_main.EndEdit()
        Me.BindingSource1.EndEdit()
        ' All pending cell and row edits are committed to the DataSet before Update, or the last
        ' edited row may not be saved.
        BindingContext(ds, tname).EndCurrentEdit()

        Try
            ada.Update(ds, tname)
            BindData()
            Action = 2
            RaiseEvent Evg_Complete()
        Catch ex As Exception
            ' On failure Action stays 1, so the user can retry or cancel.
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
End Class
