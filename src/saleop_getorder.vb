' Lets the user pick one pending sale-out order for the current POS and sends its number back to
' the caller. The constructor sets the header table, lays out both grids and loads the order list
' into _bs. Each selection change in the list reloads the detail grid for the current order.
' Enter, the OK button or a key event from either grid runs T_Ok. T_Ok raises Evg_return with the
' current p_no and then closes the form.
Imports Db.Sqlite3.CPubSys
Imports System.Data.SQLite
Public Class saleop_getorder
    Inherits welrono.saleop_main
    Public Delegate Sub DeleReturn(ByVal no As String)
    ''' <summary>
    ''' Subscribers receive the p_no value of the order that was current when T_Ok ran.
    ''' </summary>
    Public Event Evg_return As DeleReturn
    ''' <summary>
    ''' Feeds the order grid, and its Position marks the current order for the detail query, T_Ok
    ''' and arrow-key navigation.
    ''' </summary>
    Private _bs As BindingSource
    Private sqlstr As String
    Sub New()
        InitializeComponent()
        ' BindHeader and the column-format dialog both look headers up by this name, so it must be
        ' set before BindHeader runs on the next lines.
        P_formattable = "saleop_getordermain"
        P_wname = "Sale_out"
        BindHeader()
        _bs = New BindingSource

        Me.Dgv_main.DataSource = _bs
        Me.Dgv_main.ReadOnly = True
        Me.Dgv_docu.ReadOnly = True
        BindData()
    End Sub
    Private Sub BindData()

        Try
            ' Only orders whose p_posid matches this terminal's configured POS id are listed.
            sqlstr = "select * from V_Sale_Out_Main_Temp where p_posid=@posid"
            Dim params As SQLiteParameter() = {New SQLiteParameter("@posid", MdlMain.P_sysconfig.P_posid)}
            Dim mdataview As DataView = MyDB.GetDataset(sqlstr, "", Nothing, params).Tables(0).DefaultView
            _bs.DataSource = mdataview
        Catch ex As Exception
            MessageBox.Show("加载单据列表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindData_docu()

        Try
            ' Position is -1 when the list is empty, and the detail grid is then cleared rather
            ' than queried.
            If _bs.Position >= 0 Then
                Dim rv As DataRowView = CType(_bs.Current, DataRowView)
                ' The configured sale-price expression is spliced in as d_sprice. The left join
                ' keeps lines with no stock row in the chosen store, leaving their d_kc null.
                sqlstr = "select a.*," & MdlMain.P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu_Temp a " & vbCrLf _
                        & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store=@store)" & vbCrLf _
                        & "where a.d_no=@no and a.d_posid=@posid order by a.d_item"
                Dim params As SQLiteParameter() = {New SQLiteParameter("@store", MdlMain.P_SaleParam.P_storeid.ToString), _
                                                   New SQLiteParameter("@no", rv("p_no").ToString), _
                                                   New SQLiteParameter("@posid", MdlMain.P_sysconfig.P_posid)}
                Dim mdataview As DataView = MyDB.GetDataset(sqlstr, "", Nothing, params).Tables(0).DefaultView
                Me.Dgv_docu.DataSource = mdataview
            Else
                Me.Dgv_docu.DataSource = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show("加载明细列表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub BindHeader()
        Dim t1 As String = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        ' An empty header string means the lookup failed, and then the detail grid's headers are
        ' not fetched at all.
        If t1 <> "" Then
            MyDB.DgvHeader(t1, Me.Dgv_main)
            t1 = MyDB.GetHeaderStr(P_mdlid, "v_sale_out")
            MyDB.DgvHeader(t1, Me.Dgv_docu)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        ' Does nothing on an empty list. The event is raised before Close, so the subscriber gets
        ' the number while this form is still open.
        If _bs.Position >= 0 Then
            RaiseEvent Evg_return(CStr(CType(_bs.Current, DataRowView)("p_no")))
            Me.Close()
        End If
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Each key is still passed to the base handler afterwards, so Enter both confirms and
        ' keeps its default handling.
        Select Case keyData
            Case Keys.Enter
                T_Ok()
            Case Keys.Up
                ' Up and Down move the list only when the order grid lacks focus; a focused grid
                ' moves its own selection.
                If Not Me.Dgv_main.Focused Then
                    _bs.Position = _bs.Position - 1
                End If
            Case Keys.Down
                If Not Me.Dgv_main.Focused Then
                    _bs.Position = _bs.Position + 1

                End If
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Dgv_main_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_main.ProcessCmdKeyEx
        T_Ok()
    End Sub

    Private Sub Dgv_docu_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_docu.ProcessCmdKeyEx
        T_Ok()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        T_Ok()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim otherfrom As New Mformat(P_mdlid, P_formattable)
        ' When the format dialog completes, headers are rebound so edited column settings show
        ' without reopening this form.
        AddHandler otherfrom.Evg_Complete, AddressOf BindHeader
        MdlMain.P_funDb.OwnerOpenWin(otherfrom, Me)
    End Sub

    Private Sub Dgv_main_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Dgv_main.SelectionChanged
        ' Runs a fresh detail query on every selection change.
        BindData_docu()
    End Sub
End Class
