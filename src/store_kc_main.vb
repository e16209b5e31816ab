' Searches stock balances and shows them in a read-only grid with a totals row. The constructor
' binds the grid header, puts a BindingSource between the grid and its data, loads the warehouse
' and period pick lists, and then preselects the current period from system config. BindData reads
' the filter boxes through the P_ properties, builds a filtered query on v_store_main and hands
' the result view to the BindingSource. A search runs from Button1 or the Enter key, and
' double-clicking a row opens a detail form for that product, warehouse and period.
Imports System.Data.SQLite
Imports Db.Sqlite3
Public Class store_kc_main
    Inherits store_main
    Private sqlstr As String
    ''' <summary>
    ''' Result view of the last search, including the appended totals row; it is replaced on each
    ''' BindData.
    ''' </summary>
    Private _dv As DataView
    ''' <summary>
    ''' Period list filled by IniCtl; the P_jxcdate setter reads it to find the display name for a
    ''' period code.
    ''' </summary>
    Private _dvjxcdate As DataView

    ''' <summary>
    ''' Sits between the grid and _dv so each search only swaps its DataSource; T_Look reads the
    ''' selected row from Current.
    ''' </summary>
    Private _bs As BindingSource
    Public Sub New()
        InitializeComponent()
        P_formattable = "V_store_main"
        BindHeader()
        _bs = New BindingSource
        Dgv_main.DataSource = _bs
        IniCtl()
        ' Must follow IniCtl, because the setter looks the code up in _dvjxcdate, which IniCtl
        ' fills.
        P_jxcdate = P_sysconfig.P_jxcdate
    End Sub
    '仓库
    Public ReadOnly Property P_store() As String
        Get
            Return Lcb_store.Value
        End Get
    End Property
    '进销存期间
    Public Property P_jxcdate() As String
        Get
            Return Lcb_jxcdate.Value
        End Get
        Set(value As String)
            ' Changes the combo only when exactly one row has this code; a code with no match or
            ' several matches leaves the selection as it was.
            Dim dr() As DataRow = _dvjxcdate.Table.Select("d_no='" & value & "'")
            If dr.Length = 1 Then
                Lcb_jxcdate.Text = CStr(dr(0)("d_name"))
                Lcb_jxcdate.Value = value
            End If
        End Set
    End Property
    '货号
    Public ReadOnly Property P_prono() As String
        Get
            Return Txt_prono.Text
        End Get
    End Property
    '商品名称
    Public ReadOnly Property P_proname() As String
        Get
            Return Txt_proname.Text
        End Get
    End Property
    '条码
    Public ReadOnly Property P_barcode() As String
        Get
            Return Txt_barcode.Text
        End Get
    End Property
    '库存
    Public ReadOnly Property P_qm1() As String
        Get

            ' Returns "" for non-numeric text, so BindData drops the lower bound: "abc" adds no
            ' d_qm>= clause.
            If P_funDb.IsNum(Txt_qm1.Text) Then Return Txt_qm1.Text Else Return ""
        End Get
    End Property
    ''' <summary>
    ''' Upper-bound counterpart of P_qm1, read the same way.
    ''' </summary>
    Public ReadOnly Property P_qm2() As String
        Get

            If P_funDb.IsNum(Txt_qm2.Text) Then Return Txt_qm2.Text Else Return ""
        End Get
    End Property

    Private Sub IniCtl()
        Try
            Dim ds As DataSet
            ds = Db.Sqlite3.CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Store order by d_sort", "store", ds, Nothing)
            ' Adds a second table to the same DataSet: the current period from config, unioned
            ' with the periods in Main_jxc, each named as its code plus a start-to-end date range.
            ' UNION merges rows that are fully identical.
            ds = Db.Sqlite3.CPubSys.MyDB.GetDataset("select * from" &
                                                    "(" &
                                                    "select '" & P_sysconfig.P_jxcdate & "' as d_no,'" & P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")' as d_name " &
                                                    "union " &
                                                    "select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc" &
                                                    ")a " &
                                                    "order by d_no", "jxcdate", ds, Nothing)
            ' Table 0 is the warehouse list and table 1 the period list, in query order.
            ds.Tables(0).TableName = "store"

            Lcb_store.HeaderStr = "编号#d_no#100#0#0,名称#d_name#100#0#0"
            ' Typed text filters the warehouse drop-down by name only, while the period drop-down
            ' below filters by code or name.
            Lcb_store.Filters = {"d_name"}
            ' Picking a warehouse stores d_id as Value, which BindData then matches against
            ' d_store.
            AddHandler Lcb_store.GetDataEvent, AddressOf LcbStore_GetDataEvent
            Lcb_store.DataSource = ds.Tables(0).DefaultView


            _dvjxcdate = ds.Tables(1).DefaultView
            _dvjxcdate.Table.TableName = "jxcdate"
            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, AddressOf LcbJxcdate_GetDataEvent
            Lcb_jxcdate.DataSource = _dvjxcdate
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindData()
        Try
            ' A period is required because the d_jxcdate filter is always added.
            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim sql_store As String = ""
            Dim sql_prono As String = ""
            Dim sql_proname As String = ""
            Dim sql_barcode As String = ""
            Dim sql_jxcdate As String
            Dim sql_qagt As String = ""
            Dim sql_qalt As String = ""
            ' Holds only the parameters of the filters in use, so it matches the placeholders in
            ' the query.
            Dim params As New List(Of SQLiteParameter)

            If P_store <> "" Then
                sql_store = " and d_store=@store"
                params.Add(New SQLiteParameter("@store", P_store))
            End If

            sql_jxcdate = " and d_jxcdate=@jxcdate"
            params.Add(New SQLiteParameter("@jxcdate", P_jxcdate))

            If P_prono <> "" Then
                sql_prono = " and d_prono like @prono"
                ' Wrapped in % for a substring match: "A12" also finds "XA123".
                params.Add(New SQLiteParameter("@prono", "%" & P_prono & "%"))
            End If
            If P_proname <> "" Then
                sql_proname = " and d_proname like @proname"
                params.Add(New SQLiteParameter("@proname", "%" & P_proname & "%"))
            End If
            If P_barcode <> "" Then
                sql_barcode = " and d_barcode like @barcode"
                params.Add(New SQLiteParameter("@barcode", "%" & P_barcode & "%"))
            End If
            ' Both bounds are inclusive and go into the SQL as text: 5 and 10 keep rows with d_qm
            ' from 5 to 10.
            If P_qm1 <> "" Then sql_qagt = " and d_qm>=" & P_qm1
            If P_qm2 <> "" Then sql_qalt = " and d_qm<=" & P_qm2

            ' "where 1=1" lets every optional filter start with " and". d_jxcdate is copied to
            ' d_ono, and the totals row leaves d_ono null, which T_Look uses to recognise that
            ' row.
            sqlstr = "select d_jxcdate as d_ono,* from v_store_main where 1=1" & vbCrLf &
                        sql_store & sql_jxcdate & sql_prono & sql_proname & sql_barcode & sql_qagt & sql_qalt & vbCrLf &
                        "order by d_lastsave desc"
            _dv = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, params.ToArray()).Tables(0).DefaultView
            Dim drv As DataRowView
            ' A row from AddNew joins the table only at EndEdit, so the Compute sums below cover
            ' only the query rows. With no rows, the sums come out as DBNull.
            drv = _dv.AddNew()
            drv("d_proname") = "总计："
            drv("D_qc") = _dv.Table.Compute("sum(D_qc)", "")
            drv("D_in") = _dv.Table.Compute("sum(D_in)", "")
            drv("D_out") = _dv.Table.Compute("sum(D_out)", "")
            drv("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            drv.EndEdit()
            drv = Nothing
            ' Locks the view so the grid cannot edit, delete or add rows, including the totals
            ' row.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LcbStore_GetDataEvent(ByVal drv As DataRowView)
        Lcb_store.Text = drv("d_name")
        Lcb_store.Value = drv("d_id").ToString
    End Sub
    Private Sub LcbJxcdate_GetDataEvent(ByVal drv As DataRowView)
        Lcb_jxcdate.Text = drv("d_name")
        ' The period code becomes Value, which the P_jxcdate getter returns.
        Lcb_jxcdate.Value = drv("d_no")
    End Sub
    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tdataout.Visible = True
        Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            P_funDb._main.Out2Excel(Dgv_main, Me, "库存列表")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        ' Without the "search" right, the button is disabled. This also stops Enter searches,
        ' since ProcessCmdKey checks Button1.Enabled.
        If Not CPubSys.MyDB.IsTrans(Me.P_mdlid, Me.P_wname, "search") Then Button1.Enabled = False
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' When Button1 has focus, Enter reaches the button itself and its Click handler runs
            ' BindData, so this check keeps the query from running twice.
            If Not Button1.Focused AndAlso Button1.Enabled Then BindData()
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If _bs.Current Is Nothing Then Exit Sub
        Dim drv As DataRowView = _bs.Current
        ' The totals row has a null d_ono and has no detail to open.
        If IsDBNull(drv("d_ono")) Then Exit Sub
        Dim frm As New store_kc_docu
        frm.P_store = drv("d_store").ToString
        ' Uses the form's period, which equals the row's period because BindData filters on it.
        frm.P_jxcdate = P_jxcdate
        frm.P_pro = drv("d_no").ToString
        ' Loads the detail form before OwnerOpenWin shows it, so it opens already filled.
        frm.BindData()
        P_funDb.OwnerOpenWin(frm, Me)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        BindData()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Dgv_main_CellDoubleClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        ' A double-click opens the same detail view as the Look toolbar action.
        T_Look()
    End Sub
End Class
