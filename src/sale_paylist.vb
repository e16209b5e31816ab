Imports Db.Sqlite3
Imports System.Data.SQLite

''' <summary>
''' 销售收款查询: the payments taken at the till (sale_pay), with account and ticket.
''' </summary>
Public Class sale_paylist
    ''' <summary>
    ''' _dv is the current result including its total row; _bs stays bound to the grid and is
    ''' re-pointed at each new _dv.
    ''' </summary>
    Private _dv As DataView
    Private _bs As BindingSource

    Sub New()
        InitializeComponent()
        P_formattable = "V_Sale_Paylist"
        ' Grid columns are set up from the format table named by P_formattable before any data is
        ' bound.
        BindHeader()
        _bs = New BindingSource
        IniCtl()
        BindData()
    End Sub

    Private ReadOnly Property P_no() As String
        Get
            Return Txt_no.Text.Trim
        End Get
    End Property

    Private ReadOnly Property P_account() As String
        Get
            ' Nothing or DBNull (the 全部 row) means no account filter.
            If Lcb_account.Value Is Nothing OrElse IsDBNull(Lcb_account.Value) Then Return ""
            Return Lcb_account.Value.ToString
        End Get
    End Property

    Private Sub IniCtl()
        Try
            ' The 全部 row has a NULL d_id and d_sort -1, so it sorts first; picking it sets Value
            ' to DBNull, which P_account reads as no filter.
            Dim ds As DataSet = MyDB.GetDataset("select * from (select null as d_id,'' as d_no,'全部' as d_name,-1 as d_sort union select d_id,d_no,d_name,d_sort from V_Main_Count) a order by d_sort", "account", Nothing)
            Me.Lcb_account.HeaderStr = "编号#d_no#40#0#0,名称#d_name#100#0#0,"
            Me.Lcb_account.Filters = {"d_no", "d_name"}
            AddHandler Me.Lcb_account.GetDataEvent, AddressOf LcbAccount_GetDataEvent
            Me.Lcb_account.DataSource = ds.Tables(0).DefaultView
            ' The default range is the whole current day, inclusive at both ends.
            Me.Dt_start.Text = Format(P_nowtime, P_DateFormat + " 00:00:00")
            Me.Dt_end.Text = Format(P_nowtime, P_DateFormat + " 23:59:59")
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LcbAccount_GetDataEvent(ByVal drv As DataRowView)
        ' The picked name goes to Text and the id to Value; P_account reads Value.
        Me.Lcb_account.Text = CStr(drv("d_name"))
        Me.Lcb_account.Value = drv("d_id")
    End Sub

    Private Sub BindData()
        Try
            ' The 1=1 lets each filter below be appended with " and".
            Dim sqlstr As String = "select * from V_Sale_Paylist where 1=1"
            Dim pars As New List(Of SQLiteParameter)
            ' d_date is compared as text in "yyyy-MM-dd HH:mm:ss" form.
            If Dt_start.Text <> "" Then
                sqlstr &= " and d_date>=@start"
                pars.Add(New SQLiteParameter("@start", Dt_start.Text))
            End If
            If Dt_end.Text <> "" Then
                sqlstr &= " and d_date<=@end"
                pars.Add(New SQLiteParameter("@end", Dt_end.Text))
            End If
            If P_no <> "" Then
                sqlstr &= " and d_no like @no"
                ' Substring match on the number: "12" finds any number that contains 12.
                pars.Add(New SQLiteParameter("@no", "%" & P_no & "%"))
            End If
            If P_account <> "" Then
                sqlstr &= " and d_account=@account"
                pars.Add(New SQLiteParameter("@account", P_account))
            End If
            sqlstr &= vbCrLf & "order by d_date desc,d_no"
            _dv = MyDB.GetDataset(sqlstr, "", Nothing, pars.ToArray()).Tables(0).DefaultView

            ' A total row closes a non-empty result; it is added before the view is locked.
            If _dv.Count > 0 Then
                With _dv.AddNew
                    .Item("d_no") = "合计："
                    ' The sum is taken while the new row is still pending, so only the fetched
                    ' rows are added up.
                    .Item("d_sum") = _dv.Table.Compute("sum(d_sum)", "")
                    .EndEdit()
                End With
            End If
            ' Locking the view stops the grid from editing or deleting rows, including the total,
            ' or adding rows.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
            ' Bound once the source has fields (Mono's grid matches its columns only then).
            Dgv_main.DataSource = _bs
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub BindHeader()
        ' Column headers, widths and order come from the stored format for V_Sale_Paylist.
        DgvHeader(GetHeaderStr(P_formattable), Me.Dgv_main)
    End Sub

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tsearch.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' Search reruns the query with whatever filters the controls now hold.
        BindData()
    End Sub

    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            ' Exports the grid as shown, total row included.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "销售收款")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
