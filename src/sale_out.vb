' Runs a cash-register checkout screen. Product codes or barcodes typed into Txt become detail
' rows in the DataView _dv, which drives the grid, the totals and the database writes. _action
' selects the mode: 0 starts a new order, 1 edits an order kept in sale_main_temp and
' Sale_docu_temp, and 2 shows an order read from the non-temp views, where editing handlers refuse
' to act. BindData loads the header and detail for the current mode and P_no. Most edits recompute
' line amounts through ReloadPriceJf or ReloadMemPriceJf and then call T_Save. The first insert by
' T_Save moves the form from mode 0 to mode 1, so later saves update the same order.
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys

''' <summary>
''' BindHeader and T_Save override members of welrono.sale_main; T_Save calls the base version
''' before doing its own work.
''' </summary>
Public Class Sale_out
    Inherits welrono.sale_main
    ''' <summary>
    ''' While True, closing only hides the form, so the instance and its current order survive
    ''' between openings. Sale_out_Shown sets it to False only when IsInited fails, and only then
    ''' does Close really close the form.
    ''' </summary>
    Dim _isopen As Boolean = True
    ''' <summary>
    ''' Sets P_formattable for BindHeader and p_ordertype for the header insert, then binds the grid
    ''' and loads an empty new order. LoadPro has not run yet at this point, so _dvpro stays Nothing
    ''' until the form is shown.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "v_sale_out"
        ' The value is lowercased once here and stored unchanged as p_type whenever T_Save inserts
        ' a new header.
        p_ordertype = "06F19341-0375-47D5-8A9B-1C862994B553".ToLower()
        _action = 0
        Dgv_main.DataSource = BindingSource1
        BindData()
        P_PortGxE.SetPrice(0)
    End Sub
    ''' <summary>
    ''' Detail rows of the open order. Totals are computed over its Table, and T_Save sends that
    ''' Table's pending changes to Sale_docu_temp.
    ''' </summary>
    Dim _dv As DataView
    ''' <summary>
    ''' Product catalog loaded by LoadPro. Code and barcode lookups, default prices and member
    ''' prices are all read from it by column name.
    ''' </summary>
    Dim _dvpro As DataView
    ''' <summary>
    ''' 0 = new order, 1 = held order in the temp tables, 2 = order loaded from the non-temp views.
    ''' BindData rejects any other value.
    ''' </summary>
    Private _action As Short
    ''' <summary>
    ''' Shared scratch SQL text. Each method that uses it assigns it just before executing, so its
    ''' value is never carried from one method to another.
    ''' </summary>
    Dim sqlstr As String
    Public Property P_action() As Short
        Get
            Return _action
        End Get
        Set(ByVal value As Short)
            _action = value
        End Set
    End Property
    Public Property P_no() As String
        Get
            Return Tl_no.Text
        End Get
        Set(ByVal value As String)
            Tl_no.Text = value
        End Set
    End Property
    Private _jbrid As Guid
    Private _jbr As String
    Private _memberid As Guid
    ''' <summary>
    ''' Name of the catalog column that holds this member's price. It is empty when no member is
    ''' loaded, and LoadMember falls back to "d_memberprice" when the member row has no d_price.
    ''' </summary>
    Private _memberprice As String
    ''' <summary>
    ''' Member discount multiplier. It is read through P_memDiscount everywhere except
    ''' ReloadMemPriceJf.
    ''' </summary>
    Private _memberdiscount As Double
    ''' <summary>
    ''' GetJf awards points only while this is True.
    ''' </summary>
    Private _memberisjf As Boolean
    ''' <summary>
    ''' Receipt text handed over by the account dialog through GetPrintStr. ToolStripButton16 (F8)
    ''' writes it to the printer port again.
    ''' </summary>
    Private _printstr As String = ""
    Private Property P_banci() As String
        Get
            Return Tl_banCi.Text
        End Get
        Set(ByVal value As String)
            Tl_banCi.Text = value
        End Set
    End Property
    Private Property P_memNo() As String
        Get
            Return Lb_memNo.Text
        End Get
        Set(ByVal value As String)
            Lb_memNo.Text = value
        End Set
    End Property
    Private Property P_memName() As String
        Get
            Return Lb_memName.Text
        End Get
        Set(ByVal value As String)
            Lb_memName.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the label text to Integer implicitly, so label text that is not a whole
    ''' number raises an exception.
    ''' </summary>
    Private Property P_memJf() As Integer
        Get
            Return Lb_nowjf.Text
        End Get
        Set(ByVal value As Integer)
            Lb_nowjf.Text = value.ToString
        End Set
    End Property
    ''' <summary>
    ''' Returns 1 whenever no member number is shown, so the stored discount applies only while a
    ''' member is loaded. For example, a stored 0.9 with an empty P_memNo still yields 1.
    ''' </summary>
    Private Property P_memDiscount() As Double
        Get
            If (P_memNo <> "") Then
                Return _memberdiscount
            Else
                Return 1
            End If

        End Get
        Set(ByVal value As Double)
            _memberdiscount = value
            Lb_memdiscount.Text = _memberdiscount.ToString
        End Set
    End Property
    ''' <summary>
    ''' Compute returns DBNull when the table has no rows, which is mapped to 0. The same pattern is
    ''' used for quantity, amount and discount totals.
    ''' </summary>
    Private ReadOnly Property P_jf() As Integer
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_jf)", "")) Then
                Return 0
            Else
                Return _dv.Table.Compute("sum(d_jf)", "")
            End If
        End Get
    End Property
    Private Property P_jbr() As String
        Get
            Return Lb_cx.Text
        End Get
        Set(ByVal value As String)
            Lb_cx.Text = value
        End Set
    End Property
    Private ReadOnly Property P_qty() As Integer
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_qty)", "")) Then
                Return 0
            Else
                Return _dv.Table.Compute("sum(d_qty)", "")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Adds 1e-15 before rounding to P_SaleParam.P_xs decimals. Math.Round here uses its default
    ''' midpoint rule, which rounds halves to even.
    ''' </summary>
    Private ReadOnly Property P_sum() As Double
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_je)", "")) Then
                Return 0
            Else
                Return Math.Round(_dv.Table.Compute("sum(d_je)", "") + "0.000000000000001", P_SaleParam.P_xs)
            End If
        End Get
    End Property
    Private ReadOnly Property P_discountsum() As Double
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_discountje)", "")) Then
                Return 0
            Else
                Return _dv.Table.Compute("sum(d_discountje)", "")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Amount still owed, shown in Lb_ysye. BindData makes it nonzero only in mode 2, as order
    ''' total minus payments already recorded.
    ''' </summary>
    Private Property P_ysye() As Double
        Get
            Return Lb_ysye.Text
        End Get
        Set(ByVal value As Double)
            Lb_ysye.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Trimmed text of the input box; the Enter handling in ProcessCmdKey reads it.
    ''' </summary>
    Private Property P_input() As String
        Get
            Return Trim(Txt.Text)
        End Get
        Set(ByVal value As String)
            Txt.Text = value
        End Set
    End Property
#Region "初始化"
    ''' <summary>
    ''' Clears the member and promoter state left by the previous order. It runs before every load
    ''' so that a new or loaded order starts without them.
    ''' </summary>
    Private Sub IniDefault()
        Tl_user.Text = P_userinfo.UsrName & "(" & P_userinfo.UsrNo & ")"
        Lb_memNo.Text = ""
        Lb_memName.Text = ""
        Lb_nowjf.Text = "0"
        Lb_jf.Text = "0"
        Lb_cx.Text = ""
        Lb_qx.Visible = False
        _jbrid = Guid.Empty
        _memberid = Guid.Empty
        P_memDiscount = 1
        _memberisjf = False
        _memberprice = ""

    End Sub
    Private Sub SetPostEnable(ByVal isPost As Boolean)
        Tdel2.Enabled = Not isPost
        Tqty.Enabled = Not isPost
        Tprice.Enabled = Not isPost
        Tdiscount.Enabled = Not isPost
        ToolStripButton7.Enabled = Not isPost
    End Sub
    ''' <summary>
    ''' Resets state, then builds the header and detail queries for the current mode. It reads the
    ''' header, loads the detail into _dv and selects the last row. It then reapplies any member on
    ''' the order and, in mode 2, computes the amount still owed.
    ''' </summary>
    Private Sub BindData()
        IniDefault()
        '加载主表
        Dim p_str As String
        Dim docustr As String
        Dim mainparams As SQLiteParameter() = Nothing
        Dim docuparams As SQLiteParameter() = Nothing
        Try
            ' In mode 0 both queries end in a condition that is never true, so they return the
            ' column layout with no rows; _dv.AddNew in AddDocu relies on that layout.
            If _action = 0 Then
                P_no = P_func.GetNo()
                p_str = "1<>1"
                sqlstr = "select * from V_Sale_Out_Main_Temp where " & p_str
                P_no = P_func.GetNo()
                P_banci = P_sysconfig.P_banci
                ' Reads the configured sale-price column as d_sprice and the stock balance d_qm as
                ' d_kc. The stock join is limited to the configured sale store, so other stores
                ' leave d_kc empty.
                docustr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu_Temp a " _
                        & vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & P_SaleParam.P_storeid.ToString & "')" _
                        & vbCrLf & "where 1<>1"
            ElseIf _action = 1 Then

                p_str = "p_no=@no and p_posid=" & P_sysconfig.P_posid
                mainparams = New SQLiteParameter() {New SQLiteParameter("@no", P_no)}
                sqlstr = "select * from V_Sale_Out_Main_Temp where " & p_str
                P_banci = P_sysconfig.P_banci
                docustr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu_Temp a " _
                        & vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & P_SaleParam.P_storeid.ToString & "')" _
                        & vbCrLf & "where a.d_no=@no order by a.d_item"
                docuparams = New SQLiteParameter() {New SQLiteParameter("@no", P_no)}

            ElseIf _action = 2 Then

                ' Mode 2 reads V_Sale_Out_Main and V_Sale_Out_Docu instead of the temp views; the
                ' order number is still bound as @no.
                p_str = "p_no=@no and p_posid=" & P_sysconfig.P_posid
                mainparams = New SQLiteParameter() {New SQLiteParameter("@no", P_no)}
                sqlstr = "select * from V_Sale_Out_Main where " & p_str
                docustr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu a " _
                        & vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & P_SaleParam.P_storeid.ToString & "')" _
                        & vbCrLf & "where a.d_no=@no order by a.d_item"
                docuparams = New SQLiteParameter() {New SQLiteParameter("@no", P_no)}
            Else
                ShowMsg("状态出错！")
                Exit Sub
            End If
            ' Totals labels are only reset here. GetOrder and GetPayOrder call ReloadPriceJf
            ' afterwards, which fills them from the loaded rows.
            Lb_sum.Text = "000.00"
            Lb_discountje.Text = "000.00"
            Lb_jf.Text = "0"
            Dim rdr As SQLiteDataReader
            rdr = MyDB.ExecReader(sqlstr, mainparams)
            ' Only the first header row is used.
            If rdr.Read Then
                If IsDBNull(rdr("p_memberno")) Then
                    P_memNo = ""
                Else
                    P_memNo = rdr("p_memberno")
                End If

                If IsDBNull(rdr("p_jbr")) Then
                    _jbrid = Guid.Empty
                Else
                    _jbrid = rdr("p_jbr")
                End If
                If IsDBNull(rdr("p_jbrname")) Then
                    P_jbr = ""
                Else
                    P_jbr = rdr("p_jbrname")
                End If
                P_ysye = 0
            Else
                ' Mode 0 never finds a header row. A missing header in mode 1 or 2 means the order
                ' is gone, so the reader is closed first and the method starts over as a new
                ' order.
                If _action <> 0 Then
                    rdr.Close()
                    ShowMsg("单据不存在！")
                    _action = 0
                    BindData()
                    Exit Sub
                End If
            End If
            rdr.Close()
        Catch ex As Exception
            MessageBox.Show("加载主表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            ' docuparams is Nothing in mode 0, because that query has no @no.
            _dv = MyDB.GetDataset(docustr, "", Nothing, docuparams).Tables(0).DefaultView
            BindingSource1.DataSource = _dv
            ' Selects the last row. With no rows the BindingSource has no current row (Position
            ' -1), which the row-editing handlers test before acting.
            BindingSource1.Position = BindingSource1.Count - 1
        Catch ex As Exception
            MessageBox.Show("加载明细列表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try


        ' LoadMember takes an Integer, so the formatted member number is converted back.
        ' LoadMember also reprices every row and calls T_Save, so loading an order with a member
        ' rewrites its lines.
        If P_memNo <> "" Then
            LoadMember(P_memNo)
        End If


        Try

            If _action = 2 Then
                ' Sums payments already recorded for this order and POS. For example, a total of
                ' 120 with 100 paid leaves 20 owed.
                sqlstr = "select isnull(sum(d_sum),0) from sale_pay where d_no=@no and d_posid=" & P_sysconfig.P_posid.ToString
                Dim paysum As Double
                paysum = MyDB.ExecScalar(sqlstr, New SQLiteParameter() {New SQLiteParameter("@no", P_no)})
                P_ysye = P_sum - paysum
            Else
                P_ysye = 0
            End If

        Catch ex As Exception
            MessageBox.Show("加载付款状况出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Loads the whole catalog once, from Sale_out_Shown. If it fails, _dvpro stays Nothing and
    ''' every lookup that uses it fails too.
    ''' </summary>
    Private Sub LoadPro()
        Try
            sqlstr = "select * from v_main_pro"
            _dvpro = MyDB.GetDataset(sqlstr).Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show("加载货品资料出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Returns False at the first failed check, and Sale_out_Shown then closes the form for good.
    ''' </summary>
    Private Function IsInited() As Boolean
        '检测基础信息是否已经初始化      
        Dim noww As String = Format(P_nowtime, P_DateFormat)
        Dim startt As String = Format(P_sysconfig.P_jxcstart, P_DateFormat)
        Dim endt As String = Format(P_sysconfig.P_jxcend, P_DateFormat)
        ' Compares formatted strings, so the check orders dates correctly only when P_DateFormat
        ' sorts the same way the dates do.
        If noww < startt Or noww > endt Then
            MessageBox.Show("当前日期不再进销存期间内，不允许销售！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If (P_SaleParam.P_storeid = Guid.Empty) Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好默认销售仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If (P_sysconfig.P_saleprice = "") Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好默认销售价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If (P_sysconfig.P_xjaccount = Guid.Empty) Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好现金账户！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True

    End Function
#End Region
    ''' <summary>
    ''' Timer1 clears the label on its next tick and stops itself, so each message lasts one timer
    ''' interval.
    ''' </summary>
    Private Sub ShowMsg(ByVal str As Object)
        Lb_msg.Text = str
        Timer1.Enabled = True
    End Sub
#Region "显示表头"
    ''' <summary>
    ''' Builds the grid columns from a header string looked up by P_mdlid and P_formattable; an
    ''' empty string is treated as a failure.
    ''' </summary>
    Protected Overrides Sub BindHeader()
        Dim hdstr As String = MyDB.GetHeaderStr(P_mdlid, P_formattable)
        If hdstr <> "" Then
            MyDB.DgvHeader(hdstr, Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#End Region
#Region "操作保存"
    ''' <summary>
    ''' This runs before the focused control sees the key. A key handled here returns True and goes
    ''' no further, so Txt does not take it as typed text (under Mono, Ctrl+G would add a "g"); any
    ''' other key returns False and reaches Txt.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Each shortcut calls the same handler as its toolbar button, passing Nothing for sender
        ' and event args.
        Select Case keyData
            Case Keys.F11
                Me.ToolStripButton14_Click(Nothing, Nothing)
            Case Keys.Delete
                Me.Tdel2_Click(Nothing, Nothing)
            Case Keys.Multiply
                Me.Tqty_Click(Nothing, Nothing)
            Case Keys.PageDown
                Me.Tprice_Click(Nothing, Nothing)
            Case Keys.Divide
                Me.Tdiscount_Click(Nothing, Nothing)
            Case Keys.F2
                Me.PostOrder()
            Case Keys.F3
                Me.TgetOrder_Click(Nothing, Nothing)
            Case Keys.F4
                Me.ToolStripButton7_Click(Nothing, Nothing)
            Case Keys.F5
                Me.ToolStripButton8_Click(Nothing, Nothing)
            Case Keys.F6
                Me.ToolStripButton9_Click(Nothing, Nothing)
            Case Keys.F7
                Me.ToolStripButton15_Click(Nothing, Nothing)
            Case Keys.F8
                Me.ToolStripButton16_Click(Nothing, Nothing)
            Case Keys.F9
                Me.ToolStripButton17_Click(Nothing, Nothing)
            ' Up and Down move the grid selection instead of reaching the input box.
            Case Keys.Up
                BindingSource1.Position -= 1
            Case Keys.Down
                BindingSource1.Position += 1
            ' Empty input opens checkout. Otherwise input of up to 6 characters is matched as a
            ' product code and longer input as a barcode, both by substring.
            Case Keys.Enter
                If P_input = "" Then
                    Me.OpenAccount()
                Else
                    Dim arr() As DataRow
                    If P_input.Length <= 6 Then
                        ' Exactly one match adds the product at once; zero or several open the
                        ' picker prefilled. For example, "123" matching "0123" and "1234" gives
                        ' two rows and opens the picker. Txt_KeyPress admits only letters, digits
                        ' and backspace.
                        arr = _dvpro.Table.Select("d_no like '%" & P_input & "%'")
                        If arr.Length <> 1 Then
                            Me.OpenPro(P_input, "")
                        Else
                            Me.AddDocu(arr(0)("d_no"))
                        End If
                    Else
                        arr = _dvpro.Table.Select("d_barcode like '%" & P_input & "%'")
                        If arr.Length <> 1 Then
                            Me.OpenPro("", P_input)
                        Else
                            Me.AddDocu(arr(0)("d_no"))
                        End If

                    End If
                    ' Cleared after either path so the next scan starts fresh.
                    P_input = ""
                End If

            Case (Keys.Control Or Keys.G)
                ToolStripButton20_Click(Nothing, Nothing)
            Case (Keys.Control Or Keys.P)
                ToolStripButton12_Click(Nothing, Nothing)
            Case (Keys.Control Or Keys.S)
                ToolStripButton11_Click(Nothing, Nothing)
            Case (Keys.Control Or Keys.K)
                ToolStripButton13_Click(Nothing, Nothing)
            Case Keys.Escape
                Me.Close()
            Case Else
                Return False
        End Select
        Return True
    End Function



#End Region
    ''' <summary>
    ''' Mode 2 is never written. A new order needs at least one row. A held order may be saved
    ''' empty, for example after its last row is deleted. Header and detail writes share one
    ''' transaction.
    ''' </summary>
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        If _action = 2 Then
            Exit Sub
        End If
        If BindingSource1.Count = 0 AndAlso _action = 0 Then
            ShowMsg("未有销售记录，不允许保存！")
            Exit Sub
        End If
        Dim trans As SQLiteTransaction
        Dim da As SQLiteDataAdapter
        Dim cb As SQLiteCommandBuilder
        Dim cmd As SQLiteCommand
        Dim p As SQLiteParameter
        Try
            cmd = New SQLiteCommand
            cmd.Connection = MyDB.P_conn
            'params
            p = New SQLiteParameter("@jbr")
            ' Guid.Empty is stored as NULL for both the promoter and the member.
            p.Value = IIf(_jbrid = Guid.Empty, DBNull.Value, _jbrid)
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@member")
            p.Value = IIf(_memberid = Guid.Empty, DBNull.Value, _memberid)
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@memberdiscount")
            p.Value = _memberdiscount
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@memberprice")
            p.Value = _memberprice
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@memberjf")
            p.Value = P_memJf
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@jf")
            p.Value = P_jf
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@qty")
            p.Value = P_qty
            cmd.Parameters.Add(p)

            p = New SQLiteParameter("@sum")
            p.Value = P_sum
            cmd.Parameters.Add(p)

            ' The statements use ? placeholders, so the Parameters.Add calls must stay in the same
            ' order as the columns listed. The insert has 14 placeholders, with p_posid written as
            ' a literal, and the update has 10.
            Select Case _action
                Case 0
                    Dim uporder As STUOrderInfo
                    ' The returned orderitem becomes p_item of the new header.
                    uporder = GetOrderNo()
                    sqlstr = "insert into sale_main_temp(p_jbr,p_member,p_memberdiscount,p_memberprice,p_memberjf,p_jf,p_qty,p_sum," _
                            & vbCrLf & "p_no,p_posid,p_date,p_item,p_type,p_post,p_input)" _
                            & vbCrLf & "values(?,?,?,?,?,?,?,?,?," & P_sysconfig.P_posid.ToString & ",?,?,?,?,?)"

                    p = New SQLiteParameter("@no")
                    p.Value = P_no
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@date", P_nowtime)
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@item")
                    p.Value = uporder.orderitem
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@type")
                    p.Value = p_ordertype
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@post")
                    p.Value = 0
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@input")
                    p.Value = P_userinfo.Id
                    cmd.Parameters.Add(p)
                ' The update touches only the header totals and member fields, plus editor and
                ' edit time; p_no selects the row.
                Case 1
                    sqlstr = "update sale_main_temp set p_jbr=?,p_member=?,p_memberdiscount=?,p_memberprice=?," _
                            & vbCrLf & "p_memberjf=?,p_jf=?,p_qty=?,p_sum=?,p_edit=?,p_edittime=datetime('now','localtime') where p_no=?"
                    cmd.CommandText = sqlstr
                    p = New SQLiteParameter("@edit")
                    p.Value = P_userinfo.Id
                    cmd.Parameters.Add(p)

                    p = New SQLiteParameter("@no")
                    p.Value = P_no
                    cmd.Parameters.Add(p)

            End Select


            ' The connection may be closed between calls, so it is opened on demand before the
            ' transaction begins.
            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            trans = MyDB.P_conn.BeginTransaction
            cmd.Transaction = trans
            cmd.CommandText = sqlstr
            cmd.ExecuteNonQuery()

            ' SQLiteCommandBuilder derives insert, update and delete commands from this column
            ' list. Display-only columns of _dv such as d_sprice and d_kc are not among them, so
            ' they are not written.
            da = New SQLiteDataAdapter("SELECT d_id,d_posid,D_no,D_item,d_date,D_store," _
                     & vbCrLf & "D_pro,D_prono,D_proname,D_barcode," _
                     & vbCrLf & "D_qty,D_unit,D_fzunit," _
                     & vbCrLf & "D_fzrate,D_discount,D_price,D_je,D_discountje,D_jf," _
                     & vbCrLf & "D_cx,D_admin,D_input,D_edit,D_edittime" _
                     & vbCrLf & "FROM Sale_docu_temp", MyDB.P_conn)

            da.SelectCommand.Transaction = trans

            ' GetChanges returns only added, modified or deleted rows, or Nothing when there are
            ' none. Rows removed by Tdel2 become deletes.
            Dim ds As DataTable = _dv.Table.GetChanges()
            If Not ds Is Nothing Then
                cb = New SQLiteCommandBuilder(da)
                da.Update(ds)
                ' Accepting the changes after the update stops the next save from sending the same
                ' rows again.
                _dv.Table.AcceptChanges()
            End If
            trans.Commit()
            ' After the first insert the order exists, so later saves take the update branch
            ' instead of inserting a second header.
            If (P_action = 0) Then
                P_action = 1
            End If
        Catch ex As Exception
            ' trans is still unassigned if the failure happened before BeginTransaction, so the
            ' rollback is wrapped and its own error ignored.
            Try
                trans.Rollback()
            Catch ex2 As Exception

            End Try
            MessageBox.Show("保存数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Txt"
    ''' <summary>
    ''' Arrow keys that reach the box are swallowed so the caret never moves.
    ''' </summary>
    Private Sub Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt.KeyDown
        If (e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right) Then
            e.Handled = True
        End If

    End Sub
    ''' <summary>
    ''' Allows one letter or digit, or backspace (Chr(8)); every other character is dropped before
    ''' it reaches the box.
    ''' </summary>
    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt.KeyPress
        Dim r As Regex = New Regex("[0-9a-zA-Z]")
        If (r.Match(e.KeyChar)).Success Or e.KeyChar = Chr(8) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Focus is forced back so scanner input always lands in Txt.
    ''' </summary>
    Private Sub Txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt.Leave
        Txt.Focus()
    End Sub
#End Region

#Region "Form"
    Private Sub Sale_out_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Txt.Focus()
    End Sub
    ''' <summary>
    ''' Escape and F11 also go through here, so they hide the form unless initialisation failed.
    ''' </summary>
    Private Sub Sale_out_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _isopen Then
            Me.Visible = False
            e.Cancel = True
        Else
            e.Cancel = False
        End If

    End Sub

    Private Sub Sale_out_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = My.Application.Info.ProductName & "--收银前台"
        Lb_msg.Text = ""
        Me.BindHeader()
    End Sub
    ''' <summary>
    ''' Catalog loading waits until the configuration checks pass.
    ''' </summary>
    Private Sub Sale_out_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If Not IsInited() Then
            _isopen = False
            Me.Close()
            Exit Sub
        End If
        LoadPro()
        Txt.Focus()
        Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Selecting all the text means the next typing or scan replaces whatever is left in the box.
    ''' </summary>
    Private Sub Sale_out_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            Txt.SelectAll()
        End If

    End Sub
#End Region
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Lb_msg.Text = ""
    End Sub

#Region "底部按钮"
    ''' <summary>
    ''' Removes the selected row, refreshes the totals and saves, which deletes the row from
    ''' Sale_docu_temp.
    ''' </summary>
    Private Sub Tdel2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tdel2.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If BindingSource1.Position < 0 Then
            Exit Sub
        End If
        If MessageBox.Show("确定要删除第【" & (BindingSource1.Position + 1).ToString & "】行？", "提示", MessageBoxButtons.YesNo) = DialogResult.Yes Then
            BindingSource1.RemoveCurrent()
            Lb_sum.Text = P_sum
            Lb_discountje.Text = P_discountsum
            Lb_jf.Text = P_jf
            T_Save()
        End If
    End Sub

    ''' <summary>
    ''' The dialog starts from the current row's quantity; its result goes to AlterQty, which edits
    ''' the row still selected.
    ''' </summary>
    Private Sub Tqty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tqty.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If BindingSource1.Position < 0 Then
            Exit Sub
        End If
        Dim frm As saleop_qty = New saleop_qty(CType(CType(BindingSource1.Current, DataRowView)("d_qty"), Integer))
        frm.Owner = Me
        AddHandler frm.Evg_Return, AddressOf AlterQty
        frm.ShowDialog()
    End Sub

    Private Sub Tprice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tprice.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If BindingSource1.Position < 0 Then
            Exit Sub
        End If
        Dim frm As saleop_price = New saleop_price(CType(CType(BindingSource1.Current, DataRowView)("d_price"), Double))
        frm.Owner = Me
        AddHandler frm.Evg_Return, AddressOf AlterPrice
        frm.ShowDialog()
    End Sub

    Private Sub Tdiscount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tdiscount.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If BindingSource1.Position < 0 Then
            Exit Sub
        End If
        Dim frm As saleop_discount = New saleop_discount(CType(CType(BindingSource1.Current, DataRowView)("d_discount"), Double))
        frm.Owner = Me
        AddHandler frm.Evg_Return, AddressOf AlterDiscount
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens promoter selection; the choice goes to AlterCx.
    ''' </summary>
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim frm As saleop_cx = New saleop_cx()
        AddHandler frm.Evg_Return, AddressOf AlterCx
        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The member-number dialog starts with the current number, and its result goes to
        ' AlterMem.
        Dim frm As saleop_memberno = New saleop_memberno(P_memNo())
        AddHandler frm.Evg_Return, AddressOf AlterMem
        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Dim frm As Main_vip = New Main_vip
        AddHandler frm.Evg_ReturnNo, AddressOf LoadMember
        frm.StartPosition = FormStartPosition.CenterScreen
        ' The member browser opens in every mode, but it gets P_isPos only outside mode 2.
        If _action <> 2 Then
            frm.P_isPos = True
        End If

        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        Me.Close()
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        OpenPro("", "")
    End Sub

    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        If _action = 2 Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        DeleteOrder()
    End Sub
    Private Sub TpostOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TpostOrder.Click
        PostOrder()
    End Sub
    Private Sub TgetOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TgetOrder.Click
        Dim frm As New saleop_getorder()
        frm.Owner = Me
        AddHandler frm.Evg_return, AddressOf GetOrder
        frm.ShowDialog()
    End Sub
    Private Sub Tsave2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tsave2.Click
        OpenAccount()
    End Sub

    Private Sub ToolStripButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        Dim frm As saleop_getpay = New saleop_getpay
        frm.Owner = Me
        AddHandler frm.Evg_return, AddressOf GetPayOrder
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Dim frm As sale_rep_docu = New sale_rep_docu()
        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        Dim frm As store_kc_main = New store_kc_main()
        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reprints the last receipt text kept in _printstr, and only when printing is enabled.
    ''' </summary>
    Private Sub ToolStripButton16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton16.Click
        If P_SaleParam.P_pPrint Then

            P_PortPrint.Write(_printstr)
        End If
    End Sub

    ''' <summary>
    ''' Writes a fixed control sequence to the printer port, only when the cash box option is
    ''' enabled.
    ''' </summary>
    Private Sub ToolStripButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton17.Click
        If P_SaleParam.P_pUseCashBox Then
            P_PortPrint.Write(Chr(27) & "p" & Chr(0) & "<" & Chr(255))
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Picker over the loaded catalog, prefilled with the code or the barcode; a choice is added
    ''' through AddDocu.
    ''' </summary>
    Private Sub OpenPro(ByVal no As String, ByVal barcode As String)
        Dim frm As saleop_pro = New saleop_pro(_dvpro)
        AddHandler frm.Evg_return, AddressOf AddDocu
        frm.Owner = Me
        frm.P_no = no
        frm.P_barcode = barcode
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Member browser prefilled with the entered text as a phone search; a choice returns through
    ''' LoadMember.
    ''' </summary>
    Private Sub OpenMember(ByVal no As String)
        Dim frm As Main_vip = New Main_vip
        AddHandler frm.Evg_ReturnNo, AddressOf LoadMember

        frm.StartPosition = FormStartPosition.CenterScreen
        frm.P_isPos = True
        frm.P_tel = no
        frm.Owner = Me
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Needs at least one row. When P_inputJbr is set, a promoter must also be chosen. Completion
    ''' starts a new order, and the dialog's print text is kept for reprinting.
    ''' </summary>
    Private Sub OpenAccount()
        If BindingSource1.Count <= 0 Then
            Exit Sub
        End If
        If P_sysconfig.P_inputJbr Then
            If _jbrid = Guid.Empty Then
                ShowMsg("必须选择促销员！")
                Exit Sub
            End If
        End If

        Dim frm As saleop_account = New saleop_account(P_no)
        AddHandler frm.Evg_Return, AddressOf Account_Complete
        AddHandler frm.Evg_GetPrintStr, AddressOf GetPrintStr
        frm.Owner = Me
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' The same index works in _dv and BindingSource1 because the BindingSource is bound to _dv.
    ''' The row is recomputed and then saved.
    ''' </summary>
    Private Sub AlterQty(ByVal qty As Integer)
        Dim dr As DataRowView = _dv.Item(BindingSource1.Position)
        dr("d_qty") = qty
        dr.EndEdit()
        ReloadPriceJf()
        dr = Nothing
        T_Save()
    End Sub
    Private Sub AlterPrice(ByVal price As Double)
        Dim dr As DataRowView = _dv.Item(BindingSource1.Position)
        dr("d_price") = price
        dr.EndEdit()
        ReloadPriceJf()
        dr = Nothing
        T_Save()
    End Sub
    Private Sub AlterDiscount(ByVal discount As Double)
        Dim dr As DataRowView = _dv.Item(BindingSource1.Position)
        dr("d_discount") = discount
        dr.EndEdit()
        ReloadPriceJf()
        dr = Nothing
        T_Save()
    End Sub
    ''' <summary>
    ''' Only the header carries the promoter, so the save updates the header alone.
    ''' </summary>
    Private Sub AlterCx(ByVal jbrid As Guid, ByVal jbr As String)
        _jbrid = jbrid
        P_jbr = jbr
        T_Save()
    End Sub
    ''' <summary>
    ''' Empty input removes the member and reprices every row at the standard price. Otherwise it
    ''' looks for an exact member number, then a phone substring, and loads a member only when
    ''' exactly one row matches.
    ''' </summary>
    Private Sub AlterMem(ByVal no As String)
        Dim dr As DataRowView
        Dim dv As DataView
        If no = "" Then
            P_memNo = ""
            P_memName = ""
            P_memJf = 0
            _memberid = Guid.Empty
            _memberprice = ""
            P_memDiscount = 1
            _memberisjf = False
            ReloadMemPriceJf()
        Else
            Dim strw As String
            strw = "d_no = @no"
            sqlstr = "select d_id,d_no from V_Main_Vip_All where "
            dv = MyDB.GetDataset(sqlstr & strw, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no)}).Tables(0).DefaultView

            ' An empty branch means one exact number match is accepted as it stands.
            If (dv.Count = 1) Then
            Else
                strw = "d_tel like @tel"
                dv = MyDB.GetDataset(sqlstr & strw, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@tel", "%" & no & "%")}).Tables(0).DefaultView
                ' Zero or several phone matches open the browser and return without saving; a
                ' selection there saves through LoadMember.
                If dv.Count <> 1 Then
                    OpenMember(no)
                    Exit Sub

                End If
            End If
            ' The member number found is passed on to LoadMember, which checks validity and
            ' applies prices.
            dr = dv.Item(0)
            LoadMember(dr("d_no"))
            dv = Nothing
        End If
        T_Save()
    End Sub
    ''' <summary>
    ''' Loads a held order for editing. ReloadPriceJf then recomputes the selected last row and
    ''' refreshes the totals labels.
    ''' </summary>
    Private Sub GetOrder(ByVal no As String)
        P_action = 1
        P_no = no
        BindData()
        ReloadPriceJf()
    End Sub
    ''' <summary>
    ''' Loads an order in mode 2; editing handlers then refuse and T_Save exits at once.
    ''' </summary>
    Private Sub GetPayOrder(ByVal no As String)
        P_action = 2
        P_no = no
        BindData()
        ReloadPriceJf()
    End Sub
    ''' <summary>
    ''' Acts only on a held order with rows. The detail and the header are deleted in one
    ''' transaction, and then a new order is started.
    ''' </summary>
    Private Sub DeleteOrder()
        Dim cmd As SQLiteCommand
        Dim trans As SQLiteTransaction = Nothing
        If BindingSource1.Count > 0 Then
            If _action = 1 Then
                If MessageBox.Show("确定要作废该单？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    cmd = New SQLiteCommand
                    Try
                        ' Both deletes run from one command text, with @no bound once for both.
                        sqlstr = "delete from Sale_docu_temp where d_no=@no and d_posid=" & P_sysconfig.P_posid.ToString & ";" _
                                & vbCrLf & "delete from sale_main_temp where p_no=@no and p_posid=" & P_sysconfig.P_posid.ToString & ";"
                        cmd.Parameters.Add(New SQLiteParameter("@no", P_no))
                        If MyDB.P_conn.State <> ConnectionState.Open Then
                            MyDB.P_conn.Open()
                        End If
                        cmd.Connection = MyDB.P_conn
                        trans = MyDB.P_conn.BeginTransaction
                        cmd.Transaction = trans
                        cmd.CommandText = sqlstr
                        cmd.ExecuteNonQuery()
                        trans.Commit()
                        P_action = 0
                        BindData()
                    Catch ex As Exception
                        If trans IsNot Nothing Then
                            trans.Rollback()
                        End If
                        ShowMsg("作废单失败：" & ex.Message)
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Every edit is already saved in the temp tables, so holding an order only means starting a
    ''' new one. F3 retrieves the held order later.
    ''' </summary>
    Private Sub PostOrder()
        Try
            If BindingSource1.Count > 0 Then
                _action = 0
                BindData()
            End If
        Catch ex As Exception
            ShowMsg("挂单失败：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Called by the account dialog when payment completes; the screen moves straight to a new
    ''' order.
    ''' </summary>
    Private Sub Account_Complete()
        _action = 0
        BindData()
    End Sub
    Private Sub GetPrintStr(ByVal str As String)
        _printstr = str
    End Sub

    ''' <summary>
    ''' Appends one unit of the product as a new line, prices it, computes points and stock, then
    ''' saves.
    ''' </summary>
    Private Sub AddDocu(ByVal no As String)
        If (_action = 2) Then
            MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim i As Integer
        Try
            ' The next line number is one above the highest. An empty order gives max = DBNull, so
            ' the first line is 1.
            If IsDBNull(_dv.Table.Compute("max(d_item)", "")) Then
                i = 0
            Else
                i = _dv.Table.Compute("max(d_item)", "")
            End If
            ' If no product has this code, indexing (0) throws, and the catch reports it.
            Dim dr As DataRow = _dvpro.Table.Select("d_no='" & no & "'")(0)
            Dim did As Guid = Guid.NewGuid
            Dim drv As DataRowView
            drv = _dv.AddNew
            drv("d_id") = did
            drv("d_posid") = P_sysconfig.P_posid
            drv("d_no") = P_no
            drv("d_date") = P_nowtime
            drv("d_item") = i + 1
            drv("d_store") = P_SaleParam.P_storeid
            drv("d_pro") = dr("d_id")
            drv("d_prono") = dr("d_no")
            drv("d_proname") = dr("d_name")
            drv("d_barcode") = dr("d_barcode")
            drv("d_spec") = dr("d_spec")
            drv("d_brandname") = dr("d_brandname")
            drv("d_classname") = dr("d_classname")
            drv("d_qty") = 1
            drv("d_unit") = dr("d_unit")
            drv("d_fzunit") = dr("d_fzunit")
            drv("d_fzrate") = dr("d_fzrate")
            ' The discount is 1 unless a member is shown, because P_memDiscount returns 1
            ' otherwise.
            drv("d_discount") = P_memDiscount
            drv("d_sprice") = dr(P_sysconfig.P_saleprice)
            ' With a member, the price comes from that member's price column. For example, member
            ' price 9 and discount 0.9 give d_je 8.1, and a sale price of 10 gives d_discountje
            ' 1.9.
            If (_memberid <> Guid.Empty) Then
                drv("d_price") = dr(_memberprice)
                drv("d_je") = dr(_memberprice) * P_memDiscount
            Else
                drv("d_price") = dr(P_sysconfig.P_saleprice)
                drv("d_je") = dr(P_sysconfig.P_saleprice) * P_memDiscount
            End If
            drv("d_discountje") = drv("d_sprice") - drv("d_je")
            drv("d_cx") = 0
            ' A product without a class earns no points. GetJf also returns 0 unless the member
            ' earns points.
            If Not IsDBNull(dr("d_class")) Then
                drv("d_jf") = GetJf(dr("d_class"), drv("d_je"), drv("d_cx"))
            Else
                drv("d_jf") = 0
            End If
            drv("d_kc") = GetStoreNum(dr("d_id"))
            drv("d_input") = P_userinfo.Id
            drv.EndEdit()
            ' Shows the new line's price on the external display.
            P_PortGxE.SetPrice(drv("d_price"))

            drv = Nothing
            Lb_sum.Text = P_sum
            Lb_discountje.Text = P_discountsum
            Lb_jf.Text = P_jf
            BindingSource1.Position = BindingSource1.Count - 1
            T_Save()
        Catch ex As Exception
            ShowMsg("销售明细出错：" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Recomputes only the selected row from its quantity, price and discount. Points are computed
    ''' only while a member is shown.
    ''' </summary>
    Private Sub ReloadPriceJf()
        Try
            Dim dr As DataRowView = _dv.Item(BindingSource1.Position)
            Dim dr2 As DataRow = _dvpro.Table.Select("d_no='" & dr("d_prono") & "'")(0)
            ' For example, qty 3 × price 9 × discount 0.9 gives 24.3. The 0.000001 nudge is added
            ' before rounding to P_xs decimals.
            dr("d_je") = Math.Round(dr("d_qty") * dr("d_price") * dr("d_discount") + 0.000001, P_SaleParam.P_xs)
            ' Difference between the standard price and the charged amount. With sprice 10 in the
            ' same example it is 30 − 24.3 = 5.7.
            dr("d_discountje") = Math.Round(dr("d_qty") * dr("d_sprice") - dr("d_qty") * dr("d_price") * dr("d_discount") + 0.000001, P_SaleParam.P_xs)
            Dim jf As Integer
            If (P_memNo <> "" And Not IsDBNull(dr2("d_class"))) Then
                jf = GetJf(dr2("d_class"), dr("d_je"), dr("d_cx"))
                dr("d_jf") = jf
            Else
                dr("d_jf") = 0
            End If
            dr("d_edit") = P_userinfo.Id
            dr("d_edittime") = P_nowtime
            dr.EndEdit()
            dr = Nothing
            Lb_sum.Text = P_sum
            Lb_discountje.Text = P_discountsum
            Lb_jf.Text = P_jf
        Catch ex As Exception
            ShowMsg("重新加载金额时出错：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the stock balance for the product in the sale store. It returns 0 when there is no
    ''' stock row, when d_qm is NULL, or on error.
    ''' </summary>
    Private Function GetStoreNum(ByVal pro As Guid) As Integer
        Dim rdr As SQLiteDataReader
        Dim i As Integer
        Try
            sqlstr = "select d_qm from Store_main where d_no='" & pro.ToString & "' and d_store='" & P_SaleParam.P_storeid.ToString & "'"
            rdr = MyDB.ExecReader(sqlstr)
            If rdr.Read Then
                If IsDBNull(rdr("d_qm")) Then
                    i = 0
                Else
                    i = rdr("d_qm")
                End If
            End If
            rdr.Close()
            Return i
        Catch ex As Exception
            ShowMsg("加载库存出错：" & ex.Message)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Reprices every row for the current member state, unlike ReloadPriceJf, which handles only
    ''' the selected row.
    ''' </summary>
    Private Sub ReloadMemPriceJf()
        Try
            If P_memNo <> "" Then
                For i As Integer = 0 To _dv.Count - 1
                    Dim dr As DataRowView = _dv.Item(i)
                    Dim dr2 As DataRow = _dvpro.Table.Select("d_no='" & dr("d_prono") & "'")(0)
                    ' Uses _memberdiscount directly, which equals P_memDiscount here because a
                    ' member number is shown.
                    dr("d_price") = dr2(_memberprice)
                    dr("d_discount") = _memberdiscount
                    dr("d_je") = Math.Round(dr("d_qty") * dr("d_price") * dr("d_discount") + 0.000001, P_SaleParam.P_xs)
                    dr("d_discountje") = Math.Round(dr("d_sprice") * dr("d_qty") - dr("d_je"), P_SaleParam.P_xs)
                    If Not IsDBNull(dr2("d_class")) Then
                        dr("d_jf") = GetJf(dr2("d_class"), dr("d_je"), dr("d_cx"))
                    Else
                        dr("d_jf") = 0
                    End If
                    dr("d_edit") = P_userinfo.Id
                    dr("d_edittime") = P_nowtime
                    dr.EndEdit()
                    dr = Nothing
                Next
            Else
                For i As Integer = 0 To _dv.Count - 1
                    Dim dr As DataRowView = _dv.Item(i)
                    Dim dr2 As DataRow = _dvpro.Table.Select("d_no='" & dr("d_prono") & "'")(0)
                    dr("d_price") = dr2(P_sysconfig.P_saleprice)
                    dr("d_discount") = 1
                    ' Without a member the row gets the standard price and discount 1, and its
                    ' points are cleared to 0. This branch rounds without the 0.000001 nudge.
                    dr("d_je") = Math.Round(dr("d_qty") * dr("d_price") * dr("d_discount"), P_SaleParam.P_xs)
                    dr("d_discountje") = Math.Round(dr("d_sprice") * dr("d_qty") - dr("d_je"), P_SaleParam.P_xs)
                    dr("d_jf") = 0
                    dr("d_edit") = P_userinfo.Id
                    dr("d_edittime") = P_nowtime
                    dr.EndEdit()
                    dr = Nothing
                Next
            End If
            Lb_sum.Text = P_sum
            Lb_discountje.Text = P_discountsum
            Lb_jf.Text = P_jf
        Catch ex As Exception
            ShowMsg("重新加载明细价格时出错：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Checks the member: exactly one row, inside its validity dates, and enabled. It copies price
    ''' column, discount, points flag and balance, then reprices all rows and saves. Any failed
    ''' check leaves the current member state unchanged.
    ''' </summary>
    Private Sub LoadMember(ByVal no As Integer)
        Dim dr As DataRowView
        Dim dv As DataView
        Try
            Dim strw As String
            strw = "d_no = " & no
            sqlstr = "select d_id,d_name,d_jf,d_price,d_discount,d_isjf,d_startdate,d_enddate,d_enable from V_Main_Vip_All where "
            dv = MyDB.GetDataset(sqlstr & strw).Tables(0).DefaultView

            If (dv.Count = 1) Then
            Else
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]不存在")
                Exit Sub
            End If
            dr = dv.Item(0)
            ' The dates are compared against formatted strings, so the order holds only when
            ' P_DateFormat sorts like the dates do.
            If dr("d_startdate") > Format(Now, P_DateFormat) Or dr("d_enddate") < Format(Now, P_DateFormat) Then
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]不在有效期内")
                Exit Sub
            End If
            If dr("d_enable") <> True Then
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]已失效")
                Exit Sub
            End If
            ' The label keeps the number in P_memNoFormat form, and BindData later converts it
            ' back to Integer.
            P_memNo = Format(no, P_memNoFormat)
            With dr
                If IsDBNull(.Item("d_id")) Then
                    _memberid = Guid.Empty
                Else
                    _memberid = .Item("d_id")
                End If
                If IsDBNull(.Item("d_name")) Then
                    P_memName = ""
                Else
                    P_memName = .Item("d_name")
                End If
                If IsDBNull(.Item("d_jf")) Then
                    P_memJf = 0
                Else
                    P_memJf = .Item("d_jf")
                End If
                ' The member row's d_price names a catalog price column and is used as a column
                ' name in AddDocu and ReloadMemPriceJf.
                If IsDBNull(.Item("d_price")) Then
                    _memberprice = "d_memberprice"
                Else
                    _memberprice = .Item("d_price")
                End If

                If IsDBNull(.Item("d_discount")) Then
                    P_memDiscount = 1
                Else
                    P_memDiscount = .Item("d_discount")
                End If
                If IsDBNull(.Item("d_isjf")) Then
                    _memberisjf = False
                Else
                    _memberisjf = .Item("d_isjf")
                End If
            End With
            ReloadMemPriceJf()
            T_Save()
        Catch ex As Exception
            ShowMsg("加载会员出错：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 for a product with no class or a member without points, then applies the first
    ''' enabled rule for the class.
    ''' </summary>
    Private Function GetJf(ByVal proclass As Guid, ByVal je As Double, Optional ByVal iscx As Boolean = False) As Integer
        If proclass = Guid.Empty Then
            Return 0
        Else
            If _memberisjf = False Then '如果不是积分会员
                Return 0
            End If
        End If

        sqlstr = "select d_je,d_jf,d_alway from main_jf_rule where d_no='" & proclass.ToString & "' and d_enable=1"
        Dim rdr As SQLiteDataReader = Nothing
        Try
            Dim je1 As Double
            Dim jf1 As Integer
            Dim jf As Integer
            rdr = MyDB.ExecReader(sqlstr)
            If rdr.Read Then
                If IsDBNull(rdr("d_je")) Then
                    je1 = 0
                Else
                    je1 = rdr("d_je")
                End If
                If IsDBNull(rdr("d_jf")) Then
                    jf1 = 0
                Else
                    jf1 = rdr("d_jf")
                End If
                ' A rule needs a nonzero amount step and a nonzero points value; otherwise the
                ' line earns nothing.
                If je1 <> 0 And jf1 <> 0 Then
                    ' Promotional lines (iscx True) earn nothing unless the rule's d_alway is set;
                    ' the d_cx values 0 and 1 become False and True.
                    If rdr("d_alway") = False And iscx Then
                        ShowMsg("该商品特价不积分！")
                        jf = 0
                    Else
                        ' Whole amount steps times points per step, with je1 reused to hold the
                        ' step count. For example, je 57.5 with a step of 10 gives 5 steps, and 2
                        ' points per step gives 10.
                        je1 = Math.Floor(je / je1)
                        jf = je1 * jf1
                    End If
                Else
                    jf = 0
                End If
            Else
                jf = 0
            End If

            rdr.Close()
            Return jf
        Catch ex As Exception
            ShowMsg("获取积分出错：" & ex.Message)
            If rdr IsNot Nothing Then
                rdr.Close()
            End If
            Return 0
        End Try
    End Function
End Class
