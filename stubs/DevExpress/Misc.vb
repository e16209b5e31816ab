' Stand-in for DevExpress skins, look-and-feel, alerts and backstage items (DevExpress suite): no-ops.
Imports System.ComponentModel

Namespace DevExpress.LookAndFeel
    Public Class DefaultLookAndFeel
        Inherits Component
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Skins
    Public NotInheritable Class SkinManager
        ''' <summary>
        ''' These bodies are empty here, but in DevExpress this call skins form title bars and the
        ''' Register calls below add skin libraries.
        ''' </summary>
        Public Shared Sub EnableFormSkins()
        End Sub
    End Class
End Namespace

Namespace DevExpress.UserSkins
    Public NotInheritable Class BonusSkins
        Public Shared Sub Register()
        End Sub
    End Class

    Public NotInheritable Class OfficeSkins
        Public Shared Sub Register()
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Alerter
    Public Class AlertControl
        Inherits Component
        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraBars.Ribbon
    ' Only created and named by FMap_member's designer; never shown.
    Public Class BackstageViewButtonItem
        Inherits Component
        Public Property Caption As String = ""
        Public Property Name As String = ""
    End Class

    Public Class BackstageViewTabItem
        Inherits Component
        Public Property Caption As String = ""
        Public Property Name As String = ""
        Public Property Selected As Boolean
    End Class
End Namespace
