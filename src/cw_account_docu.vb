' Shows a read-only ledger of one account's entries in one purchase-sales-inventory period, with
' an opening-balance row, a running balance on each entry and a closing total row. The constructor
' sets the grid headers and fills the account and period lookups from the database. Picks in the
' lookups reach the P_account and P_jxcdate properties through the GetData handlers. BindData
' reads those properties, queries the entries, adds the opening and total rows, sorts them and
' works out the running balances before binding the grid.
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys

Public Class cw_account_docu
    Inherits cw_main
    Dim sqlstr As String
    Dim _dv, _dvaccount, _dvjxcdate As DataView
    Dim _bs As BindingSource
    Public Sub New()
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        P_formattable = "V_cw_account_docu"
        BindHeader()

        _bs = New BindingSource
        Dgv_main.DataSource = _bs
        '从数据库中 获取账户及进销存期间，然后在查找列表中填充
        IniCtl()
    End Sub
    Public Property P_account() As String
        Get
            If Lcb_account.Value Is Nothing Then Return ""
            Return Lcb_account.Value.ToString
        End Get
        Set(ByVal value As String)
            ' The value is looked up in the account list filled by IniCtl. Text and Value change
            ' only when exactly one row matches, so an unknown id leaves the current pick as it
            ' was.
            Dim drs() As DataRow = _dvaccount.Table.Select("d_id='" & value & "'")
            If drs.Length = 1 Then
                Lcb_account.Text = drs(0)("d_name")
                Lcb_account.Value = value
            End If

        End Set
    End Property
    Public Property P_jxcdate() As String
        Get
            Return CStr(Lcb_jxcdate.Value)
        End Get
        Set(ByVal value As String)
            ' The value is matched against the period numbers loaded by IniCtl. Text and Value
            ' change only on a single match.
            Dim drs() As DataRow = _dvjxcdate.Table.Select("d_no='" & value & "'")
            If drs.Length = 1 Then
                Lcb_jxcdate.Text = drs(0)("d_name")
                Lcb_jxcdate.Value = value
            End If
        End Set
    End Property
    Private Sub IniCtl()
        Try
            Dim ds As DataSet
            ds = MyDB.GetDataset("select d_id,d_name from V_Main_Count order by d_sort", "account", ds)
            '联合查询主进销存期间和分进销存期间,只取期间编号和期间。
            Dim jxcparas() As SQLiteParameter = {New SQLiteParameter("@jxcno", P_sysconfig.P_jxcdate), New SQLiteParameter("@jxcname", P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")")}
            ' The current period from the system settings is added as a row shaped like the
            ' Main_jxc rows, so it appears in the list with them, sorted by period number.
            ds = MyDB.GetDataset("select * from(select @jxcno as d_no,@jxcname as d_name union select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc)a order by d_no", "jxc", ds, jxcparas)
            _dvaccount = ds.Tables(0).DefaultView
            _dvjxcdate = ds.Tables(1).DefaultView
            '设置查找

            Lcb_account.HeaderStr = "账户列表#d_name#100#0#0"
            Lcb_account.Filters = New String() {"d_name"}
            AddHandler Lcb_account.GetDataEvent, AddressOf LcbAccount_GetDataEvent
            Lcb_account.DataSource = _dvaccount

            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = New String() {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, AddressOf LcbJxcdate_GetDataEvent
            Lcb_jxcdate.DataSource = _dvjxcdate
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


    End Sub
    Public Sub BindData()
        Try
            If P_account = "" Then
                MessageBox.Show("请选择账户！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim accstr, jxcstr As String
            accstr = " and d_account=@account"
            jxcstr = " and d_jxcdate=@jxcdate"
            ' d_qm starts as each entry's net amount (in minus out). d_sort 2 places entries
            ' between the opening row (1) and the total row (3) once the view is sorted.
            sqlstr = "select *,d_in-d_out as d_qm,2 as d_sort from V_cw_account_docu where 1=1" & vbCrLf & accstr & jxcstr & vbCrLf & "order by d_lastsave desc"
            Dim paras() As SQLiteParameter = {New SQLiteParameter("@account", P_account), New SQLiteParameter("@jxcdate", P_jxcdate)}
            _dv = MyDB.GetDataset(sqlstr, "", Nothing, paras).Tables(0).DefaultView
            Dim qc As Double
            sqlstr = "select d_qc from V_cw_account_main where d_jxcdate=@jxcdate and d_no=@account"
            Dim qcparas() As SQLiteParameter = {New SQLiteParameter("@jxcdate", P_jxcdate), New SQLiteParameter("@account", P_account)}
            ' The opening balance for this account and period comes from the account summary view.
            qc = MyDB.ExecScalar(sqlstr, qcparas)
            ' The opening row fills only the name, the balance and the sort key; its in and out
            ' columns stay null.
            Dim drv As DataRowView = _dv.AddNew
            drv("d_accountname") = "期初金额"
            drv("d_qm") = qc
            drv("d_sort") = 1
            drv.EndEdit()
            drv = Nothing
            drv = _dv.AddNew
            drv("d_accountname") = "总计："
            ' Compute's sum skips the null in and out values of the opening row, so these totals
            ' cover the entries only.
            drv("D_in") = _dv.Table.Compute("sum(D_in)", "")
            drv("D_out") = _dv.Table.Compute("sum(D_out)", "")
            ' A count of 2 means only the opening and total rows exist, so there are no entries.
            ' The running-balance loop below replaces this d_qm in either case.
            If _dv.Count = 2 Then
                drv("D_qm") = 0
            Else
                drv("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            End If
            drv("d_sort") = 3
            drv.EndEdit()
            drv = Nothing

            '计算期末金额
            _dv.Sort = "d_sort,d_lastsave"
            ' Each row's balance is the previous balance plus its own net. Example: opening 100,
            ' entries netting +50 and -30 give 150 and 120, and the total row shows 120.
            For i As Integer = 0 To _dv.Count - 1
                If i <> 0 Then
                    '期末金额=期初金额（上一笔期末金额）+本笔入账-本笔出账
                    If IsDBNull(_dv(i - 1)("d_qm")) Then
                        qc = 0
                    Else
                        qc = _dv(i - 1)("d_qm")
                    End If

                    If i = _dv.Count - 1 Then '最后一行为资金总计，所以要另外处理
                        _dv(i)("d_qm") = qc
                    Else
                        _dv(i)("d_qm") = qc + _dv(i)("d_qm")
                    End If

                End If


                _dv(i).EndEdit()
            Next
            ' The view is locked after the balances are written, so the grid cannot change the
            ' computed rows.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub LcbAccount_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_account.Text = drv("d_name")
        Lcb_account.Value = drv("d_id").ToString
    End Sub
    Private Sub LcbJxcdate_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_jxcdate.Text = drv("d_name")
        Lcb_jxcdate.Value = drv("d_no")
    End Sub

    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
        '禁止dgv 的代码排序,视图上一般不允许手工排序，只能根据时间排序。
        For Each col As DataGridViewColumn In Dgv_main.Columns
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
            ' Exports the grid as shown, including the opening and total rows.
            P_funDb._main.Out2Excel(Dgv_main, Me, "账户资金汇总")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()

        ' Without search permission the load button is disabled, and ProcessCmdKey also checks
        ' Enabled, so Enter cannot load data either.
        If Not MyDB.IsTrans(P_mdlid, P_wname, "search") Then
            Button1.Enabled = False
        End If
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        '取消enter激发searh事件
        If keyData = Keys.Enter Then
            ' Enter reloads from any control except the button itself. On a focused button, Enter
            ' already triggers Click, so skipping it here avoids loading twice.
            If Not Button1.Focused AndAlso Button1.Enabled Then BindData()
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
        ' Saves the lookup sizes when the form closes.
        Lcb_account.SaveSize()
        Lcb_jxcdate.SaveSize()
    End Sub
End Class
