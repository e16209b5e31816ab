Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' 采购付款单: header in Fina_fk_main, one line per paid purchase document in Fina_fk_docu. Lines
''' come from 选单 (cw_buy_select).
''' </summary>
Public Class cw_buy_docu

    ''' <summary>
    ''' Raised after each committed save so the owner can refresh its list.
    ''' </summary>
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    ''' <summary>
    ''' Asks the owner to delete the document with this number; this form only reloads afterwards.
    ''' </summary>
    Public Event Evg_RemoveOrder As DeleRemoveOrder
    ''' <summary>
    ''' Asks the owner to approve (action 1) or unapprove (action 0) the document, passing the
    ''' confirmation text to show.
    ''' </summary>
    Public Event Evg_Post As DelePost

    Public Delegate Sub DeleUpdateSuccess()
    Public Delegate Sub DeleRemoveOrder(ByVal no As String)
    Public Delegate Sub DelePost(ByVal no As String, ByVal action As Integer, ByVal msg As String)

    ' A purchase return is paid back by the supplier, so its line amount is negative.
    Private Const TypeBuyBack As String = "76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd"

    ''' <summary>
    ''' _dvMain is the owner's list of payment documents; _dv holds the lines of the document shown
    ''' here.
    ''' </summary>
    Private _dvMain As DataView, _dv As DataView
    Private _mybind As BindingManagerBase
    ''' <summary>
    ''' _action is 0 new, 1 edit, 2 view or 3 copy; mode 3 is passed to Order_Copy, which ends in
    ''' mode 0. _index is this document's row in the owner's list.
    ''' </summary>
    Private _action As Integer, _index As Integer
    ''' <summary>
    ''' _isedit mirrors the last SetEnable call and gates picking and line deletion; _post records
    ''' whether the loaded header is approved.
    ''' </summary>
    Private _isedit As Boolean, _post As Boolean
    Private sqlstr As String

    Public Sub New(ByVal action As Integer, ByVal mybind As BindingManagerBase, ByVal mainDv As DataView)
        InitializeComponent()
        P_wname = "cw_buy_main"
        _dvMain = mainDv
        _action = action
        _mybind = mybind
        ' The position is captured at open. Navigation changes _index only, and BindData pushes it
        ' back into the owner's binding.
        _index = _mybind.Position
        P_formattable = "V_cw_buy_docu"
        ' The document type is lowercased. It filters the header query and is written as p_type on
        ' insert.
        p_ordertype = "4B9F1D23-8C7C-44FB-AD8D-61C6E9865AC4".ToLower

        ' Report slots: 0 the lines, 1 the header.
        ReDim P_reportdv(1)
        ' P_reportdv is filled by BindData_Docu.
        P_reportTname = New String() {"Cw_buy_docu"}

        StatusMain.Visible = True
        ' ReloadSBar writes to items 1 and 3.
        StatusMain.Items.Add("单据数：")
        StatusMain.Items.Add("0")
        StatusMain.Items.Add("总金额：")
        StatusMain.Items.Add("0.00")

        ' Grid columns are built before any data is bound. Lookups are set up before BindData so
        ' that SetLcb can show the header's names.
        BindHeader()
        IniLcb()
        BindData_Lcb()
        BindData()
    End Sub

#Region "属性"
    Private Property P_no() As String
        Get
            Return Txt_no.Text
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
        End Set
    End Property

    Private Property P_date() As String
        Get
            ' The date is text in P_DateFormat. CheckData compares it with the period bounds
            ' formatted the same way, so the comparison follows string order.
            Return Format(Me.Dt_date.Value, MdlMain.P_DateFormat)
        End Get
        Set(ByVal value As String)
            ' An empty value, used for new documents, means today.
            If value = "" Then
                Me.Dt_date.Value = Now()
            Else
                Me.Dt_date.Value = CDate(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Any value that is not a Guid, such as an empty or DBNull value, reads as Guid.Empty, meaning
    ''' nothing is chosen.
    ''' </summary>
    Private Shared Function LcbId(ByVal lcb As MyCtl.Lcb_DataGridView) As Guid
        If TypeOf lcb.Value Is Guid Then Return CType(lcb.Value, Guid)
        Return Guid.Empty
    End Function

    Private ReadOnly Property P_provider() As Guid
        Get
            Return LcbId(Lcb_provider)
        End Get
    End Property

    ''' <summary>
    ''' Compute skips deleted rows, so removed lines drop out of the total at once. Return lines are
    ''' negative and reduce it, and an empty table gives 0.
    ''' </summary>
    Public ReadOnly Property P_sum() As Double
        Get
            Dim o As Object = _dv.Table.Compute("sum(d_sum)", "")
            If IsDBNull(o) Then Return 0
            Return CDbl(o)
        End Get
    End Property
#End Region

    Private Sub IniLcb()
        Me.Lcb_provider.HeaderStr = "编号#d_no#40#0#0,名称#d_name#140#0#0,"
        Me.Lcb_provider.Filters = New String() {"d_no", "d_name"}
        Me.Lcb_provider.IsAutoClear = False
        ' Each lookup reports the row the user picked through GetDataEvent to its handler below.
        AddHandler Me.Lcb_provider.GetDataEvent, AddressOf LcbProvider_GetDataEvent

        Me.Lcb_account.HeaderStr = "编号#d_no#40#0#0,名称#d_name#100#0#0,"
        Me.Lcb_account.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_account.GetDataEvent, AddressOf LcbAccount_GetDataEvent

        Me.Lcb_dep.HeaderStr = "名称#d_name#100#0#0,"
        Me.Lcb_dep.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_dep.GetDataEvent, AddressOf LcbDep_GetDataEvent

        Me.Lcb_jbr.HeaderStr = "姓名#d_name#100#0#0,"
        Me.Lcb_jbr.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_jbr.GetDataEvent, AddressOf LcbJbr_GetDataEvent
    End Sub

    Private Sub BindData_Lcb()
        Dim ds As DataSet = Nothing
        ' Table order: provider, account, department, handler.
        ds = MyDB.GetDataset("select * from V_Main_Provider order by d_name", "provider", ds)
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Count order by d_sort", "account", ds)
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Search_Base_Dep order by d_sort", "dep", ds)
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Jbr order by d_sort", "jbr", ds)
        Me.Lcb_provider.DataSource = ds.Tables(0).DefaultView
        Me.Lcb_account.DataSource = ds.Tables(1).DefaultView
        Me.Lcb_dep.DataSource = ds.Tables(2).DefaultView
        Me.Lcb_jbr.DataSource = ds.Tables(3).DefaultView
    End Sub

    ''' <summary>
    ''' Shows the picked row's d_name and d_id, marks the form unsaved and moves focus to the next
    ''' control.
    ''' </summary>
    Private Sub PickLcb(ByVal lcb As MyCtl.Lcb_DataGridView, ByVal drv As DataRowView)
        lcb.Text = drv("d_name") & ""
        lcb.Value = drv("d_id")
        P_issave = True
        SendKeys.Send("{tab}")
    End Sub
    Private Sub LcbProvider_GetDataEvent(ByVal drv As DataRowView)
        ' The supplier's default handler is filled in only when none is chosen yet.
        If LcbId(Lcb_jbr) = Guid.Empty AndAlso Not IsDBNull(drv("d_jbr")) Then
            Me.Lcb_jbr.Text = drv("d_jbrname") & ""
            Me.Lcb_jbr.Value = drv("d_jbr")
        End If
        ' The handler is filled in first, so PickLcb's tab moves on from the supplier field last.
        PickLcb(Lcb_provider, drv)
    End Sub
    Private Sub LcbAccount_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_account, drv)
    End Sub
    Private Sub LcbDep_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_dep, drv)
    End Sub
    Private Sub LcbJbr_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_jbr, drv)
    End Sub

    ''' <summary>
    ''' A missing row (a new document) or a null id clears the lookup, which makes LcbId read
    ''' Guid.Empty.
    ''' </summary>
    Private Sub SetLcb(ByVal lcb As MyCtl.Lcb_DataGridView, ByVal dr As DataRow, ByVal idField As String, ByVal nameField As String)
        If dr Is Nothing OrElse IsDBNull(dr(idField)) Then
            lcb.Value = Guid.Empty
            lcb.Text = ""
        Else
            lcb.Value = dr(idField)
            lcb.Text = dr(nameField) & ""
        End If
    End Sub

    ''' <summary>
    ''' In edit or view mode the document number is read from the owner's list at _index before
    ''' anything loads. Copy mode hands over to Order_Copy, which calls back into BindData twice.
    ''' Any loader error is shown in one box.
    ''' </summary>
    Private Sub BindData()
        Try
            If _action = 1 OrElse _action = 2 Then
                ' Moving the owner's binding keeps the owner's list on the same row as this form.
                _mybind.Position = _index
                ' The list ends with a 合计 row that has no document number; step back over it.
                If _mybind.Position > 0 AndAlso IsDBNull(_dvMain(_mybind.Position)("p_noo")) Then
                    _mybind.Position -= 1
                    _index = _mybind.Position
                End If
                ' In an empty list the position is -1 and P_no keeps its old text.
                If _mybind.Position >= 0 Then
                    P_no = _dvMain(_mybind.Position)("p_noo") & ""
                End If
            End If
            Select Case _action
                Case 0
                    BindData_Main("")
                    BindData_Docu("")
                    SetEnable(True)
                    Text = "采购付款单录入"
                Case 1
                    BindData_Main(P_no)
                    BindData_Docu(P_no)
                    SetEnable(True)
                    Text = "采购付款单修改"
                Case 2
                    BindData_Main(P_no)
                    BindData_Docu(P_no)
                    SetEnable(False)
                    Text = "采购付款单查看"
                Case 3
                    Order_Copy()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData_Main(ByVal no As String)
        Try
            ' The handlers are detached while fields are filled by code, so loading does not mark
            ' the form unsaved; they are attached again at the end.
            RemoveHandler Me.Dt_date.ValueChanged, AddressOf Me.Field_Changed
            RemoveHandler Me.Txt_rem.TextChanged, AddressOf Me.Field_Changed
            sqlstr = "select a.*,b.d_name as p_providername,c.d_name as p_accountname,d.d_name as p_departname,e.d_name as p_jbrname" & vbCrLf & _
                "from Fina_fk_main a left join Main_company b on a.p_provider=b.d_id left join Main_count c on a.p_account=c.d_id" & vbCrLf & _
                "left join Main_depart d on a.p_depart=d.d_id left join Main_jbr e on a.p_jbr=e.d_id" & vbCrLf & _
                "where a.p_no=@no and a.p_type=@type"
            ' Print_ds must load before BindData_Docu, which hands its header table to printing.
            Print_ds = MyDB.GetDataset(sqlstr, "main", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no), New SQLiteParameter("@type", p_ordertype)})
            Dim dr As DataRow = Nothing
            If no = "" Then
                ' A new document shows a proposed number. With no number outside add mode, for
                ' example an empty list in view mode, the box is blanked.
                If _action = 0 Then P_no = GetOrderNo().orderno Else P_no = ""
                P_date = ""
                Txt_rem.Text = ""
                _post = False
            ElseIf Print_ds.Tables(0).Rows.Count > 0 Then
                dr = Print_ds.Tables(0).Rows(0)
                P_no = dr("p_no")
                P_date = dr("p_date") & ""
                Txt_rem.Text = dr("p_rem") & ""
                ' A null p_post counts as not approved. _post decides whether Check or Recheck is
                ' enabled.
                _post = Not IsDBNull(dr("p_post")) AndAlso CBool(dr("p_post"))
            Else
                ' An unknown number raises an error, which the catch wraps and BindData shows.
                Throw New Exception("该单【" & no & "】不存在！")
            End If
            SetLcb(Lcb_provider, dr, "p_provider", "p_providername")
            SetLcb(Lcb_account, dr, "p_account", "p_accountname")
            SetLcb(Lcb_dep, dr, "p_depart", "p_departname")
            SetLcb(Lcb_jbr, dr, "p_jbr", "p_jbrname")
            AddHandler Me.Dt_date.ValueChanged, AddressOf Me.Field_Changed
            AddHandler Me.Txt_rem.TextChanged, AddressOf Me.Field_Changed
        Catch ex As Exception
            Throw New Exception("加载主表数据出错：" & ex.Message)
        End Try
    End Sub

    Private Sub BindData_Docu(ByVal no As String)
        Try
            ' "" gives an empty table with the full column schema for a new document.
            sqlstr = "select * from V_cw_buy_docu where d_no=@no order by d_item"
            ' Each load builds a fresh table, so unsaved lines of the previous document are
            ' dropped.
            Dim ds As DataSet = MyDB.GetDataset(sqlstr, "docu", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no)})
            _dv = ds.Tables(0).DefaultView
            Me.Dgv_main.DataSource = _dv

            ReDim P_reportdv(1)
            ' The report slots are refilled on each load, so printing always uses the lines and
            ' header shown.
            P_reportdv(0) = _dv
            P_reportdv(1) = Print_ds.Tables(0).DefaultView
            ReloadSBar()
        Catch ex As Exception
            Throw New Exception("加载明细数据出错：" & ex.Message)
        End Try
    End Sub

    Private Sub SetEnable(ByVal istrue As Boolean)
        _isedit = istrue
        Dt_date.Enabled = istrue
        Lcb_provider.Enabled = istrue
        Lcb_account.Enabled = istrue
        Lcb_dep.Enabled = istrue
        Lcb_jbr.Enabled = istrue
        Txt_rem.ReadOnly = Not istrue

        Tedit.Enabled = Not istrue
        Tcopy.Enabled = Not istrue
        Tprint.Enabled = Not istrue
        Tchkorder.Enabled = istrue
        Tsave.Enabled = istrue
        Tfirst.Enabled = Not istrue
        Tlast.Enabled = Not istrue
        Tpre.Enabled = Not istrue
        Tnext.Enabled = Not istrue
        ' Approval is offered only when viewing an unapproved document, and unapproval only when
        ' viewing an approved one.
        Tcheck.Enabled = Not istrue AndAlso Not _post
        Trecheck.Enabled = Not istrue AndAlso _post

        ' Existing cells can be edited, but the grid itself never adds or deletes rows: lines
        ' arrive through ChkOrder_Event and leave through T_Del.
        _dv.AllowEdit = istrue
        _dv.AllowDelete = False
        _dv.AllowNew = False
        For Each _column As DataGridViewColumn In Dgv_main.Columns
            _column.SortMode = IIf(istrue, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
        Next
        ' Grid row index and view index must agree while lines are edited.
        If istrue Then _dv.Sort = ""
        SetQx()
    End Sub

    Private Sub ReloadSBar()
        ' Counts rows of the view, so deleted lines are not included.
        StatusMain.Items(1).Text = _dv.Count.ToString
        StatusMain.Items(3).Text = Format(P_sum, "0.00")
    End Sub

    ''' <summary>
    ''' Adds a line for a purchase document picked in cw_buy_select. The amount is what is still
    ''' unpaid on it by other approved payment documents, as the picker counts it (only approval
    ''' lowers the payable).
    ''' </summary>
    Private Sub ChkOrder_Event(ByVal orderno As String)
        Try
            ' Picks arriving while the form is in view mode are ignored.
            If Not _isedit Then Return
            ' A document already on a line is skipped silently. Quotes are doubled for the Select
            ' filter, so A'1 becomes 'A''1'.
            If _dv.Table.Select("d_order='" & orderno.Replace("'", "''") & "'").Length > 0 Then Return
            Dim ds As DataSet = MyDB.GetDataset("select a.p_no,a.p_type,a.p_date,a.p_provider,a.p_sum,b.d_name as p_providername,t.d_name as p_typename from store_in_main a left join Main_company b on a.p_provider=b.d_id left join Main_ordertype t on a.p_type=t.d_id where a.p_no=@no", "order", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", orderno)})
            ' An unknown purchase number is ignored without a message.
            If ds.Tables(0).Rows.Count = 0 Then Return
            Dim dr As DataRow = ds.Tables(0).Rows(0)

            ' The first picked document sets the supplier when none is chosen. After that every
            ' pick must match, and a document with no supplier is refused.
            If P_provider = Guid.Empty Then
                SetLcb(Lcb_provider, dr, "p_provider", "p_providername")
            ElseIf IsDBNull(dr("p_provider")) OrElse CType(dr("p_provider"), Guid) <> P_provider Then
                MessageBox.Show("单据【" & orderno & "】的供应商与当前供应商不一致！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ' For example, a return with p_sum 500 gives total -500, and an ordinary purchase of
            ' 1000 gives 1000.
            Dim sign As Double = IIf(dr("p_type").ToString.ToLower = TypeBuyBack, -1, 1)
            Dim total As Double = sign * IIf(IsDBNull(dr("p_sum")), 0, dr("p_sum"))
            ' Sums the lines for this purchase document on other approved payment documents,
            ' leaving out the document being edited. For example, 1000 with 300 already paid gives
            ' a line of 700.
            Dim o As Object = MyDB.ExecScalar("select ifnull(sum(k.d_sum),0) from Fina_fk_docu k inner join Fina_fk_main m on m.p_no=k.d_no where k.d_order=@order and k.d_no<>@no and m.p_post=1", New SQLiteParameter() {New SQLiteParameter("@order", orderno), New SQLiteParameter("@no", P_no)})
            Dim paid As Double = 0
            If o IsNot Nothing AndAlso Not IsDBNull(o) Then paid = CDbl(o)
            ' Only an exact zero remainder is refused.
            If total - paid = 0 Then
                MessageBox.Show("单据【" & orderno & "】已经付清！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The line goes straight into the table (not DataView.AddNew), so the grid sees one
            ' committed row.
            Me.Dgv_main.CurrentCell = Nothing
            ' NewRow takes the view's full schema; the line id is set at once and d_item is left
            ' for CheckData_Docu.
            Dim nr As DataRow = _dv.Table.NewRow()
            NewLineId(nr)
            nr("d_order") = orderno
            nr("d_sum") = total - paid
            ' Columns shown by the view are filled only when they exist in it.
            If _dv.Table.Columns.Contains("d_orderdate") Then nr("d_orderdate") = dr("p_date")
            If _dv.Table.Columns.Contains("d_ordersum") Then nr("d_ordersum") = total
            If _dv.Table.Columns.Contains("d_ordertypename") Then nr("d_ordertypename") = dr("p_typename")
            _dv.Table.Rows.Add(nr)
            P_issave = True
            ReloadSBar()
        Catch ex As Exception
            MessageBox.Show("选单出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The date must lie in the stock period, and a supplier and an account are required.
    ''' Department and handler are optional and are saved as NULL when empty.
    ''' </summary>
    Private Function CheckData() As Boolean
        If _action = 1 Then
            ' Called for its exceptions: T_Save shows anything it throws as a check error and
            ' stops.
            IsCanEdit(P_no)
        End If
        If P_date < Format(P_sysconfig.P_jxcstart, P_DateFormat) Or P_date > Format(P_sysconfig.P_jxcend, P_DateFormat) Then
            MessageBox.Show("开单日期不在进销存期间内，不允许该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dt_date.Focus()
            Return False
        End If
        If P_provider = Guid.Empty Then
            MessageBox.Show("请选择供应商！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_provider.Focus()
            Return False
        End If
        If LcbId(Lcb_account) = Guid.Empty Then
            MessageBox.Show("请选择账户！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_account.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Requires at least one line, and every line must have a non-zero amount; negative amounts, as
    ''' on returns, pass.
    ''' </summary>
    Private Function CheckData_Docu() As Boolean
        If _dv.Count = 0 Then
            MessageBox.Show("未有付款明细，请先选单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' The row number in the message is the view index plus one, which matches the grid because
        ' sorting is off while editing.
        For i As Integer = 0 To _dv.Count - 1
            If IsDBNull(_dv(i)("d_sum")) OrElse CDbl(_dv(i)("d_sum")) = 0 Then
                MessageBox.Show("第" & (i + 1).ToString & "行请输入金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Me.Dgv_main.Columns.Contains("d_sum") Then
                    Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_sum", i)
                End If
                Return False
            End If
        Next
        ' New lines are numbered after the highest existing d_item and get their own id.
        Dim o As Object = _dv.Table.Compute("max(d_item)", "")
        Dim item As Integer = 1
        ' For example, existing items 1 and 2 with two new lines give 3 and 4; when every line is
        ' new they get 1 and 2.
        If Not IsDBNull(o) Then item = CInt(o) + 1
        For i As Integer = 0 To _dv.Count - 1
            If IsDBNull(_dv(i)("d_item")) Then
                _dv(i)("d_item") = item
                item += 1
            End If
            If IsDBNull(_dv(i)("d_id")) Then NewLineId(_dv(i).Row)
            ' EndEdit commits the assigned values to the row.
            _dv(i).EndEdit()
        Next
        Return True
    End Function

    ' New lines get their id at once (the column may be typed Guid or String).
    Private Sub NewLineId(ByVal dr As DataRow)
        If dr.Table.Columns("d_id").DataType Is GetType(Guid) Then
            dr("d_id") = Guid.NewGuid()
        Else
            dr("d_id") = Guid.NewGuid().ToString
        End If
    End Sub

    ''' <summary>
    ''' Handles the owner's Evg_GetDv. It swaps in the owner's current list and binding so that
    ''' later navigation uses them.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
        _dvMain = dv
        _mybind = mybind
    End Sub

    ''' <summary>
    ''' Opens a new document carrying the current one's header and lines; the line amounts are
    ''' kept as they were, so they may need adjusting before saving.
    ''' </summary>
    Public Sub Order_Copy()
        Try
            ' The current document is loaded in view mode first so its lines and header can be
            ' copied before the add-mode load replaces them.
            _action = 2
            BindData()
            ' The lines are copied because BindData_Docu gives _dv a new table.
            Dim dv2 As New DataView(_dv.Table.Copy())
            Dim hdr As Object() = {Lcb_provider.Value, Lcb_provider.Text, Lcb_account.Value, Lcb_account.Text, Lcb_dep.Value, Lcb_dep.Text, Lcb_jbr.Value, Lcb_jbr.Text, Txt_rem.Text}
            _action = 0
            ' Add mode proposes a new number and empties both the header and the lines.
            BindData()
            Lcb_provider.Value = hdr(0) : Lcb_provider.Text = hdr(1)
            Lcb_account.Value = hdr(2) : Lcb_account.Text = hdr(3)
            Lcb_dep.Value = hdr(4) : Lcb_dep.Text = hdr(5)
            Lcb_jbr.Value = hdr(6) : Lcb_jbr.Text = hdr(7)
            Txt_rem.Text = hdr(8)
            ' Each line gets a new id and is renumbered; d_no is restamped in T_Save.
            For i As Integer = 0 To dv2.Count - 1
                Dim nr As DataRow = _dv.Table.NewRow()
                ' ItemArray copies every column, including the source d_no; the id is then
                ' replaced and d_item is cleared.
                nr.ItemArray = dv2(i).Row.ItemArray
                NewLineId(nr)
                ' A null item makes CheckData_Docu number the copied lines from 1 at save.
                nr("d_item") = DBNull.Value
                _dv.Table.Rows.Add(nr)
            Next
            ReloadSBar()
        Catch ex As Exception
            MessageBox.Show("复制单据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty id is written as NULL, and any other id as its string form.
    ''' </summary>
    Private Shared Function GuidParam(ByVal name As String, ByVal id As Guid) As SQLiteParameter
        If id = Guid.Empty Then Return New SQLiteParameter(name, DBNull.Value)
        Return New SQLiteParameter(name, id.ToString)
    End Function

#Region "功能菜单"
    Protected Overrides Sub BindHeader()
        ' The grid layout is stored per module and source view.
        Dim _sortstr As String = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If _sortstr <> "" Then
            MyDB.DgvHeader(_sortstr, Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tcopy.Visible = True
        Tsave.Visible = True
        Tchkorder.Visible = True
        Tprint.Visible = True
        Tmi_print.Visible = True
        Tmi_printS.Visible = True
        Tcheck.Visible = True
        Trecheck.Visible = True
        Tdataout.Visible = True
        Tother.Visible = True
        Tmi_format.Visible = True
        Tfirst.Visible = True
        Tpre.Visible = True
        Tnext.Visible = True
        Tlast.Visible = True
        TCbb_Report.Visible = True
        TCbb_ReportPaper.Visible = True
        Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' In view mode Add starts a new document; while editing it picks more purchase documents.
        If _action = 2 Then
            _action = 0
            BindData()
        Else
            ' Outside view mode Add opens the picker, which itself does nothing unless editing.
            T_ChkOrder()
        End If
    End Sub

    Protected Overrides Sub T_ChkOrder()
        ' The picker is modeless. Each document it returns raises Evg_ChkOrder into
        ' ChkOrder_Event, which checks the mode again.
        MyBase.T_ChkOrder()
        If Not _isedit Then Return
        Dim frm As New cw_buy_select
        ' Start the picker on this document's supplier.
        If P_provider <> Guid.Empty Then
            frm.Lcb_provider.Text = Lcb_provider.Text
            frm.Lcb_provider.Value = P_provider
        End If
        AddHandler frm.Evg_ChkOrder, AddressOf ChkOrder_Event
        frm.Owner = Me
        frm.Show()
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            ' If IsCanEdit throws, the message is shown and the form stays in view mode.
            IsCanEdit(P_no)
            _action = 1
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Try
            If _action = 2 Then
                ' In view mode Delete removes the whole document through the list.
                If P_no = "" Then Return
                ' After the owner deletes the document, BindData loads whatever row the owner's
                ' list now holds at _index.
                RaiseEvent Evg_RemoveOrder(P_no)
                BindData()
            Else
                ' While editing it removes the selected lines (bottom up, so indices stay valid).
                Dim idx As New List(Of Integer)
                ' Selected rows are collected from the bottom up. Because the view's sort is
                ' cleared while editing, grid indexes are view indexes.
                For i As Integer = Me.Dgv_main.RowCount - 1 To 0 Step -1
                    If Me.Dgv_main.Rows(i).Selected Then idx.Add(i)
                Next
                ' When nothing is selected, the current row is removed instead.
                If idx.Count = 0 AndAlso Me.Dgv_main.CurrentRow IsNot Nothing Then idx.Add(Me.Dgv_main.CurrentRow.Index)
                If idx.Count = 0 Then Return
                ' Deletion is allowed only for this loop. Saved lines stay in the table as deleted
                ' rows, so T_Save sends their deletes; lines never saved simply disappear.
                _dv.AllowDelete = True
                For Each i As Integer In idx
                    _dv.Delete(i)
                Next
                _dv.AllowDelete = False
                P_issave = True
                ReloadSBar()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        ' Copy mode goes through BindData into Order_Copy.
        _action = 3
        BindData()
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim _trans As SQLiteTransaction = Nothing
        Try
            ' Commits a pending grid edit before the rows are read.
            Me.Dgv_main.CurrentCell = Nothing
            ' Header checks run before line checks. CheckData_Docu also numbers new lines and
            ' gives them ids, so it must run before saving.
            If Not CheckData() Then Return
            If Not CheckData_Docu() Then Return
        Catch ex As Exception
            MessageBox.Show("检查数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            Dim _cmd As New SQLiteCommand
            _cmd.Connection = MyDB.P_conn
            With _cmd.Parameters
                ' The parameters are shared by insert and update. @no is added only once the
                ' number is known.
                .Add(New SQLiteParameter("@date", P_date))
                .Add(GuidParam("@provider", P_provider))
                .Add(GuidParam("@account", LcbId(Lcb_account)))
                .Add(GuidParam("@depart", LcbId(Lcb_dep)))
                .Add(GuidParam("@jbr", LcbId(Lcb_jbr)))
                .Add(New SQLiteParameter("@sum", P_sum))
                .Add(New SQLiteParameter("@rem", Txt_rem.Text))
                .Add(New SQLiteParameter("@type", p_ordertype))
                .Add(New SQLiteParameter("@usr", P_userinfo.UsrId))
            End With
            If _action = 0 Then
                ' The number is taken at save time, so it can differ from the one shown at open.
                Dim _info As Fmain.STUOrderInfo = GetOrderNo()
                P_no = _info.orderno
                ' The stock date and sequence item are written only when the document is created.
                _cmd.Parameters.Add(New SQLiteParameter("@jxcdate", P_sysconfig.P_jxcdate))
                _cmd.Parameters.Add(New SQLiteParameter("@item", _info.orderitem))
                sqlstr = "insert into Fina_fk_main(p_no,p_type,p_jxcdate,p_item,p_date,p_provider,p_account,p_depart,p_jbr,p_sum,p_rem,p_post,p_input,p_inputtime)" & vbCrLf & _
                    "values(@no,@type,@jxcdate,@item,@date,@provider,@account,@depart,@jbr,@sum,@rem,0,@usr,datetime('now','localtime'))"
            Else
                sqlstr = "update Fina_fk_main set p_date=@date,p_provider=@provider,p_account=@account,p_depart=@depart,p_jbr=@jbr,p_sum=@sum,p_rem=@rem," & vbCrLf & _
                    "p_edit=@usr,p_edittime=datetime('now','localtime') where p_no=@no and p_type=@type"
            End If
            _cmd.Parameters.Add(New SQLiteParameter("@no", P_no))

            ' The shared connection is opened if needed and closed after commit, so the header and
            ' the lines run on one connection and one transaction.
            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            _trans = MyDB.P_conn.BeginTransaction
            _cmd.Transaction = _trans
            _cmd.CommandText = sqlstr
            _cmd.ExecuteNonQuery()

            For i As Integer = 0 To _dv.Count - 1
                ' Every line is stamped with the document number, which is needed for new and
                ' copied lines and for a number taken at save.
                _dv(i)("d_no") = P_no
                _dv(i).EndEdit()
            Next

            ' Added, changed and deleted lines go through a command builder on Fina_fk_docu,
            ' inside the header's transaction.
            Dim _ada2 As New SQLiteDataAdapter("select * from Fina_fk_docu", MyDB.P_conn)
            _ada2.SelectCommand.Transaction = _trans
            Dim _cb As New SQLiteCommandBuilder(_ada2)
            ' GetChanges holds only added, modified and deleted rows, and is Nothing when there is
            ' nothing to write.
            Dim _dt As DataTable = _dv.Table.GetChanges
            If Not _dt Is Nothing Then
                _ada2.Update(_dt)
                ' The flags are accepted on _dv's own table, because the adapter updated a copy.
                _dv.Table.AcceptChanges()
            End If

            _trans.Commit()
            P_issave = False
            MyDB.P_conn.Close()

            RaiseEvent Evg_UpdateSuccess()
            ' Reopen the saved document in view mode at its place in the owner's list.
            _index = MdlMain.P_func.GetIndex(P_no, _dvMain, "p_no")
            _action = 2
            BindData()
        Catch ex As Exception
            MessageBox.Show("保存数据出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The message is shown first and the transaction is then rolled back; _action is
            ' unchanged, so the user can correct the data and save again.
            If _trans IsNot Nothing Then _trans.Rollback()
        End Try
    End Sub

    Protected Overrides Sub T_First()
        MyBase.T_First()
        _index = 0
        BindData()
    End Sub

    Protected Overrides Sub T_Next()
        MyBase.T_Next()
        ' Next and Pre stop at the ends of the list. Last may land on the 合计 row, which BindData
        ' steps back over.
        If _index < _mybind.Count - 1 Then _index += 1
        BindData()
    End Sub

    Protected Overrides Sub T_Pre()
        MyBase.T_Pre()
        If _index > 0 Then _index -= 1
        BindData()
    End Sub

    Protected Overrides Sub T_Last()
        MyBase.T_Last()
        _index = _mybind.Count - 1
        BindData()
    End Sub

    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Try
            ' The owner performs approval. BindData reloads the header so that _post and the Check
            ' and Recheck buttons reflect the result.
            RaiseEvent Evg_Post(P_no, 1, "确定要审核单据【" & P_no & "】吗？")
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Try
            RaiseEvent Evg_Post(P_no, 0, "确定要反审单据【" & P_no & "】吗？")
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub Dgv_main_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellValueChanged
        ' Header-row events are ignored. Any cell change marks the form unsaved, and an amount
        ' change is committed so the total is recalculated.
        If e.RowIndex < 0 Then Return
        P_issave = True
        If Me.Dgv_main.Columns(e.ColumnIndex).Name = "d_sum" Then
            _dv(e.RowIndex).EndEdit()
            ReloadSBar()
        End If
    End Sub

    Private Sub Dgv_main_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Dgv_main.DataError
        ' The row number in the message is one-based.
        MessageBox.Show("第" & (e.RowIndex + 1) & "行，列【" & Me.Dgv_main.Columns(e.ColumnIndex).HeaderText & "】数据输入错误！" & vbCrLf _
                        & e.Exception.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        e.Cancel = False
    End Sub

    Private Sub cw_buy_docu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The owner must be a cw_buy_main. The subscription made here is removed in FormClosing,
        ' so a closed form no longer receives list swaps.
        AddHandler CType(Me.Owner, cw_buy_main).Evg_GetDv, AddressOf GetDv
    End Sub

    Private Sub cw_buy_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler CType(Me.Owner, cw_buy_main).Evg_GetDv, AddressOf GetDv
    End Sub

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Shared handler for the date and remark fields, which BindData_Main detaches while it
        ' loads.
        P_issave = True
    End Sub

End Class
