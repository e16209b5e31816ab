' Provides a search form for purchase payment documents. The user fills in filter controls, and
' clicking Button1 runs BindData, which adds one "and" clause per filled filter to a query on
' V_cw_buy_select and shows the read-only rows in Dgv_main through bs. The constructor sets
' P_formattable before BindHeader, and runs IniLcb before BindData_Lcb, so the lookups have their
' columns and pick handlers before they get data. On confirm, T_Ok raises Evg_ChkOrder once per
' selected row with that row's d_no.
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys
Public Class cw_buy_select
    Inherits welrono.cw_main
#Region "声明变量"
    ''' <summary>
    ''' Raised from T_Ok once for each selected row, so one confirm can call a handler several
    ''' times.
    ''' </summary>
    Public Event Evg_ChkOrder As DeleChkOrder
    Public Delegate Sub DeleChkOrder(ByVal orderno As String)
    Private _ordertype As String = "'3765427A-6A46-4A31-B2AE-878481937526','76A7747D-FD0B-4743-9C8B-27CBCD1B4DFD'"
    Private sqlstr As String
    ''' <summary>
    ''' Created once in the constructor and reused by every search; T_Ok reads records from it by
    ''' index, so it must stay the grid's data source.
    ''' </summary>
    Private bs As BindingSource
#End Region
#Region "属性"
#Region "查询条件"
    '单号
    Private ReadOnly Property P_no As String
        Get
            Return Txt_no.Text
        End Get
    End Property
    '开始日期
    Private ReadOnly Property P_start As String
        Get
            ' Formatted with P_DateFormat and compared as text against SQLite's date() output in
            ' BindData, so the two date formats must agree for the range to work.
            Return Format(Dt_start.Value, P_DateFormat)
        End Get
    End Property
    '结束日期
    Private ReadOnly Property P_end As String
        Get
            Return Format(Dt_end.Value, P_DateFormat)
        End Get
    End Property
    '经办人
    Private ReadOnly Property P_jbr As Guid
        Get
            ' The "全部" row loaded in BindData_Lcb carries a null d_id, so picking it leaves DBNull
            ' here, and Guid.Empty tells BindData to skip this filter.
            If IsDBNull(Lcb_jbr.Value) Then
                Return Guid.Empty
            Else
                Return CType(Lcb_jbr.Value, Guid)
            End If
        End Get
    End Property
    '部门
    Private ReadOnly Property P_depart As Guid
        Get
            If IsDBNull(Lcb_dep.Value) Then
                Return Guid.Empty
            Else
                Return CType(Lcb_dep.Value, Guid)
            End If
        End Get
    End Property
    '单据ID
    Private ReadOnly Property P_type As Guid
        Get
            ' DBNull becomes Guid.Empty, which BindData treats as no document-type filter.
            If IsDBNull(Cbb_ordertype.SelectedValue) Then
                Return Guid.Empty
            Else
                Return CType(Cbb_ordertype.SelectedValue, Guid)
            End If
        End Get
    End Property
    '开始订货额
    Private ReadOnly Property P_sum1 As String
        Get
            ' Non-numeric input gives "", so no lower bound is added; "abc" adds nothing, while
            ' "100" becomes d_sum>=100.
            If P_funDb.IsNum(Txt_sum1.Text) Then
                Return Txt_sum1.Text
            End If
            Return ""
        End Get
    End Property
    '截止订货额
    Private ReadOnly Property P_sum2 As String
        Get
            ' Same check as P_sum1, feeding the upper bound d_sum<=.
            If P_funDb.IsNum(Txt_sum2.Text) Then
                Return Txt_sum2.Text
            End If
            Return ""
        End Get
    End Property
    '供应商
    Private ReadOnly Property P_provider As Guid
        Get
            If IsDBNull(Lcb_provider.Value) Then
                Return Guid.Empty
            Else
                Return CType(Lcb_provider.Value, Guid)
            End If
        End Get
    End Property
#End Region
#End Region
#Region "初始化"
    Public Sub New()
        InitializeComponent()

        P_wname = Nothing
        ' Names the layout that BindHeader looks up, so it has to be set before BindHeader runs.
        P_formattable = "V_cw_buy_select"
        bs = New BindingSource
        '邦定表头格式
        Call BindHeader()

        Dt_start.Value = P_sysconfig.P_jxcstart
        Dt_end.Value = P_sysconfig.P_jxcend

        Call IniLcb()
        Call BindData_Lcb()

    End Sub
    ''' <summary>
    ''' Each lookup shows and filters on d_no and d_name, and its GetDataEvent handler copies the
    ''' picked row's name and id back into the control.
    ''' </summary>
    Private Sub IniLcb()
        Lcb_dep.HeaderStr = "编号#d_no#30#0#0,名称#d_name#100#0#0,"
        Lcb_dep.Filters = {"d_no", "d_name"}
        AddHandler Lcb_dep.GetDataEvent, AddressOf LcbDep_GetDataEvent

        Lcb_jbr.HeaderStr = "编号#d_no#30#0#0,姓名#d_name#100#0#0,"
        Lcb_jbr.Filters = {"d_no", "d_name"}
        AddHandler Lcb_jbr.GetDataEvent, AddressOf LcbJbr_GetDataEvent

        Lcb_provider.HeaderStr = "编号#d_no#30#0#0,名称#d_name#140#0#0,"
        Lcb_provider.Filters = {"d_no", "d_name"}
        Lcb_provider.IsAutoClear = False
        AddHandler Lcb_provider.GetDataEvent, AddressOf LcbProvider_GetDataEvent

        ' Using d_no as the value makes SelectedValue the integer status that BindData compares
        ' with 0.
        Cbb_jsstate.DisplayMember = "d_name"
        Cbb_jsstate.ValueMember = "d_no"
    End Sub
    '邦定弹出框
    Private Sub BindData_Lcb()
        Dim ds As DataSet = Nothing
        ' Each query unions a "全部" row (null id, or 0 for status) with the real rows; passing ds
        ' back in gathers all four results in one DataSet.
        ds = MyDB.GetDataset("select * from (select null as d_id,0 as d_sort,'全部' as d_name union select d_id,d_sort,d_name from V_Search_Base_Dep) a order by d_sort", "dep", ds, Nothing)
        ds = MyDB.GetDataset("select * from (select null as d_id,0 as d_sort,'全部' as d_name union select d_id,d_sort,d_name from V_Search_Base_Jbr) a order by d_sort", "jbr", ds, Nothing)
        ds = MyDB.GetDataset("select * from (select null as d_id,'全部' as d_name union select d_id,d_name from V_Main_Provider) a order by d_id,d_name", "provider", ds, Nothing)
        ds = MyDB.GetDataset("select * from (select 0 as d_no,'全部' as d_name union select d_no,d_name from V_Main_Js) a order by d_no", "js", ds, Nothing)

        ' Table indexes follow the order of the GetDataset calls above, so reordering those calls
        ' would swap the data sources.
        Lcb_dep.DataSource = ds.Tables(0).DefaultView
        Lcb_jbr.DataSource = ds.Tables(1).DefaultView
        Lcb_provider.DataSource = ds.Tables(2).DefaultView
        Cbb_jsstate.DataSource = ds.Tables(3).DefaultView
    End Sub
    '选择部门
    Private Sub LcbDep_GetDataEvent(ByVal drv As System.Data.DataRowView)
        ' Text shows the name while Value holds the id that the filter properties read.
        Lcb_dep.Text = drv("d_name")
        Lcb_dep.Value = drv("d_id")
    End Sub
    '默认经办人
    Private Sub LcbJbr_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_jbr.Text = drv("d_name")
        Lcb_jbr.Value = drv("d_id")
    End Sub
    '供应商
    Private Sub LcbProvider_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_provider.Text = drv("d_name")
        Lcb_provider.Value = drv("d_id")
    End Sub
#End Region
#Region "过程与函数"
    '查询数据
    Private Sub BindData()
        Try
            Dim view As DataView
            Dim sql_no As String = ""
            Dim sql_start As String = ""
            Dim sql_end As String = ""
            Dim sql_jbr As String = ""
            Dim sql_dep As String = ""
            Dim sql_type As String = ""
            Dim sql_sum1 As String = ""
            Dim sql_sum2 As String = ""
            Dim sql_provider As String = ""
            Dim sql_js As String = ""
            Dim pars As SQLiteParameter() = Nothing

            If Not P_no = "" Then
                sql_no = " and d_no like @no"
                ' The number is matched anywhere in d_no. With no number and no status, pars stays
                ' Nothing.
                pars = {New SQLiteParameter("@no", "%" & P_no & "%")}
            End If
            ' date(d_date,'localtime') turns the stored value into a local calendar date, so both
            ' bounds include whole days.
            If Not P_start = "" Then sql_start = " and date(d_date,'localtime')>='" & P_start & "'"
            If Not P_end = "" Then sql_end = " and date(d_date,'localtime')<='" & P_end & "'"
            If Not P_jbr = Guid.Empty Then sql_jbr = " and d_jbr='" & P_jbr.ToString & "'"
            If Not P_depart = Guid.Empty Then sql_dep = " and d_depart='" & P_depart.ToString & "'"
            If Not P_type = Guid.Empty Then sql_type = " and d_type='" & P_type.ToString & "'"
            ' P_sum1 has already passed IsNum, so it is appended unquoted as a number.
            If Not P_sum1 = "" Then sql_sum1 = " and d_sum>=" & P_sum1
            If Not P_sum2 = "" Then sql_sum2 = " and d_sum<=" & P_sum2
            If Not P_provider = Guid.Empty Then sql_provider = " and d_provider='" & P_provider.ToString & "'"
            ' Status 0 is "全部"; 1 to 3 match d_js.
            If CInt(Cbb_jsstate.SelectedValue) > 0 Then
                sql_js = " and d_js=@js"
                ' If(pars, {}) starts from an empty array when there is no number filter, so @js
                ' ends up alone or after @no.
                pars = If(pars, {}).Concat({New SQLiteParameter("@js", CInt(Cbb_jsstate.SelectedValue))}).ToArray
            End If

            ' "where 1=1" lets every optional clause start with " and"; with no filters the whole
            ' view is returned.
            sqlstr = "select * from V_cw_buy_select where 1=1" & sql_no & sql_start & sql_end & sql_jbr & sql_dep & sql_type & sql_sum1 & sql_sum2 & sql_provider & sql_js

            view = MyDB.GetDataset(sqlstr, "", Nothing, pars).Tables(0).DefaultView
            ' The grid is for choosing only, so the view blocks delete, edit and new rows.
            view.AllowDelete = False
            view.AllowEdit = False
            view.AllowNew = False

            bs.DataSource = view
            ' Reassigning the source on each search replaces the previous results.
            Me.Dgv_main.DataSource = bs
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '邦定表头
    Protected Overrides Sub BindHeader()
        ' An empty string means no layout was found for P_mdlid and P_formattable, and the grid
        ' keeps its default columns.
        Dim header As String = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If Not header = "" Then
            MyDB.DgvHeader(header, Me.Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    '设置按钮权限
    Protected Overrides Sub SetToolStripVisible()
        ' The base call runs first, then this form turns on only the items it uses.
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tok.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub
    'EXCEL输出
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            ' Exports the grid as currently shown, under the title 采购付款单.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "采购付款单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '选择单据
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        Try
            If Me.Dgv_main.SelectedRows.Count > 0 Then
                Dim i As Integer
                ' Grid row i is treated as bs(i), so events fire in row order; selecting rows 0
                ' and 2 raises the event twice, row 0 first.
                For i = 0 To bs.Count - 1
                    If Me.Dgv_main.Rows(i).Selected = True Then
                        RaiseEvent Evg_ChkOrder(CStr(CType(bs(i), DataRowView)("d_no")))
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show("选单出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region 

    '事件处理
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Each click reruns the search with the current filter values.
        Call BindData()
    End Sub
End Class
