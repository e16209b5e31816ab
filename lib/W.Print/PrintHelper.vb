''' <summary>
''' Print helpers; the program only imports this module.
''' </summary>
Public Module PrintHelper
End Module
