''' <summary>
''' Assigns the module id a fixed GUID string, lowercased, once designer initialization has run.
''' </summary>
Public Class store_main
    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_mdlid = "34B761F5-D5D1-4EFF-8D60-3B2C6F77AF13".ToLower

    End Sub
End Class
