''' <summary>
''' Print routines; the program only imports this module.
''' </summary>
Public Module CPrint
End Module
