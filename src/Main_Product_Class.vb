' Maintains a tree of product categories stored in the table Main_pro_class, where each row's d_no
' is its parent's code followed by a four-digit segment, and d_parid holds the parent's code. The
' constructor loads the rows into a DataView, builds the tree from that view under a fixed root
' node and starts in browse mode. The toolbar overrides switch the Action mode. Add places a blank
' child node, save writes the new or edited row through the adapter and reloads the view, cancel
' discards the pending node and rebuilds the tree, and delete removes a node that has no children.
' Selecting a node copies its code segment, name and sort value into the edit fields.
Imports Db.Sqlite3
Imports System.Data.SQLite
Public Class Main_Product_Class

    ''' <summary>
    ''' Root node above all categories; its Value is empty, so a category saved directly under it
    ''' gets an empty d_parid and no code prefix.
    ''' </summary>
    Private p_root As MyCtl.W_TreeNode
    Private p_ada As SQLiteDataAdapter
    Private _dv As DataView
    Private _action As Integer
    ''' <summary>
    ''' Length of one code segment; the display prefix takes this many trailing characters of a
    ''' node's code.
    ''' </summary>
    Private p_nolen As Integer
    ''' <summary>
    ''' Deepest level allowed for a new node: the root is level 0, so adding under a node at level 5
    ''' or deeper is refused.
    ''' </summary>
    Private p_lever As Integer
    Private p_tvnIsShowNo As Boolean
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        P_wname = Me.Name
        '目录设置
        p_tvnIsShowNo = False
        p_lever = 5
        p_nolen = 4
        '目录根节点
        p_root = New MyCtl.W_TreeNode
        p_root.Text = "所有类别"
        p_root.Value = ""
        Trv_main.Nodes.Add(p_root)
        Trv_main.SelectedNode = p_root
        p_root.Expand()

        '数据源
        p_ada = New SQLiteDataAdapter("select * from Main_pro_class", MyDB.P_conn)
        Dim com As New SQLiteCommandBuilder(p_ada)


        BindData()
        BindData_Trv()
        Action = 2

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Private Sub BindData()
        Dim sql As String = "select * from Main_pro_class order by d_parid,d_sort"
        ' Each call replaces _dv with a freshly loaded view, which also drops any RowFilter left
        ' on the previous one.
        _dv = MyDB.GetDataset(sql).Tables(0).DefaultView
    End Sub
    Private Sub BindData_Trv()
        ' Clearing first keeps a rebuild from adding the same categories twice.
        p_root.Nodes.Clear()
        MyDB.BindTvn(p_root, _dv, "d_name", "d_no", "d_parid", "d_sort", p_nolen, p_tvnIsShowNo)
    End Sub
    ''' <summary>
    ''' Depth-first search that returns the first node whose Value equals the code, or Nothing;
    ''' searching from p_root with an empty code returns the root itself.
    ''' </summary>
    Private Function FindNode(ByVal tn As MyCtl.W_TreeNode, ByVal value As String) As MyCtl.W_TreeNode
        If tn.Value = value Then Return tn
        For Each child As MyCtl.W_TreeNode In tn.Nodes
            Dim found As MyCtl.W_TreeNode = FindNode(child, value)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

#Region "属性"
    Private Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            Select Case value
                Case 0 '添加状态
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
                Case 1 '修改状态
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Texit.Enabled = False
                    ' The code stays read-only while editing because save finds the row by the
                    ' node's existing d_no.
                    Txt_no.ReadOnly = True
                    Txt_name.ReadOnly = False
                    Num_sort.ReadOnly = False
                    Trv_main.Enabled = False
                Case 2 '浏览状态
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
#End Region

#Region "工具栏事件"
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator2.Visible = True
        Texit.Visible = True
    End Sub
    '添加按钮
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        If Trv_main.SelectedNode.Level >= p_lever Then
            MessageBox.Show("目录层次最多只能" & p_lever & "级，不允许添加！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim new_node As New MyCtl.W_TreeNode
        Trv_main.SelectedNode.Nodes.Add(new_node)
        Trv_main.SelectedNode = new_node
        ' Proposes the new child's index as the segment, e.g. index 2 gives "0002"; the index is
        ' zero-based, so the first child proposes "0000", and the user may overwrite it.
        Txt_no.Text = Format(new_node.Index, "0000")

        Action = 0
    End Sub

    '修改按钮
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1


    End Sub

    '取消按钮
    Protected Overrides Sub T_Cancel()
        MyBase.T_Cancel()
        If _action = 0 Then
            Dim sle_node As MyCtl.W_TreeNode = Trv_main.SelectedNode
            ' The parent's code is read before the rebuild, because rebuilding replaces every node
            ' object and the old parent reference would no longer be in the tree.
            Dim par_value As String = CType(sle_node.Parent, MyCtl.W_TreeNode).Value
            ' The placeholder node has no row, so rebuilding from the view removes it;
            ' RejectChanges first discards any unsaved change left in the table.
            _dv.Table.RejectChanges()
            BindData_Trv()

            Dim par_node As MyCtl.W_TreeNode = FindNode(p_root, par_value)
            If par_node Is Nothing Then par_node = p_root
            Trv_main.SelectedNode = par_node
        End If
        Action = 2

    End Sub
    '保存按钮
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        ErrPro.Clear()
        If Txt_no.Text.Trim = "" Then
            ErrPro.SetError(Txt_no, "请输入编号！")
            Txt_no.Focus()
            Exit Sub
        End If
        ' The length is checked without trimming, so exactly four characters are required, spaces
        ' included.
        If Txt_no.Text.Length <> 4 Then
            ErrPro.SetError(Txt_no, "编号必须输入四位！")
            Txt_no.Focus()
            Exit Sub
        End If
        If Txt_name.Text.Trim = "" Then
            ErrPro.SetError(Txt_name, "请输入名称！")
            Txt_name.Focus()
            Exit Sub
        End If

        If _action = 0 Then
            Dim newrow As DataRowView
            newrow = _dv.AddNew
            newrow("d_parid") = CType(Trv_main.SelectedNode.Parent, MyCtl.W_TreeNode).Value
            ' The full code joins the parent code and the segment, e.g. parent "0001" plus "0003"
            ' gives "00010003".
            newrow("d_no") = CType(Trv_main.SelectedNode.Parent, MyCtl.W_TreeNode).Value & Txt_no.Text
            newrow("d_name") = Txt_name.Text
            ' The still-unnamed node's FullPath ends in a separator, e.g. "所有类别\A\"; dropping five
            ' characters (the four-character root text and its separator) leaves "A\", and the
            ' name is appended to that.
            newrow("d_allname") = Trv_main.SelectedNode.FullPath.Substring(5) & newrow("d_name")
            newrow("d_deep") = Trv_main.SelectedNode.Level
            newrow("d_sort") = Num_sort.Value
            ' EndEdit commits the AddNew row to the table so that GetChanges includes it.
            newrow.EndEdit()
            Try
                ' GetChanges returns only pending rows; Nothing means there is nothing to send.
                Dim dt As DataTable = _dv.Table.GetChanges
                If Not dt Is Nothing Then
                    p_ada.Update(dt)
                    _dv.Table.AcceptChanges()
                    Dim tn As MyCtl.W_TreeNode = Trv_main.SelectedNode
                    ' When p_tvnIsShowNo is True, the last p_nolen characters of the code are
                    ' shown in brackets before the name, e.g. "[0003]Juice"; here it is False, so
                    ' only the name is shown.
                    tn.Text = IIf(p_tvnIsShowNo, "[" & newrow("d_no").ToString.Substring(newrow("d_no").ToString.Length - p_nolen) & "]", "") & newrow("d_name")
                    tn.Value = newrow("d_no")
                    tn.Tag = newrow("d_sort")
                    ' The view is reloaded to match the database, but the tree is not rebuilt,
                    ' since the node was already updated in place.
                    BindData()
                    Action = 2


                End If

            Catch ex As Exception
                ' On failure the pending change is dropped and Action is left unchanged, so the
                ' form stays in the same mode for a retry.
                _dv.Table.RejectChanges()
                MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf _action = 1 Then
            ' The filter narrows the view to the selected node's row by its full code; the
            ' BindData call after a successful update replaces the view and so clears the filter.
            _dv.RowFilter = "d_no='" & CType(Trv_main.SelectedNode, MyCtl.W_TreeNode).Value & "'"
            If _dv.Count > 0 Then
                Dim newrow As DataRowView = _dv(0)
                newrow("d_name") = Txt_name.Text
                newrow("d_deep") = Trv_main.SelectedNode.Level
                newrow("d_sort") = Num_sort.Value
                Try
                    Dim dt As DataTable = _dv.Table.GetChanges
                    If Not dt Is Nothing Then
                        p_ada.Update(dt)
                        _dv.Table.AcceptChanges()
                        Dim tn As MyCtl.W_TreeNode = Trv_main.SelectedNode
                        ' Unlike the add path, the node text is set to the plain name with no code
                        ' prefix.
                        tn.Text = newrow("d_name")
                        tn.Value = newrow("d_no")
                        tn.Tag = newrow("d_sort")
                        BindData()
                        Action = 2

                    End If

                Catch ex As Exception
                    _dv.Table.RejectChanges()
                    MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try


            End If


        End If

    End Sub

    '删除按钮
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim sle_node As MyCtl.W_TreeNode = Trv_main.SelectedNode
        ' The root has no row and cannot be deleted.
        If sle_node.Level = 0 Then
            Exit Sub
        End If
        If sle_node.Nodes.Count > 0 Then
            MessageBox.Show("删除的类别中有子类别，不允许删除！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        If MessageBox.Show("确定要删除分类【" & sle_node.Text & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            _dv.RowFilter = "d_no='" & sle_node.Value & "'"
            If _dv.Count = 1 Then
                ' The row is only marked Deleted here; the node is removed from the tree after the
                ' database delete succeeds.
                _dv.Delete(0)
                Try
                    Dim dt As DataTable = _dv.Table.GetChanges
                    If Not dt Is Nothing Then
                        p_ada.Update(dt)
                        _dv.Table.AcceptChanges()
                        sle_node.Remove()
                    End If

                Catch ex As Exception
                    _dv.Table.RejectChanges()
                    MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            ' The filter is cleared for every confirmed delete so that later uses of the view see
            ' all rows.
            _dv.RowFilter = ""


        End If

    End Sub
#End Region
    Private Sub Trv_main_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Trv_main.AfterSelect
        Dim tn As MyCtl.W_TreeNode = Trv_main.SelectedNode
        If tn.Level = 0 Then
            Txt_no.Text = ""
            Txt_name.Text = ""
            Num_sort.Value = 0
            Return
        End If
        ' The segment shown is the last four characters of the full code; a shorter code leaves
        ' the previous text in place.
        If tn.Value.Length >= p_nolen Then
            Txt_no.Text = tn.Value.Substring(tn.Value.Length - 4)
        End If
        Txt_name.Text = tn.Text

        ' Tag holds d_sort as set on save and must convert to the numeric control's value.
        Num_sort.Value = tn.Tag


    End Sub
End Class
