' Maintains a tree of company categories stored in the main_company_class table, where each row's
' d_no is its parent's d_no plus a four-digit segment. BindData loads the rows into p_ds, and
' BindData_Trv rebuilds the tree under a fixed root node from that data. The Action property
' switches the form between add (0), edit (1) and browse (2) by locking toolbar buttons, inputs
' and the tree. T_Add and T_Edit enter a mode, and T_Save or T_Cancel leave it. Saves and deletes
' go through p_ada's generated commands, and then the in-memory table is accepted.
Imports System.Data.SQLite
Imports Db.Sqlite3

Public Class Main_Company_Class
    ''' <summary>
    ''' Fixed root whose Value is empty, so top-level categories get their parent code and d_parid
    ''' from it.
    ''' </summary>
    Private p_root As MyCtl.W_TreeNode
    ''' <summary>
    ''' Its insert, update and delete commands come from the command builder attached in the
    ''' constructor.
    ''' </summary>
    Private p_ada As SQLiteDataAdapter
    Private p_ds As DataSet
    Private _action As Integer
    ''' <summary>
    ''' Length of one level's code segment in d_no.
    ''' </summary>
    Private p_nolen As Integer
    ''' <summary>
    ''' Deepest tree level a category may occupy, counting the root as level 0.
    ''' </summary>
    Private p_lever As Integer
    ''' <summary>
    ''' When True, tree text is prefixed with the node's own code segment in brackets.
    ''' </summary>
    Private p_tvnIsShowNo As Boolean

    Public Sub New()
        InitializeComponent()
        P_wname = Me.Name
        p_tvnIsShowNo = False
        p_lever = 5
        p_nolen = 4

        '初始化treeview对象
        p_root = New MyCtl.W_TreeNode
        p_root.Text = "所有类别"
        p_root.Value = ""
        Trv_main.Nodes.Add(p_root)
        Trv_main.SelectedNode = p_root
        p_root.Expand()

        ' The command builder derives Update's commands from this select; the rows themselves are
        ' loaded by BindData.
        p_ada = New SQLiteDataAdapter("select * from main_company_class", CPubSys.MyDB.P_conn)
        Dim SQLiteCommandBuilder1 As SQLiteCommandBuilder = New SQLiteCommandBuilder(p_ada)
        BindData()
        BindData_Trv()
        Action = 2
    End Sub

    Private Property P_name() As String
        Get
            ' A typed backslash becomes a full-width one, so a name can't add segments to the
            ' backslash-separated d_allname paths that SetSubDirectory splits.
            Return Txt_name.Text.Replace("\", "＼")
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property

    Private Sub BindData()
        Dim sql As String = "select * from main_company_class order by d_parid,d_sort"
        p_ds = Nothing
        ' Rows come back ordered by parent and then sort value, the order the tree is built in.
        p_ds = CPubSys.MyDB.GetDataset(sql, "main_company_class", p_ds)
    End Sub

    Private Sub BindData_Trv()
        ' Clearing first keeps a rebuild from duplicating nodes under the root.
        p_root.Nodes.Clear()
        CPubSys.MyDB.BindTvn(p_root, p_ds.Tables(0).DefaultView, "d_name", "d_no", "d_parid", "d_sort", p_nolen, p_tvnIsShowNo)
    End Sub

    Private Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' The tree is disabled in modes 0 and 1 so the selected node, which T_Save reads,
            ' can't change mid-edit; the code stays read-only in mode 1 because descendants' d_no
            ' values start with it.
            Select Case value
                Case 0
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False

                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Texit.Enabled = False

                    Txt_no.ReadOnly = False
                    Txt_name.ReadOnly = False
                    Num_sort.ReadOnly = False

                    Trv_main.Enabled = False
                Case 1
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False

                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Texit.Enabled = False

                    Txt_no.ReadOnly = True
                    Txt_name.ReadOnly = False
                    Num_sort.ReadOnly = False

                    Trv_main.Enabled = False
                Case 2
                    Tadd.Enabled = True
                    Tedit.Enabled = True
                    Tdel.Enabled = True

                    Tsave.Enabled = False
                    Tcancel.Enabled = False
                    Texit.Enabled = True

                    Txt_no.ReadOnly = True
                    Txt_name.ReadOnly = True
                    Num_sort.ReadOnly = True

                    Trv_main.Enabled = True
            End Select
            _action = value
            SetQx()
        End Set
    End Property

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.Tsave.Visible = True
        Me.Tcancel.Visible = True
        W_ToolStripSeparator2.Visible = True
        Me.Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' The child lands one level below the selection, so with p_lever 5 a node at level 4 may
        ' get a child but one at level 5 may not.
        If Trv_main.SelectedNode.Level >= p_lever Then
            MessageBox.Show("目录层次最多只能" & p_lever & "级，不允许添加！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim  W_TreeNode1 As New MyCtl.W_TreeNode
        Trv_main.SelectedNode.Nodes.Add(W_TreeNode1)
        Trv_main.SelectedNode = W_TreeNode1
        ' The code segment is the first from the new node's position among its siblings up that no
        ' sibling has, so a code left free by an earlier sibling's delete is passed over. For
        ' example, a third child next to "0001" and "0002" gets "0003".
        Dim i As Integer = W_TreeNode1.Index
        Do While W_TreeNode1.Parent.Nodes.Cast(Of MyCtl.W_TreeNode).Any(Function(n) n.Value.EndsWith(Format(i, "0000")))
            i += 1
        Loop
        ' The proposed code is only a default; mode 0 leaves Txt_no editable.
        Txt_no.Text = Format(i, "0000")
        Action = 0
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1
    End Sub

    Protected Overrides Sub T_Cancel()
        MyBase.T_Cancel()
        ' In add mode the placeholder node exists only in the tree, so it is removed and its
        ' parent reselected.
        If _action = 0 Then
            Dim mynode As MyCtl.W_TreeNode = Trv_main.SelectedNode
            Trv_main.SelectedNode = mynode.Parent
            Trv_main.SelectedNode.Nodes.Remove(mynode)
            p_ds.Tables(0).AcceptChanges()
        End If
        Action = 2
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        
        ErrPro.Clear()
        If Txt_no.Text.Trim = "" Then
            ErrPro.SetError(Txt_no, "请输入编号！")
            Txt_no.Focus()
        ElseIf Txt_no.Text.Length <> 4 Then
            ErrPro.SetError(Txt_no, "编号必须输入四位！")
            Txt_no.Focus()
        ElseIf P_name.Trim = "" Then
            ErrPro.SetError(Txt_name, "请输入名称！")
            Txt_name.Focus()
        ElseIf _action = 0 Then
            Dim myr As DataRow
            myr = p_ds.Tables(0).NewRow
            ' The selected node is the placeholder added by T_Add, so its parent supplies the
            ' parent code.
            myr!d_parid = CType(Trv_main.SelectedNode.Parent, MyCtl.W_TreeNode).Value
            '新加载的是末级目录，由父类的编号加上编号组成
            myr!d_no = CType(Trv_main.SelectedNode.Parent, MyCtl.W_TreeNode).Value & Txt_no.Text
            myr!d_name = P_name
            ' The placeholder has no text, so FullPath ends with a separator, and Substring(5)
            ' drops the root's four-character text plus one separator. For example, "所有类别\甲\"
            ' becomes "甲\", and adding the name 乙 gives "甲\乙".
            myr!d_allname = Trv_main.SelectedNode.FullPath.Substring(5) & myr!d_name
            ' The node's tree level is stored as the depth, so top-level categories get 1.
            myr!d_deep = Trv_main.SelectedNode.Level
            myr!d_sort = Num_sort.Value
            
            p_ds.Tables(0).Rows.Add(myr)
            Try
                Dim ds_changes As DataTable
                ds_changes = p_ds.Tables(0).GetChanges()
                p_ada.Update(ds_changes)
                p_ds.Tables(0).AcceptChanges()
                Dim mynode As MyCtl.W_TreeNode = Trv_main.SelectedNode
                ' The bracketed code is the last p_nolen characters of d_no, the node's own
                ' segment.
                mynode.Text = IIf(p_tvnIsShowNo, "[" & myr("d_no").ToString.Substring(myr("d_no").ToString.Length - p_nolen) & "]", "") & myr("d_name")
                mynode.Value = myr!d_no
                mynode.Tag = myr!d_sort
                ' Reloading and rebuilding puts the new node at its sorted position under d_parid
                ' and d_sort; the rebuilt node is selected.
                BindData()
                BindData_Trv()
                Trv_main.SelectedNode = p_root.Nodes.Find(myr!d_no, True)(0)
                Action = 2
            Catch ex As Exception
                MessageBox.Show(CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' After a failed update, RejectChanges drops the added row, and the placeholder
                ' node stays selected in add mode for another try.
                p_ds.Tables(0).RejectChanges()
            End Try
        ElseIf _action = 1 Then
            '更改
            p_ds.Tables(0).DefaultView.RowFilter = "d_no='" & CType(Trv_main.SelectedNode, MyCtl.W_TreeNode).Value & "'"
            If p_ds.Tables(0).DefaultView.Count > 0 Then
                Dim myr As DataRow = p_ds.Tables(0).DefaultView.Item(0).Row
                myr!d_name = P_name
                ' The path is cut after its last separator, which keeps the parents' part, and
                ' then the root prefix is dropped before the new name is appended.
                myr!d_allname = Trv_main.SelectedNode.FullPath.Substring(0, Trv_main.SelectedNode.FullPath.LastIndexOf("\") + 1).Substring(5) & myr!d_name
                myr!d_deep = Trv_main.SelectedNode.Level
                myr!d_sort = Num_sort.Value
                Try
                    Dim ds_changes As DataTable
                    ds_changes = p_ds.Tables(0).GetChanges()
                    p_ada.Update(ds_changes)
                    p_ds.Tables(0).AcceptChanges()
                    '设置下级节点的allname
                    SetSubDirectory(CType(Trv_main.SelectedNode, MyCtl.W_TreeNode).Value, myr!d_name, Trv_main.SelectedNode.Level)

                    ' Only the data is reloaded; the tree is not rebuilt, so the edited node's own
                    ' text, value and sort tag are set by hand.
                    BindData()

                    '返回节点进行更改
                    Dim mynode As MyCtl.W_TreeNode = Trv_main.SelectedNode
                    mynode.Text = myr!d_name
                    mynode.Value = myr!d_no
                    mynode.Tag = myr!d_sort
                    Action = 2
                Catch ex As Exception
                    MessageBox.Show(CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    p_ds.Tables(0).RejectChanges()
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces the segment at position deep-1 of each descendant's d_allname with name. For a
    ''' renamed level-2 node, "A\B\C" becomes "A\B2\C" because paths start at level 1. Each row is
    ''' updated with its own statement, so an error partway leaves the earlier rows changed and is
    ''' rethrown to T_Save's handler.
    ''' </summary>
    Private Sub SetSubDirectory(ByVal no As String, ByVal name As String, ByVal deep As Integer)
        Try
            Dim allname As String
            Dim k As Integer = 0
            ' Descendants at every depth share the code as a prefix, so the LIKE pattern finds
            ' them all, and the inequality leaves out the node itself.
            Dim view As DataView = CPubSys.MyDB.GetDataset("select * from main_company_class where d_no like @no || '%' and d_no<>@no", "", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no)}).Tables(0).DefaultView()
            While k <= view.Count - 1
                Dim rowview As DataRowView = view(k)
                allname = CType(rowview("d_allname"), String)
                Dim sts() As String = allname.Split("\")
                sts(deep - 1) = name
                Dim new_allname As String = String.Join("\", sts)
                CPubSys.MyDB.ExecData("update main_company_class set d_allname=@allname where d_no=@no", New SQLiteParameter() {New SQLiteParameter("@allname", new_allname), New SQLiteParameter("@no", rowview("d_no"))})
                k += 1
            End While
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim mynode As MyCtl.W_TreeNode = Trv_main.SelectedNode
        ' The root has no row and can't be deleted.
        If mynode.Level = 0 Then Exit Sub
        Dim ds_changes As DataTable
        Dim view As DataView
        '判断子集是否为空
        If mynode.Nodes.Count > 0 Then
            MessageBox.Show("删除的类别中有子类别，不允许删除！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("确定要删除分类【" & mynode.Text & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            view = p_ds.Tables(0).DefaultView
            view.RowFilter = "d_no='" & mynode.Value & "'"
            ' The node is removed from the tree only after its row has been written to the
            ' database.
            If view.Count = 1 Then
                view.Delete(0)
                Try
                    ds_changes = p_ds.Tables(0).GetChanges()
                    p_ada.Update(ds_changes)
                    p_ds.Tables(0).AcceptChanges()
                    Trv_main.SelectedNode = mynode.Parent
                    mynode.Remove()
                Catch ex As Exception
                    MessageBox.Show(CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    p_ds.Tables(0).RejectChanges()
                End Try
            End If
        End If
    End Sub

    Private Sub Trv_main_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Trv_main.AfterSelect
        
        Dim noder As MyCtl.W_TreeNode = Trv_main.SelectedNode
        ' The root has no row, so its fields are blanked.
        If noder.Level = 0 Then
            
            Txt_no.Text = ""
            P_name = ""
            Num_sort.Value = 0
        Else
            If noder.Value.Length >= p_nolen Then
                ' The shown code is the last four characters of Value, the node's own segment.
                Txt_no.Text = noder.Value.Substring(noder.Value.Length - 4)
            End If
            
            P_name = noder.Text
            ' Tag holds the node's d_sort value, as T_Save sets it.
            Num_sort.Value = noder.Tag
        End If
    End Sub
End Class
