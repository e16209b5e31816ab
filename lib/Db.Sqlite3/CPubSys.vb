Imports System.Data.SQLite

''' <summary>Shared system objects: the database, error texts, this machine and the shift.</summary>
Public Class CPubSys

    ''' <summary>The program's database (all members shared).</summary>
    Public Shared MyDB As New SqliteDb

    ''' <summary>Turns database error messages into short Chinese texts.</summary>
    Public Class ErrClass
        ' (text in the message, lower case) -> shown text; the first match wins.
        Private Shared ReadOnly _list As String(,) = {
            {"unique constraint failed", "数据重复：该编号或名称已经存在！"},
            {"foreign key constraint failed", "该数据已被其它资料引用，不允许该操作！"},
            {"not null constraint failed", "必填的数据不能为空！"},
            {"check constraint failed", "数据不符合要求！"},
            {"constraint failed", "数据违反约束，不允许该操作！"},
            {"database is locked", "数据库正忙，请稍后再试！"},
            {"database table is locked", "数据库正忙，请稍后再试！"},
            {"concurrency violation", "数据已被修改或删除，请刷新后再试！"}}

        ''' <summary>The list is fixed; nothing to load.</summary>
        Public Shared Sub InitErrList()
        End Sub

        Public Shared Function GetErrDescript(ByVal msg As String) As String
            Dim low As String = msg.ToLowerInvariant()
            For i As Integer = 0 To _list.GetLength(0) - 1
                If low.Contains(_list(i, 0)) Then Return _list(i, 1)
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
            Dim p As SQLiteParameter() = {New SQLiteParameter("@m", machineCode)}
            SqliteDb.ExecData("insert into main_pos(d_no,d_machine,d_enable) select (select ifnull(max(d_no),0)+1 from main_pos),@m,1" &
                " where not exists(select 1 from main_pos where upper(d_machine)=upper(@m))", p)
            Dim r As DataRow = SqliteDb.GetDataset("select d_no,d_enable from main_pos where upper(d_machine)=upper(@m) order by d_no", "pos", Nothing, p).Tables(0).Rows(0)
            _enable = Not IsDBNull(r("d_enable")) AndAlso Convert.ToBoolean(r("d_enable"))
            _posid = Convert.ToInt32(r("d_no"))
        End Sub
    End Class

    ''' <summary>The current shift ("PP-yyyyMMdd-HH"), recorded once in sale_ban.</summary>
    Public Class BanCi
        Private Shared _no As String

        Public Shared ReadOnly Property BanCiNo As String
            Get
                Return _no
            End Get
        End Property

        Public Shared Sub Init(ByVal banci As String)
            _no = banci
            SqliteDb.ExecData("insert into sale_ban(d_no,d_posid,d_start) select @no,@posid,datetime('now','localtime')" &
                " where not exists(select 1 from sale_ban where d_no=@no)",
                New SQLiteParameter() {New SQLiteParameter("@no", banci), New SQLiteParameter("@posid", Machine.PosID)})
        End Sub
    End Class
End Class

''' <summary>Document form actions.</summary>
Public Class CActionOfDoc
    Public Const ActionAdd As Integer = 0
    Public Const ActionEdit As Integer = 1
    Public Const ActionReady As Integer = 2
End Class
