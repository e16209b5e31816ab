Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys

''' <summary>
''' Checkout dialog of the till. For an open ticket (sale_main_temp) it takes the payment, moves the
''' ticket into sale_main/sale_docu, lowers stock, adds the member's points, writes the sales
''' report rows and the account receipts, all in one transaction. For an on-account ticket
''' (already in sale_main) it only takes a further payment against the balance in sale_main_post.
''' The receipt text goes back through Evg_GetPrintStr, then Evg_Return asks for a new ticket.
''' </summary>
Public Class saleop_account
    ''' <summary>
    ''' Evg_Return is raised only after a committed checkout and the receipt step; Cancel and
    ''' failures close or stay without it.
    ''' </summary>
    Public Delegate Sub DeleReturn()
    Public Delegate Sub DeleGetPrintStr(ByVal str As String)
    Public Event Evg_Return As DeleReturn
    ''' <summary>
    ''' Gets the receipt text even when the receipt printer is off.
    ''' </summary>
    Public Event Evg_GetPrintStr As DeleGetPrintStr

    ''' <summary>Order type of sales (main_ordertype), used as the ledger type.</summary>
    Private Const SaleType As String = "06f19341-0375-47d5-8a9b-1c862994b553"
    ''' <summary>
    ''' The ticket number. Every query pairs it with this till's P_posid.
    ''' </summary>
    Private _no As String
    ''' <summary>True when the ticket is already in sale_main (settling a balance).</summary>
    Private _ispay As Boolean = False
    ''' <summary>
    ''' Amount due, rounded to P_SaleParam.P_xs decimals. It is negative for a refund ticket.
    ''' </summary>
    Private _ys As Double = 0
    ''' <summary>
    ''' One row per payment account with an editable d_sum, bound to Dgv_pay.
    ''' </summary>
    Private _dtpay As DataTable
    ''' <summary>
    ''' Keeps ReloadSum idle while the grid is still being built, because binding raises
    ''' CellValueChanged.
    ''' </summary>
    Private _loaded As Boolean = False

    Public Sub New(ByVal no As String)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "Sale_out"
        _no = no
        BindData()
    End Sub
    ''' <summary>
    ''' Reads the amount due and the till's payment accounts. The cash account is always offered and
    ''' starts with the full amount.
    ''' </summary>
    Private Sub BindData()
        Try
            Dim posid As New SQLiteParameter("@posid", P_sysconfig.P_posid)
            ' Uses p_sum of the open ticket when it is set, otherwise the sum of its lines' d_je;
            ' lines of 10 and 5.5 with p_sum NULL give 15.5. NULL comes back only when no open
            ' ticket row exists.
            Dim o As Object = MyDB.ExecScalar("select ifnull(p_sum,(select ifnull(sum(d_je),0) from sale_docu_temp d where d.d_no=a.p_no and d.d_posid=a.p_posid)) from sale_main_temp a where p_no=@no and p_posid=@posid", _
                                              New SQLiteParameter() {New SQLiteParameter("@no", _no), posid})
            If o Is Nothing OrElse IsDBNull(o) Then
                ' Not an open ticket: an on-account ticket owes its remaining balance.
                posid = New SQLiteParameter("@posid", P_sysconfig.P_posid)
                ' d_ye is the balance left on account, written by PostSale and lowered by each
                ' later payment.
                o = MyDB.ExecScalar("select d_ye from sale_main_post where d_no=@no and d_posid=@posid", _
                                    New SQLiteParameter() {New SQLiteParameter("@no", _no), posid})
                If o Is Nothing OrElse IsDBNull(o) Then
                    Throw New Exception("单据不存在！")
                End If
                _ispay = True
                GroupBox1.Text = "挂账单据收款"
                Label1.Text = "挂账金额："
            End If
            ' For example, 15.456 with 2 decimals gives 15.46.
            _ys = Math.Round(CDbl(o), P_SaleParam.P_xs)
            Lb_ys.Text = Format(_ys, "0.00")

            ' Offers accounts flagged d_wastion=1 plus the cash account; d_sum starts as a literal
            ' 0.0 column.
            _dtpay = MyDB.GetDataset("select d_id,d_name,d_sort,0.0 as d_sum from V_Main_Count where d_wastion=1 or d_id=@xj order by d_sort", "", Nothing, _
                                     New SQLiteParameter() {New SQLiteParameter("@xj", P_sysconfig.P_xjaccount.ToString)}).Tables(0)
            ' The column is made writable before the loop fills it.
            _dtpay.Columns("d_sum").ReadOnly = False
            For Each dr As DataRow In _dtpay.Rows
                If dr("d_id").ToString = P_sysconfig.P_xjaccount.ToString Then
                    ' The cash row starts with the full amount, so pressing Enter at once settles
                    ' exactly in cash.
                    dr("d_sum") = _ys
                Else
                    dr("d_sum") = 0.0
                End If
            Next
            _dtpay.AcceptChanges()

            ' Columns are built by hand: the account name is read-only and only the amount can be
            ' edited.
            Dgv_pay.AutoGenerateColumns = False
            Dgv_pay.Columns.Clear()
            Dim col As New DataGridViewTextBoxColumn
            col.Name = "d_name"
            col.DataPropertyName = "d_name"
            col.HeaderText = "收款账户"
            col.Width = 200
            col.ReadOnly = True
            Dgv_pay.Columns.Add(col)
            col = New DataGridViewTextBoxColumn
            col.Name = "d_sum"
            col.DataPropertyName = "d_sum"
            col.HeaderText = "金额"
            col.Width = 180
            col.DefaultCellStyle.Format = "0.00"
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Dgv_pay.Columns.Add(col)
            Dgv_pay.DataSource = _dtpay.DefaultView
            ' _loaded is set only once the grid is bound; then the totals are drawn for the first
            ' time.
            _loaded = True
            ReloadSum()
        Catch ex As Exception
            ' A failed load disables the checkout button, and Account returns at once when it is
            ' disabled, so Enter cannot post either.
            Button1.Enabled = False
            MessageBox.Show("加载结账信息出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Amount typed for one payment row; the cell being edited counts with its current text.
    ''' </summary>
    Private Function RowSum(ByVal i As Integer) As Double
        Dim v As Object
        ' While a cell is being typed into, its Value is not yet committed; reading the editing
        ' control's text lets the totals follow each keystroke. Typing 100 in the cash row shows
        ' 100 paid before the cell is left.
        If Dgv_pay.IsCurrentCellInEditMode AndAlso Dgv_pay.CurrentCell.RowIndex = i AndAlso Dgv_pay.CurrentCell.OwningColumn.Name = "d_sum" Then
            v = Dgv_pay.EditingControl.Text
        Else
            v = Dgv_pay.Rows(i).Cells("d_sum").Value
        End If
        Dim d As Double
        If v Is Nothing OrElse IsDBNull(v) Then Return 0
        ' Text that does not parse counts as 0.
        If Double.TryParse(v.ToString, d) Then Return d
        Return 0
    End Function
    Private ReadOnly Property P_ss() As Double
        Get
            Dim s As Double = 0
            For i As Integer = 0 To Dgv_pay.Rows.Count - 1
                s += RowSum(i)
            Next
            ' Rounded to cents after adding every row.
            Return Math.Round(s, 2)
        End Get
    End Property
    ''' <summary>
    ''' Shows paid, change (找零) and what stays on account (挂账).
    ''' </summary>
    Private Sub ReloadSum()
        If Not _loaded Then Exit Sub
        Dim ss As Double = P_ss
        Lb_ss.Text = Format(ss, "0.00")
        ' With 88.50 due, paying 100 shows change 11.50 and 0.00 on account; paying 50 shows
        ' change 0.00 and 38.50 on account.
        If ss > _ys Then
            Lb_zl.Text = Format(ss - _ys, "0.00")
            Lb_gz.Text = "0.00"
        Else
            Lb_zl.Text = "0.00"
            Lb_gz.Text = Format(_ys - ss, "0.00")
        End If
    End Sub
    Private Sub Dgv_pay_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_pay.CellValueChanged
        ReloadSum()
    End Sub
    Private Sub Dgv_pay_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Dgv_pay.EditingControlShowing
        ' Removing first keeps the handler from being attached twice when the grid reuses its
        ' editing control.
        RemoveHandler e.Control.TextChanged, AddressOf EditText_Changed
        AddHandler e.Control.TextChanged, AddressOf EditText_Changed
    End Sub
    Private Sub EditText_Changed(ByVal sender As Object, ByVal e As EventArgs)
        ReloadSum()
    End Sub
    Private Sub Dgv_pay_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles Dgv_pay.DataError
        MessageBox.Show("请输入正确的金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ' Cancel keeps the cell in edit with the bad text so it can be corrected.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Exec and GetTable run on the transaction's connection, so every statement is part of the
    ''' same transaction. Exec returns the affected row count, which the update-or-insert steps
    ''' test.
    ''' </summary>
    Private Function Exec(ByVal trans As SQLiteTransaction, ByVal sql As String, ByVal ParamArray pars() As SQLiteParameter) As Integer
        Dim cmd As New SQLiteCommand(sql, trans.Connection, trans)
        cmd.Parameters.AddRange(pars)
        Return cmd.ExecuteNonQuery()
    End Function
    Private Function GetTable(ByVal trans As SQLiteTransaction, ByVal sql As String, ByVal ParamArray pars() As SQLiteParameter) As DataTable
        Dim cmd As New SQLiteCommand(sql, trans.Connection, trans)
        cmd.Parameters.AddRange(pars)
        Dim da As New SQLiteDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        Return dt
    End Function
    Private Shared Function Par(ByVal name As String, ByVal value As Object) As SQLiteParameter
        Return New SQLiteParameter(name, value)
    End Function

    ''' <summary>
    ''' Checks the amounts, posts everything in one transaction, then prints and closes.
    ''' </summary>
    Private Sub Account()
        ' Stops here when loading failed and the button was disabled.
        If Not Button1.Enabled Then Exit Sub
        ' Commits the cell being typed into before the amounts are checked.
        Dgv_pay.EndEdit()
        ReloadSum()
        Dim ss As Double = P_ss
        Dim zl As Double = 0
        Dim cashrow As Integer = -1
        For i As Integer = 0 To Dgv_pay.Rows.Count - 1
            ' cashrow is the grid index of the cash account, found in the view's order, which is
            ' the grid's row order.
            If _dtpay.DefaultView(i)("d_id").ToString = P_sysconfig.P_xjaccount.ToString Then cashrow = i
            ' Negative amounts are refused unless the ticket itself is a refund.
            If _ys >= 0 And RowSum(i) < 0 Then
                MessageBox.Show("收款金额不能为负数！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next
        If _ys < 0 Then
            ' A refund ticket pays back exactly what it owes.
            If Math.Abs(ss - _ys) > 0.001 Then
                MessageBox.Show("退款金额必须等于应收金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        ElseIf ss > _ys Then
            ' Change is given in cash only.
            zl = Math.Round(ss - _ys, 2)
            ' With 88.50 due, cash 50 and card 50 give 11.50 change, which the 50 cash covers;
            ' cash 10 and card 90 are refused.
            If cashrow < 0 OrElse RowSum(cashrow) < zl - 0.001 Then
                MessageBox.Show("找零金额不能大于现金收款金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        ElseIf ss < _ys Then
            ' Settling a balance needs a positive payment. A new ticket may go out with nothing
            ' paid, leaving the whole amount on account once confirmed.
            If _ispay And ss <= 0 Then
                MessageBox.Show("请输入收款金额！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If MessageBox.Show("实收金额不足，差额" & Format(_ys - ss, "0.00") & "将挂账，确定要结账吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' What each account keeps: the cash row less the change.
        Dim pays As New List(Of KeyValuePair(Of String, Double))
        For i As Integer = 0 To Dgv_pay.Rows.Count - 1
            Dim s As Double = RowSum(i)
            ' Cash 50 with 11.50 change records 38.50 for cash; card 50 stays 50.
            If i = cashrow Then s = Math.Round(s - zl, 2)
            ' Rows that come to zero are skipped. Account ids are lowercased before they go into
            ' sale_pay, fina_main and fina_docu.
            If s <> 0 Then pays.Add(New KeyValuePair(Of String, Double)(_dtpay.DefaultView(i)("d_id").ToString.ToLower, s))
        Next
        ' paid is what the store keeps: 100 tendered less 11.50 change gives 88.50.
        Dim paid As Double = Math.Round(ss - zl, 2)

        Dim trans As SQLiteTransaction = Nothing
        ' One timestamp is used for every row written in this checkout.
        Dim nowstr As String = Format(P_nowtime, "yyyy-MM-dd HH:mm:ss")
        Dim posid As Integer = P_sysconfig.P_posid
        Dim jxc As String = P_sysconfig.P_jxcdate
        Dim user As String = P_userinfo.Id.ToString
        Try
            ' All writes below use P_conn, which is opened here when needed.
            If MyDB.P_conn.State <> ConnectionState.Open Then
                MyDB.P_conn.Open()
            End If
            trans = MyDB.P_conn.BeginTransaction
            ' An open ticket is posted in full; a ticket already on account only has its balance
            ' lowered.
            If Not _ispay Then
                PostSale(trans, paid, nowstr, posid, jxc, user)
            Else
                ' PostSale wrote the ticket's sale_main_post row.
                Exec(trans, "update sale_main_post set d_ss=d_ss+@paid,d_ye=d_ye-@paid,d_edittime=@now where d_no=@no and d_posid=@posid", _
                     Par("@paid", paid), Par("@now", nowstr), Par("@no", _no), Par("@posid", posid))
            End If
            ' Payments and the account receipts (fina_main balance plus fina_docu ledger).
            For Each kv As KeyValuePair(Of String, Double) In pays
                ' One payment row per account that received money.
                Exec(trans, "insert into sale_pay(d_no,d_posid,d_account,d_sum,d_date,d_input) values(@no,@posid,@account,@sum,@now,@user)", _
                     Par("@no", _no), Par("@posid", posid), Par("@account", kv.Key), Par("@sum", kv.Value), Par("@now", nowstr), Par("@user", user))
                ' Update or insert: 0 rows updated means the account has no balance row yet, so
                ' one is created with opening 0 in the current period.
                If Exec(trans, "update fina_main set d_in=d_in+@sum,d_qm=d_qm+@sum,d_lastsave=@now where d_account=@account", _
                        Par("@sum", kv.Value), Par("@now", nowstr), Par("@account", kv.Key)) = 0 Then
                    Exec(trans, "insert into fina_main(d_account,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave) values(@account,@jxc,0,@sum,0,@sum,@now)", _
                         Par("@account", kv.Key), Par("@jxc", jxc), Par("@sum", kv.Value), Par("@now", nowstr))
                End If
                ' One ledger row per account, under the sales order type; the remark tells settled
                ' balances from sales.
                Exec(trans, "insert into fina_docu(d_account,d_jxcdate,d_no,d_type,d_in,d_out,d_rem,d_lastsave) values(@account,@jxc,@no,@type,@sum,0,@rem,@now)", _
                     Par("@account", kv.Key), Par("@jxc", jxc), Par("@no", _no), Par("@type", SaleType), Par("@sum", kv.Value), _
                     Par("@rem", IIf(_ispay, "挂账收款", "销售收款")), Par("@now", nowstr))
            Next
            ' Nothing is kept unless every statement, PostSale's included, succeeded.
            trans.Commit()
        Catch ex As Exception
            ' The rollback leaves the ticket as it was and the dialog open, so checkout can be
            ' tried again.
            If trans IsNot Nothing Then trans.Rollback()
            MessageBox.Show("结账出错：" & ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        ' Customer display: total, paid and change.
        Try
            ' Errors on the customer display are ignored, because the sale is already committed.
            If P_SaleParam.P_pScreen AndAlso Not P_PortGxE Is Nothing Then
                P_PortGxE.SetSum(_ys)
                P_PortGxE.SetSS(ss)
                P_PortGxE.SetBack(zl)
            End If
        Catch ex As Exception
        End Try
        ' Receipt and Evg_Return happen only after the commit.
        PrintTicket(ss, zl)
        RaiseEvent Evg_Return()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Moves an open ticket into the finished tables and posts stock, points and the report rows.
    ''' </summary>
    Private Sub PostSale(ByVal trans As SQLiteTransaction, ByVal paid As Double, ByVal nowstr As String, ByVal posid As Integer, ByVal jxc As String, ByVal user As String)
        ' Read inside the transaction so the copy below sees the same ticket.
        Dim main As DataTable = GetTable(trans, "select * from sale_main_temp where p_no=@no and p_posid=@posid", Par("@no", _no), Par("@posid", posid))
        If main.Rows.Count = 0 Then Throw New Exception("单据不存在！")
        Dim lines As DataTable = GetTable(trans, "select a.*,p.d_cost from sale_docu_temp a left join main_pro p on p.d_id=a.d_pro where a.d_no=@no and a.d_posid=@posid order by a.d_item", _
                                          Par("@no", _no), Par("@posid", posid))
        ' A ticket without lines is refused, which rolls back the whole checkout.
        If lines.Rows.Count = 0 Then Throw New Exception("未有销售记录，不允许结账！")
        Dim m As DataRow = main.Rows(0)
        Dim memberid As String = ""
        ' Member and handler ids are lowercased; a missing handler is stored as NULL.
        If Not IsDBNull(m("p_member")) Then memberid = m("p_member").ToString.ToLower
        Dim jbr As Object = IIf(IsDBNull(m("p_jbr")), DBNull.Value, m("p_jbr").ToString.ToLower)
        Dim memberno As Object = DBNull.Value
        Dim membername As Object = DBNull.Value
        Dim membertel As Object = DBNull.Value
        If memberid <> "" Then
            ' Member number, name and phone are copied into the report rows; if the member is not
            ' found they stay NULL.
            Dim mem As DataTable = GetTable(trans, "select d_no,d_name,d_tel from main_member where d_id=@id", Par("@id", memberid))
            If mem.Rows.Count > 0 Then
                memberno = mem.Rows(0)("d_no")
                membername = mem.Rows(0)("d_name")
                membertel = mem.Rows(0)("d_tel")
            End If
        End If
        ' The finished ticket is numbered within the period like the other documents.
        Dim item As Integer = CInt(P_func.Num(GetTable(trans, "select ifnull(max(p_item),0)+1 from sale_main where p_jxcdate=@jxc and p_type=@type", _
                                                Par("@jxc", jxc), Par("@type", SaleType)).Rows(0)(0)))
        ' The header is copied from the open ticket with p_post 1 and the checkout time. p_sum is
        ' the amount due (_ys), not the amount paid; what was paid goes to sale_main_post.
        Exec(trans, "insert into sale_main(p_no,p_posid,p_date,p_item,p_type,p_post,p_input,p_jbr,p_member,p_memberdiscount,p_memberprice,p_memberjf,p_jf,p_qty,p_sum,p_edit,p_edittime,p_jxcdate,p_ban)" _
             & " select p_no,p_posid,@now,@item,@type,1,p_input,p_jbr,p_member,p_memberdiscount,p_memberprice,p_memberjf,p_jf,p_qty,@sum,@user,@now,@jxc,@ban" _
             & " from sale_main_temp where p_no=@no and p_posid=@posid", _
             Par("@now", nowstr), Par("@item", item), Par("@type", SaleType), Par("@sum", _ys), Par("@user", user), Par("@jxc", jxc), _
             Par("@ban", P_sysconfig.P_banci), Par("@no", _no), Par("@posid", posid))
        ' Lines are copied with their own ids; a line without a warehouse gets the till's default
        ' one.
        Exec(trans, "insert into sale_docu(d_id,d_posid,d_no,d_item,d_date,d_store,d_pro,d_prono,d_proname,d_barcode,d_qty,d_unit,d_fzunit,d_fzrate,d_discount,d_price,d_je,d_discountje,d_jf,d_cx,d_admin,d_input,d_edit,d_edittime)" _
             & " select d_id,d_posid,d_no,d_item,d_date,ifnull(d_store,@store),d_pro,d_prono,d_proname,d_barcode,d_qty,d_unit,d_fzunit,d_fzrate,d_discount,d_price,d_je,d_discountje,d_jf,d_cx,d_admin,d_input,d_edit,d_edittime" _
             & " from sale_docu_temp where d_no=@no and d_posid=@posid", _
             Par("@store", P_SaleParam.P_storeid.ToString), Par("@no", _no), Par("@posid", posid))
        ' For example, 88.50 due with 50 paid stores d_ss 50 and d_ye 38.50. A later balance
        ' payment updates this row.
        Exec(trans, "insert into sale_main_post(d_no,d_posid,d_ss,d_ye,d_edittime) values(@no,@posid,@ss,@ye,@now)", _
             Par("@no", _no), Par("@posid", posid), Par("@ss", paid), Par("@ye", Math.Round(_ys - paid, 2)), Par("@now", nowstr))

        For Each r As DataRow In lines.Rows
            ' Lines without a product touch neither stock nor the report.
            If IsDBNull(r("d_pro")) Then Continue For
            Dim pro As String = r("d_pro").ToString.ToLower
            Dim store As String = IIf(IsDBNull(r("d_store")), P_SaleParam.P_storeid.ToString, r("d_store").ToString).ToString.ToLower
            Dim qty As Double = P_func.Num(r("d_qty"))
            Dim je As Double = P_func.Num(r("d_je"))
            Dim cost As Double = P_func.Num(r("d_cost"))
            Dim uprice As Double = P_func.Num(r("d_price"))
            ' The ledger price is the line amount over its quantity, so discounts show: 10 for 3
            ' items gives 3.3333. With quantity 0 the line's d_price is kept.
            If qty <> 0 Then uprice = Math.Round(je / qty, 4)
            ' Stock of the sale warehouse, its ledger row and the product's last sale.
            If Exec(trans, "update store_main set d_out=d_out+@qty,d_qm=d_qm-@qty,d_lastsale=@now,d_lastsave=@now where d_store=@store and d_no=@pro", _
                    Par("@qty", qty), Par("@now", nowstr), Par("@store", store), Par("@pro", pro)) = 0 Then
                ' A product without a stock row in this warehouse gets one with opening 0 and a
                ' closing of minus the quantity sold.
                Exec(trans, "insert into store_main(d_store,d_no,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsale,d_lastsave) values(@store,@pro,@jxc,0,0,@qty,-@qty,@now,@now)", _
                     Par("@store", store), Par("@pro", pro), Par("@jxc", jxc), Par("@qty", qty), Par("@now", nowstr))
            End If
            ' The stock ledger row carries the computed unit price.
            Exec(trans, "insert into store_main_docu(d_jxcdate,d_store,d_pro,d_no,d_type,d_in,d_out,d_qm,d_price,d_lastsave) values(@jxc,@store,@pro,@no,@type,0,@qty,-@qty,@price,@now)", _
                 Par("@jxc", jxc), Par("@store", store), Par("@pro", pro), Par("@no", _no), Par("@type", SaleType), Par("@qty", qty), _
                 Par("@price", uprice), Par("@now", nowstr))
            Exec(trans, "update main_pro set d_lastsale=@now where d_id=@pro", Par("@now", nowstr), Par("@pro", pro))
            ' Sales report row: cost amount from the product's current cost, and the profit.
            Dim cbje As Double = Math.Round(qty * cost, 4)
            ' Cost is quantity times the product's current cost, and profit is the amount less
            ' that cost: 2 at 3.5 cost with amount 10 gives cost 7 and profit 3. d_recbdj is 1
            ' when the cost is zero or less.
            Exec(trans, "insert into rep_sale_docu(d_ban,d_no,d_date,d_posid,d_jbr,d_memberno,d_membername,d_membertel,d_pro,d_prono,d_proname,d_barcode," _
                 & "d_qty,d_price,d_je,d_discountje,d_jf,d_cx,d_cbdj2,d_lr,d_recbdj,d_edit)" _
                 & " values(@ban,@no,@now,@posid,@jbr,@memberno,@membername,@membertel,@pro,@prono,@proname,@barcode,@qty,@price,@je,@discountje,@jf,@cx,@cb,@lr,@recbdj,@user)", _
                 Par("@ban", P_sysconfig.P_banci), Par("@no", _no), Par("@now", nowstr), Par("@posid", posid), Par("@jbr", jbr), _
                 Par("@memberno", memberno), Par("@membername", membername), Par("@membertel", membertel), Par("@pro", pro), _
                 Par("@prono", r("d_prono")), Par("@proname", r("d_proname")), Par("@barcode", r("d_barcode")), Par("@qty", qty), _
                 Par("@price", r("d_price")), Par("@je", je), Par("@discountje", r("d_discountje")), Par("@jf", r("d_jf")), _
                 Par("@cx", IIf(IsDBNull(r("d_cx")), 0, r("d_cx"))), Par("@cb", cbje), Par("@lr", Math.Round(je - cbje, 4)), _
                 Par("@recbdj", IIf(cost > 0, 0, 1)), Par("@user", P_userinfo.Id.ToString))
        Next
        ' The member earns the ticket's points.
        If memberid <> "" AndAlso P_func.Num(m("p_jf")) <> 0 Then
            ' ifnull lets a member with no points yet start from 0.
            Exec(trans, "update main_member set d_jf=ifnull(d_jf,0)+@jf where d_id=@id", Par("@jf", P_func.Num(m("p_jf"))), Par("@id", memberid))
        End If
        ' The open ticket is removed last; both deletes run as one command within the transaction.
        Exec(trans, "delete from sale_docu_temp where d_no=@no and d_posid=@posid;delete from sale_main_temp where p_no=@no and p_posid=@posid", _
             Par("@no", _no), Par("@posid", posid))
    End Sub
    ''' <summary>
    ''' Builds the receipt from the saved ticket, hands it to the till and prints it when the
    ''' receipt printer is on. p_ss (实收) and p_zl (找零) are added to the header row.
    ''' </summary>
    Private Sub PrintTicket(ByVal ss As Double, ByVal zl As Double)
        ' Read back from the saved tables after the commit, so the receipt shows what was posted.
        Try
            Dim posid As Integer = P_sysconfig.P_posid
            Dim ds As DataSet = Nothing
            ds = MyDB.GetDataset("select * from V_Sale_Out_Main where p_no=@no and p_posid=@posid", "main", ds, _
                                 New SQLiteParameter() {New SQLiteParameter("@no", _no), New SQLiteParameter("@posid", posid)})
            ds = MyDB.GetDataset("select * from V_Sale_Out_Docu where d_no=@no and d_posid=@posid order by d_item", "docu", ds, _
                                 New SQLiteParameter() {New SQLiteParameter("@no", _no), New SQLiteParameter("@posid", posid)})
            ds = MyDB.GetDataset("select a.*,c.d_name as d_accountname from sale_pay a left join main_count c on c.d_id=a.d_account where a.d_no=@no and a.d_posid=@posid order by a.d_date", "pay", ds, _
                                 New SQLiteParameter() {New SQLiteParameter("@no", _no), New SQLiteParameter("@posid", posid)})
            Dim dtmain As DataTable = ds.Tables(0)
            ' If the header row is not found, setting these cells fails and the catch below
            ' handles it.
            dtmain.Columns.Add("p_ss", GetType(Double))
            dtmain.Columns.Add("p_zl", GetType(Double))
            dtmain.Rows(0)("p_ss") = ss
            dtmain.Rows(0)("p_zl") = zl
            ' Receipt text is built from header, lines and payments.
            Dim str As String = P_SaleParam.GetPrintStr(dtmain.DefaultView, ds.Tables(1).DefaultView, ds.Tables(2).DefaultView)
            RaiseEvent Evg_GetPrintStr(str)
            ' The text always goes to Evg_GetPrintStr; it is written to the port only when receipt
            ' printing is on.
            If P_SaleParam.P_pPrint AndAlso Not P_PortPrint Is Nothing Then
                P_PortPrint.Write(str)
            End If
        Catch ex As Exception
            ' Without a receipt template the sale still stands; the message only matters when
            ' receipts are printed.
            If P_SaleParam.P_pPrint Then
                MessageBox.Show("打印小票出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
        ' Kept in its own Try so a cash box failure affects neither the receipt nor the closing
        ' steps.
        Try
            ' The cash box opens when cash was taken.
            If P_SaleParam.P_pUseCashBox AndAlso Not P_PortPrint Is Nothing Then
                P_PortPrint.Write(Chr(27) & "p" & Chr(0) & "<" & Chr(255))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Enter checks out from anywhere, also while an amount is being typed.
        If keyData = Keys.Enter Then
            ' The dialog takes Enter before the grid sees it, so Enter checks out instead of
            ' moving to the next row.
            Account()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Account()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without posting and without raising Evg_Return.
        Me.Close()
    End Sub
    Private Sub saleop_account_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            ' The customer display shows the amount due as soon as the dialog appears; display
            ' errors are ignored.
            If P_SaleParam.P_pScreen AndAlso Not P_PortGxE Is Nothing Then P_PortGxE.SetSum(_ys)
        Catch ex As Exception
        End Try
        ' The cashier types the tendered amount straight into the cash row.
        For i As Integer = 0 To Dgv_pay.Rows.Count - 1
            If _dtpay.DefaultView(i)("d_id").ToString = P_sysconfig.P_xjaccount.ToString Then
                ' Puts the cursor on the cash amount cell.
                Dgv_pay.CurrentCell = Dgv_pay.Rows(i).Cells("d_sum")
                Exit For
            End If
        Next
        Dgv_pay.Focus()
    End Sub
End Class
