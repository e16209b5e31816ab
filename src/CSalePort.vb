''' <summary>
''' Writes amounts to the customer display through the shared P_PortGx port. Each method sends one
''' command of the same form, differing only in the digit after "s", and sends nothing when P_PortGx
''' is Nothing.
''' </summary>
Public Class CSalePort
    '
    'Set Price
    '
    Public Sub SetPrice(ByVal price As Double)
        If Not P_PortGx Is Nothing Then
            ' The amount is written with Double.ToString, so the current culture decides the
            ' decimal separator, and the command ends with a carriage return.
            P_PortGx.Write(ChrW(&H1B) & "s1" & ChrW(&H1B) & "QA" & price.ToString() & vbCr)
        End If
    End Sub

    '
    'T1: Sum
    '
    Public Sub SetSum(ByVal sum As Double)
        If Not P_PortGx Is Nothing Then
            P_PortGx.Write(ChrW(&H1B) & "s2" & ChrW(&H1B) & "QA" & sum.ToString() & vbCr)
        End If
    End Sub
    '
    'T2: SS
    '
    Public Sub SetSS(ByVal sum As Double)
        If Not P_PortGx Is Nothing Then
            P_PortGx.Write(ChrW(&H1B) & "s3" & ChrW(&H1B) & "QA" & sum.ToString() & vbCr)
        End If
    End Sub
    '
    'T3: Back
    '
    Public Sub SetBack(ByVal sum As Double)
        If Not P_PortGx Is Nothing Then
            P_PortGx.Write(ChrW(&H1B) & "s4" & ChrW(&H1B) & "QA" & sum.ToString() & vbCr)
        End If
    End Sub
End Class
