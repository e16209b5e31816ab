Imports System.IO

''' <summary>USB printers attached to this computer.</summary>
Public Class USB
    ''' <summary>One USB device; PnPDeviceID is the path the printer is written to.</summary>
    Public Class PnPEntityInfo
        Public PnPDeviceID As String
    End Class

    ''' <summary>The USB printer devices (/dev/usb/lp*), sorted; Nothing when there are none.</summary>
    Public Shared ReadOnly Property AllUsbDevices As PnPEntityInfo()
        Get
            If Not Directory.Exists("/dev/usb") Then Return Nothing
            Dim found As String() = Directory.GetFiles("/dev/usb", "lp*")
            If found.Length = 0 Then Return Nothing
            Array.Sort(found, StringComparer.Ordinal)
            Return found.Select(Function(p) New PnPEntityInfo With {.PnPDeviceID = p}).ToArray()
        End Get
    End Property
End Class
