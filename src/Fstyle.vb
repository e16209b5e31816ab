' Registers the DevExpress bonus and Office skins and enables form skinning before the form's
' components are created.
Imports DevExpress.UserSkins
Imports DevExpress.Skins
Public Class Fstyle
    Public Sub New()

        DevExpress.UserSkins.BonusSkins.Register()
        DevExpress.UserSkins.OfficeSkins.Register()


        DevExpress.Skins.SkinManager.EnableFormSkins()

        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

End Class
