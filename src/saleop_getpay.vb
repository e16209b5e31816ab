' Lists posted sales documents for the current POS whose balance is not zero, optionally only one
' member's, and hands the chosen document number back to the caller. Loading the form fills the
' master grid through a binding source, and each selection change queries the current row's detail
' lines with a configured price column and store stock. Enter, the confirm button or a grid key
' raises Evg_return with p_no and closes the form. P_member filters only if it is set before the
' form loads, since the list is queried once on Load.
Imports Db.Sqlite3.CPubSys
Imports Db.Sqlite3
Imports System.Data.SQLite
Public Class saleop_getpay
    Public Delegate Sub DeleReturn(ByVal no As String)
    Public Event Evg_return As DeleReturn
    Private _bs As BindingSource
    Private sqlstr As String
    ''' <summary>
    ''' Guid.Empty means no member filter; any other value limits the list to documents whose
    ''' p_member matches it.
    ''' </summary>
    Private _member As Guid = Guid.Empty   '指定会员号 
    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "saleop_getpay"
        P_wname = "Sale_out"
        BindHeader()
        _bs = New BindingSource
        Dgv_main.DataSource = _bs
        Dgv_main.ReadOnly = True
        Dgv_docu.ReadOnly = True
    End Sub
    Public WriteOnly Property P_member() As Guid
        Set(ByVal value As Guid)
            Me._member = value
        End Set
    End Property
    Private Sub BindData()
        Try
            Dim s1 As String = ""
            If Me._member <> Guid.Empty Then s1 = " and a.p_member='" & Me._member.ToString & "'"
            ' The script copies this POS's documents with a nonzero d_ye into a temp table, joins
            ' the view to it so only those rows remain, newest p_date first, and drops the table;
            ' Tables(0) is read as the select's result.
            Me.sqlstr = "drop table if exists temp.temp;create temp table temp(d_no,d_ss,p_payye,d_edittime);" _
            & "insert into temp(d_no,d_ss,p_payye,d_edittime) " _
            & "select d_no,d_ss as p_pay,d_ye as p_payye,d_edittime as p_lastsave from Sale_main_post where d_ye<>0 and d_posid=" & _
            P_sysconfig.P_posid.ToString & ";" & vbCrLf _
            & "select * from V_Sale_Out_Main a inner join temp on(temp.d_no=a.p_no and a.p_posid=" & P_sysconfig.P_posid.ToString _
            & ") where 1=1" & s1 & " order by p_date desc;" & vbCrLf _
            & "drop table temp;"
            Dim dv As DataView = MyDB.GetDataset(sqlstr).Tables(0).DefaultView
            _bs.DataSource = dv
        Catch ex As Exception
            MessageBox.Show("加载单据列表出错：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindData_docu()
        Try
            ' A position of -1 means there is no current row, so the detail grid is cleared
            ' instead of reading a missing row.
            If _bs.Position < 0 Then
                Dgv_docu.DataSource = Nothing

            Else
                Dim drv As DataRowView = _bs.Current
                ' The saleprice setting is spliced in as a column expression, choosing what
                ' appears as d_sprice; the stock join also requires b.d_store = @store, so d_kc
                ' stays null for lines from any other store.
                Me.sqlstr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu a " & vbCrLf & _
            "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store=@store)" & vbCrLf & _
            "where a.d_no=@no and a.d_posid=" & P_sysconfig.P_posid & " order by a.d_item"
                Dim pars As SQLiteParameter() = New SQLiteParameter() { _
                    New SQLiteParameter("@store", P_SaleParam.P_storeid.ToString), _
                    New SQLiteParameter("@no", drv.Item("p_no").ToString)}
                Dim dv As DataView = MyDB.GetDataset(sqlstr, "", Nothing, pars).Tables(0).DefaultView
                Dgv_docu.DataSource = dv
            End If

        Catch ex As Exception
            MessageBox.Show("加载明细列表出错：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub BindHeader()
        Dim str As String = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        ' An empty header string counts as failure, and neither grid gets its columns set.
        If str <> "" Then
            MyDB.DgvHeader(str, Dgv_main)
            str = MyDB.GetHeaderStr(P_mdlid, "v_sale_out")
            MyDB.DgvHeader(str, Me.Dgv_docu)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        ' With no current row nothing is raised and the form stays open.
        If _bs.Position >= 0 Then
            RaiseEvent Evg_return(CType(_bs.Current, DataRowView).Item("p_no"))
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Up and Down move the binding source only while the master grid lacks focus, so the grid's
    ''' own arrow handling is not doubled; every key is still passed on to the base.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                Me.T_Ok()
            Case Keys.Up
                If Me.Dgv_main.Focused = False Then
                    Me._bs.Position -= 1
                End If
            Case Keys.Down
                If Me.Dgv_main.Focused = False Then
                    Me._bs.Position += 1
                End If
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub Dgv_main_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_main.ProcessCmdKeyEx
        Me.T_Ok()
    End Sub
    Private Sub Dgv_docu_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_docu.ProcessCmdKeyEx
        Me.T_Ok()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.T_Ok()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim frmFormat As New Mformat(P_mdlid, P_formattable)
        ' BindHeader reruns once the format window completes, so edited column settings show
        ' without reopening.
        AddHandler frmFormat.Evg_Complete, AddressOf BindHeader
        P_funDb.OwnerOpenWin(frmFormat, Me)
    End Sub

    ''' <summary>
    ''' The details are queried again on every selection change, so the lower grid always follows
    ''' the current document.
    ''' </summary>
    Private Sub Dgv_main_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.SelectionChanged
        Me.BindData_docu()
    End Sub

    Private Sub saleop_getpay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.BindData()
    End Sub
End Class
