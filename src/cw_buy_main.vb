' Lists purchase payment documents in a read-only grid and drives the detail, search, delete and
' post/unpost actions for them. The constructor seeds the saved search conditions with a date
' range and calls ReturnSearch. ReturnSearch turns those conditions into an SQL fragment and calls
' BindData. BindData queries V_cw_buy_main, appends a total row, rebinds the grid while keeping
' the selected position, and raises Evg_GetDv. Toolbar overrides act on the current row's p_no or
' open a cw_buy_docu form, which shares this form's view and calls back into BindData,
' Order_Delete and Order_Post.
Imports System.Data.SQLite
Imports Db.Sqlite3
Imports MyCtl
Imports WRight.MyFun

Public Class cw_buy_main
    Inherits cw_main
#Region "定义事件"
    ''' <summary>
    ''' Raised after every successful rebind with the new view and binding manager, so listeners
    ''' follow the same rows and position.
    ''' </summary>
    Public Event Evg_GetDv As DeleGetDv

#End Region
#Region "定义全局变量"

    ''' <summary>
    ''' Current grid rows, replaced on each BindData; the last row is the synthetic total row.
    ''' </summary>
    Private _dv As DataView
    ''' <summary>
    ''' Search condition rows; the search form edits them, and ReturnSearch reads them.
    ''' </summary>
    Private _searchdv As DataView
    ''' <summary>
    ''' Either empty or a fragment starting with " and ", appended after "where 1=1".
    ''' </summary>
    Private _searchStr As String
    ''' <summary>
    ''' Tracks the selected row of _dv; it is recreated whenever _dv is replaced.
    ''' </summary>
    Private _mybind As BindingManagerBase

#End Region

    Public Sub New()
        InitializeComponent()
        p_ordertype = "4B9F1D23-8C7C-44FB-AD8D-61C6E9865AC4".ToLower
        P_formattable = "V_cw_buy_main"

        BindHeader()
        _searchdv = CPubSys.MyDB.IniSearchDv("V_Search_Cw_Buy")
        ' Isolates the date condition. If exactly one exists, it becomes ">=" start, and a copy is
        ' added. The copy also matches the filter, so it becomes _searchdv(1) and is set to "<="
        ' end, giving a start-to-end range.
        _searchdv.RowFilter = "d_no='date(p_date,''localtime'')'"
        If _searchdv.Count = 1 Then
            With _searchdv(0)
                .Item("d_operator") = ">="
                .Item("d_value") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                _searchdv.Table.Rows.Add(.Row.ItemArray)

                With _searchdv(1)
                    .Item("d_operator") = "<="
                    .Item("d_value") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                    .Item("d_text") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                End With

            End With
        End If
        ' The filter is cleared so that every condition row feeds the search string.
        _searchdv.RowFilter = ""
        ReturnSearch(_searchdv)
    End Sub
    Private Sub BindData()
        Dim dv As DataView
        Dim strsql As String

        Try

            ' "1=1" lets _searchStr be appended whether or not it is empty.
            strsql = "select p_no as p_noo,* from V_cw_buy_main where 1=1" & _searchStr & vbCrLf & _
            "order by p_item desc"


            dv = CPubSys.MyDB.GetDataset(strsql, "", Nothing, Nothing).Tables(0).DefaultView
            With dv

                ' Adds a total row labelled "合计：" holding the sum of p_sum, then locks the view
                ' against edits, additions and deletions.
                Dim v_drv As DataRowView = .AddNew
                v_drv("p_no") = "合计："
                v_drv("p_sum") = dv.Table.Compute("sum(p_sum)", "")
                v_drv.EndEdit()

                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With


            BindRecordList(dv)
            Dgv_main.DataSource = _dv
            ' Moves the grid's current cell to the restored binding position, so grid and binding
            ' agree.
            If _mybind.Position >= 0 Then
                Dgv_main.CurrentCell = Dgv_main(0, _mybind.Position)
            End If

            RaiseEvent Evg_GetDv(_dv, _mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' On the first call, the view is simply adopted. Later calls keep the previous sort. If the
    ''' new view has more rows, as after an add, the new binding's own position is kept. Otherwise
    ''' the old index is reapplied, e.g. row 3 of 10 stays on row 3 after an edit.
    ''' </summary>
    Private Sub BindRecordList(ByVal dv As DataView)
        If _dv Is Nothing Then
            _dv = dv
            _mybind = Me.BindingContext(_dv)
        Else
            Dim strSort As String = _dv.Sort
            Dim mypos As Integer
            If dv.Count > _dv.Count Then '用于添加的时候，重新定位到添加后的位置上
                _dv = dv
                _mybind = Me.BindingContext(_dv)
            Else
                mypos = _mybind.Position
                _dv = dv
                _mybind = Me.BindingContext(_dv)
                _mybind.Position = mypos
            End If
            _dv.Sort = strSort
        End If
    End Sub
    ''' <summary>
    ''' 返回查询数据，生成查询字符串
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ReturnSearch(ByVal dv As DataView)
        _searchdv = dv
        ' Also the handler for the search form's EvgSearch, so each confirmed search requeries
        ' immediately.
        _searchStr = P_funDb.GetSearchStr(dv)
        If _searchStr <> "" Then
            _searchStr = " and " & _searchStr
        End If
        BindData()
    End Sub
    Private Sub Order_Delete(ByVal no As String)
        '删除单据
        Dim strsql As String
        Try

            ' Runs before the confirmation prompt; any exception here or below is rewrapped with
            ' the "删除单据出错" prefix for the caller to show.
            IsCanEdit(no)
            If MessageBox.Show("确定删除单据【" & no & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            ' Detail rows keyed by d_no are removed before the header keyed by p_no, in one batch
            ' sharing the @no parameter.
            strsql = "delete from Fina_fk_docu where d_no=@no;" & vbCrLf & _
            "delete from Fina_fk_main where p_no=@no"
            CPubSys.MyDB.ExecData(strsql, New SQLiteParameter() {New SQLiteParameter("@no", no)})

            BindData()
        Catch ex As Exception
            Throw New Exception("删除单据出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message))
        End Try


    End Sub

    Private Sub Order_Post(ByVal no As String, ByVal _action As Integer, ByVal msg As String)
        '审核/反审
        If MessageBox.Show(msg, "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

        Else
            Try
                ' Any nonzero _action posts and zero unposts: T_Check passes 1 and T_ReCheck
                ' passes 0.
                CPubCw.CwBuy.Post(no, P_userinfo.UsrId, _action <> 0)


                BindData()

            Catch ex As Exception
                Throw New Exception(Err.Description)
            End Try

        End If

    End Sub

    Private Function OpenDocu(ByVal action As Integer) As cw_buy_docu
        ' The detail form receives the same binding manager and view, so it opens on the grid's
        ' current row. Action 0 is used for add, 1 for edit and 2 for view and copy.
        Dim frm As New cw_buy_docu(action, _mybind, _dv)
        AddHandler frm.Evg_UpdateSuccess, AddressOf BindData
        AddHandler frm.Evg_RemoveOrder, AddressOf Order_Delete
        AddHandler frm.Evg_Post, AddressOf Order_Post
        frm.Owner = Me
        frm.Show()
        Return frm
    End Function
    Protected Overrides Sub BindHeader()
        MyBase.DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
    End Sub

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True

        Tcopy.Visible = True
        Me.Tsearch.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Tcheck.Visible = True
        Me.Trecheck.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(0)

    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            If Dgv_main.CurrentCell Is Nothing Then Exit Sub

            If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

            ' The grid row index is used directly as an index into _dv, relying on the grid
            ' showing _dv in the same order.
            Dim no As String = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")


            IsCanEdit(no)

            OpenDocu(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        If Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub
        Dim no As String = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
        Try
            Order_Delete(no)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        If Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        ' Copy opens the form in mode 2 and then has it build a copy of the current document.
        Dim frm As cw_buy_docu = OpenDocu(2)
        frm.Order_Copy()
    End Sub


    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' The search form edits _searchdv in place and returns it through EvgSearch.
        Dim frm As New Db.Sqlite3.Main_search(_searchdv, CPubSys.MyDB)
        AddHandler frm.EvgSearch, AddressOf ReturnSearch
        frm.Owner = Me
        frm.Show()

    End Sub

    Protected Overrides Sub T_Check()
        MyBase.T_Check()

        If Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub
        Dim no As String = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
        Try
            Order_Post(no, 1, "确定要审核单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()

        If Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        Dim no As String = _dv(Dgv_main.CurrentCell.RowIndex).Item("p_no")
        Try
            Order_Post(no, 0, "确定要反审单据【" & no & "】吗？")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub
        OpenDocu(2)
    End Sub
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()

        Try

            ' Exports the grid contents as displayed, under the title "采购付款单".
            P_funDb._main.Out2Excel(Dgv_main, Me, "采购付款单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens it the same way as the view button.
    ''' </summary>
    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        T_Look()
    End Sub

    ''' <summary>
    ''' Signature of Evg_GetDv: the freshly bound view and its binding manager.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
End Class
