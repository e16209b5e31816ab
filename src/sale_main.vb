''' <summary>
''' Sales form; its layout and behaviour come from Fmain.
''' </summary>
Public Class sale_main

    ''' <summary>
    ''' P_mdlid is set after InitializeComponent, always in lowercase.
    ''' </summary>
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        '设置功能代码内码
        P_mdlid = "9FB7E23D-63FE-48DF-8944-98A937E104AE".ToLower

    End Sub

End Class
