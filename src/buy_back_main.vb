Imports System.Data.SQLite
Imports Db.Sqlite3

''' <summary>
''' Form that lists buy-back document headers in a grid with an appended totals row, and opens
''' detail forms that share its view and record cursor.
''' </summary>
Public Class buy_back_main
    Inherits buy_main
    ''' <summary>
    ''' Raised after every reload so listeners get the fresh view and its binding manager.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Event Evg_GetDv As DeleGetDv
    Private _dv As DataView                             '主数据
    Private _searchdv As DataView                       '选择条件
    Private _searchStr As String
    ''' <summary>
    ''' This is replaced whenever _dv is replaced, because each DataView instance gets its own
    ''' manager from BindingContext.
    ''' </summary>
    Private _mybind As BindingManagerBase               '记录游标
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        p_ordertype = "76A7747D-FD0B-4743-9C8B-27CBCD1B4DFD".ToLower
        P_formattable = "v_buy_back_main"
        BindHeader()
        '选择
        _searchdv = CPubSys.MyDB.IniSearchDv("V_Search_Buy_In")
        ' This selects the search-definition row for the document date; the doubled single quotes
        ' put literal quotes inside the filter string.
        _searchdv.RowFilter = "d_no='date(p_date,''localtime'')'"
        ' When exactly one date row exists, it becomes the lower bound (>= P_jxcstart). A copy is
        ' then added; it also passes the filter, so it shows as the second row and becomes the
        ' upper bound (<= P_jxcend), giving a date range.
        If _searchdv.Count = 1 Then
            With _searchdv(0)
                .Item("d_operator") = ">="
                .Item("d_value") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
            End With
            _searchdv.Table.Rows.Add(_searchdv(0).Row.ItemArray)
            With _searchdv(1)
                .Item("d_operator") = "<="
                .Item("d_value") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcend, P_DateFormat)
            End With
        End If
        ' The filter is cleared so the full condition set is kept and passed on.
        _searchdv.RowFilter = ""
        ' ReturnSearch builds the condition text and performs the first load.
        ReturnSearch(_searchdv)

    End Sub
    Private Sub BindData()
        Dim sql As String
        Dim temrow As DataRowView
        Dim _dvTemp As DataView
        Try
            '加载总金额和总数量：
            sql = "select p_no as p_noo,* from V_Buy_back_main where 1=1" & _searchStr & vbCrLf & _
                     "order by p_item desc"
            _dvTemp = CPubSys.MyDB.GetDataset(sql, "", Nothing, Nothing).Tables(0).DefaultView
            ' AddNew does not put the row into the table until EndEdit, so Compute sums only the
            ' loaded documents. For example, p_sum values of 100 and 50 give a totals row of 150.
            temrow = _dvTemp.AddNew
            temrow("p_no") = "合计："
            temrow("p_sum") = _dvTemp.Table.Compute("sum(p_sum)", "")
            temrow("p_qty") = _dvTemp.Table.Compute("sum(p_qty)", "")
            temrow.EndEdit()
            ' The view is locked so neither the grid nor the totals row can be edited, added to or
            ' deleted from.
            _dvTemp.AllowNew = False
            _dvTemp.AllowEdit = False
            _dvTemp.AllowDelete = False
            BindRecordList(_dvTemp)
            Dgv_main.DataSource = _dv
            ' The grid's current cell is restored to the cursor position, which is -1 only when
            ' the view has no rows.
            If _mybind.Position >= 0 Then Dgv_main.CurrentCell = Dgv_main(0, _mybind.Position)
            RaiseEvent Evg_GetDv(_dv, _mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '游标
    Private Sub BindRecordList(ByVal dv As DataView)
        ' On the first load the view is adopted with a new cursor. Later loads keep the previous
        ' sort. If the new view has more rows (for example after an add), the cursor starts fresh.
        ' Otherwise the old position is carried over, so row 3 stays selected after an edit.
        Dim sort As String
        Dim Pos As Integer
        If _dv Is Nothing Then
            _dv = dv
            _mybind = Me.BindingContext(_dv)
        Else
            sort = _dv.Sort
            If dv.Count > _dv.Count Then
                _dv = dv
                _mybind = Me.BindingContext(_dv)
            Else
                Pos = _mybind.Position
                _dv = dv
                _dv.Sort = sort
                _mybind = Me.BindingContext(_dv)
                _mybind.Position = Pos
            End If
            _dv.Sort = sort
        End If
    End Sub
    Private Sub ReturnSearch(ByVal dv As DataView)
        _searchdv = dv
        _searchStr = P_funDb.GetSearchStr(dv)               '条件
        ' The prefix lets the fragment be appended straight after "where 1=1".
        If _searchStr <> "" Then _searchStr = " and " & _searchStr
        BindData()
    End Sub
    '合计行
    Private Function IsSumRow(ByVal index As Integer) As Boolean
        ' The index is a position in _dv, which is also the grid's data source, so grid row
        ' indexes map to it directly.
        Return IsDBNull(_dv(index).Item("p_noo"))
    End Function
    Private Sub Order_Delete(ByVal no As String)
        Dim sql As String
        Try
            '检查能否修改
            IsCanEdit(no)
            ' Any exception raised here, including one from IsCanEdit, skips the prompt and is
            ' rethrown below with a prefixed message for the caller to show.
            If MessageBox.Show("确定删除单据【" & no & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            ' Both statements run in one call and are bound to the same @no parameter.
            sql = "delete from store_in_docu where d_no=@no;" & vbCrLf & _
                     "delete from store_in_main where p_no=@no"
            CPubSys.MyDB.ExecData(sql, New SQLiteParameter() {New SQLiteParameter("@no", no)})
            BindData()
        Catch ex As Exception
            Throw New Exception("删除单据出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message))
        End Try
    End Sub
    Private Sub Order_Post(ByVal no As String, ByVal _action As Integer, ByVal msg As String)
        If MessageBox.Show(msg, "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Try
            ' The action code becomes a flag: 1 from T_Check gives True, and 0 from T_ReCheck
            ' gives False.
            CPubBuy.BuyBack.Post(no, P_userinfo.UsrId, _action <> 0)
            BindData()
        Catch ex As Exception
            ' Exceptions are rethrown so the calling toolbar handler shows them in a message box.
            Throw New Exception(Err.Description)
        End Try
    End Sub
    Private Function OpenDocu(ByVal action As Integer) As buy_back_docu
        ' Action 0 is used for add, 1 for edit, and 2 for copy and view. The detail form gets this
        ' form's view and cursor, and its save, remove and post events are routed back here so the
        ' list reloads.
        Dim frm As New buy_back_docu(action, _mybind, _dv)
        AddHandler frm.Evg_UpdateSuccess, AddressOf BindData
        AddHandler frm.Evg_RemoveOrder, AddressOf Order_Delete
        AddHandler frm.Evg_Post, AddressOf Order_Post
        frm.Owner = Me
        frm.Show()
        Return frm
    End Function
    Protected Overrides Sub BindHeader()
        ' Column headers come from the format definition named by P_formattable.
        MyBase.DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
    End Sub


    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tcopy.Visible = True
        Tsearch.Visible = True
        Tdataout.Visible = True
        Tother.Visible = True
        Tmi_format.Visible = True
        Tcheck.Visible = True
        Trecheck.Visible = True
        Tmi_format.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(0)
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Dim no As String
        Try
            ' These guards skip a missing cell, the header row and the totals row, which has no
            ' real document number.
            If Dgv_main.CurrentCell Is Nothing Then Exit Sub
            If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub
            If IsSumRow(Dgv_main.CurrentCell.RowIndex) Then Exit Sub
            no = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
            ' Edit opens only if IsCanEdit does not throw; its message is shown instead.
            IsCanEdit(no)
            OpenDocu(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim no As String
        ' With no current cell this branch intentionally does nothing.
        If Dgv_main.CurrentCell Is Nothing Then
        ElseIf Dgv_main.CurrentCell.RowIndex < 0 OrElse IsSumRow(Dgv_main.CurrentCell.RowIndex) Then
            Exit Sub
        Else
            no = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
            Try
                Order_Delete(no)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub
    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        Dim _docu As buy_back_docu
        If Not Dgv_main.CurrentCell Is Nothing Then
            If Not Dgv_main.CurrentCell.RowIndex < 0 AndAlso Not IsSumRow(Dgv_main.CurrentCell.RowIndex) Then
                _docu = OpenDocu(2)
                ' The copy form opens in mode 2 and then Order_Copy is called on it.
                _docu.Order_Copy()
            End If
        End If
    End Sub
    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        Dim _search As New Db.Sqlite3.Main_search(_searchdv, CPubSys.MyDB)
        ' The search form sends its edited conditions to ReturnSearch, which stores them and
        ' reloads.
        AddHandler _search.EvgSearch, AddressOf ReturnSearch
        _search.Owner = Me
        _search.Show()
    End Sub
    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Dim no As String
        If Dgv_main.CurrentCell Is Nothing Then
        ElseIf Dgv_main.CurrentCell.RowIndex < 0 OrElse IsSumRow(Dgv_main.CurrentCell.RowIndex) Then
            Exit Sub
        Else
            no = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
            Try
                '审核单据
                Order_Post(no, 1, "确定要审核单据【" & no & "】吗？")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub
    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Dim no As String
        If Dgv_main.CurrentCell Is Nothing Then
        ElseIf Dgv_main.CurrentCell.RowIndex < 0 OrElse IsSumRow(Dgv_main.CurrentCell.RowIndex) Then
            Exit Sub
        Else
            no = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
            Try
                '反审核单据
                Order_Post(no, 0, "确定要反审单据【" & no & "】吗？")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Not Dgv_main.CurrentCell Is Nothing Then
            If Not Dgv_main.CurrentCell.RowIndex < 0 AndAlso Not IsSumRow(Dgv_main.CurrentCell.RowIndex) Then
                OpenDocu(2)
            End If
        End If
    End Sub
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            P_funDb._main.Out2Excel(Dgv_main, Me, "采购入库单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        ' A double-click uses the same guards as T_Look and opens the document in mode 2.
        T_Look()
    End Sub

End Class
