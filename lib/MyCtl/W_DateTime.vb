Imports System.ComponentModel

''' <summary>
''' DateTimePicker that can be blank: Text is "" while blank, Text = "" blanks it and a date
''' string sets it. Picking or typing a date fills it again; Delete or Backspace blanks it.
''' </summary>
Public Class W_DateTime
    Inherits DateTimePicker

    ''' <summary>
    ''' True while the picker is blank; it starts blank, so a new picker shows no date until one is
    ''' set, picked or typed.
    ''' </summary>
    Private _empty As Boolean = True
    ''' <summary>
    ''' The caller's format is kept here because the base Format and CustomFormat are overwritten
    ''' while the picker is blank.
    ''' </summary>
    Private _format As DateTimePickerFormat = DateTimePickerFormat.Long
    Private _customFormat As String
    ''' <summary>
    ''' Set only while the Text setter writes Value, so OnValueChanged leaves the blank state to the
    ''' setter.
    ''' </summary>
    Private _internal As Boolean

    Public Sub New()
        MyBase.New()
        ' Applies the blank look at once, as _empty starts True.
        ApplyFormat()
    End Sub

    <DefaultValue("")> Public Property Operate As String = ""

    ''' <summary>Border style asked by the designer; the picker keeps its own border.</summary>
    <DefaultValue(GetType(BorderStyle), "Fixed3D")> Public Property BStyle As BorderStyle = BorderStyle.Fixed3D

    Public Shadows Property Format As DateTimePickerFormat
        Get
            Return _format
        End Get
        Set(ByVal value As DateTimePickerFormat)
            _format = value
            ApplyFormat()
        End Set
    End Property

    Public Shadows Property CustomFormat As String
        Get
            Return _customFormat
        End Get
        Set(ByVal value As String)
            _customFormat = value
            ApplyFormat()
        End Set
    End Property

    <Browsable(True)>
    Public Overrides Property Text As String
        Get
            ' A blank picker reads as "" whatever date Value still holds.
            If _empty Then Return ""
            Dim v As DateTime = Me.Value
            Select Case _format
                Case DateTimePickerFormat.Custom
                    ' An unset custom format falls back to "G", the general date and time pattern.
                    Return v.ToString(If(String.IsNullOrEmpty(_customFormat), "G", _customFormat))
                Case DateTimePickerFormat.Short
                    Return v.ToShortDateString()
                Case DateTimePickerFormat.Time
                    Return v.ToLongTimeString()
                Case Else
                    Return v.ToLongDateString()
            End Select
        End Get
        Set(ByVal value As String)
            If value Is Nothing OrElse value.Trim() = "" Then
                SetEmpty(True)
            Else
                _internal = True
                Try
                    ' DateTime.Parse follows the current culture; a string it cannot read throws
                    ' here, and the blank state is left as it was.
                    Me.Value = DateTime.Parse(value.Trim())
                Finally
                    _internal = False
                End Try
                SetEmpty(False)
            End If
        End Set
    End Property

    Private Sub SetEmpty(ByVal empty As Boolean)
        ' Returning on no change means TextChanged is raised only when the picker really turns
        ' blank or filled.
        If _empty = empty Then Return
        _empty = empty
        ApplyFormat()
        ' Text changes between "" and a date even when Value does not, so TextChanged is raised by
        ' hand.
        OnTextChanged(EventArgs.Empty)
    End Sub

    Private Sub ApplyFormat()
        If _empty Then
            MyBase.Format = DateTimePickerFormat.Custom
            ' A custom format of one space draws nothing in the box.
            MyBase.CustomFormat = " "
        Else
            ' CustomFormat is restored before Format, so a Custom format takes effect with its own
            ' pattern.
            MyBase.CustomFormat = _customFormat
            MyBase.Format = _format
        End If
    End Sub

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        If Not _internal Then SetEmpty(False)
        MyBase.OnValueChanged(eventargs)
    End Sub

    Protected Overrides Sub OnCloseUp(ByVal eventargs As EventArgs)
        ' Closing the drop-down fills the picker even when the same date is picked and
        ' ValueChanged does not fire.
        SetEmpty(False)
        MyBase.OnCloseUp(eventargs)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
            SetEmpty(True)
            e.Handled = True
        ElseIf _empty AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down OrElse
                               (e.KeyCode >= Keys.D0 AndAlso e.KeyCode <= Keys.D9) OrElse
                               (e.KeyCode >= Keys.NumPad0 AndAlso e.KeyCode <= Keys.NumPad9)) Then
            ' An arrow or digit on a blank picker shows the date first, so the key edits a visible
            ' value.
            SetEmpty(False)
        End If
        MyBase.OnKeyDown(e)
    End Sub
End Class
