' Loads, edits and saves one document at a time: a header made of provider, department, handler,
' date and remark, plus detail rows of product, store, quantities and prices (the window titles
' call it a purchase return). _action selects the mode (0 new, 1 edit, 2 view, 3 copy) and
' BindData is the single reload point; it reads the document number from the owner's list at
' _index, fills the header controls through the P_ properties, and puts the detail rows into _dv,
' which the grid shows. Saving runs CheckData and then CheckData_Docu, writes the header row and
' then the changed detail rows in one SQLite transaction, and reloads in view mode. Events let the
' owning list form react to saves, deletions and check/uncheck requests, and the navigation
' buttons move _index over the owner's binding manager.
Imports Db.Sqlite3

Public Class buy_back_docu
    Inherits buy_main
    '==============================================
    '采购退货单录入
    '==============================================
    Public Delegate Sub DelePost(ByVal no As String, ByVal action As Integer, ByVal msg As String)
    Public Delegate Sub DeleRemoveOrder(ByVal no As String)
    Public Delegate Sub DeleUpdateSuccess()

    ''' <summary>
    ''' Raised after a successful commit, before the form looks the saved number up in _dvMain
    ''' again.
    ''' </summary>
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    ''' <summary>
    ''' Raised by T_Del only in view mode, to remove the whole document rather than single lines.
    ''' </summary>
    Public Event Evg_RemoveOrder As DeleRemoveOrder
    Public Event Evg_Post As DelePost

    ''' <summary>
    ''' _dvMain is the owner's list, indexed by the binding position to read the current number. _dv
    ''' holds the open document's detail rows and is the grid's source and the source of the totals.
    ''' _dvPro is the product list from ReloadPro, used by AddPro and CheckData_Docu.
    ''' </summary>
    Private _dvMain, _dv, _dvPro As DataView
#Region "临时变量"
    Private _dvProvider As DataView
    Private _dvStore As DataView
    ''' <summary>
    ''' 0 new, 1 edit, 2 view, 3 copy; BindData branches on it, and T_Save treats 0 as insert and 1
    ''' as update.
    ''' </summary>
    Private _action As Integer
#End Region
    ''' <summary>
    ''' Set only by SetEnable; Dgv_Key2ChangeCell reads it to choose between grid navigation and a
    ''' plain Tab.
    ''' </summary>
    Private _isedit As Boolean = False
#Region "查询"
    Private _searchdv As DataView
    Private _searchStr As String
#End Region
#Region "用来记住上一单的数据"
    Private _mybind As System.Windows.Forms.BindingManagerBase
    ''' <summary>
    ''' Store of the last detail row, taken from the loaded rows or from a store pick, and copied
    ''' into each row that T_Add creates so the user does not pick the store again.
    ''' </summary>
    Private _storeid As Guid
    Private _storeno As String
    Private _store As String
    Private _providerid As Guid = Guid.Empty
#End Region
    ''' <summary>
    ''' Row of _mybind that BindData restores on each reload; the navigation methods keep it between
    ''' 0 and Count - 1.
    ''' </summary>
    Private _index As Integer
    Private sqlstr As String
    ''' <summary>
    ''' True when the loaded header has p_post set; SetEnable then offers recheck instead of check.
    ''' </summary>
    Private _post As Boolean
    ''' <summary>
    ''' Reused for both the header query and the detail query; each load replaces it.
    ''' </summary>
    Private _ada As SQLite.SQLiteDataAdapter
#Region "属性"
    Private Property P_no() As String
        Get
            Return Txt_no.Text
        End Get
        Set(ByVal value As String)
            Me.Txt_no.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns the date as text formatted with P_DateFormat, and that text is what
    ''' CheckData compares and T_Save stores. The setter maps an empty string to the current time
    ''' and parses anything else with CDate, which throws on text it cannot read.
    ''' </summary>
    Private Property P_date() As String
        Get
            Return Format(Me.Dt_date.Value, P_DateFormat)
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
    ''' Returns Guid.Empty whenever the control holds no Guid (for example nothing chosen yet), so
    ''' callers test for Guid.Empty rather than Nothing; the same pattern is used for P_jbr and
    ''' P_provider.
    ''' </summary>
    Private Property P_dep() As Guid
        Get
            If TypeOf (Me.Lcb_dep.Value) Is Guid Then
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
            If TypeOf (Me.Lcb_jbr.Value) Is Guid Then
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
            If TypeOf (Me.Lcb_provider.Value) Is Guid Then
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
    ''' Sums over the whole underlying table, not the view. Compute yields DBNull when there are no
    ''' rows or only null values, which is mapped to 0; rows with quantities 3 and 2 give 5.
    ''' </summary>
    Public ReadOnly Property P_qty() As Double
        Get
            If Not IsDBNull(Me._dv.Table.Compute("sum(d_qty)", "")) Then
                Return CDbl(Me._dv.Table.Compute("sum(d_qty)", ""))
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same pattern as P_qty over d_sum; T_Save stores this value as the header total.
    ''' </summary>
    Public ReadOnly Property P_sum() As Double
        Get
            If Not IsDBNull(Me._dv.Table.Compute("sum(d_sum)", "")) Then
                Return CDbl(Me._dv.Table.Compute("sum(d_sum)", ""))
            Else
                Return 0
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The status bar items must be added before BindData, because ReloadSBar writes item 1
    ''' (quantity) and item 3 (amount) by index. The lookup data is bound before BindData, and
    ''' BindData must run before anything else reads _dv.
    ''' </summary>
    Public Sub New(ByVal action As Integer, ByVal mybind As System.Windows.Forms.BindingManagerBase, ByVal mainDv As DataView)
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用后添加任何初始化。
        P_wname = "buy_back_main"
        Me.ContextMenu = Nothing

        _dvMain = mainDv
        _action = action
        _mybind = mybind
        ' Opens on the row the owner's list had selected.
        _index = _mybind.Position
        Me.P_formattable = "v_buy_back_docu"
        ' Lower-cased and written as p_type when a new header is inserted.
        Me.p_ordertype = "76A7747D-FD0B-4743-9C8B-27CBCD1B4DFD".ToLower()
        ' Two report slots: 0 for the detail view and 1 for the header view, refilled in
        ' BindData_Docu.
        ReDim Me.P_reportdv(1)
        Me.P_reportTname = New String() {"Buy_docu"}

        Me.StatusMain.Visible = True
        StatusMain.Items.Add("单品数：")
        StatusMain.Items.Add("0")
        StatusMain.Items.Add("总金额：")
        StatusMain.Items.Add("0.00")

        Call IniLcb()
        Call BindData_Lcb()
        Call BindData()
        AddHandler Dgv_main.ProcessCmdKeyEx, AddressOf Dgv_Key2ChangeCell
        ' Subscribes to a shared object, so FormClosing has to remove this handler again.
        AddHandler CPubMain.MainCompany.UpdateEvent, AddressOf AddCompanyEvent
    End Sub

    ''' <summary>
    ''' Switches between editing and browsing. In edit mode save is on and navigation, edit, copy
    ''' and print are off; check and recheck follow _post, and the permission checks that come after
    ''' can only switch them further off. The view allows in-place edits only, because rows are
    ''' added and removed solely by T_Add, T_Del and CheckData_Docu, each of which opens AllowNew or
    ''' AllowDelete briefly.
    ''' </summary>
    Private Sub SetEnable(ByVal istrue As Boolean)
        Me._isedit = istrue
        Me.Dt_date.Enabled = istrue
        Me.Button1.Enabled = istrue
        Me.Lcb_provider.Enabled = istrue
        Me.Txt_rem.ReadOnly = Not istrue
        Me.Tedit.Enabled = Not istrue
        Me.Tcopy.Enabled = Not istrue
        Me.Tprint.Enabled = Not istrue
        Me.Tcheck.Enabled = Not istrue
        ' A posted document offers recheck and never check, in either mode.
        If Me._post Then
            Me.Tcheck.Enabled = False
            Me.Trecheck.Enabled = True
        Else
            Me.Tcheck.Enabled = Not istrue
            Me.Trecheck.Enabled = False
        End If
        If Not CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "check") Then Me.Tcheck.Enabled = False
        If Not CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "recheck") Then Me.Trecheck.Enabled = False
        Me.Tfirst.Enabled = Not istrue
        Me.Tlast.Enabled = Not istrue
        Me.Tpre.Enabled = Not istrue
        Me.Tnext.Enabled = Not istrue
        Me.Tsave.Enabled = istrue
        Me._dv.AllowEdit = istrue
        Me._dv.AllowDelete = False
        Me._dv.AllowNew = False
        ' In edit mode, column sorting is disabled and any sort is cleared, so rows keep their
        ' insertion order; T_Add relies on this when it puts the current cell on row _dv.Count -
        ' 1.
        For Each col As DataGridViewColumn In Me.Dgv_main.Columns
            If istrue Then
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Else
                col.SortMode = DataGridViewColumnSortMode.Automatic
            End If
        Next
        If istrue Then Me._dv.Sort = ""
        ' Applied last so the base class rights have the final word on the toolbar.
        Me.SetQx()
    End Sub

    ''' <summary>
    ''' The provider lookup filters on number and name as the user types; IsAutoClear off keeps
    ''' typed text that matches nothing, which Button1 can then add as a new provider.
    ''' </summary>
    Private Sub IniLcb()
        Me.Lcb_provider.HeaderStr = "名称#d_name#140#0#0,"
        Me.Lcb_provider.Filters = New String() {"d_no", "d_name"}
        Me.Lcb_provider.IsAutoClear = False
        AddHandler Me.Lcb_provider.GetDataEvent, AddressOf LcbProvider_GetDataEvent
    End Sub
    ''' <summary>
    ''' Both queries go into the one DataSet passed along, and the code reads provider from table 0
    ''' and store from table 1, so the call order fixes which index is which. Store rows are limited
    ''' to enabled ones in d_sort order.
    ''' </summary>
    Private Sub BindData_Lcb()
        Dim ds As DataSet

        ds = CPubSys.MyDB.GetDataset("select * from V_Main_Provider order by d_name", "provider", ds, Nothing)
        ds = CPubSys.MyDB.GetDataset("select * from V_Main_Store where d_enable=1 order by d_sort", "store", ds, Nothing)
        ds.Tables(0).TableName = "provider"
        Me._dvProvider = ds.Tables(0).DefaultView
        Me.Lcb_provider.DataSource = Me._dvProvider
        ds.Tables(1).TableName = "store"
        Me._dvStore = ds.Tables(1).DefaultView
    End Sub
    ''' <summary>
    ''' Selects the id raised by MainCompany and then reloads the provider list so the lookup can
    ''' show it.
    ''' </summary>
    Private Sub AddCompanyEvent(ByVal id As Guid)
        Me.P_provider = id
        Me.BindData_Lcb()
    End Sub
    ''' <summary>
    ''' Restores the binding position from _index and, when the list is not empty, reads the number
    ''' from column p_noo; with an empty list P_no keeps its old text. Errors are shown here and not
    ''' passed on, so navigation and toolbar callers carry on after a failed load.
    ''' </summary>
    Private Sub BindData()
        Try
            _mybind.Position = _index
            If _mybind.Position >= 0 Then
                P_no = _dvMain(_mybind.Position)("p_noo") & ""
            End If
            Select Case _action
                Case 0
                    ' A new document clears the header, gets a fresh number, gets an empty grid
                    ' with the right columns, and reloads products for the lookups; _index goes
                    ' back to 0.
                    Me.ClearData()
                    Me.BindData_Main("")
                    Me.BindData_Docu("")
                    Me.SetEnable(True)
                    Me.Text = "采购退货单录入"
                    _index = 0
                    Me.ReloadPro()
                Case 1
                    ' Edit reloads the product list as view does not, since only editing needs
                    ' product lookups.
                    Me.BindData_Main(Me.P_no)
                    Me.BindData_Docu(Me.P_no)
                    Me.SetEnable(True)
                    Me.Text = "采购退货单修改"
                    Me.ReloadPro()
                Case 2
                    Me.BindData_Main(Me.P_no)
                    Me.BindData_Docu(Me.P_no)
                    Me.SetEnable(False)
                    Me.Text = "采购退货单查看"
                Case 3
                    ' Order_Copy calls BindData twice itself, first in view mode and then in new
                    ' mode.
                    Me.Order_Copy()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Print_ds is cleared first so that Fill does not add to the previous document's rows; it
    ''' holds both the main and docu tables, so BindData_Docu must run after this method. The change
    ''' handlers are detached while the header is loaded, so that filling the controls does not mark
    ''' the form as unsaved.
    ''' </summary>
    Private Sub BindData_Main(ByVal no As String)
        Try
            Me.Print_ds.Clear()
            RemoveHandler Dt_date.ValueChanged, AddressOf Me.Dt_date_ValueChanged
            RemoveHandler Txt_rem.TextChanged, AddressOf Me.Txt_rem_TextChanged
            ' An empty number means a new document: it is never posted, and it takes its number
            ' from GetOrderNo.
            If no = "" Then
                Me._post = False
                Dim stu As Fmain.STUOrderInfo
                stu = Me.GetOrderNo()
                Me.P_no = stu.orderno
            Else
                ' The connection is opened on demand and stays open; T_Save uses the same
                ' connection and closes it after committing.
                If CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                    CPubSys.MyDB.P_conn(False).Open()
                End If
                Me.sqlstr = "select * from V_Buy_back_main" & ControlChars.CrLf & _
                " where p_no=@no"
                Me._ada = New SQLite.SQLiteDataAdapter(Me.sqlstr, CPubSys.MyDB.P_conn(False))
                Me._ada.SelectCommand.Parameters.AddWithValue("@no", no)
                Me._ada.Fill(Me.Print_ds, "main")
                ' Only the first matching row is used. A missing number in that row, or no row at
                ' all, throws, and the Catch adds a prefix before BindData shows the message.
                If Me.Print_ds.Tables("main").Rows.Count > 0 Then
                    With Me.Print_ds.Tables("main").DefaultView(0)
                        If Not IsDBNull(.Item("p_no")) Then
                            Me.P_no = .Item("p_no")
                        Else
                            Throw New Exception("单据出错，读取的单号为空！")
                        End If
                        If Not IsDBNull(.Item("p_depart")) Then
                            Me.P_dep = .Item("p_depart")
                        Else
                            Me.P_dep = Guid.Empty
                        End If
                        If Not IsDBNull(.Item("p_departname")) Then
                            Me.P_depname = .Item("p_departname")
                        Else
                            Me.P_depname = ""
                        End If
                        If Not IsDBNull(.Item("p_jbr")) Then
                            Me.P_jbr = .Item("p_jbr")
                        Else
                            Me.P_jbr = Guid.Empty
                        End If
                        If Not IsDBNull(.Item("p_jbrname")) Then
                            Me.P_jbrname = .Item("p_jbrname")
                        Else
                            Me.P_jbrname = ""
                        End If
                        If Not IsDBNull(.Item("p_provider")) Then
                            Me.P_provider = .Item("p_provider")
                        Else
                            Me.P_provider = Guid.Empty
                        End If
                        If Not IsDBNull(.Item("p_providername")) Then
                            Me.P_providername = .Item("p_providername")
                        Else
                            Me.P_providername = ""
                        End If
                        If Not IsDBNull(.Item("p_date")) Then
                            Me.P_date = .Item("p_date")
                        Else
                            Me.P_date = ""
                        End If
                        If Not IsDBNull(.Item("p_rem")) Then
                            Me.P_rem = .Item("p_rem")
                        Else
                            Me.P_rem = ""
                        End If
                        If Not IsDBNull(.Item("p_post")) Then
                            Me._post = CBool(.Item("p_post"))
                        Else
                            Me._post = False
                        End If
                    End With
                Else
                    Throw New Exception("该单【" & no & "】不存在！")
                End If

            End If
            AddHandler Dt_date.ValueChanged, AddressOf Me.Dt_date_ValueChanged
            AddHandler Txt_rem.TextChanged, AddressOf Me.Txt_rem_TextChanged
        Catch ex As Exception
            Throw New Exception("加载主表数据出错：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' A number filters that document's lines, while an empty number uses a condition that is never
    ''' true, giving zero rows with the full column layout for a new document. Lines are ordered by
    ''' d_item1, the sequence CheckData_Docu assigns.
    ''' </summary>
    Private Function BindData_Docu(ByVal no As String) As Boolean
        Try
            Dim cond As String
            If no <> "" Then
                cond = "where V_Buy_in_docu.D_no=@no"
            Else
                cond = "where 1<>1"
            End If

            Me.sqlstr = "select * from V_Buy_in_docu " & cond & " order by d_item1"
            If CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                CPubSys.MyDB.P_conn(False).Open()
            End If
            Me._ada = New SQLite.SQLiteDataAdapter(Me.sqlstr, CPubSys.MyDB.P_conn(False))
            ' The parameter is added only when the condition actually contains @no.
            If no <> "" Then Me._ada.SelectCommand.Parameters.AddWithValue("@no", no)
            Me._ada.Fill(Me.Print_ds, "docu")
            _dv = Me.Print_ds.Tables("docu").DefaultView
            Me.Dgv_main.DataSource = _dv
            ' Contains guards the case where the main table was never filled because no header has
            ' been loaded yet.
            ReDim Me.P_reportdv(1)
            If Me.Print_ds.Tables.Contains("docu") Then Me.P_reportdv(0) = Me.Print_ds.Tables("docu").DefaultView
            If Me.Print_ds.Tables.Contains("main") Then Me.P_reportdv(1) = Me.Print_ds.Tables("main").DefaultView
            ' The store of the last line becomes the default for new lines; columns that are null
            ' leave the previous defaults in place.
            If _dv.Count > 0 Then
                With _dv.Item(_dv.Count - 1)
                    If Not IsDBNull(.Item("d_store")) Then
                        Me._storeid = CType(.Item("d_store"), Guid)
                    End If
                    If Not IsDBNull(.Item("d_storename")) Then
                        Me._store = .Item("d_storename")
                    End If
                    If Not IsDBNull(.Item("d_storeno")) Then
                        Me._storeno = .Item("d_storeno")
                    End If
                End With
            End If
            ReloadSBar()
        Catch ex As Exception
            Throw New Exception("加载明细数据出错：" & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Copies the chosen row into the lookup, marks the form unsaved, and tabs on to the next
    ''' control.
    ''' </summary>
    Private Sub LcbDep_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_dep.Text = drv.Item("d_name")
        Me.Lcb_dep.Value = drv.Item("d_id")
        Me.P_issave = True
        SendKeys.Send("{tab}")
    End Sub

    Private Sub LcbJbr_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_jbr.Text = drv.Item("d_name")
        Me.Lcb_jbr.Value = drv.Item("d_id")
        Me.P_issave = True
        SendKeys.Send("{tab}")
    End Sub
    ''' <summary>
    ''' Choosing a provider also fills the handler from that provider's d_jbr columns; &amp; ""
    ''' turns a null name into empty text.
    ''' </summary>
    Private Sub LcbProvider_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_provider.Text = drv.Item("d_name")
        Me.Lcb_provider.Value = drv.Item("d_id")

        Me.Lcb_jbr.Text = drv.Item("d_jbrname") & ""
        Me.Lcb_jbr.Value = drv.Item("d_jbr")
        Me.P_issave = True
        SendKeys.Send("{tab}")

    End Sub
    ''' <summary>
    ''' Runs when a product is picked in the grid editor: it shows the choice, fills the current row
    ''' through AddPro, marks the form unsaved, and then acts as if Enter were pressed to move on.
    ''' AddPro's result is not checked.
    ''' </summary>
    Private Sub Pro_GetDataEventEx(ByVal sender As Object, ByVal drv As System.Data.DataRowView)
        Dim con As MyCtl.w_CbbEditingControl
        con = sender
        con.Text = drv.Item("d_name")
        con.Value = drv.Item("d_id")
        Me.AddPro(drv.Item("d_id"))
        Me.P_issave = True
        Me.Dgv_Key2ChangeCell(Nothing, Keys.Enter)
    End Sub
    ''' <summary>
    ''' Finds the product by id in the whole product table, whatever filter is on the view. If it is
    ''' not found, the user's Yes/No answer is returned and the row is left unchanged. The row must
    ''' already have a store, or focus goes to the store column and False is returned. Otherwise it
    ''' copies the product fields and starts with quantity 1, discount 1 and the configured price
    ''' column.
    ''' </summary>
    Private Function AddPro(ByVal id As Guid) As Boolean
        Dim drArr() As DataRow = Me._dvPro.Table.Select("d_id='" & id.ToString & "'")
        Dim dv As DataRowView
        If drArr.Length = 0 Then
            If MessageBox.Show("货号不存在，是否继续执行？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        End If
        Dim dr As DataRow
        Dim storeid As Guid
        dr = drArr(0)
        dv = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)
        If dv.Item("d_store") Is Nothing OrElse IsDBNull(dv.Item("d_store")) Then
            storeid = Guid.Empty
        Else
            storeid = dv.Item("d_store")
        End If
        If storeid = Guid.Empty Then
            MessageBox.Show("请先选择仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Me.Dgv_main.Columns.Contains("d_storename") Then
                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", Me.Dgv_main.CurrentCell.RowIndex)
            End If
            Return False
        End If
        With dv
            .Item("d_pro") = id
            .Item("d_prono") = dr.Item("d_no")
            .Item("d_proname") = dr.Item("d_name")
            .Item("d_fzrate") = dr.Item("d_fzrate")
            .Item("d_fzunit") = dr.Item("d_fzunit")
            .Item("d_unit") = dr.Item("d_unit")
            .Item("d_barcode") = dr.Item("d_barcode")
            .Item("d_qty") = 1
            ' With a d_fzrate of 12, quantity 1 gives d_fzqty 1/12, about 0.083; a null or zero
            ' rate gives 0 and so avoids dividing by zero.
            If IsDBNull(.Item("d_fzrate")) OrElse .Item("d_fzrate") = 0 Then
                .Item("d_fzqty") = 0
            Else
                .Item("d_fzqty") = .Item("d_qty") / .Item("d_fzrate")
            End If
            .Item("d_discount") = 1
            ' P_sysconfig.P_buyprice names a column, and ReloadPro selects the same name, so the
            ' lookup row has it.
            If IsDBNull(dr.Item(P_sysconfig.P_buyprice)) Then
                .Item("d_price") = 0
            Else
                .Item("d_price") = dr.Item(P_sysconfig.P_buyprice)
            End If
            ' A price of 5 gives 1 × 5 × 1 = 5.
            .Item("d_sum") = .Item("d_qty") * .Item("d_price") * .Item("d_discount")
            .EndEdit()
        End With
        Me.Dgv_main.RefreshEdit()
        Me.Dgv_main.Refresh()
        ' Clears any filter left on the product view so the next lookup starts from the full list.
        _dvPro.RowFilter = ""
        Return True
    End Function
    ''' <summary>
    ''' Writes the chosen store into the current row and also into the remembered store fields, so
    ''' rows added later start with this store.
    ''' </summary>
    Private Sub Store_GetDataEventEx(ByVal sender As Object, ByVal drv As System.Data.DataRowView)
        Dim dv As DataRowView
        Dim con As MyCtl.w_CbbEditingControl
        con = sender
        con.Text = drv.Item("d_name")
        con.Value = drv.Item("d_id")
        dv = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)

        With dv

            .Item("d_store") = drv.Item("d_id")
            .Item("d_storeno") = drv.Item("d_no")
            .Item("d_storename") = drv.Item("d_name")
            Me._storeid = drv.Item("d_id")
            Me._storeno = drv.Item("d_no")
            Me._store = drv.Item("d_name")
            .EndEdit()
        End With
        Me.Dgv_main.RefreshEdit()
        Me.Dgv_main.Refresh()

        Me.P_issave = True
        Me.Dgv_Key2ChangeCell(Nothing, Keys.Enter)

    End Sub

    ''' <summary>
    ''' Enter handling while editing, on the last row only: move to the next editable column to the
    ''' right, or add a row when there is none. With five columns and the cursor in the last one,
    ''' Enter calls T_Add. Rows above the last are left to the grid's own handling. When not
    ''' editing, Enter becomes Tab.
    ''' </summary>
    Private Sub Dgv_Key2ChangeCell(ByRef msg As System.Windows.Forms.Message, ByVal keydata As System.Windows.Forms.Keys)
        If keydata = Keys.Enter Then
            Dim curcell As DataGridViewCell = Me.Dgv_main.CurrentCell
            Dim IsT As Boolean = False
            If Me._isedit Then
                If curcell.RowIndex < Me.Dgv_main.Rows.Count - 1 Then
                Else
                    If curcell.ColumnIndex + 1 = Me.Dgv_main.ColumnCount Then
                        Me.T_Add()
                    Else
                        For i As Integer = curcell.ColumnIndex + 1 To Me.Dgv_main.ColumnCount - 1
                            If Not Me.Dgv_main.Columns(i).ReadOnly Then
                                IsT = True
                                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item(i, curcell.RowIndex)
                                Exit For
                            End If
                        Next
                        ' No editable column remains to the right, so the next step is a new row.
                        If Not IsT Then
                            If curcell.RowIndex = Me.Dgv_main.Rows.Count - 1 Then
                                Me.T_Add()
                            Else
                                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item(0, curcell.RowIndex + 1)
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
    ''' In edit mode IsCanEdit's return value is ignored; anything it throws stops the save through
    ''' T_Save's Try. The date test compares the formatted strings against the formatted period
    ''' start and end, both ends inclusive. A provider is required.
    ''' </summary>
    Private Function CheckData() As Boolean
#Region "检查末级单据"
        If _action = 1 Then
            Me.IsCanEdit(Me.P_no)
        End If
#End Region
        If Me.P_date < Format(P_sysconfig.P_jxcstart, P_DateFormat) Or Me.P_date > Format(P_sysconfig.P_jxcend, P_DateFormat) Then
            MessageBox.Show("开单日期不在进销存期间内，不允许该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Dt_date.Focus()
            Return False
        End If
        If Me.P_provider = Guid.Empty Then
            MessageBox.Show("请选择供应商！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Lcb_provider.Focus()
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Walks the rows backwards so that deleting a row does not shift rows not yet checked. Rows
    ''' with no product number are dropped silently. Every other row needs a number found in the
    ''' product list and a price and quantity that are neither null nor zero, and messages count
    ''' rows from 1.
    ''' </summary>
    Private Function CheckData_Docu() As Boolean
        Dim dr As DataRowView
        Dim drArr() As DataRow
        Dim proid As String
        Dim item As Integer
        '定位错误行
        For i As Integer = Me._dv.Count - 1 To 0 Step -1
            dr = Me._dv.Item(i)
            If Not IsDBNull(dr.Item("d_prono")) Then
                proid = dr.Item("d_prono")
            Else
                proid = ""
            End If
            If proid = "" Then
                ' AllowDelete is opened only for this one delete, keeping the view's no-delete
                ' rule for the user.
                Me._dv.AllowDelete = True
                Me._dv.Delete(i)
                Me._dv.AllowDelete = False
            Else
                drArr = Me._dvPro.Table.Select("d_no='" & proid & "'")
                If drArr.Length = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行货号【" & proid & "】不存在，请重新输入！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_spbh") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_spbh", i)
                    End If
                    Return False
                End If
                If IsDBNull(dr.Item("d_price")) Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入单价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_price") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_price", i)
                    End If
                    Return False
                ElseIf dr.Item("d_price") = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入单价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_price") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_price", i)
                    End If
                    Return False
                End If
                If IsDBNull(dr.Item("d_qty")) Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_qty") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_qty", i)
                    End If
                    Return False
                ElseIf dr.Item("d_qty") = 0 Then
                    MessageBox.Show("第" & (i + 1).ToString & "行请输入数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    If Me.Dgv_main.Columns.Contains("d_qty") Then
                        Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_qty", i)
                    End If
                    Return False
                End If
            End If
        Next
        If Not IsDBNull(Me._dv.Table.Compute("max(d_item1)", "")) Then
            item = Me._dv.Table.Compute("max(d_item1)", "") + 1
        Else
            item = 1
        End If
        For i As Integer = 0 To Me._dv.Count - 1
            dr = Me._dv.Item(i)
            If IsDBNull(dr.Item("d_item1")) Then
                dr.Item("d_item1") = item
                dr.EndEdit()
                item = item + 1
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Handler for the owner's Evg_GetDv: it replaces the list and the binding manager, so
    ''' navigation follows the owner's current list.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As System.Windows.Forms.BindingManagerBase)
        _dvMain = dv
        _mybind = mybind
    End Sub
    ''' <summary>
    ''' Loads the current document in view mode and copies its detail table, then switches to new
    ''' mode (new number, empty grid, editing on) and adds the copied rows back with d_id nulled, so
    ''' they save as new rows. ClearData empties provider, department and handler; the date and
    ''' remark stay as loaded.
    ''' </summary>
    Public Sub Order_Copy()
        Try
            Dim dv As New DataView
            Me._action = 2
            Me.BindData()
            dv.Table = _dv.Table.Copy
            Me._action = 0
            Me.BindData()
            Me.ClearData()
            For i As Integer = 0 To dv.Count - 1
                ' ItemArray fits because both tables come from the same detail query; the old d_no
                ' is overwritten at save, and d_item1 keeps the copied values.
                _dv.Table.Rows.Add(dv.Item(i).Row.ItemArray)
                Me._dv(i).Item("d_id") = System.DBNull.Value
                Me._dv(i).EndEdit()
            Next
        Catch ex As Exception
            MessageBox.Show("复制单据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Recomputes dependent fields of one row after a numeric cell changes. The stored values are
    ''' read with null as 0, and the edited column's new value is taken from the grid cell. Quantity
    ''' 10, price 2.5 and discount 0.9 give sum 22.5; typing 20 into the sum gives discount 20 / (10
    ''' × 2.5) = 0.8.
    ''' </summary>
    Private Sub Docu_TextChange(ByVal e As DataGridViewCellEventArgs)
        Dim dv As DataRowView
        Dim fzrate, proqty, fzqty, proprice, prodisc As Double
        Dim sum As Double
        dv = _dv.Item(e.RowIndex)
        If IsDBNull(dv.Item("d_fzrate")) Then
            fzrate = 0
        Else
            fzrate = dv.Item("d_fzrate")
        End If
        If IsDBNull(dv.Item("d_qty")) Then
            proqty = 0
        Else
            proqty = dv.Item("d_qty")
        End If
        If IsDBNull(dv.Item("d_fzqty")) Then
            fzqty = 0
        Else
            fzqty = dv.Item("d_fzqty")
        End If
        If IsDBNull(dv.Item("d_price")) Then
            proprice = 0
        Else
            proprice = dv.Item("d_price")
        End If
        If IsDBNull(dv.Item("d_sum")) Then
            sum = 0
        Else
            sum = dv.Item("d_sum")
        End If
        If IsDBNull(dv.Item("d_discount")) Then
            prodisc = 0
        Else
            prodisc = dv.Item("d_discount")
        End If
        Select Case Me.Dgv_main.Columns(e.ColumnIndex).Name
            Case "d_fzrate"
                fzrate = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                ' IIf evaluates both branches, so the division runs even when the rate is 0; with
                ' Double it gives Infinity or NaN instead of an error, and that result is thrown
                ' away.
                dv.Item("d_fzqty") = IIf(fzrate = 0, 0, proqty / fzrate)
            Case "d_qty"
                proqty = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                dv.Item("d_fzqty") = IIf(fzrate = 0, 0, proqty / fzrate)
                dv.Item("d_sum") = proqty * proprice * prodisc
            Case "d_fzqty"
                fzqty = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                proqty = fzqty * fzrate
                dv.Item("d_qty") = proqty
                dv.Item("d_sum") = proqty * proprice * prodisc
            Case "d_price"
                proprice = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                dv.Item("d_sum") = proqty * proprice * prodisc
            Case "d_sum"
                sum = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                ' A zero quantity or price gives discount 0 rather than a division by zero.
                dv.Item("d_discount") = IIf(proqty = 0 Or proprice = 0, 0, sum / (proqty * proprice))
            Case "d_discount"
                prodisc = P_func.Num(Me.Dgv_main(e.ColumnIndex, e.RowIndex).Value)
                dv.Item("d_sum") = proqty * proprice * prodisc
            Case Else

        End Select
        dv.EndEdit()
        Call ReloadSBar()
    End Sub
    ''' <summary>
    ''' Writes into status items 1 and 3 added by the constructor, using the default
    ''' Double-to-string format.
    ''' </summary>
    Private Sub ReloadSBar()
        Me.StatusMain.Items(1).Text = Me.P_qty
        Me.StatusMain.Items(3).Text = Me.P_sum
    End Sub
    ''' <summary>
    ''' Enabled products only, in number order. The price column name comes from configuration at
    ''' run time, which is why AddPro reads the same P_buyprice name.
    ''' </summary>
    Private Sub ReloadPro()
        Dim strsql As String
        Dim ds As DataSet
        strsql = "select d_id,d_no,d_name,d_barcode,d_otherno,d_unit,d_spec,d_providerno,d_cj,d_cd," & P_sysconfig.P_buyprice &
            ",d_fzunit,d_fzrate,d_brand," & ControlChars.CrLf & _
            "d_providername from V_Main_Pro where d_enable=1 order by d_no"
        ds = CPubSys.MyDB.GetDataset(strsql, "pro", Nothing, Nothing)
        Me._dvPro = ds.Tables(0).DefaultView
    End Sub
    Public Sub ClearTb()
        ' Deletes backwards so that indices still to visit do not shift; rows that came from the
        ' database stay as deleted rows until changes are accepted.
        For i As Integer = Me._dv.Count - 1 To 0 Step -1
            Me._dv.Item(i).Delete()
        Next

    End Sub
    ''' <summary>
    ''' Resets department, handler and provider only; number, date and remark keep their values.
    ''' </summary>
    Private Sub ClearData()
        Me.P_dep = Guid.Empty
        Me.P_depname = ""
        Me.P_jbr = Guid.Empty
        Me.P_jbrname = ""

        Me.P_provider = Guid.Empty
        Me.P_providername = ""
    End Sub
    ''' <summary>
    ''' The column layout comes from the stored header string for this module and P_formattable. An
    ''' empty string leaves the grid columns unchanged after the message.
    ''' </summary>
    Protected Overrides Sub BindHeader()
        Dim headstr As String
        headstr = CPubSys.MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If headstr = "" Then
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        CPubSys.MyDB.DgvHeader(headstr, Me.Dgv_main)
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.Tcopy.Visible = True
        Me.Tprint.Visible = True
        Me.Tmi_print.Visible = True
        Me.Tmi_printS.Visible = True
        Me.Tcheck.Visible = True
        Me.Trecheck.Visible = True

        Me.Tdataout.Visible = True

        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Tfirst.Visible = True

        Me.Tlast.Visible = True
        Me.Tnext.Visible = True
        Me.Tpre.Visible = True
        Me.TCbb_Report.Visible = True
        Me.TCbb_ReportPaper.Visible = True
        Me.Texit.Visible = True


        Me.Tsave.Visible = True
    End Sub

#Region "ToolStrip"
    ''' <summary>
    ''' In view mode, Add starts a new document. While editing it adds a line: a provider is needed
    ''' first, and when exactly one row exists and no store is remembered yet, the store must be
    ''' chosen first. Setting CurrentCell to Nothing commits a pending cell edit before AddNew.
    ''' </summary>
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        If Me._action = 2 Then
            Me._action = 0
            Me.BindData()
            Return
        End If
        If Me.P_provider = Guid.Empty Then
            MessageBox.Show("请先选择供应商！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Lcb_provider.Focus()
            Exit Sub
        End If
        If Me._dv.Count = 1 And Me._storeid = Guid.Empty Then
            MessageBox.Show("请先选择仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Me.Dgv_main.Columns.Contains("d_storename") Then
                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", 0)
            End If
            Exit Sub
        End If
        Me.Dgv_main.CurrentCell = Nothing
        Me._dv.AllowNew = True
        Dim dv As DataRowView = Me._dv.AddNew()
        Me._dv.AllowNew = False
        ' With a remembered store the row is pre-filled and focus goes to the product name;
        ' otherwise focus goes to the store column.
        If Me._storeid <> Guid.Empty Then
            dv.Item("d_store") = Me._storeid
            dv.Item("d_storeno") = Me._storeno
            dv.Item("d_storename") = Me._store
            If Me.Dgv_main.Columns.Contains("d_proname") Then
                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_proname", Me._dv.Count - 1)
            End If
        Else
            If Me.Dgv_main.Columns.Contains("d_storename") Then
                Me.Dgv_main.CurrentCell = Me.Dgv_main.Item("d_storename", Me._dv.Count - 1)
            End If
        End If
        ' EndEdit commits the new row to the view before BeginEdit opens the cell editor on it.
        dv.EndEdit()
        Me.Dgv_main.BeginEdit(False)

    End Sub
    ''' <summary>
    ''' IsCanEdit blocks editing by throwing, and the message is shown; otherwise the document
    ''' reloads in edit mode.
    ''' </summary>
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            IsCanEdit(Me.P_no)
            Me._action = 1
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' In view mode this deletes the whole document through the owner, then rebinds at the same
    ''' _index. While editing it deletes the selected grid rows, or the current row when none are
    ''' selected.
    ''' </summary>
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim selrows() As Integer

        Try
            If _action = 2 Then
                RaiseEvent Evg_RemoveOrder(Me.P_no)
                Me.BindData()
                Exit Sub
            End If
            If Me.Dgv_main.SelectedRows.Count = 0 Then
                If Not Me.Dgv_main.CurrentRow Is Nothing Then
                    ReDim selrows(0)
                    selrows(0) = Me.Dgv_main.CurrentRow.Index
                End If
            Else
                ReDim selrows(Me.Dgv_main.SelectedRows.Count - 1)
                Dim idx As Integer = 0
                ' Indices are collected from the bottom up, so rows 1 and 3 selected give {3, 1};
                ' deleting 3 first keeps 1 valid.
                For i As Integer = Me.Dgv_main.RowCount - 1 To 0 Step -1
                    If Me.Dgv_main.Rows(i).Selected Then
                        selrows(idx) = i
                        idx = idx + 1
                    End If
                Next
            End If

            If Not selrows Is Nothing AndAlso selrows.Length > 0 Then
                Me._dv.AllowDelete = True
                For i As Integer = 0 To selrows.Length - 1
                    Me._dv.Delete(selrows(i))
                Next
                Me._dv.AllowDelete = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mode 3 makes BindData run Order_Copy.
    ''' </summary>
    Protected Overrides Sub T_Copy()

        MyBase.T_Copy()
        Me._action = 3
        Me.BindData()
    End Sub
    ''' <summary>
    ''' Validation runs first, and a failure or an exception there stops the save before anything is
    ''' written. The save itself writes the header and then the detail rows in one transaction,
    ''' commits, and reloads in view mode; on any error the transaction is rolled back.
    ''' </summary>
    Protected Overrides Sub T_Save()
        Dim trans As SQLite.SQLiteTransaction = Nothing
        MyBase.T_Save()

        '先检查数据是否符合要求
        Try
            '先保存在断开时的单元格
            Me.Dgv_main.CurrentCell = Nothing
            If Not CheckData() Then Exit Sub
            If Not CheckData_Docu() Then Exit Sub

        Catch ex As Exception
            MessageBox.Show("检查数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Try
            Dim cmd As New SQLite.SQLiteCommand
            cmd.Connection = CPubSys.MyDB.P_conn(False)
            Dim psr As SQLite.SQLiteParameter

            ' The SQL uses ? placeholders, so values bind in the order they are added and the
            ' names are not matched; the Add order must follow the column order of each statement.
            psr = New SQLite.SQLiteParameter("@depart")
            If Me.P_dep = Guid.Empty Then
                psr.Value = DBNull.Value
            Else
                psr.Value = Me.P_dep.ToString
            End If
            cmd.Parameters.Add(psr)

            psr = New SQLite.SQLiteParameter("@jbr")
            If Me.P_jbr = Guid.Empty Then
                psr.Value = DBNull.Value
            Else
                psr.Value = Me.P_jbr.ToString
            End If
            cmd.Parameters.Add(psr)

            psr = New SQLite.SQLiteParameter("@date")
            psr.Value = Me.P_date
            cmd.Parameters.Add(psr)
            psr = New SQLite.SQLiteParameter("@provider")
            psr.Value = Me.P_provider.ToString
            cmd.Parameters.Add(psr)
            psr = New SQLite.SQLiteParameter("@rem")
            psr.Value = Me.P_rem
            cmd.Parameters.Add(psr)
            psr = New SQLite.SQLiteParameter("@qty")
            psr.Value = Me.P_qty
            cmd.Parameters.Add(psr)
            psr = New SQLite.SQLiteParameter("@sum")
            psr.Value = Me.P_sum
            cmd.Parameters.Add(psr)

            Dim stu As Fmain.STUOrderInfo
            Select Case _action
                Case 0
                    ' A new document takes a fresh number at save time, replacing the one shown
                    ' when the form opened.
                    stu = Me.GetOrderNo()
                    Me.P_no = stu.orderno
                    Me.sqlstr = "" & ControlChars.CrLf & _
                    "insert into store_in_main(p_depart,p_jbr,p_date,p_provider,p_rem,p_qty,p_sum,p_type,p_jxcdate,p_item,p_input,p_no)values(" & ControlChars.CrLf & _
                    "?,?,?,?,?,?,?,?,?,?,?,?)"
                    psr = New SQLite.SQLiteParameter("@type")
                    psr.Value = Me.p_ordertype
                    cmd.Parameters.Add(psr)
                    psr = New SQLite.SQLiteParameter("@jxcdate")
                    psr.Value = P_sysconfig.P_jxcdate
                    cmd.Parameters.Add(psr)
                    psr = New SQLite.SQLiteParameter("@item")
                    psr.Value = stu.orderitem
                    cmd.Parameters.Add(psr)
                    psr = New SQLite.SQLiteParameter("@input")
                    psr.Value = P_userinfo.UsrId
                    cmd.Parameters.Add(psr)

                    psr = New SQLite.SQLiteParameter("@no")
                    psr.Value = Me.P_no
                    cmd.Parameters.Add(psr)
                Case 1
                    Me.sqlstr = "update store_in_main set p_depart=?,p_jbr=?,p_date=?,p_provider=?,p_rem=?,p_qty=?,p_sum=?," & ControlChars.CrLf & _
                    "p_edit=?,p_edittime=datetime('now','localtime') where p_no=?"

                    cmd.CommandText = Me.sqlstr

                    psr = New SQLite.SQLiteParameter("@edit")
                    psr.Value = P_userinfo.UsrId
                    cmd.Parameters.Add(psr)

                    psr = New SQLite.SQLiteParameter("@no")
                    psr.Value = Me.P_no
                    cmd.Parameters.Add(psr)

            End Select
            If CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                CPubSys.MyDB.P_conn(False).Open()
            End If

            ' The transaction is started on the same connection the command and the adapter use.
            trans = CPubSys.MyDB.P_conn(False).BeginTransaction

            cmd.Transaction = trans
            cmd.CommandText = Me.sqlstr
            cmd.ExecuteNonQuery()
            ' Every row gets the header number before GetChanges, so the number is part of the
            ' changes sent.
            For i As Integer = 0 To Me._dv.Count - 1
                Me._dv.Item(i).Item("d_no") = Me.P_no
                Me._dv.Item(i).EndEdit()
            Next
            ' The select gives the command builder the table layout for generating insert, update
            ' and delete commands; it can build update and delete only if the table has a primary
            ' key.
            Dim ada As New SQLite.SQLiteDataAdapter("select * from store_in_docu", CPubSys.MyDB.P_conn(False))
            ada.SelectCommand.Transaction = trans
            Dim cb As New SQLite.SQLiteCommandBuilder(ada)
            ' GetChanges returns a copy holding added, modified and deleted rows. Updating the
            ' copy leaves the original marked as changed, hence AcceptChanges on the original
            ' table.
            Dim dt As DataTable = Me._dv.Table.GetChanges
            If Not dt Is Nothing Then
                ada.Update(dt)
                Me._dv.Table.AcceptChanges()
            End If
            trans.Commit()
            ' Cleared after Commit so that a later error in the Catch does not try to roll back a
            ' committed transaction.
            trans = Nothing
            Me.P_issave = False
            CPubSys.MyDB.P_conn(False).Close()
            RaiseEvent Evg_UpdateSuccess()

            ' Evg_UpdateSuccess is raised before this lookup, so any refresh its handler makes to
            ' _dvMain is already there when the number is looked up.
            Me._index = P_func.GetIndex(Me.P_no, Me._dvMain, "p_no")
            Me._action = 2
            Me.BindData()
        Catch ex As Exception
            MessageBox.Show("保存数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If Not trans Is Nothing Then trans.Rollback()
        End Try

    End Sub

    ''' <summary>
    ''' The navigation buttons are enabled only in view mode, so BindData reloads with the current
    ''' _action, normally view.
    ''' </summary>
    Protected Overrides Sub T_First()
        MyBase.T_First()
        Me._index = 0
        Me.BindData()
    End Sub
    Protected Overrides Sub T_Next()
        MyBase.T_Next()
        ' At the last row Next stays put and simply reloads the same document.
        If Me._index < Me._mybind.Count - 1 Then
            Me._index = Me._index + 1
        End If
        Me.BindData()
    End Sub
    Protected Overrides Sub T_Pre()
        MyBase.T_Pre()
        If Me._index > 0 Then
            Me._index = Me._index - 1
        End If
        Me.BindData()
    End Sub
    Protected Overrides Sub T_Last()
        MyBase.T_Last()
        Me._index = Me._mybind.Count - 1
        Me.BindData()
    End Sub
    ''' <summary>
    ''' Posting is done by the handler of Evg_Post, and the reload refreshes _post and the toolbar
    ''' state.
    ''' </summary>
    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Try
            RaiseEvent Evg_Post(Me.P_no, 1, "确定要审核单据【" & Me.P_no & "】吗？")
            Me.BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Try
            RaiseEvent Evg_Post(Me.P_no, 0, "确定要反审单据【" & Me.P_no & "】吗？")
            Me.BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Any cell change marks the form unsaved, and only the numeric columns trigger recalculation.
    ''' </summary>
    Private Sub Dgv_main_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellValueChanged
        Me.P_issave = True
        Select Case Me.Dgv_main.Columns(e.ColumnIndex).Name
            Case "d_fzrate", "d_qty", "d_fzqty", "d_price", "d_sum", "d_discount"
                Me.Docu_TextChange(e)
            Case Else
        End Select
    End Sub

    Private Sub Dgv_main_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Dgv_main.DataError
        ' The row and column shown are the grid's 0-based indices.
        MessageBox.Show("第" & e.RowIndex & "行，列【" & e.ColumnIndex & "】数据输入错误！" & ControlChars.CrLf & e.Exception.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        e.Cancel = False
    End Sub

    ''' <summary>
    ''' The grid reuses editing controls, so both pick handlers are removed first; otherwise a
    ''' control moved from the product column to the store column would keep the wrong handler or
    ''' get it twice.
    ''' </summary>
    Private Sub Dgv_main_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Dgv_main.EditingControlShowing
        Dim con As MyCtl.w_CbbEditingControl
        Dim conS As MyCtl.w_CbbEditingControl

        Try
            If TypeOf (e.Control) Is MyCtl.w_CbbEditingControl Then
                RemoveHandler CType(e.Control, MyCtl.w_CbbEditingControl).GetDataEventEx, AddressOf Me.Pro_GetDataEventEx
                RemoveHandler CType(e.Control, MyCtl.w_CbbEditingControl).GetDataEventEx, AddressOf Me.Store_GetDataEventEx
            End If

            Select Case Me.Dgv_main.Columns(Me.Dgv_main.CurrentCell.ColumnIndex).Name
                Case "d_proname"
                    con = e.Control
                    With con
                        .DataSource = Me._dvPro
                        .Filters = New String() {"d_no", "d_name", "d_barcode"}
                        .HeaderStr = "商品编号#d_no#70#0#0,商品名称#d_name#120#0#0,条码#d_barcode#80#0#0"
                        .IsAutoClear = False
                        .IsAutoSave = True
                        AddHandler .GetDataEventEx, AddressOf Pro_GetDataEventEx
                    End With
                Case "d_storename"
                    conS = e.Control
                    With conS
                        .Filters = New String() {"d_no", "d_name"}
                        .DataSource = Me._dvStore
                        .HeaderStr = "仓库名称#d_name#120#0#0"
                        .IsAutoClear = False
                        .IsAutoSave = True
                        AddHandler .GetDataEventEx, AddressOf Store_GetDataEventEx
                    End With
                Case Else
                    '其他不处理
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the handler from the shared company object so it no longer calls into this form
    ''' after it closes.
    ''' </summary>
    Private Sub buy_back_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RemoveHandler CPubMain.MainCompany.UpdateEvent, AddressOf AddCompanyEvent
    End Sub

    ''' <summary>
    ''' Matches the subscription made in Load when the owner is the list form.
    ''' </summary>
    Private Sub buy_back_docu_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not Me.Owner Is Nothing AndAlso Me.Owner.Name = "buy_back_main" Then
            RemoveHandler CType(Me.Owner, buy_back_main).Evg_GetDv, AddressOf Me.GetDv
        End If
    End Sub

    ''' <summary>
    ''' The grid header is built here before the owner's Evg_GetDv is subscribed.
    ''' </summary>
    Private Sub Buy_docu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.BindHeader()
        If Not Me.Owner Is Nothing AndAlso Me.Owner.Name = "buy_back_main" Then
            With CType(Me.Owner, buy_back_main)
                AddHandler .Evg_GetDv, AddressOf Me.GetDv
            End With
        End If

    End Sub

    ''' <summary>
    ''' Attached only after a header load, so only user edits mark the form unsaved.
    ''' </summary>
    Private Sub Dt_date_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.P_issave = True
    End Sub

    Private Sub Txt_rem_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.P_issave = True
    End Sub

    ''' <summary>
    ''' Adds the typed provider name as a new company under the current user; error text passes
    ''' through ErrClass.GetErrDescript before it is shown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Me.Lcb_provider.Text.Trim = "" Then
            MessageBox.Show("请输入供应商名称！")
            Exit Sub
        End If
        Try
            CPubMain.MainCompany.Add(Me.Lcb_provider.Text.Trim, P_userinfo.UsrId)
        Catch ex As Exception
            MessageBox.Show(CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
End Class
