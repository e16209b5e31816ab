Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Text

''' <summary>
''' Helpers the program uses once the database is open: window opening, search conditions,
''' attachment compression and licence registration.
''' </summary>
Public Class FunDb
    Public _main As New Main

    ''' <summary>
    ''' Opens frm as an MDI child of parent; the parent's tab manager shows it as a tab.
    ''' </summary>
    Public Sub MdiOpenWin(ByVal frm As Form, ByVal parent As Form)
        frm.MdiParent = parent
        frm.Show()
        frm.Activate()
    End Sub

    ''' <summary>
    ''' Shows frm modelessly, owned by owner; a form that is already visible is brought to front.
    ''' </summary>
    Public Sub OwnerOpenWin(ByVal frm As Form, ByVal owner As Form)
        If frm.Visible Then
            If frm.WindowState = FormWindowState.Minimized Then frm.WindowState = FormWindowState.Normal
            frm.Activate()
            Return
        End If
        If frm.MdiParent Is Nothing Then frm.Owner = owner
        frm.Show()
    End Sub

    ''' <summary>
    ''' True when s is a plain decimal number (sign, digits, point, exponent), so it can also be
    ''' put into SQL as it is.
    ''' </summary>
    Public Function IsNum(ByVal s As String) As Boolean
        If s Is Nothing OrElse s.Trim() = "" Then Return False
        Dim d As Double
        Return Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d)
    End Function

    ''' <summary>
    ''' Builds a WHERE fragment (no leading "and") from search rows: d_no is the SQL expression,
    ''' d_operator the comparison, d_value the value. Rows without a value are skipped; "" when
    ''' nothing is left. Values are quoted; "like" searches for the value anywhere.
    ''' </summary>
    Public Function GetSearchStr(ByVal dv As DataView) As String
        If dv Is Nothing Then Return ""
        Dim parts As New List(Of String)
        For Each drv As DataRowView In dv
            Dim value As String = ValueText(drv("d_value"))
            If value.Trim() = "" Then Continue For
            Dim expr As String = Convert.ToString(drv("d_no")).Trim()
            If expr = "" Then Continue For
            Dim op As String = Convert.ToString(drv("d_operator")).Trim().ToLowerInvariant()
            op = String.Join(" ", op.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
            Select Case op
                Case ""
                    op = "="
                Case "=", "<>", "!=", ">", "<", ">=", "<="
                Case "like", "not like"
                    value = "%" & value & "%"
                Case Else
                    Throw New ArgumentException("无效的查询条件：" & op)
            End Select
            parts.Add(expr & " " & op & " '" & value.Replace("'", "''") & "'")
        Next
        Return String.Join(" and ", parts.ToArray())
    End Function

    Private Shared Function ValueText(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If TypeOf v Is DateTime Then
            Dim d As DateTime = CType(v, DateTime)
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End If
        If TypeOf v Is Guid Then Return v.ToString().ToLowerInvariant()
        If TypeOf v Is Boolean Then Return If(CBool(v), "1", "0")
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    ''' <summary>GZip-compresses attachment bytes.</summary>
    Public Function ZipData(ByVal data As Byte()) As Byte()
        Using ms As New MemoryStream()
            Using gz As New GZipStream(ms, CompressionMode.Compress, True)
                gz.Write(data, 0, data.Length)
            End Using
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>Reverses ZipData.</summary>
    Public Function UnZipFile(ByVal data As Byte()) As Byte()
        Using src As New MemoryStream(data), gz As New GZipStream(src, CompressionMode.Decompress), dst As New MemoryStream()
            gz.CopyTo(dst)
            Return dst.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Licence registration. Registration keys are issued by the software maker and cannot be
    ''' checked here, so no key is accepted: the result is always False ("注册号错误").
    ''' </summary>
    Public Function Reg(ByVal company As String, ByVal key As String) As Object
        Return False
    End Function
End Class
