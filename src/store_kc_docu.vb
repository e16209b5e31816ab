' A stock-detail window: the user picks a warehouse, an inventory period and a product in three
' lookup boxes, then sees every stock document line for that combination with a running balance.
' IniCtl loads the three lookup lists into one DataSet, and the constructor calls it after
' BindHeader. The P_ properties read and write the lookup selections against those lists. BindData
' needs all three selections; it queries the lines, adds an opening row and a total row, sorts
' them, and turns each quantity into a running balance shown in Dgv_main.
Imports MyCtl
Imports Db.Sqlite3
Imports System.Data.SQLite
Imports System.Windows.Forms
Imports System
Public Class store_kc_docu
    Dim sqlstr As String
    Dim _dv As DataView

    Dim _dvstore As DataView
    Dim _dvjxcdate As DataView
    Dim _dvpro As DataView
    ''' <summary>
    ''' Returns "" when nothing is chosen, and BindData relies on that to detect a missing
    ''' warehouse. The setter changes the selection only when the id matches exactly one loaded row;
    ''' an unknown or duplicated id leaves it unchanged. It needs IniCtl to have filled _dvstore
    ''' first.
    ''' </summary>
    Public Property P_store() As String
        Get
            If Lcb_store.Value Is Nothing Then
                Return ""
            End If
            Return Lcb_store.Value.ToString
        End Get
        Set(ByVal value As String)
            Dim drs() As DataRow = _dvstore.Table.Select("d_id='" & value & "'")
            If drs.Length = 1 Then
                Lcb_store.Text = drs(0)("d_name")
                Lcb_store.Value = value
            End If
            drs = Nothing
        End Set
    End Property
    Public Property P_jxcdate() As String
        Get
            Return Lcb_jxcdate.Value
        End Get
        Set(ByVal value As String)
            ' Periods are matched on d_no, not d_id, because the period list has no d_id column.
            Dim drs() As DataRow = _dvjxcdate.Table.Select("d_no='" & value & "'")
            If drs.Length = 1 Then
                Lcb_jxcdate.Text = drs(0)("d_name")
                Lcb_jxcdate.Value = value
            End If
            drs = Nothing
        End Set
    End Property
    Public Property P_pro() As String
        Get
            Return Lcb_pro.Value
        End Get
        Set(ByVal value As String)
            Dim drs() As DataRow = _dvpro.Table.Select("d_id='" & value & "'")
            If drs.Length = 1 Then
                Lcb_pro.Text = drs(0)("d_name")
                Lcb_pro.Value = value
            End If
            drs = Nothing
        End Set
    End Property
    Private Sub IniCtl()

        Dim ds As DataSet
        Try
            ' Each GetDataset call appends its result to ds, so the tables end up at indexes 0, 1
            ' and 2 in query order. The code below depends on that order.
            ds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Store order by d_sort", "store", ds, Nothing)
            '进销存期间
            ds = CPubSys.MyDB.GetDataset("select * from(select @jxcno as d_no,@jxcname as d_name union select d_no,d_no||'('||date(d_start,'localtime')||'至'||date(d_end,'localtime')||')' as d_name from Main_jxc)a order by d_no", "jxc", ds, _
                New SQLiteParameter() {New SQLiteParameter("@jxcno", P_sysconfig.P_jxcdate), _
                                       New SQLiteParameter("@jxcname", P_sysconfig.P_jxcdate & "(" & Format(P_sysconfig.P_jxcstart, P_DateFormat) & "至" & Format(P_sysconfig.P_jxcend, P_DateFormat) & ")")})
            '货品
            ds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name,d_barcode from V_Lcb_pro", "pro", ds, Nothing)
            _dvstore = ds.Tables(0).DefaultView
            _dvstore.Table.TableName = "store"
            _dvjxcdate = ds.Tables(1).DefaultView
            _dvjxcdate.Table.TableName = "jxc"
            _dvpro = ds.Tables(2).DefaultView
            _dvpro.Table.TableName = "pro"

            ' Each comma-separated entry gives a caption, then the column name, then settings used
            ' by the lookup control. Filters lists the columns searched while the user types.
            Lcb_store.HeaderStr = "编号#d_no#100#0#0,名称#d_name#100#0#0"
            Lcb_store.Filters = New String() {"d_name"}
            AddHandler Lcb_store.GetDataEvent, AddressOf LcbStore_GetDataEvent
            Lcb_store.DataSource = _dvstore

            Lcb_jxcdate.HeaderStr = "进销存期间#d_name#100#0#0"
            Lcb_jxcdate.Filters = New String() {"d_no", "d_name"}
            AddHandler Lcb_jxcdate.GetDataEvent, AddressOf LcbJxcdate_GetDataEvent
            Lcb_jxcdate.DataSource = _dvjxcdate

            Lcb_pro.HeaderStr = "编号#d_no#100#0#0,名称#d_name#100#0#0,条码#d_barcode#100#0#0"
            Lcb_pro.Filters = New String() {"d_name"}
            AddHandler Lcb_pro.GetDataEvent, AddressOf LcbPro_GetDataEvent
            Lcb_pro.DataSource = _dvpro

        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub BindData()
        Dim d1 As String
        Dim d2 As String
        Dim d3 As String
        Try
            If P_store = "" Then
                MessageBox.Show("请选择仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If P_jxcdate = "" Then
                MessageBox.Show("请选择进销存期间！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If P_pro = "" Then
                MessageBox.Show("请选择货品！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Selections are passed as SQLite parameters, not joined into the SQL text.
            d1 = " and d_store=@store"
            d2 = " and d_jxcdate=@jxcdate"
            d3 = " and d_pro=@pro"

            ' Detail rows get d_sort 2 so they fall between the opening row (1) and the total row
            ' (3) after sorting.
            sqlstr = "select *,2 as d_sort from V_Store_Main_Docu where 1=1" & vbCrLf & d1 & d2 & d3 & vbCrLf & "order by d_lastsave desc"
            _dv = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, _
                New SQLiteParameter() {New SQLiteParameter("@store", P_store), _
                                       New SQLiteParameter("@jxcdate", P_jxcdate), _
                                       New SQLiteParameter("@pro", P_pro)}).Tables(0).DefaultView

            '期初的数量
            sqlstr = "select d_qc from V_Store_Main where d_jxcdate=@jxcdate and d_no=@pro and d_store=@store"

            Dim drv As DataRowView
            ' Opening quantity for this product, warehouse and period from V_Store_Main.
            Dim rowqc As Double = CPubSys.MyDB.ExecScalar(sqlstr, _
                New SQLiteParameter() {New SQLiteParameter("@jxcdate", P_jxcdate), _
                                       New SQLiteParameter("@pro", P_pro), _
                                       New SQLiteParameter("@store", P_store)})

            '增加期初行
            drv = _dv.AddNew
            drv("d_no") = "期初库存"
            drv("d_qm") = rowqc
            drv("d_sort") = 1
            drv.EndEdit()
            drv = Nothing

            '增加合计行
            drv = _dv.AddNew
            drv("d_no") = "总计："
            ' The view count includes the pending total row, so a count of 2 means the query
            ' returned no detail lines and the sums would be empty.
            If _dv.Count = 2 Then
                drv("D_in") = 0
                drv("D_out") = 0
                drv("D_qm") = 0
            Else
                ' Only D_in and D_out keep these sums. The D_qm sum is replaced by the final
                ' running balance in the loop below.
                drv("D_in") = _dv.Table.Compute("sum(D_in)", "")
                drv("D_out") = _dv.Table.Compute("sum(D_out)", "")
                drv("D_qm") = _dv.Table.Compute("sum(D_qm)", "")
            End If

            drv("d_sort") = 3
            drv.EndEdit()
            drv = Nothing

            ' Ascending d_lastsave puts lines oldest first, so the balance builds up in time
            ' order.
            _dv.Sort = "d_sort,d_lastsave"

            '重新计算余量
            For i As Integer = 0 To _dv.Count - 1
                If i <> 0 Then
                    rowqc = _dv(i - 1)("d_qm")
                    If i = _dv.Count - 1 Then
                        _dv(i)("d_qm") = rowqc
                    Else
                        _dv(i)("d_qm") = rowqc + _dv(i)("d_qm")
                    End If
                End If
                _dv(i).EndEdit()
            Next
            ' Locking the view stops grid edits from breaking the computed balances.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            Dgv_main.DataSource = _dv

        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A row picked in a lookup list sets the shown name and the stored key. Store and product keep
    ''' d_id; the period keeps d_no.
    ''' </summary>
    Private Sub LcbStore_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_store.Text = drv("d_name")
        Lcb_store.Value = drv("d_id").ToString
    End Sub
    Private Sub LcbJxcdate_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_jxcdate.Text = drv("d_name")
        Lcb_jxcdate.Value = drv("d_no")
    End Sub
    Private Sub LcbPro_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Lcb_pro.Text = drv("d_name")
        Lcb_pro.Value = drv("d_id").ToString
    End Sub


    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Dgv_main)
        For Each dc As DataGridViewColumn In Dgv_main.Columns
            ' Column sorting is turned off because a re-sorted grid would break the
            ' running-balance order.
            dc.SortMode = DataGridViewColumnSortMode.NotSortable
            dc.ReadOnly = False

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
            P_funDb._main.Out2Excel(Dgv_main, Me, "库存明细")


        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        ' Without "search" permission the query button is disabled. The Enter shortcut checks
        ' Enabled too, so it is blocked as well.
        If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "search") = False Then
            Button1.Enabled = False
            Exit Sub
        End If
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then

            ' When Button1 has focus, Enter is left to the button, whose Click also calls
            ' BindData, so the query runs only once. The key is still passed on to the base
            ' handler.
            If Button1.Focused = False AndAlso Button1.Enabled Then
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
    Public Sub New()
        MyBase.New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        '设置主表视图，一般同名
        P_formattable = "V_store_main_docu"
        ' BindHeader reads P_formattable, so it must be set before this call.
        BindHeader()
        IniCtl()
    End Sub
    Private Sub cw_account_docu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves each lookup box's size when the form closes.
        Lcb_store.SaveSize()
        Lcb_jxcdate.SaveSize()
        Lcb_pro.SaveSize()

    End Sub


End Class
