' A product picker form that narrows a DataView supplied by the caller by number, barcode and
' name, and reports the chosen row's d_no through Evg_return. The constructor binds that view to
' BindingSource1 and the grid. On load, the column headers come from a stored layout and the
' filter runs once. Searches run from F3 or Button1. Enter, a double click, the grid's own key
' event and Button2 all go through T_Ok, which raises the event only when a row is current.
Imports Db.Sqlite3
Imports System.Windows.Forms
Public Class saleop_pro
    Inherits saleop_main
#Region "事件"
    Public Delegate Sub DeleReturn(ByVal no As String)
    Public Event Evg_return As DeleReturn
#End Region
#Region "私有变量"
    Dim sqlstr As String
    Dim _dv As DataView
#End Region

#Region "公共属性"
    ''' <summary>
    ''' The view is kept by reference, so the RowFilter set here stays on the caller's view after
    ''' this form closes.
    ''' </summary>
    Public Sub New(ByVal dvpro As DataView)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "saleop_pro"
        P_wname = "Sale_out"
        _dv = dvpro
        BindingSource1.DataSource = _dv
        Dgv_main.DataSource = BindingSource1
    End Sub
    Public Property P_no() As String
        Get
            Return Txt_no.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
        End Set
    End Property
    Public Property P_barcode() As String
        Get
            Return Txt_barcode.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_barcode.Text = value
        End Set
    End Property
    Private ReadOnly Property P_name() As String
        Get
            Return Txt_name.Text.Trim
        End Get
    End Property
#End Region
#Region "数据操作"
    ''' <summary>
    ''' Builds one RowFilter from the search boxes, adding a LIKE-contains clause for each box that
    ''' is not empty. The leading "1=1" lets every clause begin with " and", so with all boxes empty
    ''' every row is shown. For example, a number of A%1 gives "1=1 and d_no like '%A[%]1%'".
    ''' </summary>
    Private Sub BindData()
        Try
            Dim fltno As String = ""
            Dim fltbarcode As String = ""
            Dim fltname As String = ""

            '-------------------------------过滤条件
            If Not P_no = "" Then
                fltno = " and d_no like '%" & FilterText(P_no) & "%'"
            End If
            If Not P_barcode = "" Then
                fltbarcode = " and d_barcode like '%" & FilterText(P_barcode) & "%'"
            End If
            If Not P_name = "" Then
                fltname = " and d_name like '%" & FilterText(P_name) & "%'"
            End If

            sqlstr = "1=1" & fltno & fltbarcode & fltname
            ' An invalid expression throws here and ends in the message box below, leaving the
            ' previous filter in place.
            _dv.RowFilter = sqlstr
        Catch ex As Exception
            MessageBox.Show("查找商品资料出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '转义过滤表达式中的特殊字符
    Private Function FilterText(ByVal value As String) As String
        ' Wrapping [, ], * and % in brackets makes each match literally inside a LIKE pattern.
        ' Doubling a quote stops it from ending the string literal, so O'Brien becomes O''Brien.
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function
#End Region
#Region "方法"
    ''' <summary>
    ''' Applies the saved column layout for this module and form name to the grid. It is also the
    ''' callback for the format window.
    ''' </summary>
    Protected Overrides Sub BindHeader()
        Dim hstr As String = CPubSys.MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If Not hstr = "" Then
            CPubSys.MyDB.DgvHeader(hstr, Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region "主菜单虚方法"
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        ' Position is -1 when the filtered view has no rows, so nothing is returned in that case.
        If BindingSource1.Position >= 0 Then
            RaiseEvent Evg_return(CStr(_dv(BindingSource1.Position).Item("d_no")))
        End If
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            ' Enter returns True so the key is consumed and the base class never sees it.
            Case Keys.Enter
                T_Ok()
                Return True
            ' Unlike Enter, F3 and the arrow keys go on to the base handler after they are handled
            ' here.
            Case Keys.F3
                BindData()
            ' This lets the arrow keys move the current row while typing in a search box. When the
            ' grid has focus, it moves its own selection.
            Case Keys.Up
                If Not Dgv_main.Focused Then
                    BindingSource1.Position -= 1
                End If
            Case Keys.Down
                If Not Dgv_main.Focused Then
                    BindingSource1.Position += 1
                End If
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

#Region "控件事件"
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BindData()
    End Sub
    Private Sub saleop_pro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BindHeader()
        BindData()
    End Sub
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim winformat As New Mformat(P_mdlid, P_formattable)
        ' When the format window reports completion, the headers are reloaded.
        AddHandler winformat.Evg_Complete, AddressOf BindHeader
        P_funDb.OwnerOpenWin(winformat, Me)
    End Sub
    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        T_Ok()
    End Sub
    Private Sub Dgv_main_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_main.ProcessCmdKeyEx
        T_Ok()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        T_Ok()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Closes without raising Evg_return, so the caller gets no number.
        Me.Close()
    End Sub
#End Region

End Class
