Imports Db.Sqlite3
Imports System.Data.SQLite
''' <summary>
''' 会员号设置: lists the card numbers in main_member and issues a range of new, still unnamed
''' cards for a class and validity period. Numbers already in use are skipped.
''' </summary>
Public Class Main_vip_num
    Inherits Main_main
    ''' <summary>
    ''' View bound to the grid. Its Sort is read before each reload and applied again afterwards, so
    ''' a column sort chosen by the user survives refreshes.
    ''' </summary>
    Private _dv As DataView

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Tadd.Text = "生成"
        Cbb_class.DisplayMember = "d_name"
        Cbb_class.ValueMember = "d_id"
        Dtp_start.CustomFormat = P_DateFormat
        Dtp_end.CustomFormat = P_DateFormat
        ' The validity period defaults to one year from today.
        Dtp_start.Value = Now.Date
        Dtp_end.Value = Now.Date.AddYears(1)
        DgvHeader("d_no*会员号*0*80*1*0*0#d_name*姓名*0*100*1*0*0#d_classname*会员类别*0*100*1*0*0#d_startdate*开卡日期*0*100*1*0*0#d_enddate*有效期至*0*100*1*0*0#d_jf*积分*0*70*1*0*0#d_enable*有效*1*40*1*0*0", Dgv_main)
        ' Display formats only; the cells still hold the raw number and dates.
        Dgv_main.Columns("d_no").DefaultCellStyle.Format = P_memNoFormat
        Dgv_main.Columns("d_startdate").DefaultCellStyle.Format = P_DateFormat
        Dgv_main.Columns("d_enddate").DefaultCellStyle.Format = P_DateFormat
        GetCbbData()
        BindData()
    End Sub
    Private Sub GetCbbData()
        Try
            ' A "无" row with an empty id and sort -1 is put first. Class ids are lowered to text.
            ' An empty id means no class, and T_Add then writes NULL.
            Dim ds As DataSet = CPubSys.MyDB.GetDataset("select * from (select '' as d_id,'无' as d_name,-1 as d_sort union " & _
                                                        "select lower(d_id),d_name,d_sort from V_Lcb_VipClass) a order by d_sort", "vipclass", Nothing, Nothing)
            Cbb_class.DataSource = ds.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show("加载会员类别出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' All card numbers, holders and family cards alike, and the next free number.
    ''' </summary>
    Public Sub BindData()
        Try
            Dim sort As String = ""
            If Not _dv Is Nothing Then sort = _dv.Sort
            ' The left join keeps members whose class is null or unknown, with a blank class name.
            _dv = CPubSys.MyDB.GetDataset("select a.d_id,a.d_no,a.d_name,c.d_name as d_classname,a.d_startdate,a.d_enddate,a.d_jf,a.d_enable" _
                                          & " from main_member a left join main_vip_class c on c.d_id=a.d_class order by a.d_no").Tables(0).DefaultView
            ' The list is read only; cards are added only through T_Add.
            _dv.AllowNew = False
            _dv.AllowEdit = False
            _dv.AllowDelete = False
            Dgv_main.DataSource = _dv
            _dv.Sort = sort
            ' The next free number is the highest d_no plus one, or 1 when the table is empty. The
            ' same value is used in the label and as the default start number.
            Dim nextno As Object = CPubSys.MyDB.ExecScalar("select ifnull(max(d_no),0)+1 from main_member", Nothing)
            Lb_info.Text = "共" & _dv.Count & "个会员号，下一个可用会员号：" & Format(CInt(nextno), P_memNoFormat)
            ' The start box is filled only when it is empty, so a number the user typed survives a
            ' reload. T_Add clears the box after generating so the next reload proposes a fresh
            ' start.
            If Trim(Txt_start.Text) = "" Then Txt_start.Text = Format(CInt(nextno), P_memNoFormat)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        W_ToolStripSeparator1.Visible = True
        Treload.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Reload()
        MyBase.T_Reload()
        BindData()
    End Sub
    ''' <summary>
    ''' Inserts main_member rows for every free number from 起始号 to 结束号.
    ''' </summary>
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ErrPro.Clear()
        Dim nstart, nend As Integer
        ' The start must be a positive integer and the end must be at least the start; for
        ' example, start 100 with end 99 is refused.
        If Not Integer.TryParse(Trim(Txt_start.Text), nstart) OrElse nstart <= 0 Then
            ErrPro.SetError(Txt_start, "请输入正确的起始号！")
            Txt_start.Focus()
            Exit Sub
        End If
        If Not Integer.TryParse(Trim(Txt_end.Text), nend) OrElse nend < nstart Then
            ErrPro.SetError(Txt_end, "请输入正确的结束号！")
            Txt_end.Focus()
            Exit Sub
        End If
        If Dtp_end.Value.Date < Dtp_start.Value.Date Then
            ErrPro.SetError(Dtp_end, "有效期不能早于开卡日期！")
            Dtp_end.Focus()
            Exit Sub
        End If
        ' Answering No stops here, before any query is run.
        If MessageBox.Show("确定要生成会员号【" & Format(nstart, P_memNoFormat) & "】至【" & Format(nend, P_memNoFormat) & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        Try
            Dim classid As Object = DBNull.Value
            ' The class id stays NULL unless a real class is selected; the "无" row's empty id
            ' counts as no class.
            If Not Cbb_class.SelectedValue Is Nothing AndAlso Cbb_class.SelectedValue.ToString <> "" Then classid = Cbb_class.SelectedValue.ToString
            Dim rng As SQLiteParameter() = New SQLiteParameter() {New SQLiteParameter("@start", nstart), New SQLiteParameter("@end", nend)}
            ' Rows in the range are counted before and after the insert. insert or ignore drops
            ' any row that the table's constraints reject, so the difference is the number
            ' actually created. For example, range 100–109 with 3 numbers already present gives
            ' before 3, after 10, added 7, skipped 3.
            Dim before As Integer = CInt(CPubSys.MyDB.ExecScalar("select count(*) from main_member where d_no between @start and @end", rng))
            ' Birthday columns are NOT NULL; a blank card gets 1 January until it is filled in.
            CPubSys.MyDB.ExecData("with recursive n(x) as (select @start union all select x+1 from n where x<@end)" _
                & " insert or ignore into main_member(d_no,d_name,d_sex,d_class,d_jf,d_startdate,d_enddate,d_enable,d_brithdaytype,d_brithmonth,d_brithdday)" _
                & " select x,'',1,@class,0,@sd,@ed,1,0,1,1 from n", _
                New SQLiteParameter() {New SQLiteParameter("@start", nstart), New SQLiteParameter("@end", nend), New SQLiteParameter("@class", classid), _
                                       New SQLiteParameter("@sd", Format(Dtp_start.Value.Date, "yyyy-MM-dd HH:mm:ss")), _
                                       New SQLiteParameter("@ed", Format(Dtp_end.Value.Date, "yyyy-MM-dd HH:mm:ss"))})
            Dim after As Integer = CInt(CPubSys.MyDB.ExecScalar("select count(*) from main_member where d_no between @start and @end", _
                New SQLiteParameter() {New SQLiteParameter("@start", nstart), New SQLiteParameter("@end", nend)}))
            ' Counts only rows whose d_no lies in the requested range.
            Dim added As Integer = after - before
            ' The boxes are cleared before BindData so it proposes the new next free number as the
            ' start.
            Txt_start.Text = ""
            Txt_end.Text = ""
            BindData()
            MessageBox.Show("已生成" & added & "个会员号" & IIf(before > 0, "，跳过" & before & "个已存在的会员号", "") & "！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("生成会员号出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
