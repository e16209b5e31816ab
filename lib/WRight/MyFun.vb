''' <summary>Rights helpers; the program only imports this module.</summary>
Public Module MyFun
End Module
