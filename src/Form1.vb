' Runs a point-of-sale document screen. Product lines live in the DataView _dv and are priced from
' the product list in _dvpro, adjusted by an optional member's price column and discount. The
' P_sum, P_qty, P_jf and P_discountsum properties total them. The field _action selects the mode:
' 0 starts an empty new document, 1 reopens a held document from the temp tables, and 2 shows a
' paid document from the final tables and refuses new lines and saves. BindData loads the header
' and lines for the current mode. AddDocu, AlterQty, AlterPrice, AlterDiscount, AlterCx and
' LoadMember all end in T_Save, which writes the header and changed lines to the temp tables in
' one transaction and then switches mode 0 to 1. LoadPro must fill _dvpro before any line is added
' or repriced, because those lookups index into its table.
Imports System.Data.SQLite
''' <summary>
''' The T_Save override below calls the base T_Save first, and BindHeader replaces the base version.
''' </summary>
Public Class Form1
    Inherits sale_main

#Region "Variables"

    Private _isopen As Boolean = True
    ''' <summary>
    ''' _dv holds the document lines bound to BindingSource1 and is replaced on each BindData;
    ''' _dvpro holds the product list from LoadPro and is searched by d_no whenever a line is
    ''' priced.
    ''' </summary>
    Private _dv, _dvpro As DataView
    ''' <summary>
    ''' Mode of the document: 0 new, 1 held in Sale_main_temp/Sale_docu_temp, 2 paid; BindData shows
    ''' an error for any other value and loads nothing.
    ''' </summary>
    Private _action As Short
    ''' <summary>
    ''' Scratch SQL text reused by most methods, so it is only valid right after it is assigned;
    ''' nested calls such as LoadMember or GetJf overwrite it.
    ''' </summary>
    Private sqlstr As String
    ''' <summary>
    ''' Guid.Empty means none is chosen, and T_Save writes DBNull in that case.
    ''' </summary>
    Private _jbrid As Guid
    ''' <summary>
    ''' Holds {number, name} in that order, as filled by BindData; it is Nothing once cleared
    ''' through P_jbr.
    ''' </summary>
    Private _jbr() As String
    ''' <summary>
    ''' Guid.Empty means no member, stored as DBNull by T_Save.
    ''' </summary>
    Private _memberid As Guid
    ''' <summary>
    ''' Name of the product column that supplies the member price, not a price; ReloadMemPriceJf
    ''' indexes product rows with it.
    ''' </summary>
    Private _memberprice As String
    ''' <summary>
    ''' Multiplier applied to line prices; 1 means no discount.
    ''' </summary>
    Private _memberdiscount As Double
    ''' <summary>
    ''' Gate for GetJf: while False, every line gets 0 in d_jf.
    ''' </summary>
    Private _memberisjf As Boolean

#End Region

#Region "Default"
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Property"
    ''' <summary>
    ''' Setting it does not reload anything; callers set it and then call BindData, and T_Save moves
    ''' it from 0 to 1 after the first successful insert.
    ''' </summary>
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
    ''' The getter parses the label with CInt, so the label must hold an integer; IniDefault and
    ''' AlterMem keep it numeric.
    ''' </summary>
    Private Property P_memJf() As Integer
        Get
            Return CInt(Lb_nowjf.Text)
        End Get
        Set(ByVal value As Integer)
            Lb_nowjf.Text = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' Returns 1 whenever no member number is shown, whatever the stored field holds, so AddDocu
    ''' prices documents without a member at the full rate.
    ''' </summary>
    Private Property P_memDiscount() As Double
        Get
            If P_memNo <> "" Then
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
    ''' Sums d_jf over the whole table; Compute gives DBNull when there are no rows, which is
    ''' returned as 0 so CInt never sees it.
    ''' </summary>
    Private ReadOnly Property P_jf() As Integer
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_jf)", "")) Then
                Return 0
            End If
            Return CInt(_dv.Table.Compute("sum(d_jf)", ""))
        End Get
    End Property

    ''' <summary>
    ''' The setter needs an array with at least one element, and two when the first is non-empty. An
    ''' empty first element clears the field and the label; otherwise the label shows element 1 and
    ''' then element 0 in brackets, e.g. {"07","X"} shows "X(07)".
    ''' </summary>
    Private Property P_jbr() As String()
        Get
            Return _jbr
        End Get
        Set(ByVal value As String())
            If value(0) = "" Then
                _jbr = Nothing
                Lb_cx.Text = ""
            Else
                _jbr = value
                Lb_cx.Text = _jbr(1) & "(" & _jbr(0) & ")"
            End If
        End Set
    End Property

    Private ReadOnly Property P_qty() As Integer
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_qty)", "")) Then
                Return 0
            End If
            Return CInt(_dv.Table.Compute("sum(d_qty)", ""))
        End Get
    End Property

    ''' <summary>
    ''' This is the amount after discounts (sum of d_je), while P_discountsum below is the sum of
    ''' d_discountje, the amount taken off.
    ''' </summary>
    Private ReadOnly Property P_sum() As Double
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_je)", "")) Then
                Return 0
            End If
            Return CDbl(_dv.Table.Compute("sum(d_je)", ""))
        End Get
    End Property

    Private ReadOnly Property P_discountsum() As Double
        Get
            If IsDBNull(_dv.Table.Compute("sum(d_discountje)", "")) Then
                Return 0
            End If
            Return CDbl(_dv.Table.Compute("sum(d_discountje)", ""))
        End Get
    End Property

    ''' <summary>
    ''' Parses and writes the Lb_ysye text; BindData fills it with the total minus payments for paid
    ''' documents and with 0 otherwise.
    ''' </summary>
    Private Property P_ysye() As Double
        Get
            Return CDbl(Lb_ysye.Text)
        End Get
        Set(ByVal value As Double)
            Lb_ysye.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Trims surrounding spaces from the input box text.
    ''' </summary>
    Private Property P_input() As String
        Get
            Return Trim(Txt.Text)
        End Get
        Set(ByVal value As String)
            Txt.Text = value
        End Set
    End Property

#End Region

#Region "SubSub"
    ''' <summary>
    ''' Clears member, handler and label state before each load so values from the previous document
    ''' do not carry over; it writes the labels directly rather than through P_jbr, so no array is
    ''' needed.
    ''' </summary>
    Private Sub IniDefault()
        Tl_user.Text = P_userinfo.UsrName & "(" & P_userinfo.UsrNo & ")" '获取操作员
        Lb_memNo.Text = ""
        Lb_memName.Text = ""
        Lb_nowjf.Text = "0"
        Lb_jf.Text = "0"
        Lb_cx.Text = ""
        Lb_qx.Visible = False
        _memberid = Guid.Empty
        _memberdiscount = 1
        _memberisjf = False
        _memberprice = ""
        _jbrid = Guid.Empty
        _jbr = Nothing
    End Sub

    ''' <summary>
    ''' Disables the line-editing tool buttons when isPost is True and enables them when it is
    ''' False.
    ''' </summary>
    Private Sub SetPostEnable(ByVal isPost As Boolean)
        Tdel2.Enabled = Not isPost
        Tqty.Enabled = Not isPost
        Tprice.Enabled = Not isPost
        Tdiscount.Enabled = Not isPost
        ToolStripButton7.Enabled = Not isPost
    End Sub

    ''' <summary>
    ''' Loads the document named by P_no for the current _action in three separately guarded stages:
    ''' header, lines, then payments. A failure in either of the first two stages shows a message
    ''' and stops the load.
    ''' </summary>
    Private Sub BindData()
        Dim tmpsqlstr, wherestr As String
        Dim dr As SQLiteDataReader
        Dim sc As SQLiteCommand
        Dim tmpgetjf As Double
        '值初始化
        IniDefault()
        Try
            '获取编号
            If _action = 0 Then '新增时
                P_no = P_func.GetNo
                '处理挂单信息，获取未挂单的单据
                wherestr = "1<>1"
                ' The condition 1<>1 matches no rows, so the query returns an empty result that
                ' still carries the view's columns; the line query uses the same trick to build an
                ' empty but correctly shaped _dv.
                sqlstr = "select * from V_Sale_Out_Main_Temp where " & wherestr
                P_no = P_func.GetNo '获取单号
                P_banci = P_sysconfig.P_banci '获取班次
                '获取明细
                tmpsqlstr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu_Temp a " & _
                            vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & _
                            P_SaleParam.P_storeid.ToString & "')" & _
                            vbCrLf & "where 1<>1"

            ElseIf _action = 1 Then '挂单时
                '获取主表
                wherestr = "p_no=@no and p_posid=" & P_sysconfig.P_posid
                ' Held documents are read from the temp views, filtered by number and by this
                ' station's P_posid.
                sqlstr = "select * from V_Sale_Out_Main_Temp where " & wherestr
                P_banci = P_sysconfig.P_banci  '获取班次
                '获取明细
                tmpsqlstr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu_Temp a " & _
                            vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & P_SaleParam.P_storeid.ToString & _
                            "')" & vbCrLf & _
                            "where a.d_no=@no order by a.d_item"

            ElseIf _action = 2 Then '完结时，已付款
                '获取主表
                wherestr = "p_no=@no and p_posid=" & P_sysconfig.P_posid
                ' Paid documents come from the final views instead of the temp ones; no shift
                ' value is set in this mode.
                sqlstr = "select * from V_Sale_Out_Main where " & wherestr
                '获取明细
                tmpsqlstr = "select a.*," & P_sysconfig.P_saleprice & " as d_sprice,b.d_qm as d_kc from V_Sale_Out_Docu a " & _
                            vbCrLf & "left join Store_main b on(b.d_no=a.d_pro and b.d_store=a.d_store and b.d_store='" & P_SaleParam.P_storeid.ToString & _
                            "')" & vbCrLf & _
                            "where a.d_no=@no order by a.d_item"

            Else
                ShowMsg("状态出错！")
                Return
            End If

            ' Placeholder text with the width of a real amount, shown until the totals are filled
            ' in.
            Lb_sum.Text = "000.00" '定位长度
            Lb_discountje.Text = "000.00" '定位长度
            Lb_jf.Text = "0"
            '加载主表
            If Db.Sqlite3.CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                Db.Sqlite3.CPubSys.MyDB.P_conn(False).Open()
            End If
            sc = New SQLiteCommand(sqlstr, Db.Sqlite3.CPubSys.MyDB.P_conn(False))
            sc.Parameters.AddWithValue("@no", P_no)
            dr = sc.ExecuteReader()
            ' A header row is only found in modes 1 and 2; in mode 0 the empty query leaves the
            ' header fields as IniDefault set them.
            If dr.Read Then '如果当前为挂单时
                '会员
                If IsDBNull(dr.Item("p_memberno")) Then
                    P_memNo = ""
                Else
                    P_memNo = CStr(dr.Item("p_memberno"))
                End If
                '绑定称谓
                If IsDBNull(dr.Item("p_jbrno")) Or IsDBNull(dr.Item("p_jbrname")) Then
                    ' If either value is missing, the handler is cleared through P_jbr's
                    ' empty-first-element rule.
                    P_jbr = New String() {"", ""}
                Else
                    P_jbr = New String() {CStr(dr.Item("p_jbrno")), CStr(dr.Item("p_jbrname"))}
                End If
                If Not IsDBNull(dr.Item("p_jbr")) Then _jbrid = dr.Item("p_jbr")
                P_ysye = 0
            Else
                ' When the number is not found in mode 1 or 2, the form falls back to a new
                ' document by switching to mode 0 and calling BindData again; the inner call
                ' performs its own complete load.
                If _action <> 0 Then
                    dr.Close()
                    ShowMsg("单据不存在！")
                    _action = 0
                    BindData()
                End If
            End If
            dr.Close()
        Catch ex As Exception
            MessageBox.Show("加载主表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End Try

        '加载明细
        Try
            ' @no is bound as a parameter; in mode 0 the query returns no rows but the full
            ' schema, so AddDocu can append rows. The position moves to the last line so that
            ' edits target the newest one.
            _dv = Db.Sqlite3.CPubSys.MyDB.GetDataset(tmpsqlstr, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", P_no)}).Tables(0).DefaultView
            BindingSource1.DataSource = _dv
            BindingSource1.Position = BindingSource1.Count - 1
        Catch ex As Exception
            MessageBox.Show("加载明细列表出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return
        End Try
        ' LoadMember reapplies the member's price column and discount to every loaded line and
        ' then calls T_Save, which returns at once in mode 2.
        If P_memNo <> "" Then
            LoadMember(P_memNo)
        End If

        '加载收款情况
        Try
            If _action = 2 Then '已付款的
                ' ifnull turns "no payments" into 0, so CDbl never receives DBNull.
                sqlstr = "select ifnull(sum(d_sum),0) from sale_pay where d_no=@no and d_posid=" & P_sysconfig.P_posid.ToString
                If Db.Sqlite3.CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                    Db.Sqlite3.CPubSys.MyDB.P_conn(False).Open()
                End If
                sc = New SQLiteCommand(sqlstr, Db.Sqlite3.CPubSys.MyDB.P_conn(False))
                sc.Parameters.AddWithValue("@no", P_no)
                tmpgetjf = CDbl(sc.ExecuteScalar())
                ' Outstanding amount is the total of d_je minus payments; e.g. lines totalling
                ' 120.00 with 100.00 paid leave 20.00.
                P_ysye = P_sum - tmpgetjf
            Else
                P_ysye = 0
            End If
        Catch ex As Exception
            MessageBox.Show("加载付款状况出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole product view into _dvpro. Every price lookup in AddDocu, ReloadMemPriceJf
    ''' and ReloadPriceJf reads this snapshot, so catalog changes are only seen after the next call.
    ''' </summary>
    Private Sub LoadPro() '加载商品
        Try
            sqlstr = "select * from v_main_pro"
            _dvpro = Db.Sqlite3.CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, Nothing).Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show("加载货品资料出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line with quantity 1 for product number no, filled from the product row and the
    ''' current member discount, then refreshes the totals labels and saves at once.
    ''' </summary>
    Private Sub AddDocu(ByVal no As String)
        Dim drp As DataRow
        Dim edit As Guid
        Dim maxitem As Integer
        Dim rowv As DataRowView
        Try
            If _action = 2 Then
                MessageBox.Show("当前为挂账单据，不允许该操作，如要销售，请重新开单！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Return
            End If
            '获取货品资料
            If IsDBNull(_dv.Table.Compute("max(d_item)", "")) Then
                maxitem = 0
            Else
                maxitem = CInt(_dv.Table.Compute("max(d_item)", ""))
            End If
            ' Indexing with (0) throws when no product has that number; the Catch turns that into
            ' a message and no line is added.
            drp = _dvpro.Table.Select("d_no='" & no & "'")(0)
            edit = Guid.NewGuid
            rowv = _dv.AddNew()
            rowv("d_id") = edit
            rowv("d_posid") = P_sysconfig.P_posid
            rowv("d_no") = P_no
            rowv("d_date") = P_nowtime
            rowv("d_item") = maxitem + 1
            rowv("d_store") = P_SaleParam.P_storeid
            rowv("d_pro") = drp("d_id")
            rowv("d_prono") = drp("d_no")
            rowv("d_proname") = drp("d_name")
            rowv("d_barcode") = drp("d_barcode")
            rowv("d_spec") = drp("d_spec")
            rowv("d_brandname") = drp("d_brandname")
            rowv("d_classname") = drp("d_classname")
            rowv("d_qty") = 1
            rowv("d_unit") = drp("d_unit")
            rowv("d_fzunit") = drp("d_fzunit")
            rowv("d_fzrate") = drp("d_fzrate")
            rowv("d_discount") = P_memDiscount
            rowv("d_price") = drp(P_sysconfig.P_saleprice) '获取价格(原价)
            ' Example with price 10.00, member discount 0.9 and P_xs 2: d_je = Round(9.0, 2) =
            ' 9.00 and d_discountje = 10.00 - 9.0 = 1.00. Without a member the discount is 1, so
            ' d_je equals the price and d_discountje is 0.
            rowv("d_je") = Math.Round(drp(P_sysconfig.P_saleprice) * P_memDiscount, P_SaleParam.P_xs)
            rowv("d_discountje") = rowv("d_price") - drp(P_sysconfig.P_saleprice) * P_memDiscount '获取价格时已，优惠了多少金额
            ' d_cx of 0 reaches GetJf as False, so a new line never hits the rule that withholds
            ' d_jf.
            rowv("d_cx") = 0 '不促销
            ' A product without a class gets 0 and GetJf is not called.
            rowv("d_jf") = If(IsDBNull(drp("d_class")), 0, GetJf(drp("d_class"), rowv("d_je"), rowv("d_cx"))) '获取积分
            rowv("d_kc") = GetStoreNum(drp("d_id")) '获取库存
            rowv("d_input") = P_userinfo.Id
            rowv.EndEdit()
            P_PortGxE.SetPrice(CDbl(rowv("d_price"))) '录入了价格
            rowv = Nothing

            ' The numeric totals become label text by implicit conversion.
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
    ''' Returns d_qm for the product in the configured store. It returns 0 when there is no stock
    ''' row, when the value is NULL, or after showing a message on any error; CInt rounds fractional
    ''' quantities to the nearest integer.
    ''' </summary>
    Private Function GetStoreNum(ByVal pro As Guid) As Integer
        Dim num As Integer
        Try
            ' The product id is matched as Guid text against d_no in Store_main.
            sqlstr = "select d_qm from Store_main where d_no='" & pro.ToString & "' and d_store='" & P_SaleParam.P_storeid.ToString & "'"
            Dim dr As SQLiteDataReader = Db.Sqlite3.CPubSys.MyDB.ExecReader(sqlstr, Nothing)
            If dr.Read Then
                If IsDBNull(dr.Item("d_qm")) Then
                    num = 0
                Else
                    num = CInt(dr.Item("d_qm"))
                End If
            End If
            dr.Close()
            Return num
        Catch ex As Exception
            ShowMsg("加载库存出错：" & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Takes the number as an Integer, so a string such as P_memNo is converted on the call. Checks
    ''' run in order: exactly one row, today within the start and end dates, then the enabled flag.
    ''' The first failure shows a message and leaves the current member as it was.
    ''' </summary>
    Private Sub LoadMember(ByVal no As Integer)
        Dim dv As DataView
        Dim drv As DataRowView
        Dim tmpwhere As String
        Try
            '加载日间内，已激活的
            tmpwhere = "d_no = " & no
            sqlstr = "select d_id,d_name,d_jf,d_price,d_discount,d_isjf,d_startdate,d_enddate,d_enable from V_Main_Vip_All where "
            dv = Db.Sqlite3.CPubSys.MyDB.GetDataset(sqlstr & tmpwhere, "", Nothing, Nothing).Tables(0).DefaultView
            ' Both zero matches and duplicate matches are rejected.
            If dv.Count = 1 Then
            Else
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]不存在")
                Return
            End If
            drv = dv.Item(0)
            '判断是否有效
            If drv("d_startdate") > Format(Now, P_DateFormat) Or drv("d_enddate") < Format(Now, P_DateFormat) Then
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]不在有效期内")
                Return
            End If
            '是否已激活
            If drv("d_enable") <> True Then
                ShowMsg("会员号[" & Format(no, P_memNoFormat) & "]已失效")
                Return
            End If

            P_memNo = Format(no, P_memNoFormat)

            With drv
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
                If IsDBNull(.Item("d_price")) Then
                    ' A NULL price setting falls back to the d_memberprice column of the product
                    ' table.
                    _memberprice = "d_memberprice"
                Else
                    _memberprice = .Item("d_price")
                End If
                If IsDBNull(.Item("d_discount")) Then
                    _memberdiscount = 1
                Else
                    _memberdiscount = .Item("d_discount")
                End If
                If IsDBNull(.Item("d_isjf")) Then
                    _memberisjf = False
                Else
                    _memberisjf = .Item("d_isjf")
                End If
            End With
            ' Reprices every line for the new member before saving, so the header and lines are
            ' written together.
            ReloadMemPriceJf() '根据会员重新计算价格及折扣
            T_Save()
        Catch ex As Exception
            ShowMsg("加载会员出错：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reprices every line. With a member, the price comes from the member's price column and the
    ''' discount is the member's. Without one, the price returns to the configured sale price
    ''' column, the discount to 1 and d_jf to 0. Each line is stamped with the editing user and
    ''' time.
    ''' </summary>
    Private Sub ReloadMemPriceJf() '重新加载明细金额、折扣
        Dim drp As DataRow
        Dim drv As DataRowView
        Try
            If P_memNo <> "" Then
                For i As Integer = 0 To _dv.Count - 1
                    drv = _dv.Item(i)
                    drp = _dvpro.Table.Select("d_no='" & drv("d_prono") & "'")(0)
                    drv("d_price") = drp(_memberprice)
                    drv("d_discount") = _memberdiscount
                    ' Example with d_qty 2, price 10.00, discount 0.85 and P_xs 2: d_je =
                    ' Round(17.0, 2) = 17.00 and d_discountje = Round(20.0 - 17.0 + 0.000001, 2) =
                    ' 3.00.
                    drv("d_je") = Math.Round(drv("d_qty") * drv("d_price") * drv("d_discount"), P_SaleParam.P_xs)
                    ' The +0.000001 lifts amounts sitting on a half-way point so that Math.Round's
                    ' default to-even mode does not round them down; e.g. 0.125 is stored as 0.13
                    ' instead of 0.12.
                    drv("d_discountje") = Math.Round(drv("d_qty") * drv("d_price") - drv("d_qty") * drv("d_price") * drv("d_discount") + 0.000001, P_SaleParam.P_xs)
                    If Not IsDBNull(drp("d_class")) Then
                        drv("d_jf") = GetJf(drp("d_class"), drv("d_je"), drv("d_cx"))
                    Else
                        drv("d_jf") = 0
                    End If
                    drv("d_edit") = P_userinfo.Id
                    drv("d_edittime") = P_nowtime
                    drv.EndEdit()
                    drv = Nothing
                Next
            Else
                For i As Integer = 0 To _dv.Count - 1
                    drv = _dv.Item(i)
                    drp = _dvpro.Table.Select("d_no='" & drv("d_prono") & "'")(0)
                    drv("d_price") = drp(P_sysconfig.P_saleprice)
                    drv("d_discount") = 1
                    drv("d_je") = Math.Round(drv("d_qty") * drv("d_price") * drv("d_discount"), P_SaleParam.P_xs)
                    drv("d_discountje") = Math.Round(drv("d_qty") * drv("d_price") - drv("d_qty") * drv("d_price") * drv("d_discount") + 0.000001, P_SaleParam.P_xs)
                    drv("d_jf") = 0
                    drv("d_edit") = P_userinfo.Id
                    drv("d_edittime") = P_nowtime
                    drv.EndEdit()
                    drv = Nothing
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
    ''' Recomputes only the line at BindingSource1.Position after its quantity, price or discount
    ''' changed, then refreshes the totals labels; d_price is not reloaded here, so a manually
    ''' entered price is kept.
    ''' </summary>
    Private Sub ReloadPriceJf()  '根据对单行的修改，重新计算单行及金额、积分
        Dim drp As DataRow
        Dim drv As DataRowView
        Try
            drv = _dv.Item(BindingSource1.Position)
            drp = _dvpro.Table.Select("d_no='" & drv("d_prono") & "'")(0)
            ' The same nudge applies to d_je here; e.g. qty 1, price 0.25 and discount 0.5 give
            ' 0.125, which is stored as 0.13 with P_xs 2.
            drv("d_je") = Math.Round(drv("d_qty") * drv("d_price") * drv("d_discount") + 0.000001, P_SaleParam.P_xs) '小数点精度
            drv("d_discountje") = Math.Round(drv("d_qty") * drv("d_price") - drv("d_qty") * drv("d_price") * drv("d_discount") + 0.000001, P_SaleParam.P_xs) '小数点精度
            ' A line keeps d_jf only when a member is loaded and the product has a class;
            ' otherwise it is set to 0.
            If P_memNo <> "" And Not IsDBNull(drp("d_class")) Then
                drv("d_jf") = GetJf(drp("d_class"), drv("d_je"), drv("d_cx"))
            Else
                drv("d_jf") = 0
            End If
            drv("d_edit") = P_userinfo.Id
            drv("d_edittime") = P_nowtime
            drv.EndEdit()
            drv = Nothing
            Lb_sum.Text = P_sum
            Lb_discountje.Text = P_discountsum
            Lb_jf.Text = P_jf
        Catch ex As Exception
            ShowMsg("重新加载金额时出错：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Floor(je / rule d_je) × rule d_jf from the first enabled rule row for the class.
    ''' Example: je 57.50 with d_je 10 and d_jf 2 gives Floor(5.75) = 5, so 10. It returns 0 for an
    ''' empty class, a member without _memberisjf, no rule, or a rule whose d_je or d_jf is 0 or
    ''' NULL.
    ''' </summary>
    Private Function GetJf(ByVal proclass As Guid, ByVal je As Double, Optional ByVal iscx As Boolean = False) As Integer
        Dim dr As SQLiteDataReader
        Dim jf As Integer
        Dim num1 As Double
        Dim num2 As Integer
        Try
            '是否有会员，产品分类是否有，积分方案是不是有效，等等判断
            If proclass = Guid.Empty Then '如果为空
                Return 0
            End If
            If Not _memberisjf Then
                Return 0
            End If
            sqlstr = "select d_je,d_jf,d_alway from main_jf_rule where d_no='" & proclass.ToString & "' and d_enable=1"
            dr = Db.Sqlite3.CPubSys.MyDB.ExecReader(sqlstr, Nothing)
            If dr.Read Then
                If IsDBNull(dr.Item("d_je")) Then
                    num1 = 0
                Else
                    num1 = CDbl(dr.Item("d_je"))
                End If
                If IsDBNull(dr.Item("d_jf")) Then
                    num2 = 0
                Else
                    num2 = CInt(dr.Item("d_jf"))
                End If
                '如果金额和积分都有，且iscx有值时
                If num1 <> 0 And num2 <> 0 Then
                    ' When the rule's d_alway is False and iscx is set, d_jf is withheld and a
                    ' message is shown.
                    If dr.Item("d_alway") = False And iscx Then
                        ShowMsg("该商品特价不积分！")
                        jf = 0
                    Else
                        num1 = Math.Floor(je / num1)  '取整
                        jf = CInt(num1 * num2)
                    End If
                Else
                    jf = 0
                End If
            Else
                jf = 0
            End If
            dr.Close()
            Return jf
        Catch ex As Exception
            ShowMsg("获取积分出错：" & ex.Message)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Checks in order that today lies within the configured period (dates compared as text in
    ''' P_DateFormat), then that a default store, a sale price column and a cash account are
    ''' configured. It stops at the first failure with a message box.
    ''' </summary>
    Private Function IsInited() As Boolean
        Dim tmpNow, tmpt1, tmpt2 As String
        tmpNow = Format(P_nowtime, P_DateFormat)
        tmpt1 = Format(P_sysconfig.P_jxcstart, P_DateFormat)
        tmpt2 = Format(P_sysconfig.P_jxcend, P_DateFormat)
        If tmpNow < tmpt1 Or tmpNow > tmpt2 Then
            MessageBox.Show("当前日期不再进销存期间内，不允许销售！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        If P_SaleParam.P_storeid = Guid.Empty Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好默认销售仓库！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        If P_sysconfig.P_saleprice = "" Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好默认销售价！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        If P_sysconfig.P_xjaccount = Guid.Empty Then
            MessageBox.Show("请先在【系统】－【系统设置】中设置好现金账户！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Puts the text in the status label and starts Timer1.
    ''' </summary>
    Private Sub ShowMsg(ByVal str)
        Lb_msg.Text = str
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Only acts on held documents (mode 1) with at least one line, and only after a Yes
    ''' confirmation.
    ''' </summary>
    Private Sub DeleteOrder()
        '移除当前挂单
        Dim sc As New SQLiteCommand
        Dim tran As SQLiteTransaction
        If BindingSource1.Count > 0 Then '有记录
            If _action = 1 Then
                If MessageBox.Show("确定要作废该单？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Else
                    Return
                End If
                Try
                    ' Both statements run in one command inside one transaction, so this station's
                    ' lines and header are removed together or not at all; @no is bound once and
                    ' used by both.
                    sqlstr = "delete from Sale_docu_temp where d_no=@no and d_posid=" & P_sysconfig.P_posid.ToString & ";" & _
                                    vbCrLf & "delete from sale_main_temp where p_no=@no and p_posid=" & P_sysconfig.P_posid.ToString
                    sc.Parameters.AddWithValue("@no", P_no)
                    If Db.Sqlite3.CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                        Db.Sqlite3.CPubSys.MyDB.P_conn(False).Open()
                    End If
                    sc.Connection = Db.Sqlite3.CPubSys.MyDB.P_conn(False)
                    tran = Db.Sqlite3.CPubSys.MyDB.P_conn(False).BeginTransaction
                    sc.Transaction = tran
                    sc.CommandText = sqlstr
                    sc.ExecuteNonQuery()
                    tran.Commit()
                    ' After the delete, the form starts a fresh document.
                    P_action = 0
                    BindData()
                Catch ex As Exception
                    If Not tran Is Nothing Then tran.Rollback()
                    ShowMsg("作废单失败：" & ex.Message)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaves the current document as T_Save last wrote it and starts a new one; nothing is written
    ''' here.
    ''' </summary>
    Private Sub PostOrder()
        Try
            If BindingSource1.Count > 0 Then '有记录
                _action = 0
                BindData()
            End If
        Catch ex As Exception
            ShowMsg("挂单失败：" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Callback for the account window's Evg_Return; once payment finishes, the form moves on to a
    ''' new document.
    ''' </summary>
    Private Sub Account_Complete()
        _action = 0
        BindData()
    End Sub

    ''' <summary>
    ''' Opens a modal product picker over the same _dvpro; each number it returns through Evg_return
    ''' goes to AddDocu, so every pick adds and saves a line.
    ''' </summary>
    Private Sub OpenPro(ByVal no As String, ByVal barcode As String)
        Dim frm As New saleop_pro(_dvpro)
        AddHandler frm.Evg_return, AddressOf AddDocu
        frm.Owner = Me
        frm.P_no = no
        frm.P_barcode = barcode
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The member dialog reports its choice through Evg_ReturnNo to LoadMember, which runs the same
    ''' validity checks as a direct lookup.
    ''' </summary>
    Private Sub OpenMember(ByVal no As String)
        Dim frm As New Main_vip
        AddHandler frm.Evg_ReturnNo, AddressOf LoadMember
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.P_isPos = True
        frm.P_tel = no
        frm.Owner = Me
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Does nothing while the document has no lines.
    ''' </summary>
    Private Sub OpenAccount()
        If BindingSource1.Count > 0 Then
            Dim frm As New saleop_account(P_no)
            AddHandler frm.Evg_Return, AddressOf Account_Complete
            frm.Owner = Me
            frm.ShowDialog()
        End If
    End Sub

    '修改数量
    Private Sub AlterQty(ByVal qty As Integer)
        ' Edits apply to the line at BindingSource1.Position. The value is committed with EndEdit
        ' before ReloadPriceJf reads it back, and then T_Save writes it; AlterPrice and
        ' AlterDiscount follow the same sequence.
        Dim drv As DataRowView = _dv.Item(BindingSource1.Position)
        drv("d_qty") = qty
        drv.EndEdit()
        ReloadPriceJf()
        drv = Nothing
        T_Save()
    End Sub

    '修改价格
    Private Sub AlterPrice(ByVal price As Double)
        Dim drv As DataRowView = _dv.Item(BindingSource1.Position)
        drv("d_price") = price
        drv.EndEdit()
        ReloadPriceJf()
        drv = Nothing
        T_Save()
    End Sub

    '修改折扣
    Private Sub AlterDiscount(ByVal discount As Double)
        Dim drv As DataRowView = _dv.Item(BindingSource1.Position)
        drv("d_discount") = discount
        drv.EndEdit()
        ReloadPriceJf()
        drv = Nothing
        T_Save()
    End Sub

    '修改称谓
    Private Sub AlterCx(ByVal jbrid As Guid, ByVal jbr() As String)
        _jbrid = jbrid
        P_jbr = jbr
        T_Save()
    End Sub

    '修改会员
    Private Sub AlterMem(ByVal no As String)
        Dim dv As DataView
        Dim drv As DataRowView
        Dim tmpwhere As String
        ' An empty entry removes the member and reprices every line at the standard price, without
        ' saving here.
        If no = "" Then
            P_memNo = ""
            P_memName = ""
            P_memJf = 0
            _memberprice = ""
            _memberdiscount = 1
            _memberisjf = False
            _memberid = Guid.Empty
            ReloadMemPriceJf()
        Else
            '是否存在，是否有效等判断
            tmpwhere = "d_no = @no"
            ' Looks up an exact member number first. If that does not give exactly one row, it
            ' searches for a phone number containing the entry anywhere, e.g. 1234 matches both
            ' 1234... and ...51234. If that also finds zero or several members, the search dialog
            ' opens prefilled with the entry.
            sqlstr = "select d_id,d_no from V_Main_Vip_All where "
            dv = Db.Sqlite3.CPubSys.MyDB.GetDataset(sqlstr & tmpwhere, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", no)}).Tables(0).DefaultView
            If dv.Count = 1 Then

            Else
                tmpwhere = "d_tel like @tel"
                dv = Db.Sqlite3.CPubSys.MyDB.GetDataset(sqlstr & tmpwhere, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@tel", "%" & no & "%")}).Tables(0).DefaultView
                If dv.Count <> 1 Then '如不存在
                    OpenMember(no)
                    Return
                End If
            End If
            ' The chosen row's d_no goes through LoadMember, which repeats the date and enabled
            ' checks.
            drv = dv.Item(0)
            '式入当前
            LoadMember(drv("d_no"))
            dv = Nothing
        End If
    End Sub
#End Region

#Region "Public"
    ''' <summary>
    ''' Reopens held document no, then recomputes the current line, which is the last one after
    ''' BindData.
    ''' </summary>
    Private Sub GetOrder(ByVal no As String)
        P_action = 1
        P_no = no
        BindData()
        ReloadPriceJf()
    End Sub

    ''' <summary>
    ''' Does the same for a paid document; in mode 2 the recomputed values are not saved, because
    ''' T_Save returns at once.
    ''' </summary>
    Private Sub GetPayOrder(ByVal no As String)
        P_action = 2
        P_no = no
        BindData()
        ReloadPriceJf()
    End Sub

    ''' <summary>
    ''' The column layout for Dgv_main comes from GetHeaderStr for this module; an empty result
    ''' leaves the grid as it is and shows an error.
    ''' </summary>
    Protected Overrides Sub BindHeader()
        Dim tmpstr As String
        tmpstr = Db.Sqlite3.CPubSys.MyDB.GetHeaderStr(P_mdlid, P_formattable) '获取列表语句
        If tmpstr <> "" Then
            Db.Sqlite3.CPubSys.MyDB.DgvHeader(tmpstr, Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End If
    End Sub

    ''' <summary>
    ''' Writes the header and changed lines for modes 0 and 1 in one transaction; mode 2 and a
    ''' document with no lines are skipped.
    ''' </summary>
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim tran As SQLiteTransaction
        Dim da As SQLiteDataAdapter
        Dim scb As SQLiteCommandBuilder
        Dim sc As SQLiteCommand
        Dim dt As DataTable
        Dim p As SQLiteParameter
        Dim tmpntpost As Fmain.STUOrderInfo
        If _action = 2 Then
            Return '完成时，不再保存
        End If
        If BindingSource1.Count = 0 Then
            ShowMsg("未有销售记录，不允许保存！")
            Return
        End If
        Try
            sc = New SQLiteCommand
            sc.Connection = Db.Sqlite3.CPubSys.MyDB.P_conn(False)
            '添加SQL参数
            p = New SQLiteParameter("@jbr")
            p.Value = IIf(_jbrid = Guid.Empty, DBNull.Value, _jbrid)
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@member")
            p.Value = IIf(_memberid = Guid.Empty, DBNull.Value, _memberid)
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@memberdiscount")
            p.Value = _memberdiscount
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@memberprice")
            p.Value = _memberprice
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@memberjf")
            p.Value = P_memJf
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@jf")
            p.Value = P_jf
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@qty")
            p.Value = P_qty
            sc.Parameters.Add(p) '加值
            p = New SQLiteParameter("@sum")
            p.Value = P_sum
            sc.Parameters.Add(p) '加值
            '根据行为不同，拼不同的SQL
            Select Case _action
                Case 0 '新增的
                    tmpntpost = GetOrderNo()
                    ' The insert has 13 placeholders: the eight shared values, then @no, then
                    ' @item, @type, @post and @input. p_posid and p_date are written directly into
                    ' the text.
                    sqlstr = "insert into sale_main_temp(p_jbr,p_member,p_memberdiscount,p_memberprice,p_memberjf,p_jf,p_qty,p_sum," & vbCrLf & _
                                                "p_no,p_posid,p_date,p_item,p_type,p_post,p_input)" & vbCrLf & _
                                                "values(?,?,?,?,?,?,?,?,?," & P_sysconfig.P_posid.ToString & ",'" & P_nowtime.ToString & "',?,?,?,?)"


                    p = New SQLiteParameter("@no")
                    p.Value = P_no
                    sc.Parameters.Add(p) '加值
                    p = New SQLiteParameter("@item") '只在这用
                    p.Value = tmpntpost.orderitem
                    sc.Parameters.Add(p) '加值
                    p = New SQLiteParameter("@type") '只在这用
                    p.Value = p_ordertype
                    sc.Parameters.Add(p) '加值
                    p = New SQLiteParameter("@post") '只在这用
                    p.Value = 0
                    sc.Parameters.Add(p) '加值
                    p = New SQLiteParameter("@input") '只在这用
                    p.Value = P_userinfo.Id
                    sc.Parameters.Add(p) '加值
                Case 1 '修改的
                    ' The update has ten placeholders: the eight shared values, then @edit and
                    ' @no, in the order those two are added below.
                    sqlstr = "update sale_main_temp set p_jbr=?,p_member=?,p_memberdiscount=?,p_memberprice=?," & vbCrLf & _
                                                 "p_memberjf=?,p_jf=?,p_qty=?,p_sum=?,p_edit=?,p_edittime=datetime('now','localtime') where p_no=?"
                    sc.CommandText = sqlstr '更新到临时表
                    '加参数
                    p = New SQLiteParameter("@edit")
                    p.Value = P_userinfo.Id
                    sc.Parameters.Add(p) '加值
                    p = New SQLiteParameter("@no")
                    p.Value = P_no
                    sc.Parameters.Add(p) '加值

            End Select
            If Db.Sqlite3.CPubSys.MyDB.P_conn(False).State <> ConnectionState.Open Then
                Db.Sqlite3.CPubSys.MyDB.P_conn(False).Open()
            End If
            tran = Db.Sqlite3.CPubSys.MyDB.P_conn(False).BeginTransaction
            sc.Transaction = tran
            sc.CommandText = sqlstr
            sc.ExecuteNonQuery()

            ' The adapter's select defines which Sale_docu_temp columns the command builder
            ' writes. GetChanges limits the update to rows added, changed or deleted since the
            ' last AcceptChanges.
            da = New SQLiteDataAdapter("SELECT d_id,d_posid,D_no,D_item,d_date,D_store," & vbCrLf & _
                                                    "D_pro,D_prono,D_proname,D_barcode," & vbCrLf & _
                                                    "D_qty,D_unit,D_fzunit," & vbCrLf & _
                                                    "D_fzrate,D_discount,D_price,D_je,D_discountje,D_jf," & vbCrLf & _
                                                    "D_cx,D_admin,D_input,D_edit,D_edittime" & vbCrLf & _
                                                    "FROM Sale_docu_temp", Db.Sqlite3.CPubSys.MyDB.P_conn(False))
            da.SelectCommand.Transaction = tran
            dt = _dv.Table.GetChanges()
            If dt IsNot Nothing Then
                scb = New SQLiteCommandBuilder(da)
                da.Update(dt)
                ' AcceptChanges marks the rows as saved; without it, the next save would insert
                ' the same lines again.
                _dv.Table.AcceptChanges()
            End If
            tran.Commit()
            ' After the first insert the mode becomes 1, so later saves update this header instead
            ' of inserting another.
            If P_action = 0 Then
                P_action = 1
            End If
        Catch ex As Exception
            MessageBox.Show("保存数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            tran.Rollback()
            Return
        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Swallows the arrow keys in the input box.
    ''' </summary>
    Private Sub Txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets through only digits and Backspace; any other character, including a decimal point, is
    ''' discarded.
    ''' </summary>
    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim regex As New System.Text.RegularExpressions.Regex("[0-9]") '只能录入数字
        If regex.Match(e.KeyChar).Success Or e.KeyChar = ControlChars.Back Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns focus to the input box whenever it leaves, so typed input always lands there.
    ''' </summary>
    Private Sub Txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Txt.Leave
        Txt.Focus()
    End Sub
#End Region

End Class
