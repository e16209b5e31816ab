Imports System.IO
Imports System.IO.Ports
Imports System.Text

''' <summary>
''' Writes text to the receipt printer, cash drawer or customer display.
''' "COMn" and "/dev/..." ports are opened as serial ports at the given rate; "LPTn", USB device
''' paths (\\.\...) and devices that are not serial ports are written as files.
''' Each Write opens the port, sends the bytes and closes it again; failures throw.
''' </summary>
Public Class PortWork
    Private _port As String
    Private _rate As Integer
    Private ReadOnly _lock As New Object

    Public Sub New(ByVal port As String, ByVal rate As Integer)
        _port = port
        _rate = rate
    End Sub

    ''' <summary>The port the next Write goes to.</summary>
    Public Property P_port As String
        Get
            Return _port
        End Get
        Set(ByVal value As String)
            _port = value
        End Set
    End Property

    ''' <summary>
    ''' Sends s: chars below 0x100 as single raw bytes (so control codes such as Chr(0) and
    ''' Chr(255) pass unchanged), other chars as GBK.
    ''' </summary>
    Public Sub Write(ByVal s As String)
        Dim data As Byte() = ToBytes(s)
        Dim port As String = If(_port, "").Trim()
        If port = "" Then Throw New InvalidOperationException("未设置端口！")
        SyncLock _lock
            If IsSerialName(port) Then
                If port.StartsWith("/dev/", StringComparison.Ordinal) Then
                    Dim sp As SerialPort = Nothing
                    Try
                        sp = OpenSerial(port)
                    Catch ex As Exception
                        ' Not a serial line (e.g. a pseudo-terminal or printer device): write it as a file.
                        WriteFile(port, data)
                        Return
                    End Try
                    SerialSend(sp, data)
                Else
                    SerialSend(OpenSerial(port), data)
                End If
            Else
                WriteFile(port, data)
            End If
        End SyncLock
    End Sub

    Private Shared Function IsSerialName(ByVal port As String) As Boolean
        If port.StartsWith("/dev/", StringComparison.Ordinal) Then Return True
        If port.Length > 3 AndAlso port.StartsWith("COM", StringComparison.OrdinalIgnoreCase) Then
            For i As Integer = 3 To port.Length - 1
                If Not Char.IsDigit(port(i)) Then Return False
            Next
            Return True
        End If
        Return False
    End Function

    Private Function OpenSerial(ByVal port As String) As SerialPort
        Dim sp As New SerialPort(port, If(_rate > 0, _rate, 9600), Parity.None, 8, StopBits.One)
        sp.Handshake = Handshake.None
        sp.WriteTimeout = 5000
        Try
            sp.Open()
        Catch
            sp.Dispose()
            Throw
        End Try
        Return sp
    End Function

    Private Shared Sub SerialSend(ByVal sp As SerialPort, ByVal data As Byte())
        Try
            sp.Write(data, 0, data.Length)
            ' Let the driver drain before closing.
            Dim until As DateTime = DateTime.Now.AddSeconds(5)
            Try
                While sp.BytesToWrite > 0 AndAlso DateTime.Now < until
                    Threading.Thread.Sleep(10)
                End While
            Catch
            End Try
        Finally
            sp.Close()
            sp.Dispose()
        End Try
    End Sub

    Private Shared Sub WriteFile(ByVal port As String, ByVal data As Byte())
        Using fs As New FileStream(port, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            ' A plain file takes each write after the last, as a device would.
            If fs.CanSeek Then fs.Seek(0, SeekOrigin.End)
            fs.Write(data, 0, data.Length)
            fs.Flush()
        End Using
    End Sub

    Friend Shared Function ToBytes(ByVal s As String) As Byte()
        If s Is Nothing Then Return New Byte() {}
        Dim gbk As Encoding = Main.Gbk
        Dim ms As New MemoryStream(s.Length * 2)
        For Each c As Char In s
            Dim code As Integer = AscW(c)
            If code < &H100 Then
                ms.WriteByte(CByte(code))
            ElseIf gbk IsNot Nothing Then
                Dim b As Byte() = gbk.GetBytes(New Char() {c})
                ms.Write(b, 0, b.Length)
            Else
                ms.WriteByte(AscW("?"c))
            End If
        Next
        Return ms.ToArray()
    End Function
End Class
