Imports System.IO
Imports System.IO.Ports

''' <summary>
''' Writes text to the receipt printer, cash drawer or customer display.
''' "COMn" and "/dev/tty..." ports are opened as serial ports at the given rate; "LPTn", USB device
''' paths and other files are written as files. Each Write opens the port, sends the bytes and
''' closes it again; failures throw.
''' </summary>
Public Class PortWork
    Private ReadOnly _rate As Integer

    Public Sub New(ByVal port As String, ByVal rate As Integer)
        P_port = port
        _rate = rate
    End Sub

    ''' <summary>The port the next Write goes to.</summary>
    Public Property P_port As String

    ''' <summary>Sends s as ToBytes encodes it.</summary>
    Public Sub Write(ByVal s As String)
        Dim data As Byte() = ToBytes(s)
        If P_port.StartsWith("COM", StringComparison.OrdinalIgnoreCase) OrElse P_port.StartsWith("/dev/tty", StringComparison.Ordinal) Then
            Try
                Using sp As New SerialPort(P_port, _rate)
                    sp.Open()
                    sp.Write(data, 0, data.Length)
                End Using
                Return
            Catch ex As IOException When P_port.StartsWith("/dev/")
                ' Mono can't set up a pseudo-terminal (a socat stand-in) as a serial port; it takes
                ' the bytes as a file.
            End Try
        End If
        Using fs As New FileStream(P_port, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            ' A plain file takes each write after the last, as a device would.
            If fs.CanSeek Then fs.Seek(0, SeekOrigin.End)
            fs.Write(data, 0, data.Length)
        End Using
    End Sub

    ''' <summary>
    ''' Chars below 0x100 as single raw bytes (so control codes such as Chr(0) and Chr(255) pass
    ''' unchanged), other chars as GBK.
    ''' </summary>
    Friend Shared Function ToBytes(ByVal s As String) As Byte()
        Dim ms As New MemoryStream(s.Length * 2)
        For Each c As Char In s
            If AscW(c) < &H100 Then
                ms.WriteByte(CByte(AscW(c)))
            Else
                Dim b As Byte() = Main.Gbk.GetBytes(New Char() {c})
                ms.Write(b, 0, b.Length)
            End If
        Next
        Return ms.ToArray()
    End Function
End Class
