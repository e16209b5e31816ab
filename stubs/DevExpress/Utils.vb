' Stand-in for DevExpress.Utils (DevExpress suite): appearance settings and super tooltips.
Namespace DevExpress.Utils

    ''' <summary>Font/back colour of a control; applied to the owner when its Use* option is on.</summary>
    Public Class AppearanceObject
        Private ReadOnly _owner As Control
        Private _font As Font
        Private _backColor As Color = Color.Empty

        Public Sub New(ByVal owner As Control)
            _owner = owner
            Options = New AppearanceOptions(Me)
        End Sub

        Public ReadOnly Property Options As AppearanceOptions

        Public Property Font As Font
            Get
                Return If(_font, _owner.Font)
            End Get
            Set(ByVal value As Font)
                _font = value
                Apply()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return _backColor
            End Get
            Set(ByVal value As Color)
                _backColor = value
                Apply()
            End Set
        End Property

        Friend Sub Apply()
            If Options.UseFont AndAlso _font IsNot Nothing Then _owner.Font = _font
            If Options.UseBackColor AndAlso Not _backColor.IsEmpty Then _owner.BackColor = _backColor
        End Sub
    End Class

    Public Class AppearanceOptions
        Private ReadOnly _app As AppearanceObject
        Private _useFont, _useBackColor As Boolean

        Friend Sub New(ByVal app As AppearanceObject)
            _app = app
        End Sub

        Public Property UseFont As Boolean
            Get
                Return _useFont
            End Get
            Set(ByVal value As Boolean)
                _useFont = value
                _app.Apply()
            End Set
        End Property

        Public Property UseBackColor As Boolean
            Get
                Return _useBackColor
            End Get
            Set(ByVal value As Boolean)
                _useBackColor = value
                _app.Apply()
            End Set
        End Property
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
