' Shows each supplier's payable balances for one inventory period: opening, incoming, outgoing and
' closing amounts, rounded to the configured number of decimals, with a totals row at the bottom.
' The constructor loads the supplier and period pick lists first, then selects the configured
' current period. Searching through the button or the Enter key runs BindData, which fills the
' grid through a BindingSource. Double-clicking a supplier row opens its detail window for the
' same supplier and period.
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys

Public Class cw_yf_main

    Private sqlstr As String
    '数据表
    Private _dv As DataView
    ''' <summary>
    ''' Period list shared by the combo box and the P_jxcdate setter; the setter needs it filled by
    ''' IniCtl before it can run.
    ''' </summary>
    Private _dvjxcdate As DataView
    '数据源
    Private _bs As BindingSource
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        P_formattable = "V_cw_yf_main"
        BindHeader()
        _bs = New BindingSource
        Dgv_main.DataSource = _bs
        Call IniCtl()
        ' Must come after IniCtl, because the setter looks the code up in _dvjxcdate.
        P_jxcdate = P_sysconfig.P_jxcdate
    End Sub


    Public ReadOnly Property P_company() As String
        Get
            Return Lcb_company.Value
        End Get
    End Property
    Public Property P_jxcdate() As String
        Get
            Return Lcb_jxcdate.Value
        End Get
        Set(ByVal value As String)
            Dim _drs() As DataRow
            _drs = _dvjxcdate.Table.Select("d_no='" & value & "'")
            ' The combo box is set only when exactly one period row has this code; otherwise the
            ' current selection stays as it was.
            If _drs.Length = 1 Then
                Lcb_jxcdate.Text = _drs(0).Item("d_name")
                Lcb_jxcdate.Value = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' 初始化控件数据集
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IniCtl()
        Dim _ds As DataSet = Nothing
        Try
            Dim sqlstr As String
            ' Both queries go into one DataSet, so suppliers land in Tables(0) and periods in
            ' Tables(1), in call order.
            _ds = MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Company order by d_name", "company", _ds, Nothing)
            ' The union adds the configured current period as a row, with a label built from the
            ' configured dates, even if Main_jxc lacks it; identical rows are merged.
            sqlstr = "select * from(select @jxcdate as d_no,@jxcname as d_name " _
            & "union select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc)a order by d_no"

            _ds = MyDB.GetDataset(sqlstr, "jxcdate", _ds, New SQLiteParameter() { _
                New SQLiteParameter("@jxcdate", P_sysconfig.P_jxcdate), _
                New SQLiteParameter("@jxcname", P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) _
                    & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")")})
            Lcb_company.HeaderStr = "供应商编号#d_no#100#0#0,供应商名称#d_name#100#0#0"
            Lcb_company.Filters = {"d_no", "d_name"}
            AddHandler Lcb_company.GetDataEvent, AddressOf LcbCompany_GetDataEvent
            Lcb_company.DataSource = _ds.Tables(0).DefaultView

            _dvjxcdate = _ds.Tables(1).DefaultView
            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, AddressOf LcbJxcdate_GetDataEvent
            Lcb_jxcdate.DataSource = _dvjxcdate
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' '加载数据
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindData()
        Try
            ' An empty period code means nothing is selected, and the query would then match no
            ' rows.
            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim scompany, sj As String
            Dim pars As New List(Of SQLiteParameter)
            scompany = ""
            ' With no supplier chosen, the supplier filter and its parameter are left out, so
            ' every supplier in the period is listed.
            If P_company <> "" Then
                scompany = " and d_id=@company"
                pars.Add(New SQLiteParameter("@company", P_company))
            End If
            sj = " and d_jxcdate=@jxcdate"
            pars.Add(New SQLiteParameter("@jxcdate", P_jxcdate))
            ' The decimals setting is joined into the SQL text because ROUND needs it as a
            ' literal; d_name is also aliased as d_ono so the totals row can be told apart in
            ' T_Look.
            sqlstr = "select d_name as d_ono,d_jxcdate,d_id,d_no,d_name,round(d_qc," & P_sysconfig.P_numxs & ") as d_qc,
round(d_in," & P_sysconfig.P_numxs & ") as d_in,round(d_out," & P_sysconfig.P_numxs & ") as d_out,
round(d_qm," & P_sysconfig.P_numxs & ") as d_qm,d_lastsave,d_name from V_cw_yf_main where 1=1
" & scompany & sj & "
order by d_lastsave desc"

            _dv = MyDB.GetDataset(sqlstr, "", Nothing, pars.ToArray()).Tables(0).DefaultView
            ' The new row stays pending and outside the table until EndEdit, so the Compute sums
            ' below cover only the queried rows. For example, d_qc values of 10 and 5 give a total
            ' of 15.
            Dim dr As DataRowView = _dv.AddNew
            dr("d_name") = "总计："
            ' Count includes the pending totals row, so more than 1 means at least one data row
            ' exists.
            If _dv.Count > 1 Then
                dr("D_qc") = _dv.Table.Compute("sum(D_qc)", "")
                dr("D_in") = _dv.Table.Compute("sum(D_in)", "")
                dr("D_out") = _dv.Table.Compute("sum(D_out)", "")
                dr("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            Else
                dr("D_qc") = 0
                dr("D_in") = 0
                dr("D_out") = 0
                dr("D_qm") = 0
            End If
            dr.EndEdit()
            dr = Nothing
            ' The view is locked after the totals row is committed, so the grid cannot edit or
            ' delete it.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub LcbCompany_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_company.Text = drv.Item("d_name")
        ' The stored value is d_id, which BindData filters on and T_Look passes to the detail
        ' window.
        Lcb_company.Value = drv.Item("d_id").ToString
    End Sub
    Private Sub LcbJxcdate_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_jxcdate.Text = drv.Item("d_name")
        Lcb_jxcdate.Value = drv.Item("d_no")
    End Sub
    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
    End Sub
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
            P_funDb._main.Out2Excel(Dgv_main, Me, Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        If Not MyDB.IsTrans(P_mdlid, P_wname, "search") Then
            Button1.Enabled = False
        End If
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
        ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' When Button1 has focus, its own Click already loads the data, so this check stops a
            ' double load. A disabled button (no search right) also blocks loading by key.
            If Not Button1.Focused AndAlso Button1.Enabled Then
                BindData()
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Not _bs.Current Is Nothing Then
            Dim _drv As DataRowView = _bs.Current
            ' Only the totals row has no d_ono, so it opens no detail window.
            If Not IsDBNull(_drv.Item("d_ono")) Then
                Dim _win As New cw_yf_docu
                _win.P_company = _drv.Item("d_id").ToString
                ' The detail window uses the period selected here, not the period stored in the
                ' row.
                _win.P_jxcdate = P_jxcdate
                _win.BindData()
                P_funDb.OwnerOpenWin(_win, Me)
            End If
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call BindData()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        T_Look()
    End Sub
End Class
