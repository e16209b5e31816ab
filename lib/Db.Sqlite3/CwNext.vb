Imports System.Data.SQLite
Imports System.Globalization

''' <summary>Period closing (系统结转).</summary>
Public Class CwNext

    ''' <summary>
    ''' Closes the open sys_con period: records it in main_jxc, copies the balances of store_main,
    ''' fina_main and fina_yf_main to their history tables (and moves the period's store_pandian
    ''' rows to store_pandian_history), carries each closing balance d_qm into the next period's
    ''' d_qc with d_in/d_out zeroed, and advances sys_con by d_jxclength months.
    ''' </summary>
    Public Shared Sub Post(ByVal usrId As String)
        ' One transaction: if any step throws, nothing is archived and the period stays open.
        Using tr As SQLiteTransaction = PostCommon.Begin()
            Dim con As DataTable = PostCommon.Table(tr, "select d_id,d_jxcdate,d_jxclength,d_jxcbegin,d_jxcend from sys_con")
            ' Closing needs exactly one sys_con row.
            If con.Rows.Count <> 1 Then Throw New Exception("系统参数设置错误，不允许结转！")
            Dim r As DataRow = con.Rows(0)
            If IsDBNull(r("d_jxcdate")) OrElse IsDBNull(r("d_jxcend")) Then Throw New Exception("系统未设置进销存期间！")
            Dim jxc As String = r("d_jxcdate").ToString().Trim()
            ' A NULL or sub-1 d_jxclength is treated as one month.
            Dim months As Integer = CInt(PostCommon.Num(r("d_jxclength")))
            If months < 1 Then months = 1
            ' A period already recorded in main_jxc cannot be closed a second time.
            If PostCommon.Scalar(tr, "select d_no from main_jxc where d_no=@p0", jxc) IsNot Nothing Then
                Throw New Exception("进销存期间【" & jxc & "】已经结转！")
            End If

            ' Next period: from the day after the current end, d_jxclength months long.
            Dim nextBegin As DateTime = PostCommon.ToDate(r("d_jxcend")).Date.AddDays(1)
            ' The new end is the next begin plus months, less one day. A period ending on a
            ' month's last day therefore gives whole calendar months next.
            Dim nextEnd As DateTime = nextBegin.AddMonths(months).AddDays(-1)
            Dim nextJxc As String = nextBegin.ToString("yyyyMM", CultureInfo.InvariantCulture)
            ' When the previous end falls mid-month, the next begin can share its yyyyMM. The code
            ' is then moved on one month so the two periods never share a key.
            If nextJxc = jxc Then nextJxc = nextBegin.AddMonths(1).ToString("yyyyMM", CultureInfo.InvariantCulture)

            ' This reads d_jxcbegin and d_jxcend before sys_con is advanced below.
            PostCommon.Exec(tr, "insert into main_jxc(d_no,d_start,d_end) select @p0,d_jxcbegin,d_jxcend from sys_con", jxc)

            ' Snapshots are taken before the balances are reset, so history keeps the period's
            ' d_in, d_out and closing d_qm.
            PostCommon.Exec(tr, "insert into store_main_history(d_store,d_no,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastbuy,d_lastsale,d_lastsave) " &
                            "select d_store,d_no,@p0,d_qc,d_in,d_out,d_qm,d_lastbuy,d_lastsale,d_lastsave from store_main", jxc)
            PostCommon.Exec(tr, "insert into fin_main_history(d_account,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave) " &
                            "select d_account,@p0,d_qc,d_in,d_out,d_qm,d_lastsave from fina_main", jxc)
            PostCommon.Exec(tr, "insert into fina_yf_main_history(d_provider,d_jxcdate,d_qc,d_in,d_out,d_qm,d_lastsave) " &
                            "select d_provider,@p0,d_qc,d_in,d_out,d_qm,d_lastsave from fina_yf_main", jxc)
            ' Stocktake rows of the closing period are copied and then deleted; rows of other
            ' periods stay.
            PostCommon.Exec(tr, "insert into store_pandian_history(d_id,d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime) " &
                            "select d_id,d_jxcdate,d_store,d_pro,d_qm,d_qty,d_cost,d_input,d_inputtime from store_pandian where d_jxcdate=@p0", jxc)
            PostCommon.Exec(tr, "delete from store_pandian where d_jxcdate=@p0", jxc)

            ' The closing balance becomes the next opening balance, with movements zeroed. Rows
            ' are kept even when all their values are zero.
            PostCommon.Exec(tr, "update store_main set d_jxcdate=@p0,d_qc=d_qm,d_in=0,d_out=0", nextJxc)
            PostCommon.Exec(tr, "update fina_main set d_jxcdate=@p0,d_qc=d_qm,d_in=0,d_out=0", nextJxc)
            PostCommon.Exec(tr, "update fina_yf_main set d_jxcdate=@p0,d_qc=d_qm,d_in=0,d_out=0", nextJxc)

            ' Advancing sys_con last means JxcDate returns the new period only after commit.
            PostCommon.Exec(tr, "update sys_con set d_jxcdate=@p0,d_jxcyear=@p1,d_jxcmonth=@p2,d_jxcbegin=@p3,d_jxcend=@p4",
                            nextJxc, nextBegin.Year, nextBegin.Month, nextBegin, nextEnd)
            tr.Commit()
        End Using
    End Sub

End Class
