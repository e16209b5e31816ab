Imports System.Data.SQLite

''' <summary>Shared system objects: the database, error texts, this machine and the shift.</summary>
Public Class CPubSys

    ''' <summary>The program's database (all members shared).</summary>
    Public Shared MyDB As New SqliteDb

    ''' <summary>Turns database error messages into short Chinese texts.</summary>
    Public Class ErrClass
        ' (text in the message, lower case) -> shown text; the first match wins.
        Private Shared _list As List(Of KeyValuePair(Of String, String))

        Public Shared Sub InitErrList()
            Dim l As New List(Of KeyValuePair(Of String, String))
            l.Add(New KeyValuePair(Of String, String)("unique constraint failed", "数据重复：该编号或名称已经存在！"))
            l.Add(New KeyValuePair(Of String, String)("is not unique", "数据重复：该编号或名称已经存在！"))
            l.Add(New KeyValuePair(Of String, String)("primary key must be unique", "数据重复：该记录已经存在！"))
            l.Add(New KeyValuePair(Of String, String)("foreign key constraint failed", "该数据已被其它资料引用，不允许该操作！"))
            l.Add(New KeyValuePair(Of String, String)("not null constraint failed", "必填的数据不能为空！"))
            l.Add(New KeyValuePair(Of String, String)("may not be null", "必填的数据不能为空！"))
            l.Add(New KeyValuePair(Of String, String)("check constraint failed", "数据不符合要求！"))
            l.Add(New KeyValuePair(Of String, String)("constraint failed", "数据违反约束，不允许该操作！"))
            l.Add(New KeyValuePair(Of String, String)("database is locked", "数据库正忙，请稍后再试！"))
            l.Add(New KeyValuePair(Of String, String)("database table is locked", "数据库正忙，请稍后再试！"))
            l.Add(New KeyValuePair(Of String, String)("concurrency violation", "数据已被修改或删除，请刷新后再试！"))
            _list = l
        End Sub

        Public Shared Function GetErrDescript(ByVal msg As String) As String
            If msg Is Nothing Then Return ""
            If _list Is Nothing Then InitErrList()
            Dim low As String = msg.ToLowerInvariant()
            For Each kv As KeyValuePair(Of String, String) In _list
                If low.Contains(kv.Key) Then Return kv.Value
            Next
            Return msg
        End Function
    End Class

    ''' <summary>
    ''' This machine's authorisation in main_pos (d_machine = machine code). A machine not yet
    ''' listed is added, enabled, with the next till number; a listed one is allowed only while
    ''' its d_enable is set.
    ''' </summary>
    Public Class Machine
        Private Shared _enable As Boolean
        Private Shared _posid As Integer

        Public Shared ReadOnly Property Enable As Boolean
            Get
                Return _enable
            End Get
        End Property

        ''' <summary>Till number (main_pos.d_no).</summary>
        Public Shared ReadOnly Property PosID As Integer
            Get
                Return _posid
            End Get
        End Property

        Public Shared Sub Init(ByVal machineCode As String)
            _enable = False
            _posid = 0
            Dim code As String = If(machineCode, "").Trim()
            If code = "" Then Return
            Dim p As SQLiteParameter() = {New SQLiteParameter("@m", code)}
            Dim dt As DataTable = SqliteDb.GetDataset("select d_no,d_enable from main_pos where upper(d_machine)=upper(@m) order by d_no", "pos", Nothing, p).Tables(0)
            If dt.Rows.Count = 0 Then
                SqliteDb.ExecData("insert into main_pos(d_no,d_machine,d_enable) select ifnull(max(d_no),0)+1,@m,1 from main_pos", New SQLiteParameter() {New SQLiteParameter("@m", code)})
                dt = SqliteDb.GetDataset("select d_no,d_enable from main_pos where upper(d_machine)=upper(@m) order by d_no", "pos", Nothing, New SQLiteParameter() {New SQLiteParameter("@m", code)}).Tables(0)
                If dt.Rows.Count = 0 Then Return
            End If
            Dim r As DataRow = dt.Rows(0)
            _enable = Not IsDBNull(r("d_enable")) AndAlso Convert.ToBoolean(r("d_enable"))
            _posid = If(IsDBNull(r("d_no")), 0, Convert.ToInt32(r("d_no")))
        End Sub
    End Class

    ''' <summary>The current shift ("PP-yyyyMMdd-HH"), recorded once in sale_ban.</summary>
    Public Class BanCi
        Private Shared _no As String = ""

        Public Shared ReadOnly Property BanCiNo As String
            Get
                Return _no
            End Get
        End Property

        Public Shared Sub Init(ByVal banci As String)
            _no = If(banci, "")
            Dim n As Object = SqliteDb.ExecScalar("select count(*) from sale_ban where d_no=@no", New SQLiteParameter() {New SQLiteParameter("@no", _no)})
            If n Is Nothing OrElse Convert.ToInt64(n) = 0 Then
                SqliteDb.ExecData("insert into sale_ban(d_no,d_posid,d_start) values(@no,@posid,datetime('now','localtime'))",
                    New SQLiteParameter() {New SQLiteParameter("@no", _no), New SQLiteParameter("@posid", Machine.PosID)})
            End If
        End Sub
    End Class
End Class

''' <summary>Document form actions.</summary>
Public Class CActionOfDoc
    Public Const ActionAdd As Integer = 0
    Public Const ActionEdit As Integer = 1
    Public Const ActionReady As Integer = 2
End Class
