' Shows one provider's payable documents for one inventory period, with a running balance. The
' constructor lays out the grid, binds it to `_bs` and calls `IniCtl`, which fills the company and
' period lookup boxes from one DataSet. `BindData` runs when Button1 is clicked or Enter is
' pressed. It queries the detail rows, adds an opening-balance row and a total row, sorts them,
' turns the `d_qm` column into a running balance, then locks the view and binds it. The property
' setters depend on the two lookup views that `IniCtl` fills.
Imports System.Data.SQLite

Public Class cw_yf_docu
    Dim sqlstr As String
    Dim _dv As DataView
    Dim _dvcompany As DataView
    Dim _dvjxcdate As DataView
    Dim _bs As BindingSource

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "V_cw_yf_docu"
        BindHeader()

        _bs = New BindingSource

        Dgv_main.DataSource = _bs
        IniCtl()
    End Sub
    Property P_company() As String
        Get
            ' An empty string means nothing is selected, and `BindData` treats that as a missing
            ' filter.
            If Lcb_company.Value Is Nothing Then Return ""
            Return Lcb_company.Value.ToString
        End Get
        Set(ByVal value As String)
            ' The setter needs `IniCtl` to have filled `_dvcompany`. If the id matches anything
            ' other than exactly one row, the selection is left unchanged.
            Dim drs As DataRow() = _dvcompany.Table.Select("d_id='" & value & "'")
            If drs.Length = 1 Then
                Lcb_company.Text = drs(0)("d_name")
                Lcb_company.Value = value
            End If
        End Set
    End Property
    Property P_jxcdate() As String
        Get
            Return Lcb_jxcdate.Value
        End Get
        Set(ByVal value As String)
            Dim drs As DataRow() = _dvjxcdate.Table.Select("d_no='" & value & "'")
            If drs.Length = 1 Then
                Lcb_jxcdate.Text = drs(0)("d_name")
                Lcb_jxcdate.Value = value
            End If
        End Set
    End Property
    Private Sub IniCtl()
        Dim ds As DataSet = Nothing
        Try
            ' Both queries fill the same DataSet, so `Tables(0)` holds the companies and
            ' `Tables(1)` holds the periods.
            ds = Db.Sqlite3.CPubSys.MyDB.GetDataset("select d_id,d_name from V_Main_company order by d_name", "company", ds, Nothing)
            Dim jxcname As String = P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")"
            ' The current period from system config is added to the stored periods, so it can be
            ' chosen even if `Main_jxc` lacks it. UNION drops a row only when both the number and
            ' the name match exactly.
            ds = Db.Sqlite3.CPubSys.MyDB.GetDataset("select * from(select @jxcdate as d_no,@jxcname as d_name union select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc)a order by d_no", "jxc", ds, _
                New SQLiteParameter() {New SQLiteParameter("@jxcdate", P_sysconfig.P_jxcdate), New SQLiteParameter("@jxcname", jxcname)})
            _dvcompany = ds.Tables(0).DefaultView
            _dvjxcdate = ds.Tables(1).DefaultView
            Lcb_company.HeaderStr = "账户列表#d_name#100#0#0"
            Lcb_company.Filters = New String() {"d_name"}
            AddHandler Lcb_company.GetDataEvent, AddressOf LcbAccount_GetDataEvent
            Lcb_company.DataSource = _dvcompany

            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = New String() {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, AddressOf LcbJxcdate_GetDataEvent
            Lcb_jxcdate.DataSource = _dvjxcdate
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub BindData()
        Try

            If P_company = "" Then
                MessageBox.Show("请选择供应商！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            Dim companystr, jxcdatestr As String
            companystr = " and d_provider=@company"
            jxcdatestr = " and d_jxcdate=@jxcdate"

            ' Each detail row gets `d_qm = d_in - d_out` and `d_sort = 2`, so the opening row (1)
            ' sorts before it and the total row (3) after it.
            sqlstr = "select *,cast(d_in-d_out as real) as d_qm,2 as d_sort from V_cw_yf_docu where 1=1" & vbCrLf & _
                companystr & jxcdatestr & vbCrLf & _
                "order by d_lastsave desc"
            _dv = Db.Sqlite3.CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, _
                New SQLiteParameter() {New SQLiteParameter("@company", P_company), New SQLiteParameter("@jxcdate", P_jxcdate)}).Tables(0).DefaultView
            Dim qc As Double
            sqlstr = "select d_qc from V_cw_yf_main where d_jxcdate=@jxcdate and d_id=@company"
            qc = Db.Sqlite3.CPubSys.MyDB.ExecScalar(sqlstr, _
                New SQLiteParameter() {New SQLiteParameter("@jxcdate", P_jxcdate), New SQLiteParameter("@company", P_company)})
            Dim drv As DataRowView
            ' The opening row holds only a label and the opening balance `qc`, so its null `d_in`
            ' and `d_out` are skipped by the sums below.
            drv = _dv.AddNew
            drv("d_providername") = "期初金额"
            drv("d_qm") = qc
            drv("d_sort") = 1
            drv.EndEdit()
            drv = Nothing

            drv = _dv.AddNew
            drv("d_providername") = "总计："
            ' The total row is still being added and is not yet in the table, so `Compute` sums
            ' only the opening and detail rows.
            drv("D_in") = _dv.Table.Compute("sum(D_in)", "")
            drv("D_out") = _dv.Table.Compute("sum(D_out)", "")
            ' A count of 2 means the view holds only the opening row and this total row, with no
            ' detail rows.
            If _dv.Count = 2 Then
                drv("D_qm") = 0
            Else
                drv("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            End If

            drv("d_sort") = 3
            drv.EndEdit()
            drv = Nothing
            ' This re-sorts ascending by save time within each group, overriding the query's
            ' descending order, so the balance accumulates in time order.
            _dv.Sort = "d_sort,d_lastsave"
            ' Each row after the first adds the previous row's balance; the last row just copies
            ' it. Example: with opening 100, detail `qm` 30 then -10, the rows read 100, 130, 120,
            ' and the total is 120.
            For i As Integer = 0 To _dv.Count - 1
                If i <> 0 Then
                    qc = _dv(i - 1)("d_qm")
                    If i = _dv.Count - 1 Then
                        _dv(i)("d_qm") = qc
                    Else
                        _dv(i)("d_qm") = qc + _dv(i)("d_qm")
                    End If
                End If

                _dv(i).EndEdit()
            Next
            ' The view is locked after the balances are computed, so grid edits cannot change them
            ' even though `BindHeader` leaves the columns writable.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LcbAccount_GetDataEvent(ByVal drv As System.Data.DataRowView)
        ' The chosen lookup row supplies the display name and the id that `P_company` returns.
        Lcb_company.Text = drv.Item("d_name")
        Lcb_company.Value = drv.Item("d_id").ToString
    End Sub
    Private Sub LcbJxcdate_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_jxcdate.Text = drv.Item("d_name")
        Lcb_jxcdate.Value = drv.Item("d_no")
    End Sub
    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
        For Each col As DataGridViewColumn In Dgv_main.Columns
            ' Column sorting is turned off because re-ordering rows would break the
            ' running-balance sequence.
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.ReadOnly = False
        Next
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
            P_funDb._main.Out2Excel(Dgv_main, Me, Me.Text)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        ' Without the "search" right Button1 is disabled, and `ProcessCmdKey` checks that too, so
        ' Enter cannot run the query either.
        If Not Db.Sqlite3.CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "search") Then Button1.Enabled = False
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' The focus check leaves Enter on a focused Button1 to the button itself, so
            ' `BindData` does not run twice. The key is still passed to the base class.
            If Button1.Enabled AndAlso Not Button1.Focused Then
                BindData()

            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BindData()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub cw_account_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each lookup box keeps its current size when the form closes.
        Lcb_company.SaveSize()
        Lcb_jxcdate.SaveSize()
    End Sub
End Class
