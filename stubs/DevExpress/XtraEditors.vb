' Stand-in for DevExpress.XtraEditors (DevExpress suite): the editors and form as plain WinForms controls.
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraEditors

    ''' <summary>
    ''' Only three locations exist here, whereas DevExpress also offers left, right and bottom
    ''' placements such as MiddleLeft or BottomCenter.
    ''' </summary>
    Public Enum ImageLocation
        [Default]
        TopCenter
        MiddleCenter
    End Enum

    ''' <summary>A Form with DevExpress-style Appearance and background-image properties.</summary>
    Public Class XtraForm
        Inherits Form

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject

        Public WriteOnly Property BackgroundImageStore As Image
            Set(ByVal value As Image)
                BackgroundImage = value
            End Set
        End Property

        Public WriteOnly Property BackgroundImageLayoutStore As ImageLayout
            Set(ByVal value As ImageLayout)
                BackgroundImageLayout = value
            End Set
        End Property
    End Class

    Public Class SimpleButton
        Inherits Button

        ' One tooltip component serves every button's SuperTip.
        Private Shared _tip As ToolTip

        Public Sub New()
            Appearance = New AppearanceObject(Me)
        End Sub

        Public ReadOnly Property Appearance As AppearanceObject

        ''' <summary>TopCenter: image above the text. MiddleCenter: image centred; the text stays
        ''' visible over it (the stand-in images are blank placeholders).</summary>
        Public WriteOnly Property ImageLocation As ImageLocation
            Set(ByVal value As ImageLocation)
                Select Case value
                    Case XtraEditors.ImageLocation.TopCenter
                        TextImageRelation = TextImageRelation.ImageAboveText
                        ImageAlign = ContentAlignment.TopCenter
                        TextAlign = ContentAlignment.BottomCenter
                    Case XtraEditors.ImageLocation.MiddleCenter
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

        Public WriteOnly Property SuperTip As SuperToolTip
            Set(ByVal value As SuperToolTip)
                If _tip Is Nothing Then _tip = New ToolTip() With {.ShowAlways = True}
                _tip.SetToolTip(Me, value.GetText())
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
        Public ReadOnly Property EditValue As Object
            Get
                ' This is read-only and returns only the selected item, so text typed into a
                ' DropDown box gives Nothing; DevExpress lets EditValue be set and holds the typed
                ' text too.
                Return SelectedItem
            End Get
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Repository

    ''' <summary>Base of the editors' Properties; the designers bracket them in BeginInit/EndInit.</summary>
    Public Class RepositoryItem
        Implements ISupportInitialize

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>TextEdit.Properties: forwards PasswordChar to the text box.</summary>
    Public Class RepositoryItemTextEdit
        Inherits RepositoryItem

        Private ReadOnly _owner As TextBox

        Friend Sub New(ByVal owner As TextBox)
            _owner = owner
        End Sub

        Public WriteOnly Property PasswordChar As Char
            Set(ByVal value As Char)
                _owner.PasswordChar = value
            End Set
        End Property
    End Class

    ''' <summary>ComboBoxEdit.Properties: forwards to the combo box.</summary>
    Public Class RepositoryItemComboBox
        Inherits RepositoryItem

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

        Public WriteOnly Property TextEditStyle As TextEditStyles
            Set(ByVal value As TextEditStyles)
                _owner.DropDownStyle = If(value = TextEditStyles.DisableTextEditor, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
            End Set
        End Property

        Public WriteOnly Property DropDownRows As Integer
            Set(ByVal value As Integer)
                _owner.MaxDropDownItems = value
            End Set
        End Property
    End Class

End Namespace

Namespace DevExpress.XtraEditors.Controls

    Public Enum ButtonPredefines
        Combo
    End Enum

    ''' <summary>
    ''' Only two styles exist here, while DevExpress also has HideTextEditor; any style other than
    ''' DisableTextEditor maps to a typable DropDown.
    ''' </summary>
    Public Enum TextEditStyles
        Standard
        DisableTextEditor
    End Enum

    Public Class EditorButton
        ''' <summary>
        ''' The kind is ignored and nothing is created, unlike DevExpress, where the button takes
        ''' that predefined look and behaviour.
        ''' </summary>
        Public Sub New(ByVal kind As ButtonPredefines)
        End Sub
    End Class

End Namespace
