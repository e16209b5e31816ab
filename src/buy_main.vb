''' <summary>
''' Form base whose constructor builds controls and sets a lower-cased module id.
''' </summary>
Public Class buy_main
    Inherits Fmain

    Sub New()
        Me.InitializeComponent()
        Me.P_mdlid = "B8E31440-7342-4D84-8FC2-191901F01DA3".ToLower()
    End Sub
End Class
