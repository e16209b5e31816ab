' Lists expense-out orders in a grid and routes the toolbar actions to them. The constructor seeds
' a date-range search. ReturnSearch turns the search rows into a SQL condition, and BindData
' reloads the list, appends a totals row and rebinds it through BindRecordList. Add, edit, copy
' and look open a cw_out_docu form that shares _dv and _mybind and calls back into BindData,
' Order_Delete and Order_Post. Delete and approve act on the p_no of the grid's current row and
' then reload the list.
Imports Db.Sqlite3
Imports System.Data.SQLite


Public Class cw_out_main

    
#Region "私有变量"
    ''' <summary>
    ''' _dv is the view currently bound to the grid; _searchdv holds the condition rows that the
    ''' search form edits and ReturnSearch converts.
    ''' </summary>
    Private _dv, _searchdv As DataView
    Private _searchStr As String
    ''' <summary>
    ''' Recreated each time _dv is replaced, so its Position is the row handed to the document form.
    ''' </summary>
    Private _mybind As BindingManagerBase  '数据源绑定管理器
#End Region

    '主控体构造方法
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        '设置表头和可用性
        p_ordertype = "a15d8790-6643-4d86-bad6-d746d9cadb08"
        ' Serves both as the SQL source in BindData and as the header key in BindHeader.
        P_formattable = "V_cw_out_main"
        Me.BindHeader()

        _searchdv = CPubSys.MyDB.IniSearchDv("V_Search_Cw_Order")
        'd_no 为特殊约定名 表示单据 
        _searchdv.RowFilter = "d_no='date(p_date,''localtime'')'"
        '设置默认日期
        If _searchdv.Count = 1 Then
            With _searchdv.Item(0)
                .Item("d_operator") = ">="
                .Item("d_value") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                ' The copy still matches the row filter, so it appears as Item(1) of the filtered
                ' view, which the next block turns into the "<=" end date.
                _searchdv.Table.Rows.Add(.Row.ItemArray)
            End With
            With _searchdv.Item(1)
                .Item("d_operator") = "<="
                .Item("d_value") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcend, P_DateFormat)
            End With
        End If
        ' Clearing the filter lets GetSearchStr see every condition row, not just the date rows.
        _searchdv.RowFilter = ""
        Me.ReturnSearch(_searchdv)
    End Sub

#Region "事件定义"
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Event Evg_GetDv As DeleGetDv
#End Region

#Region "私有方法"

    Private Sub BindData()
        Try
            ' "where 1=1" lets _searchStr be appended as is, because ReturnSearch gives any
            ' non-empty condition a leading " and ".
            Dim sqlstr As String = "select p_no as p_noo,* from " + P_formattable + " where 1=1" + _searchStr + vbCrLf + "order by p_item desc"
            Dim mydv As DataView = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, Nothing).Tables(0).DefaultView
            '加上合计项
            Dim mydr As DataRowView = mydv.AddNew
            mydr.Item("p_no") = "合计："
            ' Compute runs before EndEdit commits the new row, so the total covers only the loaded
            ' rows; for example, rows of 100 and 50 give a totals row of 150.
            mydr.Item("p_sum") = mydv.Table.Compute("sum(p_sum)", "")
            mydr.EndEdit()
            ' Locking the view once the totals row is in keeps the grid from adding, editing or
            ' deleting rows directly.
            mydv.AllowNew = False
            mydv.AllowEdit = False
            mydv.AllowDelete = False
            Me.BindRecordList(mydv)
            Me.Dgv_main.DataSource = _dv
            ' Moves the grid's current cell to the binding manager's position, so a reload keeps
            ' the selection in step with _mybind.
            If _mybind.Position >= 0 Then Me.Dgv_main.CurrentCell = Me.Dgv_main.Item(0, _mybind.Position)
            RaiseEvent Evg_GetDv(_dv, _mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' On the first load the view is only stored. Later loads replace it but keep its sort and,
    ''' except after an add, its previous position.
    ''' </summary>
    Private Sub BindRecordList(ByVal dv As DataView)
        If _dv Is Nothing Then
            _dv = dv
            _mybind = Me.BindingContext(_dv)
        Else
            Dim PrevSort As String = _dv.Sort '请记录原 DataView 的排序

            ' A larger row count is treated as an add, and the new binding manager keeps its
            ' default position.
            If dv.Count > _dv.Count Then '如果是添加
                _dv = dv
                _mybind = Me.BindingContext(_dv)
            Else '是修改、删除
                ' The old position is an index, so after a delete it can point at a different
                ' record than before.
                Dim Peoperty As Integer = _mybind.Position

                _dv = dv
                _mybind = Me.BindingContext(_dv)
                _mybind.Position = Peoperty '定位到以前的记录
            End If
            _dv.Sort = PrevSort
        End If
    End Sub


    '过程:返回查询条件
    Private Sub ReturnSearch(ByVal dv As DataView)

        _searchdv = dv
        ' An empty condition leaves BindData's query unfiltered.
        _searchStr = P_funDb.GetSearchStr(dv)
        If _searchStr <> "" Then _searchStr = " and " & _searchStr
        '过程:重写绑定数据
        Me.BindData()
    End Sub

    '函数:过程:删除单据
    Private Sub Order_Delete(ByVal no As String)

        Try
            ' Runs before the confirmation prompt, so any exception it raises ends the delete and
            ' is rethrown with the delete message.
            IsCanEdit(no) '检查单据是否已经结余

            '删除业务判断
            If MessageBox.Show("确定删除单据【" & no & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
            ' Matching p_type as well as p_no limits the delete to orders of this form's order
            ' type.
            Dim sqlstr As String = "delete from Fina_order_main where p_no=@p_no and p_type=@p_type"
            CPubSys.MyDB.ExecData(sqlstr, New SQLiteParameter() {New SQLiteParameter("@p_no", no), New SQLiteParameter("@p_type", p_ordertype)})
            '执行完成后重新加载列表
            BindData()

        Catch ex As Exception
            ' Callers such as T_Del show this text in a dialog.
            Throw New Exception("删除单据出错：" + CPubSys.ErrClass.GetErrDescript(ex.Message))
        End Try
    End Sub

    '函数:过程:审核、反审核单据 单据数据检查一定要放在 Db.Sqlite3.CPubCw.CwOrder.Post 执行
    Private Sub Order_Post(ByVal no As String, ByVal _action As Integer, ByVal msg As String)
        If MessageBox.Show(msg, "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
        Try
            ' _action 1 (from T_Check) passes True as the last argument, and 0 (from T_ReCheck)
            ' passes False. The list reloads only if Post returns without an exception.
            CPubCw.CwOrder.Post(no, P_userinfo.UsrId, False, _action <> 0)
            '执行完成后重新加载列表
            BindData()
        Catch ex As Exception
            ' Only the error description is passed on to the caller's message box.
            Throw New Exception(Err.Description)
        End Try

    End Sub
    '函数:过程:打开其它支出单制单窗体
    Private Function OpenDocu(ByVal action As Integer) As cw_out_docu
        ' action is 0 for add, 1 for edit and 2 for copy or look. The form receives the shared
        ' _mybind and _dv, so it works on the same current row.
        Dim ff As New cw_out_docu(action, _mybind, _dv)
        ' These handlers let the document form reload this list, delete an order and approve one
        ' through this form's own methods.
        AddHandler ff.Evg_UpdateSuccess, New cw_out_docu.DeleUpdateSuccess(AddressOf BindData)
        AddHandler ff.Evg_RemoveOrder, New cw_out_docu.DeleRemoveOrder(AddressOf Order_Delete)
        AddHandler ff.Evg_Post, New cw_out_docu.DelePost(AddressOf Order_Post)
        ff.Owner = Me
        ff.Show()
        Return ff
    End Function
#End Region

#Region "改写事件"
    '过程:绑定数据头
    Protected Overrides Sub BindHeader()
        DgvHeader(Me.GetHeaderStr(Me.P_formattable), Me.Dgv_main)
    End Sub

    '过程:设定工具栏的可见和不可见
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.Tcopy.Visible = True
        Me.Tsearch.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Tcheck.Visible = True
        Me.Trecheck.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True

    End Sub

    '过程:添加新订单
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(0)
    End Sub

    '过程:编辑
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        '检查是否选择了行数
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        Try
            ' The grid is bound to _dv, so the grid row index is also the view index used to read
            ' p_no.
            Dim Nstr As String = CStr(_dv.Item(Me.Dgv_main.CurrentCell.RowIndex)("p_no"))
            IsCanEdit(Nstr)

            OpenDocu(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '过程:删除
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        '检查是否选择了行数
        If Me.Dgv_main.CurrentCell Is Nothing Then
            Return
        End If
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        '执行删除
        Dim no As String = CStr(_dv.Item(Me.Dgv_main.CurrentCell.RowIndex)("p_no"))
        Try
            Order_Delete(no)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '过程:拷贝
    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        '检查是否选择了行数
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        ' Opens the form in mode 2 and then has it copy the current order.
        Me.OpenDocu(2).Order_Copy()
    End Sub

    '过程:查找
    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' The search form edits _searchdv and raises EvgSearch. ReturnSearch handles that event by
        ' rebuilding the condition and reloading.
        Dim search As New Db.Sqlite3.Main_search(_searchdv, CPubSys.MyDB)
        AddHandler search.EvgSearch, New Db.Sqlite3.Main_search.DeleSearch(AddressOf ReturnSearch)
        search.Owner = Me
        search.Show()
    End Sub

    '函数:过程:单据审核
    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        '检查是否选择了行数
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        Dim no As String = CStr(_dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no"))
        Try
            ' 1 means approve; Order_Post asks for confirmation itself.
            Me.Order_Post(no, 1, "确定要审核单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '函数:过程:单据反审核
    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        '检查是否选择了行数
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        Dim no As String = CStr(_dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no"))
        Try
            ' 0 means undo approval.
            Me.Order_Post(no, 0, "确定要反审单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    '过程:查看
    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        ' Uses mode 2, the same mode as copy, but without calling Order_Copy.
        OpenDocu(2)


    End Sub

    '过程:导出Excel
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()

        Try
            ' Exports what the grid shows, including the totals row.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "财务其它支出单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        ' Double-clicking a row opens it for viewing.
        T_Look()
    End Sub
#End Region

 
End Class
