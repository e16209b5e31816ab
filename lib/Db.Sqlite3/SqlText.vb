Imports System.Text

''' <summary>
''' One statement produced by Split; Commands hands each statement the next Placeholders of the
''' positional parameters, so this count must match the "?" marks outside quotes.
''' </summary>
Friend Class SqlStatement
    Public Text As String
    ''' <summary>Number of positional "?" placeholders.</summary>
    Public Placeholders As Integer
End Class

''' <summary>
''' Splits SQL into statements: at ";" and, as in the program's SQL Server style batches, before
''' a "select" that starts a line after a complete query ("select ...\nselect ..."). Calls of
''' isnull(...) and right(...) are written with quoted names so that SQLite parses them.
''' </summary>
Friend NotInheritable Class SqlText
    ''' <summary>
    ''' The class holds only shared members and is never instantiated.
    ''' </summary>
    Private Sub New()
    End Sub

    ' Words after which a line-starting "select" continues the same statement.
    Private Shared ReadOnly Joiners As String() = {"union", "all", "except", "intersect", "as", "select", "from", "where", "in", "exists", "and", "or", "not", "on", "by", "distinct", "then", "else", "when", "case", "into", "values", "set", "=", ","}

    ''' <summary>
    ''' A single pass that tracks quoted text, bracket depth, line starts and "?" count. For
    ''' example, "select a from t\nselect b from u" gives two statements, because "t" is not in
    ''' Joiners, while "select a from t union\nselect b from u" stays one statement.
    ''' </summary>
    Public Shared Function Split(ByVal sql As String) As List(Of SqlStatement)
        Dim result As New List(Of SqlStatement)
        Dim cur As New StringBuilder
        Dim ph As Integer = 0
        Dim depth As Integer = 0
        Dim i As Integer = 0
        Dim lineStart As Boolean = True
        Dim n As Integer = sql.Length
        While i < n
            Dim c As Char = sql(i)
            ' Quoted text ('' inside stays quoted).
            If c = "'"c Then
                ' A doubled quote is skipped as a pair, so "it''s" stays inside the literal, and
                ' ";", "?" or "(" within quotes is never counted.
                Dim j As Integer = i + 1
                While j < n
                    If sql(j) = "'"c Then
                        If j + 1 < n AndAlso sql(j + 1) = "'"c Then
                            j += 2
                            Continue While
                        End If
                        Exit While
                    End If
                    j += 1
                End While
                ' An unclosed quote leaves j at n; clamping keeps Append in range, and the literal
                ' runs to the end of the text.
                j = Math.Min(j, n - 1)
                cur.Append(sql, i, j - i + 1)
                i = j + 1
                lineStart = False
                Continue While
            End If
            If c = ControlChars.Lf OrElse c = ControlChars.Cr Then
                cur.Append(c)
                i += 1
                lineStart = True
                Continue While
            End If
            ' Leading blanks and tabs keep lineStart set, so an indented "select" still counts as
            ' starting the line.
            If lineStart AndAlso (c = " "c OrElse c = ControlChars.Tab) Then
                cur.Append(c)
                i += 1
                Continue While
            End If
            ' Depth 0 is required, so a subquery on its own line inside "(" is never split off.
            If lineStart AndAlso depth = 0 AndAlso StartsWord(sql, i, "select") AndAlso EndsQuery(cur.ToString()) Then
                Add(result, cur, ph)
                ph = 0
            End If
            lineStart = False
            ' Whole words are consumed at once, so "select" inside a longer name cannot match, and
            ' a "$" inside a word is kept as part of it.
            If Char.IsLetter(c) OrElse c = "_"c Then
                Dim j As Integer = i
                While j < n AndAlso (Char.IsLetterOrDigit(sql(j)) OrElse sql(j) = "_"c OrElse sql(j) = "$"c)
                    j += 1
                End While
                Dim word As String = sql.Substring(i, j - i)
                ' For example, "ISNULL (a,0)" becomes "isnull" in double quotes followed by "
                ' (a,0)".
                cur.Append(If(IsCall(sql, i, j, word), ChrW(34) & word.ToLowerInvariant() & ChrW(34), word))
                i = j
                Continue While
            End If
            Select Case c
                Case "("c : depth += 1
                ' Clamping at zero keeps a stray ")" from blocking later splits.
                Case ")"c : depth = Math.Max(0, depth - 1)
                Case "?"c : ph += 1
                Case ";"c
                    ' A ";" inside brackets is kept. At depth 0 it is dropped and closes the
                    ' statement.
                    If depth = 0 Then
                        Add(result, cur, ph)
                        ph = 0
                        i += 1
                        Continue While
                    End If
            End Select
            cur.Append(c)
            i += 1
        End While
        ' The tail is flushed here; Add discards it when it is blank.
        Add(result, cur, ph)
        Return result
    End Function

    ' isnull(...) and right(...) are SQL Server functions whose names SQLite parses as keywords
    ' (ISNULL, RIGHT JOIN); quoted they call the functions registered by System.Data.SQLite.Lib.Main.
    Private Shared Function IsCall(ByVal sql As String, ByVal i As Integer, ByVal j As Integer, ByVal word As String) As Boolean
        If Not (String.Equals(word, "isnull", StringComparison.OrdinalIgnoreCase) OrElse String.Equals(word, "right", StringComparison.OrdinalIgnoreCase)) Then Return False
        ' A qualified name such as t.right is left alone.
        If i > 0 AndAlso sql(i - 1) = "."c Then Return False
        While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
            j += 1
        End While
        ' Blanks may come between the name and "(".
        Return j < sql.Length AndAlso sql(j) = "("c
    End Function

    Private Shared Sub Add(ByVal result As List(Of SqlStatement), ByVal cur As StringBuilder, ByVal ph As Integer)
        ' Trimming and skipping blank text means ";;", or a trailing ";", yields no empty
        ' statement.
        Dim s As String = cur.ToString().Trim()
        cur.Clear()
        If s <> "" Then result.Add(New SqlStatement With {.Text = s, .Placeholders = ph})
    End Sub

    Private Shared Function StartsWord(ByVal s As String, ByVal i As Integer, ByVal word As String) As Boolean
        If i + word.Length > s.Length Then Return False
        ' The comparison ignores case, and the following check requires a non-word character after
        ' the word, so "selected" does not match "select".
        If String.Compare(s, i, word, 0, word.Length, StringComparison.OrdinalIgnoreCase) <> 0 Then Return False
        If i + word.Length = s.Length Then Return True
        Dim nx As Char = s(i + word.Length)
        Return Not (Char.IsLetterOrDigit(nx) OrElse nx = "_"c)
    End Function

    ' True when text so far is a query (select/with ...) that does not end in a joining word.
    Private Shared Function EndsQuery(ByVal text As String) As Boolean
        Dim t As String = text.Trim()
        If t = "" Then Return False
        ' Text that does not begin with select or with never splits before a line-starting
        ' "select", so "insert into t\nselect ..." stays one statement.
        If Not (StartsWord(t, 0, "select") OrElse StartsWord(t, 0, "with")) Then Return False
        Dim k As Integer = t.Length - 1
        If Not (Char.IsLetterOrDigit(t(k)) OrElse t(k) = "_"c) Then
            ' The trailing symbol is looked up as a one-character string, so "=" and "," continue
            ' the statement, as does "(".
            Return Array.IndexOf(Joiners, t(k).ToString()) < 0 AndAlso t(k) <> "("c
        End If
        While k >= 0 AndAlso (Char.IsLetterOrDigit(t(k)) OrElse t(k) = "_"c)
            k -= 1
        End While
        ' The last word is lower-cased because Joiners holds lower-case entries.
        Dim last As String = t.Substring(k + 1).ToLowerInvariant()
        Return Array.IndexOf(Joiners, last) < 0
    End Function
End Class
