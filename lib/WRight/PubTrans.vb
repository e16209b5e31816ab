''' <summary>Edit states of the rights and list windows.</summary>
Public Class PubTrans
    ''' <summary>Window state: adding, editing or browsing.</summary>
    Public Enum dp
        add = 0
        edit = 1
        browse = 2
    End Enum
End Class
