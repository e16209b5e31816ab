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
        Private Shared ReadOnly _lock As New Object

        Public Sub New()
            Register()
        End Sub

        Friend Shared Sub Register()
            SyncLock _lock
                If _done Then Return
                SQLiteFunction.RegisterFunction(GetType(IsNullFunction))
                SQLiteFunction.RegisterFunction(GetType(RightFunction))
                SQLiteFunction.RegisterFunction(GetType(StrFunction))
                _done = True
            End SyncLock
        End Sub
    End Class

    ''' <summary>isnull(x, y): x, or y when x is NULL.</summary>
    <SQLiteFunction(Name:="isnull", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class IsNullFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse IsDBNull(args(0)) Then Return args(1)
            Return args(0)
        End Function
    End Class

    ''' <summary>right(s, n): the last n characters of s as text; NULL when either is NULL.</summary>
    <SQLiteFunction(Name:="right", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class RightFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If IsDBNull(args(0)) OrElse IsDBNull(args(1)) Then Return DBNull.Value
            Dim s As String = Convert.ToString(args(0), CultureInfo.InvariantCulture)
            Dim n As Integer = Math.Max(0, Convert.ToInt32(args(1), CultureInfo.InvariantCulture))
            If n >= s.Length Then Return s
            Return s.Substring(s.Length - n)
        End Function
    End Class

    ''' <summary>
    ''' str(x [, length [, decimals]]): as SQL Server, x rounded to decimals (0) and right-aligned
    ''' in length (10) characters, or length "*" when it does not fit.
    ''' </summary>
    <SQLiteFunction(Name:="str", Arguments:=-1, FuncType:=FunctionType.Scalar)>
    Friend Class StrFunction
        Inherits SQLiteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args.Length = 0 OrElse IsDBNull(args(0)) Then Return DBNull.Value
            Dim len As Integer = 10
            Dim dec As Integer = 0
            If args.Length > 1 AndAlso Not IsDBNull(args(1)) Then len = Convert.ToInt32(args(1), CultureInfo.InvariantCulture)
            If args.Length > 2 AndAlso Not IsDBNull(args(2)) Then dec = Math.Max(0, Math.Min(16, Convert.ToInt32(args(2), CultureInfo.InvariantCulture)))
            Dim v As Double
            If Not Double.TryParse(Convert.ToString(args(0), CultureInfo.InvariantCulture), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return DBNull.Value
            If len <= 0 Then Return DBNull.Value
            Dim s As String = Math.Round(v, dec, MidpointRounding.AwayFromZero).ToString("F" & dec, CultureInfo.InvariantCulture)
            If s.Length > len AndAlso dec > 0 Then
                ' Fewer decimals when the whole number fits.
                Dim room As Integer = len - (s.IndexOf("."c) + 1)
                If room >= 0 Then s = Math.Round(v, room, MidpointRounding.AwayFromZero).ToString("F" & room, CultureInfo.InvariantCulture)
                If s.EndsWith(".") Then s = s.TrimEnd("."c)
            End If
            If s.Length > len Then Return New String("*"c, len)
            Return s.PadLeft(len)
        End Function
    End Class

End Namespace
