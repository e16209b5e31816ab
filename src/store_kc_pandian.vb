' Records a physical stock count for one product in one warehouse. Choosing a product in the
' lookup loads that product's current figures (quantity, last sale and purchase times, cost) and
' its earlier count records for the selected warehouse. Save then checks the input, posts the
' counted quantity and cost, and reloads both. The form relies on P_store and P_pro reading the
' two lookups' current values, so a lookup's Value must be set before LoadInfo or BindData runs.
' The single BindingSource _bs is created once and reused on every rebind.
Imports System.Data.SQLite
Imports Db.Sqlite3

Public Class store_kc_pandian
    Inherits store_main
    ''' <summary>
    ''' Shared query text that LoadInfo and BindData both overwrite, so it only ever holds the most
    ''' recent query.
    ''' </summary>
    Private sqlstr As String
    ''' <summary>
    ''' Created once; BindData swaps only its DataSource, and Save uses it to move the grid to the
    ''' newest row.
    ''' </summary>
    Private _bs As BindingSource
    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "V_Store_pandian"
        _bs = New BindingSource
        BindHeader()
        IniCtl()
    End Sub

#Region "属性"
    Private ReadOnly Property P_store() As System.Guid
        Get
            ' When nothing is picked, Value is not a Guid and Guid.Empty is returned; CheckData
            ' treats Empty as "no warehouse chosen".
            If TypeOf Lcb_store.Value Is System.Guid Then
                Return Lcb_store.Value
            Else
                Return System.Guid.Empty
            End If
        End Get
    End Property

    Private ReadOnly Property P_storename() As String
        Get
            Return Lcb_store.Text
        End Get
    End Property

    Private WriteOnly Property P_qm() As Integer
        Set(ByVal value As Integer)
            Lb_qm.Text = value
        End Set
    End Property

    Private ReadOnly Property P_qty() As Integer
        Get
            ' Text that fails IsNum reads as 0; otherwise the implicit String-to-Integer
            ' conversion rounds fractional text, e.g. "12.6" becomes 13.
            If P_funDb.IsNum(Txt_qty.Text) Then
                Return Txt_qty.Text
            Else
                Return 0
            End If
        End Get
    End Property

    Private WriteOnly Property P_input() As String
        Set(ByVal value As String)
            Lb_input.Text = value
        End Set
    End Property

    Private ReadOnly Property P_pro() As System.Guid
        Get
            If TypeOf Lcb_pro.Value Is System.Guid Then
                Return Lcb_pro.Value
            Else
                Return System.Guid.Empty
            End If
        End Get
    End Property

    Private WriteOnly Property P_proname() As String
        Set(ByVal value As String)
            Lb_proname.Text = value
        End Set
    End Property

    Private WriteOnly Property P_lastsale() As Date
        Set(ByVal value As Date)
            ' A Date compared with Nothing tests for Date.MinValue, so callers pass Nothing to
            ' blank the label instead of showing a minimum date.
            If value = Nothing Then
                Lb_lastsale.Text = ""
            Else
                Lb_lastsale.Text = Format(value, P_DateFormat & " " & P_TimeFormat)
            End If
        End Set
    End Property

    Private WriteOnly Property P_lastbuy() As Date
        Set(ByVal value As Date)
            If value = Nothing Then
                Lb_lastbuy.Text = ""
            Else
                Lb_lastbuy.Text = Format(value, P_DateFormat & " " & P_TimeFormat)
            End If
        End Set
    End Property

    Private Property P_cost() As Double
        Get
            ' Blank or non-numeric cost text reads as 0, which CheckData then rejects because cost
            ' must be above zero.
            If P_funDb.IsNum(Txt_cost.Text) Then
                Return Txt_cost.Text
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Double)
            Txt_cost.Text = Format(value, P_sysconfig.P_numformat)
        End Set
    End Property
#End Region

#Region "控件初值"
    Private Sub IniCtl()
        Dim myds As DataSet = Nothing
        Try
            ' The second call is given the DataSet returned by the first, and the code relies on
            ' both tables ending up in it: Tables(0) is the store list and Tables(1) the product
            ' list, in call order.
            myds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Store order by d_sort", "store", myds)
            myds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name,d_barcode,d_cost from V_Main_Pro", "pro", myds)
            Dim pv As DataView
            Dim sv As DataView
            sv = myds.Tables(0).DefaultView
            pv = myds.Tables(1).DefaultView

            ' Each comma-separated column entry gives a caption, the field to show and a width of
            ' 100; Filters names the fields the typed text is matched against.
            Lcb_store.HeaderStr = "编号#d_no#100#0#0,名称#d_name#100#0#0"
            Lcb_store.Filters = {"d_no", "d_name"}
            AddHandler Lcb_store.GetDataEvent, AddressOf LcbStore_GetDataEvent
            Lcb_store.DataSource = sv

            Lcb_pro.HeaderStr = "编号#d_no#100#0#0,名称#d_name#100#0#0,条码#d_barcode#100#0#0"
            Lcb_pro.Filters = {"d_no", "d_name", "d_barcode"}
            AddHandler Lcb_pro.GetDataEvent, AddressOf LcbPro_GetDataEvent
            Lcb_pro.DataSource = pv

            ' Starting display: the current user's name, no product, quantity 0 and blank dates.
            P_input = P_userinfo.UsrName
            P_proname = ""
            P_qm = 0
            P_lastsale = Nothing
            P_lastbuy = Nothing
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LcbStore_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_store.Text = drv("d_name")
        Lcb_store.Value = drv("d_id")
        ' Picking a warehouse moves focus on to the next control, normally the product lookup.
        SendKeys.Send("{tab}")
    End Sub

    Private Sub LcbPro_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Try
            Lcb_pro.Text = drv("d_name")
            Lcb_pro.Value = drv("d_id")
            ' Shown as the product number in parentheses followed by the name, e.g. number P001
            ' and name Bolt give "(P001)Bolt".
            P_proname = "(" & drv("d_no") & ")" & drv("d_name")
            ' Runs after Value is set because LoadInfo and BindData read P_pro. With no warehouse
            ' chosen, P_store is Guid.Empty, so no row matches and the figures reset to zero.
            LoadInfo(P_store, P_pro)
            BindData()
            Txt_qty.Focus()
            Txt_qty.SelectAll()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadInfo(ByVal store As Guid, ByVal pro As Guid)
        Dim dr As SQLiteDataReader
        Dim sp(1) As SQLiteParameter
        Try
            ' Parameters are positional: the first ? is the product id (a.d_no) and the second is
            ' the warehouse, so sp must keep that order. The left join leaves d_cost null when no
            ' product row matches, and only the first result row is read.
            sqlstr = "select d_qm,a.d_lastsale,a.d_lastbuy,b.d_cost from store_main a left join main_pro b on(b.d_id=a.d_no) where a.d_no=? and a.d_store=?"
            sp(0) = New SQLiteParameter
            sp(0).Value = pro
            sp(1) = New SQLiteParameter
            sp(1).Value = store
            dr = CPubSys.MyDB.ExecReader(sqlstr, sp)
            If dr.Read Then
                If Not IsDBNull(dr("d_qm")) Then
                    P_qm = dr("d_qm")
                Else
                    P_qm = 0
                End If
                If Not IsDBNull(dr("d_lastsale")) Then
                    P_lastsale = dr("d_lastsale")
                Else
                    P_lastsale = Nothing
                End If
                If Not IsDBNull(dr("d_lastbuy")) Then
                    P_lastbuy = dr("d_lastbuy")
                Else
                    P_lastbuy = Nothing
                End If
                If Not IsDBNull(dr("d_cost")) Then
                    P_cost = dr("d_cost")
                Else
                    P_cost = 0
                End If
            Else
                P_qm = 0
                P_lastsale = Nothing
                P_lastbuy = Nothing
                P_cost = 0
            End If
            dr.Close()
            dr = Nothing
        Catch ex As Exception
            ' Rethrown with a prefix; the product-lookup handler catches it and shows the message.
            Throw New Exception("获取信息失败：" & ex.Message)
        End Try
    End Sub

    Private Sub Save()
        If Not CheckData() Then
            Exit Sub
        End If
        Try
            ' After posting, current figures and history are reloaded, the quantity box is cleared
            ' for the next entry, and the grid moves to its last row, the newest entry given
            ' ordering by input time.
            CPubStore.PanDian.Post(P_store, P_pro, P_qty, P_cost, P_userinfo.UsrId)
            LoadInfo(P_store, P_pro)
            BindData()
            Txt_qty.Text = ""
            _bs.MoveLast()
            Lcb_pro.Focus()
        Catch ex As Exception
            MessageBox.Show("保存数据失败：" & Err.Description, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Txt_qty.Focus()
            Txt_qty.SelectAll()
        End Try
    End Sub

    Private Function CheckData() As Boolean
        ' Checks run in screen order and focus the first offending control, so only one message
        ' appears per attempt.
        If P_store = Guid.Empty Then
            MessageBox.Show("请先选择盘点的仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_store.Focus()
            Return False
        End If
        If P_pro = Guid.Empty Then
            MessageBox.Show("请选择要盘点的货品！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Lcb_pro.Focus()
            Return False
        End If
        If Txt_qty.Text.Trim = "" Then
            MessageBox.Show("请输入实盘数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Txt_qty.Focus()
            Txt_qty.SelectAll()
            Return False
        End If
        If P_funDb.IsNum(Txt_qty.Text) = False Then
            MessageBox.Show("请输入正确的实盘数量！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Txt_qty.Focus()
            Txt_qty.SelectAll()
            Return False
        End If
        ' The cost entered on screen is what gets posted, so zero, negative, blank or non-numeric
        ' cost blocks the save.
        If P_cost <= 0 Then
            MessageBox.Show("当前成本错误，请输入正确的成本！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Txt_cost.Focus()
            Txt_cost.SelectAll()
            Return False
        End If
        Return True
    End Function

#End Region

    Private Sub BindData()
        Dim sp(1) As SQLiteParameter
        Dim dv As DataView
        Try
            ' Shows only records for the chosen warehouse and product, oldest first.
            sqlstr = "select * from V_Store_pandian where d_store=? and d_pro=? order by d_inputtime"
            sp(0) = New SQLiteParameter
            sp(0).Value = P_store
            sp(1) = New SQLiteParameter
            sp(1).Value = P_pro
            dv = CPubSys.MyDB.GetDataset(sqlstr, "", , sp).Tables(0).DefaultView
            ' The view is made read-only so records can't be changed or deleted from the grid.
            dv.AllowDelete = False
            dv.AllowEdit = False
            dv.AllowNew = False
            _bs.DataSource = dv
            Dgv_main.DataSource = _bs
        Catch ex As Exception
            Throw New Exception("加载盘点数据出错：" & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
        Dim dcol As DataGridViewColumn
        For Each dcol In Dgv_main.Columns
            ' Column sorting is disabled so rows stay in input-time order, which Save's MoveLast
            ' depends on.
            dcol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                ' Enter works like Tab on every control except the cost box, where
                ' Txt_cost_KeyDown saves instead; the key still passes on to the base handling.
                If Not Txt_cost.Focused Then
                    SendKeys.Send("{tab}")
                End If
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tdataout.Visible = True
        Tother.Visible = True
        Tmi_format.Visible = True
        Texit.Visible = True
    End Sub

    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            P_funDb._main.Out2Excel(Dgv_main, Me, "库存盘点明细")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        ' Without the "save" right for this module and form, the save button is disabled.
        If Not CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "save") Then
            Button1.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Save()
    End Sub

    Private Sub store_kc_pandian_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Lcb_store.Focus()
    End Sub

    Private Sub Txt_cost_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_cost.KeyDown
        Select Case e.KeyData
            Case Keys.Enter
                ' Enter saves only when Button1 is enabled, so the keyboard path follows the same
                ' permission as the button.
                If Button1.Enabled Then
                    Save()
                End If
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
