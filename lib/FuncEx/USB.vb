Imports System.IO

''' <summary>USB printers attached to this computer.</summary>
Public Class USB
    ''' <summary>One USB device; PnPDeviceID is the path the printer is written to.</summary>
    Public Class PnPEntityInfo
        Public PnPDeviceID As String

        Public Sub New(ByVal id As String)
            PnPDeviceID = id
        End Sub
    End Class

    ''' <summary>
    ''' The USB printer devices (/dev/usb/lp*), sorted; Nothing when there are none.
    ''' </summary>
    Public Shared ReadOnly Property AllUsbDevices As PnPEntityInfo()
        Get
            Const dir As String = "/dev/usb"
            Dim found As New List(Of String)
            Try
                If Directory.Exists(dir) Then found.AddRange(Directory.GetFiles(dir, "lp*"))
            Catch
            End Try
            If found.Count = 0 Then Return Nothing
            found.Sort(StringComparer.Ordinal)
            Return found.Select(Function(p) New PnPEntityInfo(p)).ToArray()
        End Get
    End Property
End Class
