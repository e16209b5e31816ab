Imports System.Data.SQLite
Imports System.Globalization

''' <summary>
''' Shared plumbing for the posting procedures (CPubBuy, CPubCw, CPubStore, CPubMain, CwNext):
''' one transaction on the shared connection, parameter binding, and the balance tables
''' store_main / fina_main / fina_yf_main with their ledgers for the open period.
''' </summary>
Friend NotInheritable Class PostCommon

    Friend Const TypeBuyIn As String = "3765427a-6a46-4a31-b2ae-878481937526"
    Friend Const TypeBuyBack As String = "76a7747d-fd0b-4743-9c8b-27cbcd1b4dfd"
    Friend Const TypeCwBuy As String = "4b9f1d23-8c7c-44fb-ad8d-61c6e9865ac4"
    Friend Const TypeCwOut As String = "a15d8790-6643-4d86-bad6-d746d9cadb08"
    Friend Const TypeCwIn As String = "e2b4c6d8-1f3a-4b5c-9d7e-0a1b2c3d4e5f"

    Private Sub New()
    End Sub

    ''' <summary>Starts a transaction on the shared connection (opened); disposing it uncommitted rolls back.</summary>
    Friend Shared Function Begin() As SQLiteTransaction
        Return SqliteDb.OpenConn().BeginTransaction()
    End Function

    ' Parameters are @p0, @p1, ... in argument order. Guids go in as lowercase text.
    Private Shared Function Cmd(ByVal tr As SQLiteTransaction, ByVal sql As String, ByVal args() As Object) As SQLiteCommand
        Dim c As New SQLiteCommand(sql, tr.Connection, tr)
        For i As Integer = 0 To args.Length - 1
            Dim v As Object = args(i)
            If v Is Nothing Then
                v = DBNull.Value
            ElseIf TypeOf v Is Guid Then
                v = CType(v, Guid).ToString().ToLowerInvariant()
            ElseIf TypeOf v Is Boolean Then
                v = If(CBool(v), 1, 0)
            ElseIf TypeOf v Is DateTime Then
                v = CType(v, DateTime).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
            End If
            c.Parameters.Add(New SQLiteParameter("@p" & i.ToString(), v))
        Next
        Return c
    End Function

    Friend Shared Function Exec(ByVal tr As SQLiteTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Integer
        Using c As SQLiteCommand = Cmd(tr, sql, args)
            Return c.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>First column of the first row; Nothing when there is no row or it is NULL.</summary>
    Friend Shared Function Scalar(ByVal tr As SQLiteTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Using c As SQLiteCommand = Cmd(tr, sql, args)
            Dim o As Object = c.ExecuteScalar()
            If o Is Nothing OrElse IsDBNull(o) Then Return Nothing
            Return o
        End Using
    End Function

    Friend Shared Function Table(ByVal tr As SQLiteTransaction, ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Dim dt As New DataTable()
        Using c As SQLiteCommand = Cmd(tr, sql, args)
            Using da As New SQLiteDataAdapter(c)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    Friend Shared Function Num(ByVal o As Object) As Double
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return Convert.ToDouble(o, CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function Flag(ByVal o As Object) As Boolean
        If o Is Nothing OrElse IsDBNull(o) Then Return False
        If TypeOf o Is Boolean Then Return CBool(o)
        Return Convert.ToInt64(o, CultureInfo.InvariantCulture) <> 0
    End Function

    ''' <summary>Id text (lowercase) or "" for NULL / empty.</summary>
    Friend Shared Function IdText(ByVal o As Object) As String
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Dim s As String = o.ToString().Trim().ToLowerInvariant()
        If s = Guid.Empty.ToString() Then Return ""
        Return s
    End Function

    Friend Shared Function ToDate(ByVal o As Object) As DateTime
        If TypeOf o Is DateTime Then Return CType(o, DateTime)
        Return DateTime.Parse(o.ToString(), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>The open period 'yyyyMM' from sys_con.</summary>
    Friend Shared Function JxcDate(ByVal tr As SQLiteTransaction) As String
        Dim o As Object = Scalar(tr, "select d_jxcdate from sys_con")
        If o Is Nothing OrElse o.ToString().Trim() = "" Then Throw New Exception("系统未设置进销存期间！")
        Return o.ToString().Trim()
    End Function

    ''' <summary>Approving needs an unapproved document, unapproving an approved one.</summary>
    Friend Shared Sub CheckState(ByVal posted As Boolean, ByVal check As Boolean)
        If check AndAlso posted Then Throw New Exception("该单据已经审核！")
        If Not check AndAlso Not posted Then Throw New Exception("该单据还没有审核！")
    End Sub

    ''' <summary>
    ''' A posted document may be unposted only while all its ledger rows lie in the open period.
    ''' </summary>
    Friend Shared Sub CheckLedgerOpen(ByVal tr As SQLiteTransaction, ByVal ledger As String, ByVal no As String, ByVal type As String, ByVal jxc As String)
        Dim n As Object = Scalar(tr, "select count(*) from " & ledger & " where d_no=@p0 and d_type=@p1 and ifnull(d_jxcdate,'')<>@p2", no, type, jxc)
        If Num(n) > 0 Then Throw New Exception("该单据所在的进销存期间已经结转，不允许反审！")
    End Sub

#Region "stock"
    ''' <summary>Total quantity of a product over all stores in the open period.</summary>
    Friend Shared Function StockQty(ByVal tr As SQLiteTransaction, ByVal pro As String) As Double
        Return Num(Scalar(tr, "select sum(d_qm) from store_main where d_no=@p0", pro))
    End Function

    ''' <summary>Adds qin/qout (negative to reverse) to the product's row for the store.</summary>
    Friend Shared Sub StockChange(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal store As String, ByVal pro As String,
                                  ByVal qin As Double, ByVal qout As Double, ByVal isBuy As Boolean)
        Dim buy As String = If(isBuy, ",d_lastbuy=datetime('now','localtime')", "")
        Dim n As Integer = Exec(tr, "update store_main set d_in=d_in+@p0,d_out=d_out+@p1,d_qm=d_qm+@p0-@p1,d_lastsave=datetime('now','localtime')" &
                                buy & " where d_store=@p2 and d_no=@p3", qin, qout, store, pro)
        If n = 0 Then
            Exec(tr, "insert into store_main(d_store,d_no,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastbuy,d_lastsave) values(@p0,@p1,@p2,0,@p3,@p4,@p3-@p4," &
                 If(isBuy, "datetime('now','localtime')", "null") & ",datetime('now','localtime'))", store, pro, jxc, qin, qout)
        End If
    End Sub

    Friend Shared Sub StockLedger(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal store As String, ByVal pro As String,
                                  ByVal no As String, ByVal type As String, ByVal qin As Double, ByVal qout As Double, ByVal price As Double)
        Exec(tr, "insert into store_main_docu(d_jxcdate,d_store,d_pro,d_no,d_type,d_in,d_out,d_qm,d_price,d_lastsave) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p5-@p6,@p7,datetime('now','localtime'))",
             jxc, store, pro, no, If(type = "", Nothing, type), qin, qout, price)
    End Sub
#End Region

#Region "accounts and payables"
    ''' <summary>Account balance in fina_main plus a fina_docu ledger row.</summary>
    Friend Shared Sub AccountMove(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal account As String,
                                  ByVal ain As Double, ByVal aout As Double, ByVal no As String, ByVal type As String, ByVal remark As Object)
        AccountChange(tr, jxc, account, ain, aout)
        Exec(tr, "insert into fina_docu(d_account,d_jxcdate,d_no,d_type,d_in,d_out,d_rem,d_lastsave) values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,datetime('now','localtime'))",
             account, jxc, no, type, ain, aout, remark)
    End Sub

    Friend Shared Sub AccountChange(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal account As String, ByVal ain As Double, ByVal aout As Double)
        BalanceChange(tr, "fina_main", "d_account", jxc, account, ain, aout)
    End Sub

    ''' <summary>Payable to a supplier in fina_yf_main plus a fina_yf_main_docu ledger row.</summary>
    Friend Shared Sub PayableMove(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal provider As String,
                                  ByVal yin As Double, ByVal yout As Double, ByVal no As String, ByVal type As String)
        PayableChange(tr, jxc, provider, yin, yout)
        Exec(tr, "insert into fina_yf_main_docu(d_provider,d_jxcdate,d_no,d_type,d_in,d_out,d_lastsave) values(@p0,@p1,@p2,@p3,@p4,@p5,datetime('now','localtime'))",
             provider, jxc, no, type, yin, yout)
    End Sub

    Friend Shared Sub PayableChange(ByVal tr As SQLiteTransaction, ByVal jxc As String, ByVal provider As String, ByVal yin As Double, ByVal yout As Double)
        BalanceChange(tr, "fina_yf_main", "d_provider", jxc, provider, yin, yout)
    End Sub

    ' Adds qin/qout to the balance row of key in table (keyed by keyCol), making the row when missing.
    Private Shared Sub BalanceChange(ByVal tr As SQLiteTransaction, ByVal table As String, ByVal keyCol As String, ByVal jxc As String, ByVal key As String, ByVal qin As Double, ByVal qout As Double)
        Dim n As Integer = Exec(tr, "update " & table & " set d_in=d_in+@p0,d_out=d_out+@p1,d_qm=d_qm+@p0-@p1,d_lastsave=datetime('now','localtime') where " & keyCol & "=@p2", qin, qout, key)
        If n = 0 Then
            Exec(tr, "insert into " & table & "(" & keyCol & ",d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave) values(@p0,@p1,0,@p2,@p3,@p2-@p3,datetime('now','localtime'))", key, jxc, qin, qout)
        End If
    End Sub
#End Region

End Class
