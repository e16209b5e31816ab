Imports System.Globalization
Imports System.IO
Imports System.IO.Compression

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
            frm.Activate()
        Else
            frm.Owner = owner
            frm.Show()
        End If
    End Sub

    ''' <summary>
    ''' True when s is a plain decimal number (sign, digits, point, exponent), so it can also be
    ''' put into SQL as it is.
    ''' </summary>
    Public Function IsNum(ByVal s As String) As Boolean
        Dim d As Double
        Return Double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, d)
    End Function

    ''' <summary>
    ''' Builds a WHERE fragment (no leading "and") from search rows: d_no is the SQL expression,
    ''' d_operator the comparison (one of Main_search's list, "=" when empty), d_value the value.
    ''' Rows without a value are skipped; "" when nothing is left. Values are quoted; "like"
    ''' searches for the value anywhere.
    ''' </summary>
    Public Function GetSearchStr(ByVal dv As DataView) As String
        Dim parts As New List(Of String)
        For Each drv As DataRowView In dv
            Dim value As String = Convert.ToString(drv("d_value"))
            If value.Trim() = "" Then Continue For
            Dim op As String = Convert.ToString(drv("d_operator"))
            If op = "" Then op = "="
            If op.EndsWith("like") Then value = "%" & value & "%"
            parts.Add(drv("d_no") & " " & op & " '" & value.Replace("'", "''") & "'")
        Next
        Return String.Join(" and ", parts)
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
