' Types the program names but does not use beyond an Imports or a declaration.

''' <summary>Type of the program's unused global P_ad.</summary>
Public Class CAD
End Class

''' <summary>Imported by the main form only.</summary>
Public Module MdlMain
End Module

''' <summary>Imported by the income/expense item form only.</summary>
Public Module ComFunc
End Module

Namespace Global.Ini
    ''' <summary>INI helpers; the program only imports this module (Imports Ini.Ini).</summary>
    Public Module Ini
    End Module
End Namespace
