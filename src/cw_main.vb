Public Class cw_main
    Inherits Fmain

    Sub New()
        Me.InitializeComponent()
        ' The module id of the finance forms, kept lowercase like the other bases.
        Me.P_mdlid = "005B8D7A-B8A5-4FC6-B782-8003E0DE33B6".ToLower()
    End Sub
End Class
