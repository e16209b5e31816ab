Imports System.Globalization

Namespace Global.System.Data.SQLite.Lib

    ''' <summary>
    ''' Start-up hook: registers the SQL Server functions the program's SQL uses and SQLite lacks
    ''' (isnull, right, str), so every connection opened afterwards has them. SQLite parses the
    ''' bare names isnull and right as keywords, so SqliteDb writes such calls as "isnull"(...) and
    ''' "right"(...). ("+" on strings stays numeric addition in SQLite; that cannot be fixed here.)
    ''' </summary>
    Public Class Main
        Private Shared _done As Boolean

        Public Sub New()
            Register()
        End Sub

        Friend Shared Sub Register()
            If _done Then Return
            SQLiteFunction.RegisterFunction(GetType(IsNullFunction))
            SQLiteFunction.RegisterFunction(GetType(RightFunction))
            SQLiteFunction.RegisterFunction(GetType(StrFunction))
            _done = True
        End Sub
    End Class

    ''' <summary>isnull(x, y): x, or y when x is NULL.</summary>
    <SQLiteFunction(Name:="isnull", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class IsNullFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(IsDBNull(args(0)), args(1), args(0))
        End Function
    End Class

    ''' <summary>right(s, n): the last n characters of s as text; NULL when s is NULL.</summary>
    <SQLiteFunction(Name:="right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class RightFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Return s.Substring(Math.Max(0, s.Length - Convert.ToInt32(args(1))))
        End Function
    End Class

    ''' <summary>
    ''' str(x): as SQL Server's one-argument form (sale_rep_docu), x rounded to a whole number and
    ''' right-aligned in 10 characters, or "**********" when it does not fit; NULL when x is NULL.
    ''' </summary>
    <SQLiteFunction(Name:="str", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class StrFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) Then Return DBNull.Value
            Dim s As String = Math.Round(Convert.ToDouble(args(0), CultureInfo.InvariantCulture), MidpointRounding.AwayFromZero).ToString("F0", CultureInfo.InvariantCulture)
            Return If(s.Length > 10, New String("*"c, 10), s.PadLeft(10))
        End Function
    End Class

End Namespace
