Imports Db.Sqlite3
Imports System.Data.SQLite
''' <summary>
''' Points history of one member (积分明细): the finished sales that carry the member, with the
''' points each earned, and the lines of the selected sale. Read only; set P_no, then BindData.
''' </summary>
Public Class Main_vip_num_docu
    Inherits Main_main
    Private _dv As DataView
    ''' <summary>
    ''' Holds the sales list. Its current row decides which sale's lines the lower grid shows.
    ''' </summary>
    Private _bs As BindingSource

    ''' <summary>
    ''' The sales grid is bound to _bs once, and later reloads only swap _bs.DataSource.
    ''' </summary>
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "main_vip"
        DgvHeader("p_no*小票号*0*130*1*0*0#p_date*日期*0*130*1*0*0#p_qty*数量*0*60*1*0*0#p_sum*金额*0*80*1*0*0#p_jf*积分*0*60*1*0*0#p_jbrname*促销员*0*70*1*0*0#p_inputname*收银员*0*70*1*0*0", Dgv_main)
        DgvHeader("d_prono*货号*0*80*1*0*0#d_proname*品名*0*140*1*0*0#d_qty*数量*0*60*1*0*0#d_price*单价*0*70*1*0*0#d_discount*折扣*0*50*1*0*0#d_je*金额*0*80*1*0*0#d_jf*积分*0*60*1*0*0", Dgv_docu)
        Dgv_main.Columns("p_date").DefaultCellStyle.Format = "yyyy-MM-dd HH:mm:ss"
        _bs = New BindingSource
        Dgv_main.DataSource = _bs
    End Sub
    ''' <summary>
    ''' Card number (main_member.d_no) of the member shown.
    ''' </summary>
    Public Property P_no As Integer
    ''' <summary>
    ''' Finds the member's d_id by card number, then lists the sales whose p_member is that id,
    ''' newest first, with counts and totals, and then the lines of the current sale.
    ''' </summary>
    Public Sub BindData()
        Try
            ' The caller opens it for a member of its list, so the row exists.
            Dim dr As SQLiteDataReader = CPubSys.MyDB.ExecReader("select d_id,d_name,d_jf from main_member where d_no=@no", New SQLiteParameter() {New SQLiteParameter("@no", P_no)})
            dr.Read()
            Dim memberid As String = dr("d_id").ToString
            ' A null d_jf in the member row is shown as 0 current points.
            Lb_member.Text = "会员号：" & Format(P_no, P_memNoFormat) & "    姓名：" & dr("d_name") & "    当前积分：" & IIf(IsDBNull(dr("d_jf")), 0, dr("d_jf"))
            dr.Close()
            Me.Text = "积分明细--" & Format(P_no, P_memNoFormat)
            _dv = CPubSys.MyDB.GetDataset("select * from V_Sale_Out_Main where p_member=@member order by p_date desc", "", Nothing, _
                                          New SQLiteParameter() {New SQLiteParameter("@member", memberid)}).Tables(0).DefaultView
            _dv.AllowNew = False
            _dv.AllowEdit = False
            _dv.AllowDelete = False
            _bs.DataSource = _dv
            ' The sums run over the whole table, and a member with no sales gets DBNull, which is
            ' shown as 0. For example, two sales of 30.5 and 20 give 消费金额 50.50.
            Dim sumjf As Object = _dv.Table.Compute("sum(p_jf)", "")
            Dim sumje As Object = _dv.Table.Compute("sum(p_sum)", "")
            Lb_sum.Text = "消费次数：" & _dv.Count & "    消费金额：" & Format(IIf(IsDBNull(sumje), 0, sumje), "0.00") & "    累计积分：" & IIf(IsDBNull(sumjf), 0, sumjf)
            ' The lines are refreshed after rebinding because the current sale may have changed.
            BindData_docu()
        Catch ex As Exception
            MessageBox.Show("加载积分明细出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' With no current sale, for example an empty list, the lines grid is cleared. Otherwise lines
    ''' are matched on both the ticket number and the POS id of the selected sale.
    ''' </summary>
    Private Sub BindData_docu()
        Try
            If _bs.Position < 0 Then
                Dgv_docu.DataSource = Nothing
                Exit Sub
            End If
            Dim drv As DataRowView = _bs.Current
            ' p_no is passed as text and p_posid is passed as it comes from the row.
            Dim dv As DataView = CPubSys.MyDB.GetDataset("select * from V_Sale_Out_Docu where d_no=@no and d_posid=@posid order by d_item", "", Nothing, _
                New SQLiteParameter() {New SQLiteParameter("@no", drv("p_no").ToString), New SQLiteParameter("@posid", drv("p_posid"))}).Tables(0).DefaultView
            dv.AllowNew = False
            dv.AllowEdit = False
            dv.AllowDelete = False
            Dgv_docu.DataSource = dv
        Catch ex As Exception
            MessageBox.Show("加载销售明细出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Treload.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Reload()
        MyBase.T_Reload()
        BindData()
    End Sub
    Private Sub Dgv_main_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.SelectionChanged
        ' Each selection change runs one query for that sale's lines.
        BindData_docu()
    End Sub
End Class
