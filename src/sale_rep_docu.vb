' Shows a filtered sales-document report. The constructor prepares the grid columns and a binding
' source, and IniCtl fills the lookup and combo filters from one DataSet. BindData reads the P_
' properties and builds a parameterised query against V_Rep_Sale_docu, adding an "and" clause for
' each non-empty filter. It then appends a totals row and binds the view read-only to the grid
' through _bs. BindData runs only from Button1 or the Enter key, and both paths are blocked when
' SetQx disables Button1; the grid can also be exported to Excel.
Imports welrono.MdlMain
Imports Db.Sqlite3
Imports System.Data.SQLite
Public Class sale_rep_docu
    Dim sqlstr As String
    ''' <summary>
    ''' Holds the view from the last query, including its totals row. BindData replaces it on every
    ''' run.
    ''' </summary>
    Dim _dv As DataView

    ''' <summary>
    ''' Sits between the grid and _dv, so each query only swaps _bs.DataSource and the grid is never
    ''' re-bound.
    ''' </summary>
    Dim _bs As BindingSource
    Sub New()
        InitializeComponent()
        ' Must be set before BindHeader, which uses this name to look up the column headers.
        P_formattable = "V_Rep_Sale_docu"
        BindHeader()
        _bs = New BindingSource
        Dgv_main.DataSource = _bs
        ' Only fills the filter controls; the grid stays empty until BindData runs.
        IniCtl()
    End Sub
    Public ReadOnly Property P_ban() As String
        Get
            Return Lcb_ban.Text
        End Get
    End Property
    Public ReadOnly Property P_no() As String
        Get
            Return Txt_no.Text
        End Get
    End Property
    Public ReadOnly Property P_jbr() As String
        Get
            ' Value is set only when a row is picked in LcbJbr_GetDataEvent, so text typed without
            ' picking a row leaves this empty and the handler filter is skipped.
            If Me.Lcb_jbr.Value Is Nothing Then Return ""
            Return Me.Lcb_jbr.Value.ToString
        End Get
    End Property
    Public ReadOnly Property P_memberno() As String
        Get
            Return Txt_memberno.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_membername() As String
        Get
            Return Txt_membername.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_membertel() As String
        Get
            Return Txt_membertel.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_start() As String
        Get
            Return Dt_start.Text
        End Get
    End Property
    Public ReadOnly Property P_end() As String
        Get
            Return Dt_end.Text
        End Get
    End Property
    Public ReadOnly Property P_prono() As String
        Get
            Return Txt_prono.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_proname() As String
        Get
            Return Txt_proname.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_barcode() As String
        Get
            Return Txt_barcode.Text.Trim
        End Get
    End Property
    Public ReadOnly Property P_recbdj() As String
        Get
            ' Returns the d_no of the selected row, so the leading empty-code row means no filter
            ' on this column.
            Return CStr(Cbb_recbdj.SelectedValue)
        End Get
    End Property
    Public ReadOnly Property P_cx() As String
        Get
            Return CStr(Cbb_cx.SelectedValue)
        End Get
    End Property
    Public ReadOnly Property P_edit() As String
        Get
            If Me.Lcb_edit.Value Is Nothing Then Return ""
            Return Me.Lcb_edit.Value.ToString
        End Get
    End Property
    Private Sub IniCtl()
        Try
            ' Each call passes ds in and gets it back with one more table, so the order of these
            ' five calls fixes the Tables(0) to Tables(4) indexes used below.
            Dim ds As DataSet

            ds = CPubSys.MyDB.GetDataset("select distinct d_ban from Rep_sale_docu order by d_ban", "ban", ds, Nothing)
            ds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Jbr order by d_sort", "jbr", ds, Nothing)
            ' Builds a fixed three-row list in SQL: an empty code for no filter, then '0' and '1'.
            ' Sorting by d_no puts the empty code first, so it becomes the default selection.
            ds = CPubSys.MyDB.GetDataset("select * from (select '' as d_no,'不限' as d_name union select '0' as d_no,'正确成本' as d_name union select '1' as d_no,'错误成本' as d_name) a order by d_no", "recbdj", ds, Nothing)
            ds = CPubSys.MyDB.GetDataset("select * from (select '' as d_no,'不限' as d_name union select '0' as d_no,'非促销' as d_name union select '1' as d_no,'促销' as d_name) a order by d_no", "cx", ds, Nothing)
            ds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from r_usr where d_enable=1", "edit", ds, Nothing)

            Me.Lcb_ban.HeaderStr = "班次#d_ban#100#0#0"
            Me.Lcb_ban.Filters = {"d_ban"}
            AddHandler Me.Lcb_ban.GetDataEvent, AddressOf Me.LcbBan_GetDataEvent
            Me.Lcb_ban.DataSource = ds.Tables(0).DefaultView

            Me.Lcb_jbr.HeaderStr = "编号#d_no#30#0#0,名称#d_name#100#0#0,"
            Me.Lcb_jbr.Filters = {"d_no", "d_name"}
            AddHandler Me.Lcb_jbr.GetDataEvent, AddressOf Me.LcbJbr_GetDataEvent
            Me.Lcb_jbr.DataSource = ds.Tables(1).DefaultView

            Me.Cbb_recbdj.DisplayMember = "d_name"
            Me.Cbb_recbdj.ValueMember = "d_no"
            Me.Cbb_recbdj.DataSource = ds.Tables(2).DefaultView

            Me.Cbb_cx.DisplayMember = "d_name"
            Me.Cbb_cx.ValueMember = "d_no"
            Me.Cbb_cx.DataSource = ds.Tables(3).DefaultView

            Me.Lcb_edit.HeaderStr = "编号#d_no#30#0#0,名称#d_name#100#0#0,"
            Me.Lcb_edit.Filters = {"d_no", "d_name"}
            AddHandler Me.Lcb_edit.GetDataEvent, AddressOf Me.LcbEdit_GetDataEvent
            Me.Lcb_edit.DataSource = ds.Tables(4).DefaultView

            ' Defaults the range to the whole of the current day. BindData compares these strings
            ' directly with d_date, so d_date must be stored in the same text form as
            ' P_DateFormat.
            Me.Dt_end.Text = Format(P_nowtime, P_DateFormat + " 23:59:59")
            Me.Dt_start.Text = Format(P_nowtime, P_DateFormat + " 00:00:00")
        Catch ex As Exception
            MessageBox.Show("初始化数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindData()
        Try
            Dim s_ban As String = ""
            Dim s_no As String = ""
            Dim s_jbr As String = ""
            Dim s_memberno As String = ""
            Dim s_membername As String = ""
            Dim s_membertel As String = ""
            Dim s_start As String = ""
            Dim s_end As String = ""
            Dim s_prono As String = ""
            Dim s_proname As String = ""
            Dim s_barcode As String = ""
            Dim s_recbdj As String = ""
            Dim s_cx As String = ""
            Dim s_edit As String = ""
            Dim pars As New List(Of SQLiteParameter)

            ' The pattern is wrapped in % on both sides, so the value matches anywhere in the
            ' column. For example, typing 12 matches A0123.
            If (Not P_ban = "") Then
                s_ban = " and d_ban like @ban"
                pars.Add(New SQLiteParameter("@ban", "%" + P_ban + "%"))
            End If
            If (Not P_no = "") Then
                s_no = " and d_no like @no"
                pars.Add(New SQLiteParameter("@no", "%" + P_no + "%"))
            End If
            ' The handler and editor filters compare the picked d_id exactly, not a text pattern.
            If (Not P_jbr = "") Then
                s_jbr = " and d_jbr=@jbr"
                pars.Add(New SQLiteParameter("@jbr", P_jbr))
            End If
            If (Not P_memberno = "") Then
                ' Builds the member-number text from P_memNoFormat and its length, the same format
                ' that BindHeader applies to the d_memberno column, and matches the typed text
                ' against it.
                s_memberno = " and right('" + P_memNoFormat + "'+str(d_memberno)," + CStr(P_memNoFormat.Length) + ") like @memberno"
                pars.Add(New SQLiteParameter("@memberno", "%" + Me.P_memberno + "%"))
            End If
            If (Not P_membername = "") Then
                s_membername = " and d_membername like @membername"
                pars.Add(New SQLiteParameter("@membername", "%" + P_membername + "%"))
            End If
            If (Not P_membertel = "") Then
                s_membertel = " and d_membertel like @membertel"
                pars.Add(New SQLiteParameter("@membertel", "%" + P_membertel + "%"))
            End If
            If (Not P_start = "") Then
                s_start = " and d_date>=@start"
                pars.Add(New SQLiteParameter("@start", P_start))
            End If
            If (Not P_end = "") Then
                s_end = " and d_date<=@end"
                pars.Add(New SQLiteParameter("@end", P_end))
            End If
            If (Not P_prono = "") Then
                s_prono = " and d_prono like @prono"
                pars.Add(New SQLiteParameter("@prono", "%" + Me.P_prono + "%"))
            End If
            If (Not P_proname = "") Then
                s_proname = " and d_proname like @proname"
                pars.Add(New SQLiteParameter("@proname", "%" + Me.P_proname + "%"))
            End If
            If (Not P_barcode = "") Then
                s_barcode = " and d_barcode like @barcode"
                pars.Add(New SQLiteParameter("@barcode", "%" + Me.P_barcode + "%"))
            End If
            If (Not P_recbdj = "") Then s_recbdj = " and d_recbdj=" + Me.P_recbdj


            If (Not P_cx = "") Then s_cx = " and d_cx=" + Me.P_cx
            If (Not P_edit = "") Then
                s_edit = " and d_edit=@edit"
                pars.Add(New SQLiteParameter("@edit", Me.P_edit))
            End If

            ' "1=1" lets every filter fragment begin with " and", whichever fragments end up
            ' empty.
            sqlstr = "select * from V_Rep_Sale_docu where 1=1" & vbCrLf + _
            s_ban + s_no + s_jbr + s_memberno + s_membername + s_membertel + s_start + s_end + s_prono + s_proname + s_barcode + s_recbdj + s_cx + s_edit + vbCrLf + _
            "order by d_date desc,d_no"

            _dv = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, pars.ToArray()).Tables(0).DefaultView

            ' The totals row is added only when rows exist, so an empty result stays empty.
            If _dv.Count > 0 Then
                With _dv.AddNew
                    .Item("d_no") = "总计："
                    ' These sums run before EndEdit commits the new row, so the totals row is not
                    ' counted in its own figures.
                    .Item("d_jf") = _dv.Table.Compute("sum(d_jf)", "")
                    .Item("d_qty") = _dv.Table.Compute("sum(d_qty)", "")
                    .Item("d_cbdj2") = _dv.Table.Compute("sum(d_cbdj2)", "")
                    .Item("d_je") = _dv.Table.Compute("sum(d_je)", "")
                    .Item("d_lr") = _dv.Table.Compute("sum(d_lr)", "")
                    .Item("d_discountje") = _dv.Table.Compute("sum(d_discountje)", "")
                    .EndEdit()
                End With
            End If

            ' AllowNew is turned off only after AddNew, because AddNew is refused once AllowNew is
            ' false. After this step, grid users cannot add, edit or delete rows, including the
            ' totals row.
            _dv.AllowDelete = False
            _dv.AllowEdit = False
            _dv.AllowNew = False
            _bs.DataSource = _dv
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub LcbBan_GetDataEvent(ByVal drv As System.Data.DataRowView)
        ' Shows the chosen shift in the box. P_ban reads this text for a LIKE match.
        Me.Lcb_ban.Text = CStr(drv("d_ban"))
    End Sub
    Private Sub LcbJbr_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_jbr.Text = CStr(drv("d_name"))
        ' The name is shown while d_id is kept in Value, which P_jbr sends as the exact filter
        ' value.
        Me.Lcb_jbr.Value = drv("d_id")
    End Sub
    Private Sub LcbEdit_GetDataEvent(ByVal drv As System.Data.DataRowView)
        Me.Lcb_edit.Text = CStr(drv("d_name"))
        ' Works the same way as the handler lookup: the name is shown and d_id goes to P_edit.
        Me.Lcb_edit.Value = drv("d_id")
    End Sub
    Protected Overrides Sub BindHeader()
        DgvHeader(GetHeaderStr(P_formattable), Me.Dgv_main)
        If (Me.Dgv_main.Columns.Contains("d_memberno")) Then
            ' Shows member numbers padded to the P_memNoFormat pattern.
            Me.Dgv_main.Columns("d_memberno").DefaultCellStyle.Format = MdlMain.P_memNoFormat
        End If
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tdataout.Visible = True
        Me.Tother.Visible = True
        Tmi_format.Visible = True
        Me.Texit.Visible = True
    End Sub
    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()
        Try
            ' Exports the grid exactly as shown, including the totals row when present.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "销售明细")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        ' Without the "search" right, Button1 is disabled. ProcessCmdKey checks Enabled, so Enter
        ' cannot run the query either.
        If Not CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "search") Then
            Me.Button1.Enabled = False
        End If
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            ' When Button1 has focus, Enter is left to the button's own Click, so BindData does
            ' not run twice.
            If (Me.Button1.Focused) Then
            ElseIf Me.Button1.Enabled Then
                BindData()
            End If
        End If
        ' Enter is always passed on to the base class as well, whether or not a query ran.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BindData()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes the form without keeping any filter state.
        Me.Close()
    End Sub

End Class
