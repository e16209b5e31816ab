' Maintains a tree of product categories stored in the SQLite table Main_pro_class. Each
' category's d_no is its parent's d_no followed by a four-digit code. The constructor loads the
' table into p_ds and builds the tree under a fixed root whose Value is empty. T_Add inserts a
' blank placeholder node, T_Save writes it, or an edited node, through p_ada, and T_Cancel drops
' the placeholder. The Action property switches the toolbar and input boxes between add, edit and
' browse states. It also locks the tree while a node is pending, so SelectedNode stays on that
' node until save or cancel.
Imports CDBC
Imports MyCtl
Imports Db.Sqlite3.CPubSys
Imports Db.Sqlite3
Public Class Main_Product_Class2
    ''' <summary>
    ''' Root with an empty Value, so top-level categories get d_parid "" and a d_no that is just
    ''' their own code.
    ''' </summary>
    Dim p_root As W_TreeNode
    ''' <summary>
    ''' Every insert, update and delete made in this form is written back through this adapter's
    ''' Update.
    ''' </summary>
    Dim p_ada As SQLite.SQLiteDataAdapter '树形控件数据适配器
    Dim p_ds As DataSet '树形控件数据集
    Dim _action As Integer '动作 0：新增 1：编辑 2：其它
    ''' <summary>
    ''' Digits per level in d_no; also how many trailing characters of d_no are shown as a node's
    ''' code.
    ''' </summary>
    Dim p_nolen As Integer '编号长度
    ''' <summary>
    ''' With the root at Level 0 and this set to 5, a Level 4 node may still get a child, while a
    ''' Level 5 node is refused.
    ''' </summary>
    Dim p_lever As Integer   '层次
    Dim p_tvnIsShowNo As Boolean '节点是否显示编号

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = Me.Name
        p_tvnIsShowNo = False   '节点编号默认显示为否
        p_lever = 5
        p_nolen = 4
        p_root = New W_TreeNode
        p_root.Text = "所有类别"
        p_root.Value = ""
        ' The root is added before BindData_Trv, which clears and refills only its children.
        Trv_main.Nodes.Add(p_root)
        Trv_main.SelectedNode = p_root
        p_root.Expand()
        '树形控件数据构造
        p_ada = New SQLite.SQLiteDataAdapter("select * from Main_pro_class", MyDB.P_conn)
        ' The builder attaches to p_ada and supplies the insert, update and delete commands that
        ' Update needs; the local itself is not used again.
        Dim ada As New SQLite.SQLiteCommandBuilder(p_ada)
        ' p_ds must be loaded before the tree is built from it.
        BindData()
        BindData_Trv()
        Action = 2

    End Sub
    Private Property P_name() As String
        Get
            ' A typed backslash becomes a full-width one, because "\" separates the levels in
            ' FullPath and in d_allname, and SetSubDirectory splits on it.
            Return Txt_name.Text.Replace("\", "＼")
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property
    '数据绑定
    Private Sub BindData()
        Dim strSql As String
        strSql = "select * from Main_pro_class order by d_parid,d_sort"
        p_ds = Nothing
        p_ds = MyDB.GetDataset(strSql, "Main_pro_class", p_ds)
    End Sub

    Private Sub BindData_Trv()
        p_root.Nodes.Clear()
        MyDB.BindTvn(p_root, p_ds.Tables(0).DefaultView, _
                    "d_name", "d_no", "d_parid", "d_sort", p_nolen, p_tvnIsShowNo)
    End Sub

    Private Property Action() As Integer
        Get

            Return _action
        End Get
        Set(ByVal value As Integer)
            Select Case value
                Case 0 '新增状态
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Texit.Enabled = False
                    ' The code stays editable only while adding, since an existing code is part of
                    ' d_no for the node and for every descendant.
                    Txt_no.ReadOnly = False
                    Txt_name.ReadOnly = False
                    Num_sort.ReadOnly = False
                    ' Locking the tree keeps SelectedNode on the node that T_Save or T_Cancel will
                    ' act on.
                    Trv_main.Enabled = False

                Case 1 '编辑状态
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
                Case 2 '其它状态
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
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator2.Visible = True
        Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        If Trv_main.SelectedNode.Level >= p_lever Then
            Dim s As String = "目录层次最多只能" & p_lever & "级，不允许添加！"
            MessageBox.Show(s, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim new_tn As New W_TreeNode

        Trv_main.SelectedNode.Nodes.Add(new_tn)
        ' Selecting the placeholder raises AfterSelect, which reloads the boxes from it; the
        ' default code is written afterwards so that it is what Txt_no keeps.
        Trv_main.SelectedNode = new_tn

        ' The default code is the first from the count of siblings up that no sibling has, so a
        ' code left free by an earlier sibling's delete is passed over. With existing children
        ' "0001" and "0002" the new one gets "0003".
        Dim i As Integer = new_tn.Index
        Do While new_tn.Parent.Nodes.Cast(Of W_TreeNode).Any(Function(n) n.Value.EndsWith(Format(i, "0000")))
            i += 1
        Loop
        Txt_no.Text = Format(i, "0000")
        Action = 0
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1
    End Sub

    Protected Overrides Sub T_Cancel()
        MyBase.T_Cancel()
        ' Only the add state has a placeholder node to drop; its parent is selected first so the
        ' selection does not sit on the removed node.
        If _action = 0 Then
            Dim obj As W_TreeNode
            obj = Trv_main.SelectedNode
            Trv_main.SelectedNode = obj.Parent
            Trv_main.SelectedNode.Nodes.Remove(obj)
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
            Exit Sub
        ElseIf Not (Txt_no.Text.Length = 4) Then
            ErrPro.SetError(Txt_no, "编号必须输入四位！")
            Txt_no.Focus()
            Exit Sub
        ElseIf P_name.Trim = "" Then
            ErrPro.SetError(Txt_name, "请输入名称！")
            Txt_name.Focus()
            Exit Sub
        End If
        '-----------------------------------------------------
        Dim dr As DataRow
        If _action = 0 Then
            dr = p_ds.Tables(0).NewRow

            dr("d_parid") = CType(Trv_main.SelectedNode.Parent, W_TreeNode).Value
            ' Parent "0001" with code "0003" gives "00010003"; under the root the parent Value is
            ' "", so the result is just "0003".
            dr("d_no") = CType(Trv_main.SelectedNode.Parent, W_TreeNode).Value + Txt_no.Text
            dr("d_name") = P_name
            ' The placeholder has no text yet, so FullPath ends in a separator. "所有类别\Food\" loses
            ' the root label and its separator, which leaves "Food\", and appending the name gives
            ' "Food\Fruit".
            dr("d_allname") = Trv_main.SelectedNode.FullPath.Substring(5) & dr("d_name")
            ' A top-level category is stored with depth 1, since the root is Level 0.
            dr("d_deep") = Trv_main.SelectedNode.Level
            dr("d_sort") = Num_sort.Value

            p_ds.Tables(0).Rows.Add(dr)
            'Update database
            Try
                ' Only the pending row is sent. If the write fails, RejectChanges drops the row
                ' again, and the placeholder and add state remain so the user can retry or cancel.
                Dim dt As DataTable = p_ds.Tables(0).GetChanges
                p_ada.Update(dt)
                p_ds.Tables(0).AcceptChanges()
                '改变当前节点名称
                Dim cnode As W_TreeNode = CType(Trv_main.SelectedNode, W_TreeNode)
                ' With codes shown, the last p_nolen characters of d_no become a prefix such as
                ' "[0003]".
                cnode.Text = IIf(p_tvnIsShowNo, "[" & dr("d_no").ToString.Substring(dr("d_no").ToString.Length - p_nolen) & "]", "") & dr("d_name")
                cnode.Value = dr("d_no")
                cnode.Tag = dr("d_sort")
                ' Both the data and the tree are reloaded so the new node takes its place by
                ' d_sort; the rebuilt node is selected.
                BindData()
                BindData_Trv()
                ' Find matches node keys at every depth, and the first match is selected.
                Trv_main.SelectedNode = p_root.Nodes.Find(dr("d_no"), True)(0)
                Action = 2
            Catch ex As Exception
                MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                p_ds.Tables(0).RejectChanges()
            End Try
        ElseIf _action = 1 Then
            p_ds.Tables(0).DefaultView.RowFilter = "d_no='" & CType(Trv_main.SelectedNode, W_TreeNode).Value & "'"
            If p_ds.Tables(0).DefaultView.Count > 0 Then
                dr = p_ds.Tables(0).DefaultView(0).Row

                dr("d_name") = P_name
                ' Keeps FullPath up to its last separator: "所有类别\Food\Fruit" becomes "Food\" once
                ' the root label is cut, and the new name is then appended.
                dr("d_allname") = Trv_main.SelectedNode.FullPath.Substring(0, Trv_main.SelectedNode.FullPath.LastIndexOf("\") + 1).Substring(5) & dr("d_name")
                dr("d_deep") = Trv_main.SelectedNode.Level
                dr("d_sort") = Num_sort.Value

                dr.EndEdit()
                Try
                    Dim dt As DataTable = p_ds.Tables(0).GetChanges
                    p_ada.Update(dt)
                    p_ds.Tables(0).AcceptChanges()
                    ' Descendants are written straight to the database, once the edited row is saved.
                    SetSubDirectory(CType(Trv_main.SelectedNode, W_TreeNode).Value, dr("d_name"), Trv_main.SelectedNode.Level)
                    '改变当前节点名称
                    Dim cnode As W_TreeNode = CType(Trv_main.SelectedNode, W_TreeNode)
                    ' Only p_ds is reloaded; the tree is not rebuilt, so the edited node is
                    ' updated in place.
                    BindData()
                    cnode.Text = dr("d_name")
                    cnode.Value = dr("d_no")
                    cnode.Tag = dr("d_sort")
                    Trv_main.SelectedNode = cnode
                    Action = 2
                Catch ex As Exception
                    MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    p_ds.Tables(0).RejectChanges()
                End Try
            End If
        End If
    End Sub
    '修改名称时，修改其子目录的名称
    Private Sub SetSubDirectory(ByVal no As String, ByVal name As String, ByVal deep As Integer)
        Try
            Dim i As Integer = 0
            Dim str As String
            ' The LIKE prefix match, minus the code itself, selects descendants at every depth,
            ' because each child's d_no begins with its parent's d_no.
            Dim dv As DataView = MyDB.GetDataset("select * from Main_pro_class where d_no like @no || '%' and d_no<>@no", "", Nothing, New SQLite.SQLiteParameter() {New SQLite.SQLiteParameter("@no", no)}).Tables(0).DefaultView
            Dim tdr() As String
            Dim allname As String
            While i <= dv.Count - 1
                With dv(i)
                    allname = .Item("d_allname") '局部变量
                    tdr = allname.Split("\"c)
                    ' Index deep - 1 holds the edited node's name. For a Level 2 node renamed
                    ' "Fresh", "Food\Fruit\Apple" becomes "Food\Fresh\Apple".
                    tdr(deep - 1) = name
                    allname = String.Join("\", tdr)
                    str = "update main_pro_class set d_allname=@allname where d_no=@no"
                    ' Each descendant gets its own statement, bypassing p_ds and p_ada.
                    MyDB.ExecData(str, New SQLite.SQLiteParameter() {New SQLite.SQLiteParameter("@allname", allname), New SQLite.SQLiteParameter("@no", .Item("d_no"))})
                    i += 1
                End With
            End While
        Catch ex As Exception
            ' The error goes on to the Catch in T_Save, which shows it.
            Throw ex
        End Try
    End Sub
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim cnode As W_TreeNode
        cnode = Trv_main.SelectedNode
        If cnode.Level = 0 Then Return
        ' Only nodes without child nodes can be deleted.
        If cnode.Nodes.Count > 0 Then
            MessageBox.Show("删除的类别中有子类别，不允许删除！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf MessageBox.Show("确定要删除分类【" & cnode.Text & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim DBVIEW As DataView
            DBVIEW = p_ds.Tables(0).DefaultView
            DBVIEW.RowFilter = "d_no='" & cnode.Value & "'"
            If DBVIEW.Count = 1 Then
                ' The row is marked deleted here; Update performs the delete, and RejectChanges
                ' restores the row if the delete fails.
                DBVIEW.Delete(0)
                Try
                    Dim dt As DataTable = p_ds.Tables(0).GetChanges
                    p_ada.Update(dt)
                    p_ds.Tables(0).AcceptChanges()
                    ' The node leaves the tree only after the database delete succeeds.
                    Trv_main.SelectedNode = cnode.Parent
                    cnode.Remove()
                Catch ex As Exception
                    MessageBox.Show(ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    p_ds.Tables(0).RejectChanges()
                End Try
            End If
        End If
    End Sub

    Private Sub Trv_main_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Trv_main.AfterSelect
        Dim tn As W_TreeNode
        tn = Trv_main.SelectedNode
        If tn.Level = 0 Then
            Txt_no.Text = ""
            P_name = ""
            Num_sort.Value = 0
            Exit Sub
        End If

        ' Shows the node's own code, for example "0003" from "00010003".
        If tn.Value.Length >= p_nolen Then Txt_no.Text = tn.Value.Substring(tn.Value.Length - 4)
        P_name = tn.Text
        ' Tag holds the node's d_sort.
        Num_sort.Value = tn.Tag


    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frm As New Main_jf_rule
        P_funDb.MdiOpenWin(frm, Me.MdiParent)
    End Sub
End Class
