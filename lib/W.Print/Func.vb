''' <summary>
''' Print settings shared by the program: the current print format and the folder of print setups.
''' </summary>
Public Class Func
    ''' <summary>Current print format ("jxc" or "A4").</summary>
    Public Shared P_format As String

    ''' <summary>Folder holding the print setups, e.g. BaseDir\printsetup\.</summary>
    Public Shared P_rootPath As String
End Class
