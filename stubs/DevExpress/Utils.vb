' Stand-in for DevExpress.Utils (DevExpress suite): appearance settings and super tooltips.
Namespace DevExpress.Utils

    ''' <summary>
    ''' Font/back colour of a control. The designers set a value together with its Use* option, so
    ''' the value goes to the owner at once and the options only take the setting.
    ''' </summary>
    Public Class AppearanceObject
        Private ReadOnly _owner As Control

        Public Sub New(ByVal owner As Control)
            _owner = owner
        End Sub

        Public ReadOnly Property Options As New AppearanceOptions

        Public WriteOnly Property Font As Font
            Set(ByVal value As Font)
                _owner.Font = value
            End Set
        End Property

        Public WriteOnly Property BackColor As Color
            Set(ByVal value As Color)
                _owner.BackColor = value
            End Set
        End Property
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
    End Class

    ''' <summary>A tooltip made of text items; SimpleButton shows them as a plain ToolTip.</summary>
    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)

        Friend Function GetText() As String
            Return String.Join(vbCrLf, Items.Select(Function(i) i.Text))
        End Function
    End Class

    Public Class ToolTipItem
        Public Property Text As String = ""
    End Class

End Namespace
