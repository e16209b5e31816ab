Imports System.Windows.Forms
Imports System.Data.SQLite
Imports Db.Sqlite3
Imports MyCtl
''' <summary>
''' Shows per-account fund totals (opening, in, out, closing) for one chosen jxc period, with an
''' optional filter to a single account. The constructor builds the grid header and an empty
''' BindingSource, then IniCtl loads the account and period lists into two lookup controls, and only
''' after that can P_jxcdate select the configured default period. BindData queries
''' V_cw_account_main with the current selections, appends a grand-total row and binds the read-only
''' view. Button1, the Enter key, the Look toolbar action and double-clicking a row all lead either
''' to a reload or to a cw_account_docu detail window for the current account.
''' </summary>
Public Class cw_account_main
    Inherits cw_main
    Private sqlstr As String
    Private _dv As DataView

    Private _dvjxcdate As DataView

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "V_cw_account_main"
        BindHeader()
        ' The grid stays bound to this single BindingSource, so each later BindData only swaps
        ' _bs.DataSource.
        _bs = New BindingSource()
        Dgv_main.DataSource = _bs
        IniCtl()
        ' This must follow IniCtl, because the setter does nothing while _dvjxcdate is Nothing; if
        ' loading failed, the period stays empty and BindData asks the user to pick one.
        P_jxcdate = P_sysconfig.P_jxcdate
    End Sub
    Public ReadOnly Property P_account() As String
        Get
            Return Lcb_account.Value
        End Get
       
    End Property
Private _bs As BindingSource
    Public Property P_jxcdate() As String
        Get
            Return Lcb_jxcdate.Value
        End Get
        Set(ByVal value As String)
            Dim drs As DataRow()
            If _dvjxcdate Is Nothing Then Return
            ' The text and value change only when exactly one period row matches; zero or
            ' duplicate matches leave the control as it was.
            drs = _dvjxcdate.Table.Select("d_no='" & value & "'")
            If drs.Length = 1 Then
                Lcb_jxcdate.Text = drs(0)("d_name")
                Lcb_jxcdate.Value = value
            End If
        End Set
    End Property
    Private Sub IniCtl()
        Dim ds As DataSet
        Try
            ' The account list is read below as Tables(0) and the period list as Tables(1), in the
            ' order of these two queries.
            ds = CPubSys.MyDB.GetDataset("select d_id,d_name from V_Main_Count order by d_sort", "count", ds, Nothing)
            ' The current period from the system config is unioned with the stored Main_jxc
            ' periods, so it is listed even before it exists in Main_jxc; rows are sorted by d_no.
            ds = CPubSys.MyDB.GetDataset("select * from(select '" & P_sysconfig.P_jxcdate & "' as d_no,'" & P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")' as d_name union select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc)a order by d_no", "jxc", ds, Nothing)

            Lcb_account.HeaderStr = "账户列表#d_name#100#0#0"
            Lcb_account.Filters = New String() {"d_name"}
            ' On selection, the account's d_id becomes P_account, which BindData matches against
            ' d_no in the view.
            AddHandler Lcb_account.GetDataEvent, New Lcb_DataGridView.DelegateGetData(AddressOf LcbAccount_GetDataEvent)
            Lcb_account.DataSource = ds.Tables(0).DefaultView
            _dvjxcdate = ds.Tables(1).DefaultView

            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = New String() {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, New Lcb_DataGridView.DelegateGetData(AddressOf LcbJxcdate_GetDataEvent)
            Lcb_jxcdate.DataSource = _dvjxcdate
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindData()
        Try
            ' A period is required, but an empty account means all accounts.
            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            Dim params As New List(Of SQLiteParameter)
            Dim stAccount As String
            stAccount = ""
            If P_account <> "" Then
                stAccount = " and d_no=@account"
                params.Add(New SQLiteParameter("@account", P_account))
            End If
            Dim stjxc As String
            stjxc = " and d_jxcdate=@jxcdate"
            params.Add(New SQLiteParameter("@jxcdate", P_jxcdate))
            ' "where 1=1" lets each optional clause start with " and". d_name is also returned as
            ' d_ono so that the total row, which sets only d_name, has a null d_ono that T_Look
            ' uses to tell it apart.
            sqlstr = "select d_name as d_ono,d_jxcdate,d_no,d_qc,
d_in,d_out,
d_qm,d_lastsave,d_name,d_sort from V_cw_account_main where 1=1
" & stAccount & stjxc & "
order by d_lastsave desc"

            _dv = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, params.ToArray()).Tables(0).DefaultView
            Dim objDrv As DataRowView
            ' The new row is not committed to the table until EndEdit, so Compute sums only the
            ' queried rows; with no rows, each sum is DBNull.
            objDrv = _dv.AddNew
            objDrv("d_name") = "总计："
            objDrv("D_qc") = _dv.Table.Compute("sum(d_qc)", "")
            objDrv("D_in") = _dv.Table.Compute("sum(D_in)", "")
            objDrv("D_out") = _dv.Table.Compute("sum(D_out)", "")
            objDrv("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            objDrv.EndEdit()
            objDrv = Nothing
            ' These flags are set after the total row is added, because AddNew would fail once
            ' AllowNew is False.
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
        MyBase.DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
    End Sub

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            ' The export takes the grid as shown, including the total row.
            P_funDb._main.Out2Excel(Dgv_main, Me, "账户资金汇总")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
       
    End Sub

    Protected Overrides Sub SetQx()
        MyBase.SetQx()

        If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "search") = False Then
            ' A disabled Button1 also stops the Enter-key reload in ProcessCmdKey.
            Button1.Enabled = False
        End If

    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If keyData = Keys.Enter Then
            ' If Button1 is focused, Enter already clicks it, so skipping here avoids loading
            ' twice; Enter is still passed on to the base class.
            If Button1.Focused = False AndAlso Button1.Enabled Then
                BindData()
            End If

        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Not _bs.Current Is Nothing Then
            Dim drv As DataRowView
            drv = CType(_bs.Current, DataRowView)
            ' Skips the total row, whose d_ono is null.
            If Not IsDBNull(drv("d_ono")) Then
                Dim newfrm As New cw_account_docu
                newfrm.P_account = drv("d_no").ToString
                newfrm.P_jxcdate = P_jxcdate
                ' The detail form is filled with this form's account and period before it is
                ' shown.
                newfrm.BindData()
                P_funDb.OwnerOpenWin(newfrm, Me)
            End If
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BindData()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        T_Look()
    End Sub
End Class
