Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' 财务其它收入单 list: the income twin of cw_out_main. Vouchers are edited in cw_out_docu opened
''' with isIn = True.
''' </summary>
Public Class cw_in_main

#Region "私有变量"
    ''' <summary>
    ''' _dv is the view bound to the grid and tracked by _mybind, and it is replaced on every
    ''' reload; _searchdv holds the search condition rows that are handed to the search form;
    ''' _searchStr is the SQL fragment built from those rows, either empty or starting with " and ".
    ''' </summary>
    Private _dv, _searchdv As DataView
    Private _searchStr As String
    Private _mybind As BindingManagerBase  '数据源绑定管理器
#End Region

    Public Sub New()
        InitializeComponent()
        ' The order type and view name must be set before BindHeader, because BindHeader reads
        ' P_formattable to build the grid columns.
        p_ordertype = cw_out_docu.TypeIn
        P_formattable = "V_cw_in_main"
        Me.BindHeader()

        _searchdv = CPubSys.MyDB.IniSearchDv("V_Search_Cw_Order")
        ' The date condition is split into period start and end, as in cw_out_main.
        _searchdv.RowFilter = "d_no='date(p_date,''localtime'')'"
        If _searchdv.Count = 1 Then
            With _searchdv.Item(0)
                .Item("d_operator") = ">="
                .Item("d_value") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                _searchdv.Table.Rows.Add(.Row.ItemArray)
            End With
            With _searchdv.Item(1)
                .Item("d_operator") = "<="
                .Item("d_value") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcend, P_DateFormat)
            End With
        End If
        ' The filter is cleared so that every condition row, including both date rows, reaches
        ' GetSearchStr.
        _searchdv.RowFilter = ""
        ' The first load happens here, using the default period conditions.
        Me.ReturnSearch(_searchdv)
    End Sub

#Region "事件定义"
    ''' <summary>
    ''' Raised after each successful reload, so that a listener can pick up the new view and binding
    ''' manager.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Event Evg_GetDv As DeleGetDv
#End Region

#Region "私有方法"
    Private Sub BindData()
        Try
            ' When _searchStr is empty, the result is the bare "where 1=1"; otherwise each
            ' condition is appended after the " and " that ReturnSearch adds.
            Dim sqlstr As String = "select p_no as p_noo,* from " + P_formattable + " where 1=1" + _searchStr + vbCrLf + "order by p_item desc"
            Dim mydv As DataView = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, Nothing).Tables(0).DefaultView
            '加上合计项
            Dim mydr As DataRowView = mydv.AddNew
            mydr.Item("p_no") = "合计："
            ' The new row is still pending until EndEdit, so Compute sums only the fetched rows
            ' and the total does not count itself.
            mydr.Item("p_sum") = mydv.Table.Compute("sum(p_sum)", "")
            mydr.EndEdit()
            mydv.AllowNew = False
            mydv.AllowEdit = False
            mydv.AllowDelete = False
            Me.BindRecordList(mydv)
            Me.Dgv_main.DataSource = _dv
            ' The grid selection is moved onto the row that BindRecordList kept, using column 0 of
            ' that row.
            If _mybind.Position >= 0 Then Me.Dgv_main.CurrentCell = Me.Dgv_main.Item(0, _mybind.Position)
            RaiseEvent Evg_GetDv(_dv, _mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps in the freshly loaded view and keeps the user's sort order. If rows were added, only
    ''' the binding is rebuilt. If rows were edited or removed, the old position is reapplied as
    ''' well, so the selection stays near where it was.
    ''' </summary>
    Private Sub BindRecordList(ByVal dv As DataView)
        If _dv Is Nothing Then
            _dv = dv
            _mybind = Me.BindingContext(_dv)
        Else
            Dim PrevSort As String = _dv.Sort
            If dv.Count > _dv.Count Then '如果是添加
                _dv = dv
                _mybind = Me.BindingContext(_dv)
            Else '是修改、删除
                Dim pos As Integer = _mybind.Position
                _dv = dv
                _mybind = Me.BindingContext(_dv)
                _mybind.Position = pos
            End If
            _dv.Sort = PrevSort
        End If
    End Sub

    '过程:返回查询条件
    Private Sub ReturnSearch(ByVal dv As DataView)
        _searchdv = dv
        ' If GetSearchStr returns an empty string, no condition is appended. For example, a single
        ' start-date condition becomes " and " followed by that condition.
        _searchStr = P_funDb.GetSearchStr(dv)
        If _searchStr <> "" Then _searchStr = " and " & _searchStr
        Me.BindData()
    End Sub

    '过程:删除单据
    Private Sub Order_Delete(ByVal no As String)
        Try
            ' IsCanEdit runs before the confirmation prompt. Any exception it raises ends the
            ' delete and is rewrapped by the Catch below.
            IsCanEdit(no)
            If MessageBox.Show("确定删除单据【" & no & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
            ' p_type limits the delete to vouchers of this list's order type, so a voucher of
            ' another type with the same number is left untouched.
            Dim sqlstr As String = "delete from Fina_order_main where p_no=@p_no and p_type=@p_type"
            CPubSys.MyDB.ExecData(sqlstr, New SQLiteParameter() {New SQLiteParameter("@p_no", no), New SQLiteParameter("@p_type", p_ordertype)})
            BindData()
        Catch ex As Exception
            Throw New Exception("删除单据出错：" + CPubSys.ErrClass.GetErrDescript(ex.Message))
        End Try
    End Sub

    '过程:审核、反审核单据 (True = income voucher)
    Private Sub Order_Post(ByVal no As String, ByVal _action As Integer, ByVal msg As String)
        If MessageBox.Show(msg, "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
        Try
            ' A nonzero _action gives True for the last argument. T_Check passes 1 to approve, and
            ' T_ReCheck passes 0 to reverse.
            CPubCw.CwOrder.Post(no, P_userinfo.UsrId, True, _action <> 0)
            BindData()
        Catch ex As Exception
            Throw New Exception(Err.Description)
        End Try
    End Sub

    '过程:打开其它收入单制单窗体
    Private Function OpenDocu(ByVal action As Integer) As cw_out_docu
        ' T_Add passes 0, T_Edit passes 1, and T_Copy and T_Look pass 2. The shared view and
        ' binding manager are handed over to the voucher form.
        Dim ff As New cw_out_docu(action, _mybind, _dv, True)
        ' These handlers route the voucher form's save, remove and post requests back into this
        ' list. That way each change the form makes reloads this grid.
        AddHandler ff.Evg_UpdateSuccess, New cw_out_docu.DeleUpdateSuccess(AddressOf BindData)
        AddHandler ff.Evg_RemoveOrder, New cw_out_docu.DeleRemoveOrder(AddressOf Order_Delete)
        AddHandler ff.Evg_Post, New cw_out_docu.DelePost(AddressOf Order_Post)
        ff.Owner = Me
        ff.Show()
        Return ff
    End Function

    ' The voucher number of the current grid row, or "" when no row is current.
    Private Function CurrentNo() As String
        If Me.Dgv_main.CurrentCell Is Nothing OrElse Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return ""
        ' Grid row indexes map directly onto _dv, because the grid's DataSource is _dv, sort
        ' included.
        Return CStr(_dv.Item(Me.Dgv_main.CurrentCell.RowIndex)("p_no"))
    End Function
#End Region

#Region "改写事件"
    Protected Overrides Sub BindHeader()
        DgvHeader(Me.GetHeaderStr(Me.P_formattable), Me.Dgv_main)
    End Sub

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
        Me.Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(0)
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Dim no As String = CurrentNo()
        If no = "" Then Return
        Try
            IsCanEdit(no)
            OpenDocu(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim no As String = CurrentNo()
        If no = "" Then Return
        Try
            Order_Delete(no)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        If CurrentNo() = "" Then Return
        ' The copy form opens with action 2 and then fills itself from the current voucher through
        ' Order_Copy.
        Me.OpenDocu(2).Order_Copy()
    End Sub

    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        Dim search As New Db.Sqlite3.Main_search(_searchdv, CPubSys.MyDB)
        ' When the search is confirmed, the edited condition view comes back through ReturnSearch,
        ' which rebuilds the filter and reloads the data.
        AddHandler search.EvgSearch, New Db.Sqlite3.Main_search.DeleSearch(AddressOf ReturnSearch)
        search.Owner = Me
        search.Show()
    End Sub

    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Dim no As String = CurrentNo()
        If no = "" Then Return
        Try
            Me.Order_Post(no, 1, "确定要审核单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Dim no As String = CurrentNo()
        If no = "" Then Return
        Try
            Me.Order_Post(no, 0, "确定要反审单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If CurrentNo() = "" Then Return
        OpenDocu(2)
    End Sub

    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            ' The export works from the grid as displayed, so it includes the total row and the
            ' current sort.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "财务其它收入单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        T_Look()
    End Sub
#End Region

End Class
