' Stand-in for DevExpress.XtraEditors (DevExpress suite): the editors and form as plain WinForms controls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    Public Enum ImageLocation
        [Default]
        TopCenter
        TopLeft
        TopRight
        MiddleCenter
        MiddleLeft
        MiddleRight
        BottomCenter
        BottomLeft
        BottomRight
    End Enum

    ''' <summary>A Form with DevExpress-style Appearance and background-image properties.</summary>
    Public Class XtraForm
        Inherits Form

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject

        Public Property BackgroundImageStore As Image
            Get
                Return BackgroundImage
            End Get
            Set(ByVal value As Image)
                BackgroundImage = value
            End Set
        End Property

        Public Property BackgroundImageLayoutStore As ImageLayout
            Get
                Return BackgroundImageLayout
            End Get
            Set(ByVal value As ImageLayout)
                BackgroundImageLayout = value
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        ' One tooltip component serves every button's SuperTip.
        Private Shared _tip As ToolTip
        Private _imageLocation As ImageLocation = ImageLocation.Default
        Private _superTip As SuperToolTip

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject

        ''' <summary>TopCenter: image above the text. MiddleCenter: image centred; the text stays
        ''' visible over it (the stand-in images are blank placeholders).</summary>
        Public Property ImageLocation As ImageLocation
            Get
                Return _imageLocation
            End Get
            Set(ByVal value As ImageLocation)
                _imageLocation = value
                Select Case value
                    Case ImageLocation.TopCenter
                        TextImageRelation = TextImageRelation.ImageAboveText
                        ImageAlign = ContentAlignment.TopCenter
                        TextAlign = ContentAlignment.BottomCenter
                    Case ImageLocation.MiddleCenter
                        TextImageRelation = TextImageRelation.Overlay
                        ImageAlign = ContentAlignment.MiddleCenter
                        TextAlign = ContentAlignment.MiddleCenter
                    Case Else
                        TextImageRelation = TextImageRelation.ImageBeforeText
                        ImageAlign = ContentAlignment.MiddleLeft
                        TextAlign = ContentAlignment.MiddleCenter
                End Select
            End Set
        End Property

        Public Property SuperTip As SuperToolTip
            Get
                Return _superTip
            End Get
            Set(ByVal value As SuperToolTip)
                _superTip = value
                If _tip Is Nothing Then _tip = New ToolTip() With {.ShowAlways = True}
                _tip.SetToolTip(Me, If(value Is Nothing, Nothing, value.GetText()))
            End Set
        End Property
    End Class

    Public Class GroupControl
        Inherits GroupBox
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class PanelControl
        Inherits Panel
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelControl
        Inherits Label

        Public Sub New()
            AutoSize = True
        End Sub
    End Class

    Public Class TextEdit
        Inherits TextBox

        Public Sub New()
            Properties = New RepositoryItemTextEdit(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemTextEdit
    End Class

    Public Class ComboBoxEdit
        Inherits ComboBox

        Public Sub New()
            Properties = New RepositoryItemComboBox(Me)
        End Sub

        Public ReadOnly Property Properties As RepositoryItemComboBox

        ''' <summary>The selected item.</summary>
        Public Property EditValue As Object
            Get
                Return SelectedItem
            End Get
            Set(ByVal value As Object)
                SelectedItem = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>TextEdit.Properties: forwards PasswordChar to the text box.</summary>
    Public Class RepositoryItemTextEdit
        Implements ISupportInitialize

        Private ReadOnly _owner As TextBox

        Friend Sub New(ByVal owner As TextBox)
            _owner = owner
        End Sub

        Public Property PasswordChar As Char
            Get
                Return _owner.PasswordChar
            End Get
            Set(ByVal value As Char)
                _owner.PasswordChar = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>ComboBoxEdit.Properties: forwards to the combo box.</summary>
    Public Class RepositoryItemComboBox
        Implements ISupportInitialize

        Private ReadOnly _owner As ComboBox

        Friend Sub New(ByVal owner As ComboBox)
            _owner = owner
        End Sub

        ''' <summary>Editor buttons are not drawn; the combo box has its own drop-down button.</summary>
        Public ReadOnly Property Buttons As New List(Of EditorButton)

        Public ReadOnly Property Items As ComboBox.ObjectCollection
            Get
                Return _owner.Items
            End Get
        End Property

        Public Property TextEditStyle As TextEditStyles
            Get
                Return If(_owner.DropDownStyle = ComboBoxStyle.DropDownList, TextEditStyles.DisableTextEditor, TextEditStyles.Standard)
            End Get
            Set(ByVal value As TextEditStyles)
                _owner.DropDownStyle = If(value = TextEditStyles.DisableTextEditor, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public Property DropDownRows As Integer
            Get
                Return _owner.MaxDropDownItems
            End Get
            Set(ByVal value As Integer)
                _owner.MaxDropDownItems = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    Public Class EditorButton
        Public Sub New(ByVal kind As ButtonPredefines)
            Me.Kind = kind
        End Sub

        Public Property Kind As ButtonPredefines
    End Class

End Namespace
