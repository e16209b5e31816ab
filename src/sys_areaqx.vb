' Lets an operator link users to company classes. A grid lists users from r_usr, and a tree lists
' the classes of the type chosen in the combo box. Each checked node stands for a Main_ywarea row
' joining a user id (d_uid) to a class id (d_cid). All three tables share the DataSet ds. BindData
' loads them, and BindTv rebuilds the tree for the current grid row. Mouse checks edit Main_ywarea
' in memory and set Action to 1, until T_Save writes the changes or T_Cancel reloads and drops
' them.
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys
Public Class sys_areaqx
    Private ada As SQLiteDataAdapter
    Private ds As DataSet
    Private _action As Integer
    ''' <summary>
    ''' 1 means editing, with Save and Cancel enabled; 2 means browsing, with both disabled. The
    ''' setter only acts when the value changes, and SetQx runs after every change.
    ''' </summary>
    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            Dim old As Integer
            old = _action
            If old <> value Then
                Select Case value
                    Case 1
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                    Case 2
                        Tsave.Enabled = False
                        Tcancel.Enabled = False
                End Select
                _action = value
                SetQx()
            End If
        End Set
    End Property
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "sys_areaqx"
        Dim W As String = "d_no*登录名*0*100*1*0*0#d_name*姓名*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        MyDB.DgvHeader(W, Dgv_main)

        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from Main_ywarea", MyDB.P_conn)
        ' Builds the insert and delete commands from the select, which ada.Update needs in T_Save.
        Dim cbd As New SQLiteCommandBuilder(ada)
        BindData()
        MyDB.BindCbb("d_name", "d_no", "select * from v_main_company_type where d_no=2", Cbb_type)
        Cbb_type.SelectedValue = 2

        ' _action starts at 0, so this assignment does run the setter.
        Action = 2
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tcancel.Visible = True
        Tsave.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

#Region "事件"
    Private Sub BindData()
        ' Clearing reuses the same DataSet, so BindTv and the grid keep reading the tables by
        ' name.
        If Not ds Is Nothing Then ds.Clear()
        ds = MyDB.GetDataset("select * from r_usr", "r_usr", ds)
        ' Users are read-only in the grid, so the grid is only used to pick a user.
        ds.Tables("r_usr").DefaultView.AllowDelete = False
        ds.Tables("r_usr").DefaultView.AllowEdit = False
        ds.Tables("r_usr").DefaultView.AllowNew = False
        BindingSource1.DataSource = ds.Tables("r_usr").DefaultView
        Dgv_main.DataSource = BindingSource1
        ds = MyDB.GetDataset("select * from Main_company_class;", "Main_company_class", ds)
        ' Main_ywarea is filled through ada, so the same adapter can later write the changes back.
        ada.Fill(ds, "Main_ywarea")
    End Sub
    Private Sub BindData_class()
        BindTv()
    End Sub
    Private Sub BindTv()
        Dim dvd As DataView = ds.Tables("r_usr").DefaultView
        Dim dv As DataView = ds.Tables("Main_company_class").DefaultView
        Dim dvr As DataView = ds.Tables("Main_ywarea").DefaultView
        Dim rr As Integer = -1
        Tv_main.Nodes.Clear()
        dv.RowFilter = "d_type=" & Cbb_type.SelectedValue
        ' With no users the tree stays empty, because the check states need a user row.
        If dvd.Count > 0 Then
            For I As Integer = 0 To dv.Count - 1
                Dim n As New MyCtl.W_TreeNode
                n.Text = dv(I)("d_name")
                n.Value = dv(I)("d_id").ToString
                Tv_main.Nodes.Add(n)
                If Not Dgv_main.CurrentRow Is Nothing Then
                    ' The grid row index is used directly as an index into the r_usr view. This
                    ' matches because the grid is bound to that view through BindingSource1.
                    rr = Dgv_main.CurrentRow.Index
                End If
                If Not rr = -1 Then
                    ' For example, if the current user's d_id is "7" and the node value is "5",
                    ' the filter is d_uid='7' and d_cid='5'. Any match checks the node.
                    dvr.RowFilter = "d_uid='" + dvd(rr)("d_id").ToString + "' and d_cid='" + n.Value + "'"
                    If Not dvr.Count = 0 Then n.Checked = True
                End If
            Next
        End If
    End Sub
#End Region

#Region "增删改操作"
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim w As String = ""
        ' Commits any pending edit so that Update sees every row.
        BindingContext(ds, "Main_ywarea").EndCurrentEdit()
        Try
            ada.Update(ds, "Main_ywarea")
            BindData()
            BindData_class()
            Action = 2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Protected Overrides Sub T_Cancel()
        BindData()
        BindData_class()
        Action = 2
    End Sub
#End Region

    Private Sub W_CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Tv_main_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Tv_main.AfterCheck
        ' Only mouse checks count, so checks set in code by BindTv do not add rows.
        If e.Action = TreeViewAction.ByMouse Then
            Dim tn As MyCtl.W_TreeNode = e.Node
            Action = 1
            If tn.Checked = True Then
                Tv_Checked(tn)
            Else
                Tv_UNChecked(tn)
            End If
        End If

    End Sub
    Private Sub Tv_Checked(ByVal tn As MyCtl.W_TreeNode)
        Dim dr As DataRow
        If Not Dgv_main.CurrentRow Is Nothing Then
            Dim dt As DataTable = ds.Tables("Main_ywarea")
            Dim dv As DataView = ds.Tables("r_usr").DefaultView
            dr = dt.NewRow
            dr("d_uid") = dv(Dgv_main.CurrentRow.Index)("d_id").ToString
            dr("d_cid") = tn.Value
            dt.Rows.Add(dr)
        End If
    End Sub
    Private Sub Tv_UNChecked(ByVal tn As MyCtl.W_TreeNode)
        If Not Dgv_main.CurrentRow Is Nothing Then
            Dim dv As DataView = ds.Tables("Main_ywarea").DefaultView
            Dim dvd As DataView = ds.Tables("r_usr").DefaultView
            dv.RowFilter = "d_uid='" + dvd(Dgv_main.CurrentRow.Index)("d_id").ToString + "' and d_cid='" + tn.Value + "'"
            ' Deletes the first link row for this user and class. The node was checked only
            ' because such a row exists.
            dv.Delete(0)
            ' Resets the filter so the view shows all link rows again.
            dv.RowFilter = ""
        End If
    End Sub

    ''' <summary>
    ''' A different user means different check states, so the tree is rebuilt.
    ''' </summary>
    Private Sub W_DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dgv_main.SelectionChanged
        BindTv()
    End Sub

    Private Sub Cbb_type_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbb_type.SelectedIndexChanged
        BindData_class()
    End Sub
End Class
