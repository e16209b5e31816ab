Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' 财务其它支出单 / 财务其它收入单: one header row in Fina_order_main, no lines.
''' </summary>
Public Class cw_out_docu

    ''' <summary>
    ''' Raised after each successful insert or update and before the voucher reopens in view mode.
    ''' Handlers run synchronously, so a handler that reloads the list and raises Evg_GetDv has
    ''' already replaced _dvMain by the time GetIndex searches it for the saved number.
    ''' </summary>
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    ''' <summary>
    ''' Raised by T_Del with the shown number, and only from view mode. The handler does the
    ''' deleting; afterwards BindData loads whatever row the binding then points at.
    ''' </summary>
    Public Event Evg_RemoveOrder As DeleRemoveOrder
    ''' <summary>
    ''' action is 1 to approve and 0 to reopen, and msg is the confirmation text. The handler does
    ''' the work, and the following BindData reads p_post again so that Tcheck and Trecheck swap.
    ''' </summary>
    Public Event Evg_Post As DelePost

    Public Delegate Sub DeleUpdateSuccess()
    Public Delegate Sub DeleRemoveOrder(ByVal no As String)
    Public Delegate Sub DelePost(ByVal no As String, ByVal action As Integer, ByVal msg As String)

    ' Order types of the two vouchers (Main_ordertype.d_id = Fina_order_main.p_type).
    Friend Const TypeOut As String = "a15d8790-6643-4d86-bad6-d746d9cadb08"
    Friend Const TypeIn As String = "e2b4c6d8-1f3a-4b5c-9d7e-0a1b2c3d4e5f"

    ''' <summary>
    ''' The owner list's view, read by position through _mybind. GetDv replaces both when the list
    ''' reloads.
    ''' </summary>
    Private _dvMain As DataView
    Private _mybind As BindingManagerBase
    ''' <summary>
    ''' _action is 0 for add, 1 for edit, 2 for view and 3 for copy; copy ends in add mode after
    ''' Order_Copy. _index is the list position that BindData moves the binding to in modes 1 and 2.
    ''' </summary>
    Private _action As Integer, _index As Integer
    ''' <summary>
    ''' _post mirrors p_post of the loaded voucher and drives Tcheck and Trecheck in SetEnable, so
    ''' BindData_Main must run before SetEnable.
    ''' </summary>
    Private _isin As Boolean, _post As Boolean
    Private _title As String

    ''' <summary>
    ''' The short form opens the expense voucher.
    ''' </summary>
    Public Sub New(ByVal action As Integer, ByVal mybind As BindingManagerBase, ByVal mainDv As DataView)
        Me.New(action, mybind, mainDv, False)
    End Sub

    ''' <summary>
    ''' isIn True opens the income voucher (cw_in_main), False the expense voucher (cw_out_main).
    ''' </summary>
    Public Sub New(ByVal action As Integer, ByVal mybind As BindingManagerBase, ByVal mainDv As DataView, ByVal isIn As Boolean)
        InitializeComponent()
        ' p_ordertype must be set before BindData, because every header query and the update
        ' filter on it; a number of the other type then reads as missing.
        _isin = isIn
        ' Rights are those of the list window that opens the voucher.
        If _isin Then
            P_wname = "cw_in_main"
            p_ordertype = TypeIn
            _title = "财务其它收入单"
        Else
            P_wname = "cw_out_main"
            p_ordertype = TypeOut
            _title = "财务其它支出单"
        End If
        Label1.Text = _title
        _dvMain = mainDv
        _action = action
        _mybind = mybind
        ' The position at open is kept; in modes 1 and 2, BindData reapplies it before reading the
        ' number.
        _index = _mybind.Position
        ' There is one report slot and one table name; BindData_Main fills the slot with each
        ' loaded header, so printing uses the voucher on screen.
        ReDim P_reportdv(0)
        P_reportTname = New String() {"Cw_order"}

        ' Order matters: IniLcb sets columns and pick handlers, BindData_Lcb gives the lookups
        ' their lists, and only then does BindData put saved ids and names into them.
        IniLcb()
        BindData_Lcb()
        BindData()
    End Sub

#Region "属性"
    ''' <summary>
    ''' Backed by the number box. BindData writes the list row's number here and then loads by it,
    ''' so the box always names the loaded voucher.
    ''' </summary>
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
            ' The date as text in P_DateFormat. CheckData compares this text with the period
            ' bounds formatted the same way, so the comparison is a string comparison.
            Return Format(Me.Dt_date.Value, MdlMain.P_DateFormat)
        End Get
        Set(ByVal value As String)
            ' An empty string means today; a blank voucher uses this.
            If value = "" Then
                Me.Dt_date.Value = Now()
            Else
                Me.Dt_date.Value = CDate(value)
            End If
        End Set
    End Property

    ' A lookup's Value is a Guid only after a pick or a load; anything else reads as Guid.Empty.
    Private Shared Function LcbId(ByVal lcb As MyCtl.Lcb_DataGridView) As Guid
        If TypeOf lcb.Value Is Guid Then Return CType(lcb.Value, Guid)
        Return Guid.Empty
    End Function

    Private ReadOnly Property P_sum() As Double
        Get
            ' A blank or non-numeric amount reads as 0, which CheckData rejects; "12.5" gives 12.5
            ' and "abc" gives 0.
            If P_funDb.IsNum(Txt_sum.Text.Trim) Then Return CDbl(Txt_sum.Text.Trim)
            Return 0
        End Get
    End Property
#End Region

    Private Sub IniLcb()
        ' Each lookup filters typed text against d_no and d_name and reports a pick through
        ' GetDataEvent to PickLcb. Department and handler show only the name but still filter on
        ' d_no.
        Me.Lcb_account.HeaderStr = "编号#d_no#40#0#0,名称#d_name#100#0#0,"
        Me.Lcb_account.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_account.GetDataEvent, AddressOf LcbAccount_GetDataEvent

        Me.Lcb_item.HeaderStr = "编号#d_no#40#0#0,名称#d_name#100#0#0,"
        Me.Lcb_item.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_item.GetDataEvent, AddressOf LcbItem_GetDataEvent

        Me.Lcb_dep.HeaderStr = "名称#d_name#100#0#0,"
        Me.Lcb_dep.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_dep.GetDataEvent, AddressOf LcbDep_GetDataEvent

        Me.Lcb_jbr.HeaderStr = "姓名#d_name#100#0#0,"
        Me.Lcb_jbr.Filters = New String() {"d_no", "d_name"}
        AddHandler Me.Lcb_jbr.GetDataEvent, AddressOf LcbJbr_GetDataEvent
    End Sub

    Private Sub BindData_Lcb()
        ' Every call adds a named table to the same set, so Tables(0) to Tables(3) follow the call
        ' order below; reordering the calls would give the lookups the wrong lists.
        Dim ds As DataSet = Nothing
        ' Table order: account, item, department, handler.
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Count order by d_sort", "account", ds)
        ' Only enabled items are offered for picking. A saved voucher still shows its item's name
        ' through the join in BindData_Main.
        ds = MyDB.GetDataset("select d_id,d_no,d_name from Main_count_item where d_enable=1 order by d_sort", "item", ds)
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Search_Base_Dep order by d_sort", "dep", ds)
        ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Jbr order by d_sort", "jbr", ds)
        Me.Lcb_account.DataSource = ds.Tables(0).DefaultView
        Me.Lcb_item.DataSource = ds.Tables(1).DefaultView
        Me.Lcb_dep.DataSource = ds.Tables(2).DefaultView
        Me.Lcb_jbr.DataSource = ds.Tables(3).DefaultView
    End Sub

    Private Sub PickLcb(ByVal lcb As MyCtl.Lcb_DataGridView, ByVal drv As DataRowView)
        ' Text and Value are set together, the voucher is marked unsaved, and Tab moves focus to
        ' the next field.
        lcb.Text = drv("d_name") & ""
        lcb.Value = drv("d_id")
        P_issave = True
        SendKeys.Send("{tab}")
    End Sub
    Private Sub LcbAccount_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_account, drv)
    End Sub
    Private Sub LcbItem_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_item, drv)
    End Sub
    Private Sub LcbDep_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_dep, drv)
    End Sub
    Private Sub LcbJbr_GetDataEvent(ByVal drv As DataRowView)
        PickLcb(Lcb_jbr, drv)
    End Sub

    Private Sub BindData()
        Try
            ' Modes 1 and 2 show the list row at _index; add and copy leave the list alone.
            If _action <> 0 AndAlso _action <> 3 Then
                _mybind.Position = _index
                ' The list ends with a 合计 row that has no voucher number; step back over it.
                If _mybind.Position > 0 AndAlso IsDBNull(_dvMain(_mybind.Position)("p_noo")) Then
                    _mybind.Position -= 1
                    _index = _mybind.Position
                End If
                ' An empty list gives position -1, and P_no keeps its last value.
                If _mybind.Position >= 0 Then
                    P_no = _dvMain(_mybind.Position)("p_noo") & ""
                End If
            End If
            Select Case _action
                Case 0
                    ' An empty number in add mode gets a fresh number from GetOrderNo.
                    BindData_Main("")
                    SetEnable(True)
                    Text = _title & "录入"
                Case 1
                    BindData_Main(P_no)
                    SetEnable(True)
                    Text = _title & "修改"
                Case 2
                    BindData_Main(P_no)
                    SetEnable(False)
                    Text = _title & "查看"
                Case 3
                    ' Order_Copy passes through view and then add, so the window title comes from
                    ' the add pass.
                    Order_Copy()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetLcb(ByVal lcb As MyCtl.Lcb_DataGridView, ByVal dr As DataRow, ByVal idField As String, ByVal nameField As String)
        ' dr is Nothing for a blank voucher; a NULL id is an optional field left empty. Both clear
        ' the lookup.
        If dr Is Nothing OrElse IsDBNull(dr(idField)) Then
            lcb.Value = Guid.Empty
            lcb.Text = ""
        Else
            lcb.Value = dr(idField)
            lcb.Text = dr(nameField) & ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the header of voucher no into the fields; "" starts a blank voucher (a new number
    ''' only in add mode).
    ''' </summary>
    Private Sub BindData_Main(ByVal no As String)
        Try
            ' The change handlers are taken off while the fields are filled in code, so loading
            ' does not mark the voucher unsaved. They are put back after the last field is set.
            RemoveHandler Me.Dt_date.ValueChanged, AddressOf Me.Field_Changed
            RemoveHandler Me.Txt_sum.TextChanged, AddressOf Me.Field_Changed
            RemoveHandler Me.Txt_rem.TextChanged, AddressOf Me.Field_Changed
            Dim sqlstr As String = "select a.*,b.d_name as p_accountname,c.d_name as p_countitemname,d.d_name as p_departname,e.d_name as p_jbrname" & vbCrLf & _
                "from Fina_order_main a left join Main_count b on a.p_account=b.d_id left join Main_count_item c on a.p_countitem=c.d_id" & vbCrLf & _
                "left join Main_depart d on a.p_depart=d.d_id left join Main_jbr e on a.p_jbr=e.d_id" & vbCrLf & _
                "where a.p_no=@no and a.p_type=@type"
            ' The result also serves as report view 0, so printing uses exactly this header.
            Print_ds = MyDB.GetDataset(sqlstr, "main", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no), New SQLiteParameter("@type", p_ordertype)})
            P_reportdv(0) = Print_ds.Tables(0).DefaultView
            Dim dr As DataRow = Nothing
            If no = "" Then
                ' Only add mode gets a new number; any other mode with an empty number, such as
                ' view on an empty list, shows a blank voucher.
                If _action = 0 Then P_no = GetOrderNo().orderno Else P_no = ""
                P_date = ""
                Txt_sum.Text = ""
                Txt_rem.Text = ""
                _post = False
            ElseIf Print_ds.Tables(0).Rows.Count > 0 Then
                dr = Print_ds.Tables(0).Rows(0)
                P_no = dr("p_no")
                P_date = dr("p_date") & ""
                ' A NULL amount shows as an empty box rather than 0.
                Txt_sum.Text = IIf(IsDBNull(dr("p_sum")), "", dr("p_sum") & "")
                Txt_rem.Text = dr("p_rem") & ""
                ' A NULL p_post counts as not approved.
                _post = Not IsDBNull(dr("p_post")) AndAlso CBool(dr("p_post"))
            Else
                ' The catch below wraps this in the 加载主表数据出错 message.
                Throw New Exception("该单【" & no & "】不存在！")
            End If
            SetLcb(Lcb_account, dr, "p_account", "p_accountname")
            SetLcb(Lcb_item, dr, "p_countitem", "p_countitemname")
            SetLcb(Lcb_dep, dr, "p_depart", "p_departname")
            SetLcb(Lcb_jbr, dr, "p_jbr", "p_jbrname")
            AddHandler Me.Dt_date.ValueChanged, AddressOf Me.Field_Changed
            AddHandler Me.Txt_sum.TextChanged, AddressOf Me.Field_Changed
            AddHandler Me.Txt_rem.TextChanged, AddressOf Me.Field_Changed
        Catch ex As Exception
            Throw New Exception("加载主表数据出错：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' istrue means editing: fields open and only Save active. False means viewing: fields locked
    ''' and navigation, edit, copy, delete and print active.
    ''' </summary>
    Private Sub SetEnable(ByVal istrue As Boolean)
        Dt_date.Enabled = istrue
        Lcb_account.Enabled = istrue
        Lcb_item.Enabled = istrue
        Lcb_dep.Enabled = istrue
        Lcb_jbr.Enabled = istrue
        Txt_sum.ReadOnly = Not istrue
        Txt_rem.ReadOnly = Not istrue

        Tedit.Enabled = Not istrue
        Tcopy.Enabled = Not istrue
        Tdel.Enabled = Not istrue
        Tprint.Enabled = Not istrue
        Tsave.Enabled = istrue
        Tfirst.Enabled = Not istrue
        Tlast.Enabled = Not istrue
        Tpre.Enabled = Not istrue
        Tnext.Enabled = Not istrue
        ' Only a saved voucher can be approved or reopened, according to its state.
        Tcheck.Enabled = Not istrue AndAlso Not _post
        Trecheck.Enabled = Not istrue AndAlso _post
        ' SetQx runs after every button has its mode-based state.
        SetQx()
    End Sub

    ''' <summary>
    ''' Checks stop at the first failure and put focus on the field concerned. Department and
    ''' handler are optional; empty ones are saved as NULL through GuidParam.
    ''' </summary>
    Private Function CheckData() As Boolean
        If _action = 1 Then
            IsCanEdit(P_no)
        End If
        If P_date < Format(P_sysconfig.P_jxcstart, P_DateFormat) Or P_date > Format(P_sysconfig.P_jxcend, P_DateFormat) Then
            MessageBox.Show("开单日期不在进销存期间内，不允许该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Dt_date.Focus()
            Return False
        End If
        If LcbId(Lcb_account) = Guid.Empty Then
            MessageBox.Show("请选择账户！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_account.Focus()
            Return False
        End If
        If LcbId(Lcb_item) = Guid.Empty Then
            MessageBox.Show("请选择收支项目！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_item.Focus()
            Return False
        End If
        ' Only zero is refused; a negative amount such as -3 passes.
        If P_sum = 0 Then
            MessageBox.Show("请输入正确的金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Txt_sum.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Handler for the owner's Evg_GetDv. It swaps the view and binding but keeps _index.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
        _dvMain = dv
        _mybind = mybind
    End Sub

    ''' <summary>
    ''' Opens a new voucher that carries over the header of the current one (number and date new).
    ''' </summary>
    Public Sub Order_Copy()
        Try
            ' The view pass loads the current list voucher into the fields and the values are
            ' captured. The add pass then blanks the fields and takes a new number, and the
            ' captured values are put back.
            _action = 2
            BindData()
            Dim acc As Object = Lcb_account.Value, accname As String = Lcb_account.Text
            Dim item As Object = Lcb_item.Value, itemname As String = Lcb_item.Text
            Dim dep As Object = Lcb_dep.Value, depname As String = Lcb_dep.Text
            Dim jbr As Object = Lcb_jbr.Value, jbrname As String = Lcb_jbr.Text
            Dim sum As String = Txt_sum.Text, remtext As String = Txt_rem.Text
            _action = 0
            BindData()
            ' The lookups get Value and Text directly, without PickLcb. Restoring the amount and
            ' remark goes through the reattached change handlers, so a non-empty copy counts as
            ' unsaved.
            Lcb_account.Value = acc : Lcb_account.Text = accname
            Lcb_item.Value = item : Lcb_item.Text = itemname
            Lcb_dep.Value = dep : Lcb_dep.Text = depname
            Lcb_jbr.Value = jbr : Lcb_jbr.Text = jbrname
            Txt_sum.Text = sum
            Txt_rem.Text = remtext
        Catch ex As Exception
            MessageBox.Show("复制单据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty id is stored as NULL; any other id is stored as the Guid's standard hyphenated
    ''' text.
    ''' </summary>
    Private Shared Function GuidParam(ByVal name As String, ByVal id As Guid) As SQLiteParameter
        If id = Guid.Empty Then Return New SQLiteParameter(name, DBNull.Value)
        Return New SQLiteParameter(name, id.ToString)
    End Function

#Region "功能菜单"
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tcopy.Visible = True
        Tsave.Visible = True
        Tprint.Visible = True
        Tmi_print.Visible = True
        Tmi_printS.Visible = True
        Tdataout.Visible = True
        Tcheck.Visible = True
        Trecheck.Visible = True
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
        ' Starts a blank voucher with a new number; nothing is written until T_Save.
        _action = 0
        BindData()
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            ' If IsCanEdit throws, its message is shown and the voucher stays in its current mode.
            IsCanEdit(P_no)
            _action = 1
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        ' Deleting is allowed only from view mode and only with a number shown.
        If _action <> 2 OrElse P_no = "" Then Return
        Try
            RaiseEvent Evg_RemoveOrder(P_no)
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()
        ' Mode 3 sends BindData into Order_Copy.
        _action = 3
        BindData()
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Try
            ' An exception from CheckData, for example from IsCanEdit, is reported on its own and
            ' the save is abandoned.
            If Not CheckData() Then Return
        Catch ex As Exception
            MessageBox.Show("检查数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        Try
            Dim sqlstr As String
            Dim pars As New List(Of SQLiteParameter)
            ' The same parameters serve insert and update. @no is added last because in add mode
            ' P_no is first replaced by the number taken at save.
            pars.Add(New SQLiteParameter("@date", P_date))
            pars.Add(GuidParam("@account", LcbId(Lcb_account)))
            pars.Add(GuidParam("@countitem", LcbId(Lcb_item)))
            pars.Add(GuidParam("@depart", LcbId(Lcb_dep)))
            pars.Add(GuidParam("@jbr", LcbId(Lcb_jbr)))
            pars.Add(New SQLiteParameter("@sum", P_sum))
            pars.Add(New SQLiteParameter("@rem", Txt_rem.Text))
            pars.Add(New SQLiteParameter("@type", p_ordertype))
            pars.Add(New SQLiteParameter("@usr", P_userinfo.UsrId))
            If _action = 0 Then
                ' The number is taken at save time, so it can differ from the one shown at open.
                Dim info As Fmain.STUOrderInfo = GetOrderNo()
                P_no = info.orderno
                ' The period and sequence number are written only on insert; an update leaves them
                ' as they were.
                pars.Add(New SQLiteParameter("@jxcdate", P_sysconfig.P_jxcdate))
                pars.Add(New SQLiteParameter("@item", info.orderitem))
                sqlstr = "insert into Fina_order_main(p_no,p_type,p_jxcdate,p_item,p_date,p_account,p_countitem,p_depart,p_jbr,p_sum,p_rem,p_post,p_input,p_inputtime)" & vbCrLf & _
                    "values(@no,@type,@jxcdate,@item,@date,@account,@countitem,@depart,@jbr,@sum,@rem,0,@usr,datetime('now','localtime'))"
            Else
                sqlstr = "update Fina_order_main set p_date=@date,p_account=@account,p_countitem=@countitem,p_depart=@depart,p_jbr=@jbr,p_sum=@sum,p_rem=@rem," & vbCrLf & _
                    "p_edit=@usr,p_edittime=datetime('now','localtime') where p_no=@no and p_type=@type"
            End If
            pars.Add(New SQLiteParameter("@no", P_no))
            MyDB.ExecData(sqlstr, pars.ToArray())
            ' The unsaved flag is cleared only after the write succeeds.
            P_issave = False

            RaiseEvent Evg_UpdateSuccess()
            ' Reopen the saved voucher in view mode at its place in the owner's list.
            _index = MdlMain.P_func.GetIndex(P_no, _dvMain, "p_no")
            ' The saved voucher reopens in view mode at the row GetIndex found.
            _action = 2
            BindData()
        Catch ex As Exception
            MessageBox.Show("保存数据出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_First()
        MyBase.T_First()
        ' Navigation only moves _index, and BindData then moves the binding and loads. These
        ' buttons are enabled only in view mode.
        _index = 0
        BindData()
    End Sub

    Protected Overrides Sub T_Next()
        MyBase.T_Next()
        ' Count includes the total row. With five vouchers plus the total, Count is 6, so Next
        ' from 4 gives 5 and BindData steps back to 4.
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
        ' Last lands on the total row, and BindData steps back to the last voucher.
        _index = _mybind.Count - 1
        BindData()
    End Sub

    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Try
            ' 1 asks the handler to approve.
            RaiseEvent Evg_Post(P_no, 1, "确定要审核单据【" & P_no & "】吗？")
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Try
            ' 0 asks the handler to reopen.
            RaiseEvent Evg_Post(P_no, 0, "确定要反审单据【" & P_no & "】吗？")
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub cw_out_docu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The list passes its new view and binding after each reload.
        If TypeOf Me.Owner Is cw_out_main Then
            AddHandler CType(Me.Owner, cw_out_main).Evg_GetDv, AddressOf GetDv
        ElseIf TypeOf Me.Owner Is cw_in_main Then
            AddHandler CType(Me.Owner, cw_in_main).Evg_GetDv, AddressOf GetDv
        End If
    End Sub

    Private Sub cw_out_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Unsubscribing here means the list stops calling GetDv on a closed voucher.
        If TypeOf Me.Owner Is cw_out_main Then
            RemoveHandler CType(Me.Owner, cw_out_main).Evg_GetDv, AddressOf GetDv
        ElseIf TypeOf Me.Owner Is cw_in_main Then
            RemoveHandler CType(Me.Owner, cw_in_main).Evg_GetDv, AddressOf GetDv
        End If
    End Sub

    Private Sub Field_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any typed change in date, amount or remark marks the voucher unsaved.
        P_issave = True
    End Sub

End Class
