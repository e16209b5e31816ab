' Stand-in for CDBC.CParams (maker's update client): the program's identity for the updater.
''' <summary>What the updater needs to know about the program.</summary>
Public Class CParams
    Public P_softexe As String
    Public P_softno As String
    Public P_softname As String
    Public P_softver As String
    ''' <summary>The local database connection string.</summary>
    Public P_connstr As String

    ''' <summary>Would hand the values to the updater; there is none here, so nothing is kept.</summary>
    Public Sub Save()
    End Sub
End Class
