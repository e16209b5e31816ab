Imports System.Data.SQLite

''' <summary>The data layer the jobs rest on: rights, search conditions, result-table order.</summary>
<Collection("ui")>
Public Class DataLayerTests
    ''' <summary>
    ''' The group id is already wrapped in single quotes, the form GetQxDv is given here and on the
    ''' second call.
    ''' </summary>
    Private Const AdminGroup As String = "'c0a80001-0000-4000-8000-000000000001'"

    Public Sub New()
        ResetDb()
    End Sub

    <Fact>
    Public Sub RightsComeFromGroupAndUserIgnoringCase()
        ' Rights are loaded for a group and a user. IsTrans then asks about one module id, one
        ' window and one operation.
        MyDB.GetQxDv(AdminGroup, "59873f12-57ab-4947-ba93-bb45c81b9bb4")
        Assert.True(MyDB.IsTrans("B8E31440-7342-4D84-8FC2-191901F01DA3", "Buy_In_Main", "look"))
        Assert.False(MyDB.IsTrans("B8E31440-7342-4D84-8FC2-191901F01DA3", "Buy_In_Main", "fly"))

        ' This right is granted to the user alone. The group loaded next is the all-zero id.
        MyDB.ExecData("insert into r_usrright(d_usrid,d_mdlid,d_win,d_op) values(@u,'34b761f5-d5d1-4eff-8d60-3b2c6f77af13','store_kc_main','look')",
                      {New SQLiteParameter("@u", "11111111-1111-1111-1111-111111111111")})
        MyDB.GetQxDv("'00000000-0000-0000-0000-000000000000'", "11111111-1111-1111-1111-111111111111")
        Assert.True(MyDB.IsTrans("34b761f5-d5d1-4eff-8d60-3b2c6f77af13", "store_kc_main", "look"))
        ' After the second load, only the user row's window tests true. Another window of the same
        ' module, and the module checked earlier, both test false.
        Assert.False(MyDB.IsTrans("34b761f5-d5d1-4eff-8d60-3b2c6f77af13", "store_kc_pandian", "look"))
        Assert.False(MyDB.IsTrans("B8E31440-7342-4D84-8FC2-191901F01DA3", "buy_in_main", "look"))
    End Sub

    <Fact>
    Public Sub SearchConditionsBecomeAQuotedWhereFragment()
        Dim dv As DataView = MyDB.IniSearchDv("V_Search_Buy_In")
        Dim fun As New FuncEx.FunDb
        ' A condition view with no values produces an empty fragment.
        Assert.Equal("", fun.GetSearchStr(dv))
        dv.RowFilter = "d_no='p_providername'"
        dv(0)("d_operator") = "like"
        dv(0)("d_value") = "O'Brien"
        ' The row filter picks each condition row by its d_no. The date row is copied so that one
        ' field gets two bounds, and under the filter dv(1) is that copy.
        dv.RowFilter = "d_no='date(p_date,''localtime'')'"
        dv(0)("d_operator") = ">="
        dv(0)("d_value") = "2026-12-01"
        dv.Table.Rows.Add(dv(0).Row.ItemArray)
        dv(1)("d_operator") = "<="
        dv(1)("d_value") = "2026-12-31"
        dv.RowFilter = ""
        Dim where As String = fun.GetSearchStr(dv)
        ' like wraps the value in percent signs and doubles the embedded quote.
        Assert.Contains("p_providername like '%O''Brien%'", where)
        ' Spaces are stripped because the spacing around the operator is not fixed.
        Assert.Contains("date(p_date,'localtime')>='2026-12-01'", where.Replace(" ", ""))
        Assert.Contains("date(p_date,'localtime')<='2026-12-31'", where.Replace(" ", ""))
        ' The fragment runs as the list forms append it.
        Assert.Equal(0, MyDB.GetDataset("select * from V_Buy_in_main where 1=1 and " & where).Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub DatasetTablesKeepCallAndStatementOrder()
        Dim ds As DataSet = MyDB.GetDataset("select 1 as a", "style")
        ' Passing ds appends to it. The two statements of the second call add two tables in
        ' statement order, so there are three tables in all.
        ds = MyDB.GetDataset("select 2 as b; select 3 as c", "paper", ds)
        Assert.Equal(3, ds.Tables.Count)
        ' SQLite returns integers as Long.
        Assert.Equal(1L, ds.Tables(0).Rows(0)(0))
        Assert.Equal(2L, ds.Tables(1).Rows(0)(0))
        Assert.Equal(3L, ds.Tables(2).Rows(0)(0))
        Assert.Equal("style", ds.Tables(0).TableName)
    End Sub
End Class
