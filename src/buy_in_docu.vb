' Implements a purchase-receipt document window: a header (date, department, handler, provider,
' remark) plus an editable grid of detail lines, each with a store, product, quantities, price,
' discount and sum. The integer _action selects the mode: 0 new, 1 modify, 2 view, 3 copy.
' BindData is the single reload point, and every toolbar command sets _action or _index before
' calling it. BindData loads the header through BindData_Main and the lines through BindData_Docu
' into Print_ds, which also feeds the report views. T_Save validates, then writes the header and
' the changed detail rows in one transaction and returns to view mode. Posting and removal are not
' done here: Evg_Post and Evg_RemoveOrder hand them to the owner.
Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' Uses the toolbar handlers (T_Add, T_Save, ...) and the shared fields (p_wname, P_issave,
''' Print_ds) inherited from buy_main.
''' </summary>
Public Class buy_in_docu
    Inherits buy_main

    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    Public Event Evg_RemoveOrder As DeleRemoveOrder
    Public Event Evg_Post As DelePost

    ''' <summary>
    ''' _dvMain is the owner's list of documents, used for navigation; _dv is the detail grid's view
    ''' over Print_ds "docu". _dvPro, _dvProvider and _dvStore are lookup lists for the dropdowns.
    ''' </summary>
    Private _dvMain As DataView, _dv As DataView, _dvPro As DataView, _dvProvider As DataView, _dvStore As DataView
    ''' <summary>
    ''' _action codes match the cases in BindData. _isedit mirrors the argument last given to
    ''' SetEnable and decides how Enter behaves in the grid.
    ''' </summary>
    Private _action As Integer, _isedit As Boolean = False

    Private _searchdv As DataView, _searchStr As String
    Private _mybind As BindingManagerBase

    ''' <summary>
    ''' The last store chosen or loaded. T_Add copies it into each new detail line, so a user picks
    ''' a store once per document.
    ''' </summary>
    Private _storeid As Guid, _storeno As String, _store As String, _providerid As Guid = Guid.Empty
    ''' <summary>
    ''' Position in _mybind of the document being shown; the navigation commands change it and
    ''' BindData applies it.
    ''' </summary>
    Private _index As Integer
    Private sqlstr As String
    ''' <summary>
    ''' Posted flag read from the header's p_post column. SetEnable uses it to offer either check or
    ''' recheck.
    ''' </summary>
    Private _post As Boolean
    Private _ada As SQLiteDataAdapter

    ''' <summary>
    ''' Four status items are added as label/value pairs, so items 1 and 3 are the value slots that
    ''' ReloadSBar writes. The lookup dropdowns are set up and filled before BindData runs, because
    ''' loading a document may select a provider in them.
    ''' </summary>
    Public Sub New(ByVal action As Integer, ByVal mybind As BindingManagerBase, ByVal mainDv As DataView)
        InitializeComponent()
        p_wname = "buy_in_main"
        Me.ContextMenu = Nothing

        _dvMain = mainDv
        _action = action
        _mybind = mybind
        _index = _mybind.Position
        p_formattable = "v_buy_in_docu"
        p_ordertype = "3765427A-6A46-4A31-B2AE-878481937526".ToLower

        ReDim p_reportdv(1)
        p_reportTname = New String() {"Buy_docu"}

        StatusMain.Visible = True
        StatusMain.Items.Add("单品数：")
        StatusMain.Items.Add("0")
        StatusMain.Items.Add("总金额：")
        StatusMain.Items.Add("0.00")

        IniLcb()
        BindData_Lcb()
        BindData()

        ' Routes the grid's command keys to Dgv_Key2ChangeCell, which gives Enter its navigation
        ' behaviour.
        AddHandler Me.Dgv_main.ProcessCmdKeyEx, AddressOf Dgv_Key2ChangeCell

        ' This subscription lives on a shared object, so buy_in_docu_FormClosing removes it again.
        AddHandler CPubMain.MainCompany.UpdateEvent, AddressOf AddCompanyEvent
    End Sub

    Private Property P_no() As String
        Get
            Return Txt_no.Text
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the date back as text in MdlMain.P_DateFormat; that text is what CheckData compares
    ''' and what T_Save writes. Setting an empty string selects the current time.
    ''' </summary>
    Private Property P_date() As String
        Get
            Return Format(Me.Dt_date.Value, MdlMain.P_DateFormat)
        End Get
        Set(ByVal value As String)
            If value = "" Then
                Me.Dt_date.Value = Now()
            Else
                Me.Dt_date.Value = CDate(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The dropdown's Value may hold something other than a Guid (for example, nothing selected),
    ''' so each Guid property falls back to Guid.Empty. The rest of the code treats Guid.Empty as
    ''' "not chosen".
    ''' </summary>
    Private Property P_dep() As Guid
        Get
            If TypeOf Me.Lcb_dep.Value Is Guid Then
                Return CType(Me.Lcb_dep.Value, Guid)
            Else
                Return Guid.Empty
            End If
        End Get
        Set(ByVal value As Guid)
            Me.Lcb_dep.Value = value
        End Set
    End Property

    Private Property P_depname() As String
        Get
            Return Me.Lcb_dep.Text
        End Get
        Set(ByVal value As String)
            Me.Lcb_dep.Text = value
        End Set
    End Property

    Private Property P_jbr() As Guid
        Get
            If TypeOf Me.Lcb_jbr.Value Is Guid Then
                Return CType(Me.Lcb_jbr.Value, Guid)
            Else
                Return Guid.Empty
            End If
        End Get
        Set(ByVal value As Guid)
            Me.Lcb_jbr.Value = value
        End Set
    End Property

    Private Property P_jbrname() As String
        Get
            Return Me.Lcb_jbr.Text
        End Get
        Set(ByVal value As String)
            Me.Lcb_jbr.Text = value
        End Set
    End Property

    Private Property P_provider() As Guid
        Get
            If TypeOf Me.Lcb_provider.Value Is Guid Then
                Return CType(Me.Lcb_provider.Value, Guid)
            Else
                Return Guid.Empty
            End If
        End Get
        Set(ByVal value As Guid)
            Me.Lcb_provider.Value = value
        End Set
    End Property

    Private Property P_providername() As String
        Get
            Return Me.Lcb_provider.Text
        End Get
        Set(ByVal value As String)
            Me.Lcb_provider.Text = value
        End Set
    End Property

    Private Property P_rem() As String
        Get
            Return Me.Txt_rem.Text
        End Get
        Set(ByVal value As String)
            Me.Txt_rem.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Sums d_qty over the whole detail table, not the view. Compute returns DBNull when there are
    ''' no rows, which is mapped to 0.
    ''' </summary>
    Public ReadOnly Property P_qty() As Double
        Get
            If Not IsDBNull(_dv.Table.Compute("sum(d_qty)", "")) Then
                Return CType(_dv.Table.Compute("sum(d_qty)", ""), Double)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as P_qty for the line sums; T_Save stores this value as the header total.
    ''' </summary>
    Public ReadOnly Property P_sum() As Double
        Get
            If Not IsDBNull(_dv.Table.Compute("sum(d_sum)", "")) Then
                Return CType(_dv.Table.Compute("sum(d_sum)", ""), Double)
            Else
                Return 0
            End If
        End Get
    End Property

    ''' <summary>
    ''' Switches the window between editing (True) and read-only browsing (False). Header inputs and
    ''' Save follow istrue; edit, copy, print and record navigation follow the opposite.
    ''' </summary>
    Private Sub SetEnable(ByVal istrue As Boolean)

        _isedit = istrue
        Dt_date.Enabled = istrue
        Button1.Enabled = istrue
        Lcb_dep.Enabled = istrue
        Lcb_jbr.Enabled = istrue
        Lcb_provider.Enabled = istrue
        Txt_rem.ReadOnly = Not istrue


        ' Tcheck set here is overwritten just below by the posted-state branch.
        Tedit.Enabled = Not istrue
        Tcopy.Enabled = Not istrue
        Tprint.Enabled = Not istrue
        Tcheck.Enabled = Not istrue

        ' The posted state decides which of check and recheck is offered; while editing, check
        ' stays off. The permission checks below can only disable them further.
        If _post Then
            Tcheck.Enabled = False
            Trecheck.Enabled = True
        Else
            Tcheck.Enabled = Not istrue
            Trecheck.Enabled = False
        End If

        If Not MyDB.IsTrans(P_mdlid, P_wname, "check") Then
            Tcheck.Enabled = False
        End If
        If Not MyDB.IsTrans(P_mdlid, P_wname, "recheck") Then
            Trecheck.Enabled = False
        End If

        Tfirst.Enabled = Not istrue
        Tlast.Enabled = Not istrue
        Tpre.Enabled = Not istrue
        Tnext.Enabled = Not istrue

        Tsave.Enabled = istrue
        ' Rows are never added or deleted through the grid directly. T_Add, T_Del and
        ' CheckData_Docu turn AllowNew/AllowDelete on briefly around their own calls.
        _dv.AllowEdit = istrue
        _dv.AllowDelete = False
        _dv.AllowNew = False
        ' Column sorting is allowed only while browsing; entering edit mode also drops any sort
        ' already applied to _dv.
        For Each _column As DataGridViewColumn In Dgv_main.Columns
            If istrue Then
                _column.SortMode = DataGridViewColumnSortMode.NotSortable
            Else
                _column.SortMode = DataGridViewColumnSortMode.Automatic
            End If
        Next
        If istrue Then
            _dv.Sort = ""
        End If
        SetQx()
    End Sub

    ''' <summary>
    ''' Configures the three header dropdowns: the visible column layout, the columns searched while
    ''' typing, and the handler run when a row is picked.
    ''' </summary>
    Private Sub IniLcb()
        Me.Lcb_dep.HeaderStr = "名称#d_name#100#0#0,"
        Me.Lcb_dep.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_dep.GetDataEvent, AddressOf LcbDep_GetDataEvent

        Me.Lcb_jbr.HeaderStr = "姓名#d_name#100#0#0,"
        Me.Lcb_jbr.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_jbr.GetDataEvent, AddressOf LcbJbr_GetDataEvent

        Me.Lcb_provider.HeaderStr = "名称#d_name#140#0#0,"
        Me.Lcb_provider.Filters = New String() {"d_no", "d_name"}
        ' Unlike the others, the provider box keeps its typed text. Button1_Click relies on that
        ' text to create a new provider.
        Me.Lcb_provider.IsAutoClear = False
        AddHandler Me.Lcb_provider.GetDataEvent, AddressOf LcbProvider_GetDataEvent
    End Sub

    ''' <summary>
    ''' Both queries go into one DataSet, so tables 0 and 1 are providers and stores in that order.
    ''' Only enabled stores are listed, sorted by d_sort.
    ''' </summary>
    Private Sub BindData_Lcb()
        Dim _ds As DataSet

        _ds = MyDB.GetDataset("select * from V_Main_Provider order by d_name", "provider", Nothing)
        _ds = MyDB.GetDataset("select * from V_Main_Store where d_enable=1 order by d_sort", "store", _ds)

        _dvProvider = _ds.Tables(0).DefaultView()
        Me.Lcb_provider.DataSource = _dvProvider

        _dvStore = _ds.Tables(1).DefaultView()

    End Sub

    ''' <summary>
    ''' Selects the provider identified by id, then reloads the provider and store lists.
    ''' </summary>
    Private Sub AddCompanyEvent(ByVal id As Guid)
        P_provider = id
        BindData_Lcb()
    End Sub

    ''' <summary>
    ''' Reapplies _index to the owner's binding, reads that document's number from the "p_noo"
    ''' column, and loads it according to _action. Errors are shown rather than thrown, so callers
    ''' continue after a failed load.
    ''' </summary>
    Private Sub BindData()

        Try
            _mybind.Position = _index
            If _mybind.Position >= 0 Then
                P_no = _dvMain(_mybind.Position)("p_noo") & ""
            End If
            Select Case _action
                ' New document: blank header fields, a freshly obtained number, and an empty
                ' detail grid. _index is reset to 0.
                Case 0
                    ClearData()
                    BindData_Main("")
                    BindData_Docu("")
                    SetEnable(True)
                    Text = "进货单录入"
                    _index = 0
                    ' Only the edit modes reload the product list, since only they need it for the
                    ' product dropdown and the checks in AddPro and CheckData_Docu.
                    ReloadPro()
                Case 1
                    BindData_Main(P_no)
                    BindData_Docu(P_no)
                    SetEnable(True)
                    Text = "进货单修改"
                    ReloadPro()
                Case 2
                    BindData_Main(P_no)
                    BindData_Docu(P_no)
                    SetEnable(False)
                    Text = "进货单查看"

                Case 3
                    ' Order_Copy calls BindData itself with _action 2 and then 0, so this case
                    ' does not recurse further.
                    Order_Copy()

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the header controls from V_Buy_in_main for number no; an empty no prepares a new
    ''' document instead. Any failure is rethrown with a prefix, which BindData shows to the user.
    ''' </summary>
    Private Sub BindData_Main(ByVal no As String)
        Try
            ' Empties both "main" and "docu" before refilling, because Fill adds to existing
            ' tables and would otherwise mix in rows of the previous document.
            Print_ds.Clear()
            ' Change handlers are detached while the controls are filled by code, so loading a
            ' document does not set P_issave as if the user had edited it.
            RemoveHandler Me.Dt_date.ValueChanged, AddressOf Me.Dt_date_ValueChanged
            RemoveHandler Me.Txt_rem.TextChanged, AddressOf Me.Txt_rem_TextChanged
            If no = "" Then
                Dim info As Fmain.STUOrderInfo
                ' A new document shows a provisional number. T_Save calls GetOrderNo again when
                ' inserting, so the number actually stored may differ from this one.
                info = GetOrderNo()
                P_no = info.orderno
                _post = False

            Else
                If MyDB.P_conn.State <> ConnectionState.Open Then
                    MyDB.P_conn.Open()
                End If
                sqlstr = "select * from V_Buy_in_main
 where p_no=@no"
                _ada = New SQLiteDataAdapter(sqlstr, MyDB.P_conn)
                _ada.SelectCommand.Parameters.AddWithValue("@no", no)
                _ada.Fill(Print_ds, "main")
                ' Each nullable column falls back to Guid.Empty, an empty string or False, so
                ' stale values from the previous document never stay on screen.
                If Print_ds.Tables("main").Rows.Count > 0 Then
                    Dim _drv As DataRowView
                    _drv = Print_ds.Tables("main").DefaultView()(0)
                    If Not IsDBNull(_drv("p_no")) Then
                        P_no = _drv("p_no")
                    Else
                        Throw New Exception("单据出错，读取的单号为空！")

                    End If

                    If Not IsDBNull(_drv("p_depart")) Then
                        Me.P_dep = _drv("p_depart")
                    Else
                        Me.P_dep = Guid.Empty
                    End If

                    If Not IsDBNull(_drv("p_departname")) Then
                        Me.P_depname = _drv("p_departname")
                    Else
                        Me.P_depname = ""
                    End If

                    If Not IsDBNull(_drv("p_jbr")) Then
                        Me.P_jbr = _drv("p_jbr")
                    Else
                        Me.P_jbr = Guid.Empty
                    End If

                    If Not IsDBNull(_drv("p_jbrname")) Then
                        Me.P_jbrname = _drv("p_jbrname")
                    Else
                        Me.P_jbrname = ""
                    End If

                    If Not IsDBNull(_drv("p_provider")) Then
                        Me.P_provider = _drv("p_provider")
                    Else
                        Me.P_provider = Guid.Empty
                    End If

                    If Not IsDBNull(_drv("p_providername")) Then
                        Me.P_providername = _drv("p_providername")
                    Else
                        Me.P_providername = ""
                    End If


                    If Not IsDBNull(_drv("p_date")) Then
                        Me.P_date = _drv("p_date")
                    Else
                        Me.P_date = ""
                    End If

                    If Not IsDBNull(_drv("p_rem")) Then
                        Me.P_rem = _drv("p_rem")
                    Else
                        Me.P_rem = ""
                    End If

                    If Not IsDBNull(_drv("p_post")) Then
                        _post = _drv("p_post")
                    Else
                        _post = False
                    End If


                    _drv = Nothing
                Else
                    ' A number with no matching header row is reported as an error rather than
                    ' shown as a blank form.
                    Throw New Exception("该单【" & no & "】不存在！")
                End If
            End If
            AddHandler Me.Dt_date.ValueChanged, AddressOf Me.Dt_date_ValueChanged
            AddHandler Me.Txt_rem.TextChanged, AddressOf Me.Txt_rem_TextChanged
        Catch ex As Exception
            Throw New Exception("加载主表数据出错：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads detail lines for number no into Print_ds "docu" and binds the grid. With an empty no,
    ''' "where 1&lt;&gt;1" returns no rows but still gives the table its columns, so a new document
    ''' gets an empty grid with the right layout.
    ''' </summary>
    Private Function BindData_Docu(ByVal no As String) As Boolean
        Dim rt As Boolean
        Try
            Dim _no As String = no
            If no <> "" Then
                no = "where V_Buy_in_docu.D_no=@no"
            Else
                no = "where 1<>1"
            End If

            sqlstr = "select * from V_Buy_in_docu " & no & " order by d_item1"

            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            _ada = New SQLiteDataAdapter(sqlstr, MyDB.P_conn)
            If _no <> "" Then
                _ada.SelectCommand.Parameters.AddWithValue("@no", _no)
            End If
            _ada.Fill(Print_ds, "docu")
            _dv = Print_ds.Tables("docu").DefaultView()
            Me.Dgv_main.DataSource = _dv

            ' Report slot 0 gets the detail lines and slot 1 the header. A slot stays empty if its
            ' table was never filled, as for a new document.
            ReDim P_reportdv(1)
            If Print_ds.Tables.Contains("docu") Then
                P_reportdv(0) = Print_ds.Tables("docu").DefaultView
            End If
            If Print_ds.Tables.Contains("main") Then
                P_reportdv(1) = Print_ds.Tables("main").DefaultView
            End If

            ' Remembers the store of the last loaded line, so lines added later in an edit default
            ' to it.
            If _dv.Count > 0 Then
                Dim _drv As DataRowView
                _drv = _dv(_dv.Count - 1)
                If Not IsDBNull(_drv("d_store")) Then
                    _storeid = _drv("d_store")
                End If
                If Not IsDBNull(_drv("d_storename")) Then
                    _store = _drv("d_storename")
                End If
                If Not IsDBNull(_drv("d_storeno")) Then
                    _storeno = _drv("d_storeno")
                End If
            End If

            ReloadSBar()
        Catch ex As Exception
            Throw New Exception("加载明细数据出错：" & ex.Message)
        End Try
        Return rt
    End Function

    ''' <summary>
    ''' Each header pick sets the visible text and the Guid value, marks the form unsaved, and sends
    ''' Tab to move to the next field.
    ''' </summary>
    Private Sub LcbDep_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_dep.Text = drv("d_name")
        Me.Lcb_dep.Value = drv("d_id")
        P_issave = True
        SendKeys.Send("{tab}")
    End Sub

    Private Sub LcbJbr_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_jbr.Text = drv("d_name")
        Me.Lcb_jbr.Value = drv("d_id")
        P_issave = True
        SendKeys.Send("{tab}")
    End Sub

    Private Sub LcbProvider_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_provider.Text = drv("d_name")
        Me.Lcb_provider.Value = drv("d_id")
        ' A provider's default handler fills the handler box only when none is chosen yet, so a
        ' handler chosen by hand is not overwritten.
        If CType(Lcb_jbr.Value, Guid) = Guid.Empty And Not IsDBNull(drv("d_jbr")) Then
            Me.Lcb_jbr.Text = drv("d_jbrname") & ""
            Me.Lcb_jbr.Value = drv("d_jbr")
        End If
        P_issave = True
        SendKeys.Send("{tab}")
    End Sub

#Region "产品"

    ''' <summary>
    ''' Runs when a product is picked in the grid's product cell. It fills the line from the product
    ''' list and then moves on as if Enter were pressed.
    ''' </summary>
    Private Sub Pro_GetDataEventEx(ByVal sender As Object, ByVal drv As System.Data.DataRowView)
        Dim _sender As MyCtl.w_CbbEditingControl = CType(sender, MyCtl.w_CbbEditingControl)
        _sender.Text = drv("d_name")
        _sender.Value = drv("d_id")
        AddPro(drv("d_id"))
        P_issave = True
        Dgv_Key2ChangeCell(Nothing, Keys.Enter)
    End Sub

    ''' <summary>
    ''' Copies a product's data into the current grid line and initialises quantity 1, discount 1
    ''' and the configured purchase price. An unknown id returns the user's Yes/No answer. A line
    ''' without a store is refused, and focus moves to the store cell.
    ''' </summary>
    Private Function AddPro(ByVal id As Guid) As Boolean
        Dim _rows As DataRow()
        Dim _drv As DataRowView
        _rows = _dvPro.Table.Select("d_id='" & id.ToString & "'")
        If _rows.Length = 0 Then
            If MessageBox.Show("货号不存在，是否继续执行？", "提示", MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Dim _dr As DataRow
            _dr = _rows(0)
            _drv = _dv(Me.Dgv_main.CurrentCell.RowIndex)
            If IsDBNull(_drv("d_store")) OrElse CType(_drv("d_store"), Guid) = Guid.Empty Then
                MessageBox.Show("请先选择仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

                If Me.Dgv_main.Columns.Contains("d_storename") Then
                    Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", Me.Dgv_main.CurrentCell.RowIndex)
                End If
            Else
                With _drv
                    _drv("d_pro") = id
                    _drv("d_prono") = _dr("d_no")
                    _drv("d_proname") = _dr("d_name")
                    _drv("d_fzrate") = _dr("d_fzrate")
                    _drv("d_fzunit") = _dr("d_fzunit")
                    _drv("d_unit") = _dr("d_unit")
                    _drv("d_barcode") = _dr("d_barcode")
                    _drv("d_qty") = 1

                    ' Secondary quantity is qty divided by the conversion rate: with d_fzrate 12
                    ' and qty 1 it is about 0.083. A missing or zero rate gives 0.
                    If IsDBNull(_drv("d_fzrate")) OrElse _drv("d_fzrate") = 0 Then
                        _drv("d_fzqty") = 0
                    Else
                        _drv("d_fzqty") = _drv("d_qty") / _drv("d_fzrate")
                    End If

                    _drv("d_discount") = 1
                    ' P_sysconfig.P_buyprice names which price column of the product list is used;
                    ' ReloadPro selects that same column.
                    If IsDBNull(_dr(MdlMain.P_sysconfig.P_buyprice)) Then
                        _drv("d_price") = 0
                    Else
                        _drv("d_price") = _dr(MdlMain.P_sysconfig.P_buyprice)
                    End If
                    _drv("d_sum") = _drv("d_qty") * _drv("d_price") * _drv("d_discount")
                    .EndEdit()
                End With
                Me.Dgv_main.RefreshEdit()
                Me.Dgv_main.Refresh()
                ' Clears any filter the dropdown left on the shared product view, so later lookups
                ' search all products.
                _dvPro.RowFilter = ""
                Return True

            End If
        End If

    End Function

    ''' <summary>
    ''' Writes the picked store into the current line and also remembers it in
    ''' _storeid/_storeno/_store, which T_Add copies into following lines.
    ''' </summary>
    Private Sub Store_GetDataEventEx(ByVal sender As Object, ByVal drv As System.Data.DataRowView)
        Dim _sender As MyCtl.w_CbbEditingControl = CType(sender, MyCtl.w_CbbEditingControl), _drv As DataRowView
        _sender.Text = drv("d_name")
        _sender.Value = drv("d_id")
        _drv = _dv(Me.Dgv_main.CurrentCell.RowIndex)
        With _drv
            _drv("d_store") = drv("d_id")
            _drv("d_storeno") = drv("d_no")
            _drv("d_storename") = drv("d_name")
            _storeid = drv("d_id")
            _storeno = drv("d_no")
            _store = drv("d_name")
            .EndEdit()
        End With
        Me.Dgv_main.RefreshEdit()
        Me.Dgv_main.Refresh()
        P_issave = True
        Dgv_Key2ChangeCell(Nothing, Keys.Enter)
    End Sub


#End Region


    ''' <summary>
    ''' Enter in edit mode acts only on the grid's last row. It moves right to the next editable
    ''' column; from the last column, or when no editable column remains, it adds a new line through
    ''' T_Add. Outside edit mode Enter becomes Tab.
    ''' </summary>
    Private Sub Dgv_Key2ChangeCell(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys)
        Dim _curCell As DataGridViewCell, Isok As Boolean, i As Integer
        If keydata = Keys.Enter Then
            _curCell = Me.Dgv_main.CurrentCell
            Isok = False
            If _isedit = True Then
                If _curCell.RowIndex < Me.Dgv_main.Rows.Count - 1 Then
                Else
                    If _curCell.ColumnIndex + 1 = Me.Dgv_main.ColumnCount Then
                        '添加新行
                        Call T_Add()
                    Else
                        For i = _curCell.ColumnIndex + 1 To Me.Dgv_main.ColumnCount - 1
                            If Not Me.Dgv_main.Columns(i).ReadOnly Then
                                Isok = True
                                Me.Dgv_main.CurrentCell = Me.Dgv_main(i, _curCell.RowIndex)
                                Exit For
                            End If
                        Next
                        If Isok = False Then
                            If _curCell.RowIndex = Me.Dgv_main.Rows.Count - 1 Then
                                T_Add()
                            Else
                                Me.Dgv_main.CurrentCell = Me.Dgv_main(0, _curCell.RowIndex + 1)
                            End If
                        End If
                    End If
                End If
            Else
                SendKeys.Send("{tab}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the header before saving: in modify mode IsCanEdit is called first, and any exception
    ''' it throws reaches T_Save's check handler. The date must lie inside the configured period,
    ''' and a provider is required.
    ''' </summary>
    Private Function CheckData() As Boolean

        If _action = 1 Then
            IsCanEdit(P_no)
        End If

        ' The comparison is on formatted strings, so it orders dates correctly only when
        ' P_DateFormat puts year before month before day.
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

        Return True
    End Function

    ''' <summary>
    ''' Validates detail lines before saving. Lines without a product number are dropped, and every
    ''' other line needs a known product, a nonzero price and a nonzero quantity. The first failure
    ''' moves focus to its cell and returns False.
    ''' </summary>
    Private Function CheckData_Docu() As Boolean
        Dim _pro As String, _rs As DataRow(), i As Integer
        Dim _drv As DataRowView, _item As Integer = 1
        ' Walks from the last line to the first so deleting line i does not shift the lines still
        ' to be checked.
        For i = _dv.Count - 1 To 0 Step -1
            _drv = _dv(i)
            If Not IsDBNull(_drv("d_prono")) Then
                _pro = _drv("d_prono")
            Else
                _pro = ""
            End If
            If _pro = "" Then
                _dv.AllowDelete = True
                _dv.Delete(i)
                _dv.AllowDelete = False
            Else
                _rs = _dvPro.Table.Select("d_no='" & _pro & "'")
                If _rs.Length = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行货号【" & _pro & "】不存在，请重新输入！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_spbh") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_spbh", i)
                    End If
                    Return False
                End If


                If IsDBNull(_drv("d_price")) Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入单价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_price") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_price", i)
                    End If
                    Return False
                ElseIf _drv("d_price") = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入单价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_price") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_price", i)
                    End If
                    Return False
                End If

                If IsDBNull(_drv("d_qty")) Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_qty") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_qty", i)
                    End If
                    Return False
                ElseIf _drv("d_qty") = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_qty") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_qty", i)
                    End If
                    Return False
                End If


            End If
        Next
        ' New lines get d_item1 numbers after the current maximum: with existing items 1..3 and
        ' two new lines, they become 4 and 5. An empty table starts at 1. BindData_Docu orders by
        ' d_item1, so this keeps entry order on reload.
        If Not IsDBNull(_dv.Table.Compute("max(d_item1)", "")) Then
            _item = _dv.Table.Compute("max(d_item1)", "") + 1
        Else
            _item = 1
        End If
        For i = 0 To _dv.Count - 1
            _drv = _dv(i)
            If IsDBNull(_drv("d_item1")) Then
                _drv("d_item1") = _item
                _drv.EndEdit()
                _item = _item + 1
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Handler for the owner's Evg_GetDv: swaps in a new document list and binding, which the
    ''' navigation commands and the post-save repositioning then use.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
        _dvMain = dv
        _mybind = mybind
    End Sub

    ''' <summary>
    ''' Copies the shown document into a new one. It loads the current document read-only, keeps a
    ''' copy of its lines, switches to new mode (fresh number, empty grid, cleared header), then
    ''' re-adds the lines.
    ''' </summary>
    Public Sub Order_Copy()
        Try
            Dim _dv2 As New DataView
            _action = 2
            BindData()
            _dv2.Table = _dv.Table.Copy()
            _action = 0
            BindData()
            ClearData()
            For i As Integer = 0 To _dv2.Count - 1
                _dv.Table.Rows.Add(_dv2(i).Row.ItemArray)
                ' Clearing d_id makes each copied line a new row rather than a reference to the
                ' original line's id.
                _dv(i)("d_id") = DBNull.Value
                _dv(i).EndEdit()
            Next
        Catch ex As Exception
            MessageBox.Show("复制单据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Keeps a line's related values consistent after the user edits one of them. Missing values
    ''' count as 0. Example: qty 10, price 3, discount 0.9 gives sum 27. Typing sum 24 instead sets
    ''' discount to 24/(10*3) = 0.8. With rate 5, qty 10 gives secondary qty 2, and entering
    ''' secondary qty 4 sets qty to 20.
    ''' </summary>
    Private Sub Docu_TextChange(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim _qty As Double, _fzqty As Double, _fzrate As Double
        Dim _drv As DataRowView = _dv(e.RowIndex)
        Dim _price As Double, _sum As Double, _discount As Double
        If IsDBNull(_drv("d_fzrate")) Then
            _fzrate = 0
        Else
            _fzrate = _drv("d_fzrate")
        End If
        If IsDBNull(_drv("d_qty")) Then
            _qty = 0
        Else
            _qty = _drv("d_qty")
        End If
        If IsDBNull(_drv("d_fzqty")) Then
            _fzqty = 0
        Else
            _fzqty = _drv("d_fzqty")
        End If
        If IsDBNull(_drv("d_price")) Then
            _price = 0
        Else
            _price = _drv("d_price")
        End If
        If IsDBNull(_drv("d_sum")) Then
            _sum = 0
        Else
            _sum = _drv("d_sum")
        End If
        If IsDBNull(_drv("d_discount")) Then
            _discount = 0
        Else
            _discount = _drv("d_discount")
        End If

        Dim _name As String = Me.Dgv_main.Columns(e.ColumnIndex).Name

        If _name = "d_fzrate" Then
            ' The edited value is read from the grid cell, not the row, because the row may not
            ' hold the new value yet.
            _fzrate = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            _drv("d_fzqty") = IIf(_fzrate = 0, 0, _qty / _fzrate)
        ElseIf _name = "d_qty" Then
            _qty = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            _drv("d_fzqty") = IIf(_fzrate = 0, 0, _qty / _fzrate)
            _drv("d_sum") = _qty * _price * _discount
        ElseIf _name = "d_fzqty" Then
            _fzqty = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            _qty = _fzqty * _fzrate
            _drv("d_qty") = _qty
            _drv("d_sum") = _qty * _price * _discount
        ElseIf _name = "d_price" Then
            _price = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            _drv("d_sum") = _qty * _price * _discount
        ElseIf _name = "d_sum" Then
            _sum = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            ' A zero qty or price would divide by zero, so the discount is set to 0 instead.
            _drv("d_discount") = IIf(_qty = 0 Or _price = 0, 0, _sum / (_qty * _price))
        ElseIf _name = "d_discount" Then
            _discount = P_func.Num(Me.Dgv_main.Item(e.ColumnIndex, e.RowIndex).Value)
            _drv("d_sum") = _qty * _price * _discount
        Else

        End If
        _drv.EndEdit()
        ReloadSBar()
    End Sub

    ''' <summary>
    ''' Writes the totals into the value items placed after their labels in the constructor.
    ''' </summary>
    Private Sub ReloadSBar()
        StatusMain.Items(1).Text = P_qty
        StatusMain.Items(3).Text = P_sum
    End Sub

    ''' <summary>
    ''' Loads enabled products with the configured purchase-price column into _dvPro, which the
    ''' product dropdown, AddPro and CheckData_Docu all search.
    ''' </summary>
    Private Sub ReloadPro()
        Dim _sqlstr As String, _ds As DataSet
        _sqlstr = "select d_id,d_no,d_name,d_barcode,d_otherno,d_unit,d_spec,d_providerno,d_cj,d_cd," _
            & P_sysconfig.P_buyprice & ",d_fzunit,d_fzrate,d_brand,
d_providername from V_Main_Pro where d_enable=1 order by d_no"
        _ds = MyDB.GetDataset(_sqlstr, "pro", Nothing)
        _dvPro = _ds.Tables(0).DefaultView()
    End Sub

    ''' <summary>
    ''' Deletes every line, walking backwards so each index stays valid while deleting.
    ''' </summary>
    Public Sub ClearTb()
        For i As Integer = _dv.Count - 1 To 0 Step -1
            _dv(i).Delete()
        Next
    End Sub

    ''' <summary>
    ''' Clears department, handler and provider; the date, remark and number are left unchanged.
    ''' </summary>
    Private Sub ClearData()
        P_dep = Guid.Empty
        P_depname = ""
        P_jbr = Guid.Empty
        P_jbrname = ""
        P_provider = Guid.Empty
        P_providername = ""
    End Sub

#Region "功能菜单"
    ''' <summary>
    ''' Builds the grid columns from the layout stored for p_formattable. Without one, the user is
    ''' told and the grid keeps its current columns.
    ''' </summary>
    Protected Overrides Sub BindHeader()
        Dim _sortstr As String
        _sortstr = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If _sortstr <> "" Then
            MyDB.DgvHeader(_sortstr, Dgv_main)
            Me.Dgv_main.ImeMode = ImeMode.Off
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#Region "单据菜单"
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True '添加按钮
        Tedit.Visible = True '编辑
        Tdel.Visible = True '删除
        Tcopy.Visible = True '复制
        Tprint.Visible = True '打印
        Tmi_print.Visible = True
        Tmi_printS.Visible = True
        Tcheck.Visible = True '审核
        Trecheck.Visible = True '反审
        Tdataout.Visible = True '输出明细
        Tother.Visible = True '栏目设置
        Tmi_format.Visible = True '栏目设置
        Tfirst.Visible = True
        Tlast.Visible = True
        Tnext.Visible = True
        Tpre.Visible = True
        TCbb_Report.Visible = True
        TCbb_ReportPaper.Visible = True
        Texit.Visible = True
        Tsave.Visible = True
    End Sub

    ''' <summary>
    ''' In view mode Add starts a new document. In edit modes it appends a detail line, but only
    ''' once a provider is chosen and, when the grid holds one line, a store is remembered. The new
    ''' line takes the remembered store, and focus goes to the product cell, or to the store cell if
    ''' none is remembered.
    ''' </summary>
    Protected Overrides Sub T_Add()
        MyBase.T_Add()

        If _action = 2 Then
            _action = 0
            BindData()

        Else
            If P_provider = Guid.Empty Then
                MessageBox.Show("请先选择供应商！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Lcb_provider.Focus()
                Return
            End If
            If _dv.Count = 1 And _storeid = Guid.Empty Then
                MessageBox.Show("请先选择仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Me.Dgv_main.Columns.Contains("d_storename") Then
                    Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", 0)
                End If
                Return
            End If
            ' Clearing the current cell ends any edit in progress before the row is added.
            Me.Dgv_main.CurrentCell = Nothing
            _dv.AllowNew = True
            Dim _drv As DataRowView
            _drv = _dv.AddNew()
            _dv.AllowNew = False
            If _storeid <> Guid.Empty Then
                _drv("d_store") = _storeid
                _drv("d_storeno") = _storeno
                _drv("d_storename") = _store
                If Me.Dgv_main.Columns.Contains("d_proname") Then
                    Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_proname", _dv.Count - 1)
                End If
            Else
                If Me.Dgv_main.Columns.Contains("d_storename") Then
                    Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", _dv.Count - 1)
                End If
            End If
            _drv.EndEdit()
            Dgv_main.BeginEdit(False)
        End If

    End Sub

    ''' <summary>
    ''' IsCanEdit may throw to refuse editing, in which case the mode stays unchanged and the
    ''' message is shown.
    ''' </summary>
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            IsCanEdit(P_no)

            _action = 1
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' In view mode Delete asks the owner to remove the whole document and then reloads. Otherwise
    ''' it removes the selected grid lines, or the current line if none are selected.
    ''' </summary>
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim _selects() As Integer
        Try
            If _action = 2 Then
                RaiseEvent Evg_RemoveOrder(P_no)
                BindData()
            Else
                If Me.Dgv_main.SelectedRows.Count = 0 Then
                    If Not Me.Dgv_main.CurrentRow Is Nothing Then
                        ReDim _selects(0)
                        _selects(0) = Me.Dgv_main.CurrentRow.Index
                    End If
                Else
                    ReDim _selects(Me.Dgv_main.SelectedRows.Count - 1)
                    Dim j As Integer = 0
                    ' Selected rows are collected bottom-up, so deleting them in array order never
                    ' shifts an index still to be deleted.
                    For i As Integer = Me.Dgv_main.RowCount - 1 To 0 Step -1
                        If Me.Dgv_main.Rows(i).Selected Then
                            _selects(j) = i
                            j = j + 1
                        End If
                    Next

                End If
                If Not _selects Is Nothing AndAlso _selects.Length > 0 Then
                    _dv.AllowDelete = True
                    For i As Integer = 0 To _selects.Length - 1
                        _dv.Delete(_selects(i))
                    Next
                    _dv.AllowDelete = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        _action = 3 '复制，新增订单
        BindData()
    End Sub

    ''' <summary>
    ''' Saves in this order: validation, header insert or update, stamping the document number on
    ''' every line, then pushing only the changed lines. The header and lines share one transaction.
    ''' On success the form rejoins the owner's list at this number in view mode; on failure the
    ''' transaction is rolled back.
    ''' </summary>
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim _trans As SQLiteTransaction
        Try

            ' Clearing the current cell ends the grid edit first, so the last typed value is in
            ' the row before checks and totals read it.
            Me.Dgv_main.CurrentCell = Nothing

            If Not CheckData() Then
                Return
            End If
            If Not CheckData_Docu() Then
                Return
            End If
        Catch ex As Exception
            MessageBox.Show("检查数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            Dim _cmd As New SQLiteCommand, _param As SQLiteParameter
            _cmd.Connection = MyDB.P_conn

            ' Values are added in the same order as the columns named in the insert and update
            ' statements.
            _param = New SQLiteParameter("@depart")
            If P_dep = Guid.Empty Then _param.Value = DBNull.Value Else _param.Value = P_dep.ToString
            _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@jbr")
            If P_jbr = Guid.Empty Then _param.Value = DBNull.Value Else _param.Value = P_jbr.ToString
            _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@date") : _param.Value = P_date : _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@provider") : _param.Value = P_provider.ToString : _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@rem") : _param.Value = P_rem : _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@qty") : _param.Value = P_qty : _cmd.Parameters.Add(_param)
            _param = New SQLiteParameter("@sum") : _param.Value = P_sum : _cmd.Parameters.Add(_param)

            Select Case _action
                Case 0
                    Dim _info As Fmain.STUOrderInfo
                    ' The number is obtained again at save time rather than reusing the one shown
                    ' on the new form.
                    _info = GetOrderNo()
                    P_no = _info.orderno

                    sqlstr = "
insert into store_in_main(p_depart,p_jbr,p_date,p_provider,p_rem,p_qty,p_sum,p_type,p_jxcdate,p_item,p_input,p_no)values(
?,?,?,?,?,?,?,?,?,?,?,?)"

                    _param = New SQLiteParameter("@type")
                    _param.Value = Me.p_ordertype
                    _cmd.Parameters.Add(_param)
                    _param = New SQLiteParameter("@jxcdate")
                    _param.Value = P_sysconfig.P_jxcdate
                    _cmd.Parameters.Add(_param)
                    _param = New SQLiteParameter("@item")
                    _param.Value = _info.orderitem
                    _cmd.Parameters.Add(_param)
                    _param = New SQLiteParameter("@input")
                    _param.Value = P_userinfo.UsrId
                    _cmd.Parameters.Add(_param)

                    _param = New SQLiteParameter("@no")
                    _param.Value = P_no
                    _cmd.Parameters.Add(_param)

                Case 1
                    sqlstr = "update store_in_main set p_depart=?,p_jbr=?,p_date=?,p_provider=?,p_rem=?,p_qty=?,p_sum=?,
p_edit=?,p_edittime=datetime('now','localtime') where p_no=?"
                    _cmd.CommandText = sqlstr
                    _param = New SQLiteParameter("@edit")
                    _param.Value = P_userinfo.UsrId
                    _cmd.Parameters.Add(_param)
                    _param = New SQLiteParameter("@no")
                    _param.Value = P_no

                    _cmd.Parameters.Add(_param)

            End Select

            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            _trans = MyDB.P_conn.BeginTransaction
            _cmd.Transaction = _trans
            _cmd.CommandText = sqlstr
            _cmd.ExecuteNonQuery()

            ' Every line, including copied ones, is tied to the header's number before being
            ' written.
            For i As Integer = 0 To _dv.Count - 1
                _dv(i)("d_no") = P_no
                _dv(i).EndEdit()
            Next

            Dim _ada2 As SQLiteDataAdapter, _cb As SQLiteCommandBuilder, _dt As DataTable
            _ada2 = New SQLiteDataAdapter("select * from store_in_docu", MyDB.P_conn)
            _ada2.SelectCommand.Transaction = _trans
            ' SQLiteCommandBuilder derives the insert, update and delete commands from the select.
            ' GetChanges limits the write to lines added, modified or deleted since the last load,
            ' and AcceptChanges marks them as stored afterwards.
            _cb = New SQLiteCommandBuilder(_ada2)
            _dt = _dv.Table.GetChanges
            If Not _dt Is Nothing Then
                _ada2.Update(_dt)
                _dv.Table.AcceptChanges()

            End If


            _trans.Commit()
            P_issave = False
            MyDB.P_conn.Close()

            RaiseEvent Evg_UpdateSuccess()
            ' After the owner's list is refreshed through Evg_UpdateSuccess, the saved number's
            ' new position is looked up so BindData shows this document.
            _index = MdlMain.P_func.GetIndex(P_no, _dvMain, "p_no")
            _action = 2
            BindData()
        Catch ex As Exception
            MessageBox.Show("保存数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not _trans Is Nothing Then _trans.Rollback()
        End Try
    End Sub

    ''' <summary>
    ''' The navigation commands change _index, clamped to the list bounds for next and previous, and
    ''' reload through BindData in the current mode.
    ''' </summary>
    Protected Overrides Sub T_First()
        MyBase.T_First()
        _index = 0
        BindData()
    End Sub

    Protected Overrides Sub T_Next()
        MyBase.T_Next()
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

    ''' <summary>
    ''' Posting is done by the owner through Evg_Post with action 1; recheck below sends 0. The
    ''' reload then picks up the new p_post value and swaps which of the two buttons is enabled.
    ''' </summary>
    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Try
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

    ''' <summary>
    ''' Any cell change marks the form unsaved; only the numeric columns trigger recalculation.
    ''' </summary>
    Private Sub Dgv_main_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellValueChanged
        P_issave = True
        Select Case Me.Dgv_main.Columns(e.ColumnIndex).Name
            Case "d_fzrate", "d_qty", "d_fzqty", "d_price", "d_sum", "d_discount"
                Docu_TextChange(e)
            Case Else

        End Select
    End Sub

    Private Sub Dgv_main_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Dgv_main.DataError
        MessageBox.Show("第" & e.RowIndex & "行，列【" & e.ColumnIndex & "】数据输入错误！" & vbCrLf _
                        & e.Exception.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' The grid reuses one editing control across cells, so both pick handlers are removed first.
    ''' Otherwise handlers would pile up, and a product handler could fire in a store cell. The
    ''' control is then set up for the current column.
    ''' </summary>
    Private Sub Dgv_main_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Dgv_main.EditingControlShowing
        Try
            If TypeOf e.Control Is MyCtl.w_CbbEditingControl Then
                RemoveHandler CType(e.Control, MyCtl.w_CbbEditingControl).GetDataEventEx, AddressOf Me.Pro_GetDataEventEx
                RemoveHandler CType(e.Control, MyCtl.w_CbbEditingControl).GetDataEventEx, AddressOf Me.Store_GetDataEventEx
            End If

            Select Case Me.Dgv_main.Columns(Me.Dgv_main.CurrentCell.ColumnIndex).Name
                Case "d_proname"
                    Dim demo As MyCtl.w_CbbEditingControl = CType(e.Control, MyCtl.w_CbbEditingControl)
                    With demo
                        .DataSource = _dvPro
                        .Filters = New String() {"d_no", "d_name", "d_barcode"}
                        .HeaderStr = "商品编号#d_no#70#0#0,商品名称#d_name#120#0#0,条码#d_barcode#80#0#0"
                        .IsAutoClear = False
                        .IsAutoSave = True
                        AddHandler .GetDataEventEx, AddressOf Pro_GetDataEventEx
                    End With
                Case "d_storename"
                    Dim demo As MyCtl.w_CbbEditingControl = CType(e.Control, MyCtl.w_CbbEditingControl)
                    With demo
                        .Filters = New String() {"d_no", "d_name"}
                        .DataSource = _dvStore
                        .HeaderStr = "仓库名称#d_name#120#0#0"
                        .IsAutoClear = False
                        .IsAutoSave = True
                        AddHandler .GetDataEventEx, AddressOf Store_GetDataEventEx
                    End With

                Case Else

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Public Delegate Sub DeleUpdateSuccess()
    Public Delegate Sub DeleRemoveOrder(ByVal no As String)
    Public Delegate Sub DelePost(ByVal no As String, ByVal action As Integer, ByVal msg As String)

    ''' <summary>
    ''' Detaches this form from the shared company object and from the owner, so those objects do
    ''' not keep calling a closed form.
    ''' </summary>
    Private Sub buy_in_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler CPubMain.MainCompany.UpdateEvent, AddressOf AddCompanyEvent
        If Not Me.Owner Is Nothing AndAlso Me.Owner.Name = "buy_in_main" Then
            RemoveHandler CType(Me.Owner, buy_in_main).Evg_GetDv, AddressOf GetDv
        End If
    End Sub

    Private Sub Buy_docu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        BindHeader()
        ' Subscription happens on Load because Owner is known by then; FormClosing removes it
        ' under the same check.
        If Not Me.Owner Is Nothing AndAlso Me.Owner.Name = "buy_in_main" Then
            AddHandler CType(Me.Owner, buy_in_main).Evg_GetDv, AddressOf GetDv
        End If
    End Sub

    Private Sub Dt_date_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        P_issave = True
    End Sub

    Private Sub Txt_rem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        P_issave = True
    End Sub

    ''' <summary>
    ''' Creates a provider from the name typed in the provider box; errors are passed through
    ''' CPubSys.ErrClass.GetErrDescript before display.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.Lcb_provider.Text.Trim = "" Then
            MessageBox.Show("请输入供应商名称！")
            Exit Sub
        End If

        Try

            CPubMain.MainCompany.Add(Me.Lcb_provider.Text.Trim, MdlMain.P_userinfo.UsrId)

        Catch ex As Exception
            MessageBox.Show(CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

End Class
