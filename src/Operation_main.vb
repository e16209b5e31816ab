''' <summary>
''' Grid form for module id B8E31440-…, with a white, captionless W_DataGrid created after
''' InitializeComponent.
''' </summary>
Public Class operation_main
    Inherits welrono.Fmain
    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

        Me.P_mdlid = "B8E31440-7342-4D84-8FC2-191901F01DA3"
        Me.Dg_main = New MyCtl.W_DataGrid()
        Me.Dg_main.BackgroundColor = System.Drawing.Color.White
        Me.Dg_main.CaptionVisible = False

    End Sub

End Class
Class Buy

    Class docuDataTable
    End Class
End Class
