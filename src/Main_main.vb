''' <summary>
''' Form base that runs designer initialisation and assigns a fixed lowercased GUID string to
''' P_mdlid.
''' </summary>
Public Class Main_main
    Inherits Fmain

    Public Sub New()

        InitializeComponent()
        P_mdlid = "A688A553-6380-49F0-85F1-F92A11375743".ToLower()
    End Sub
End Class
