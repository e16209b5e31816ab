' Stand-in for CDBC.CUpdate (maker's update client): there is no update server here.
''' <summary>Asks for updates of the program described by a CParams.</summary>
Public Class CUpdate
    Public Sub New(ByVal p As CParams)
    End Sub

    ''' <summary>The update files as a DataSet; always Nothing, since no update server is known.</summary>
    Public Function DownFile() As DataSet
        Return Nothing
    End Function
End Class
