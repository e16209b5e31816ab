Imports System.ComponentModel

' Thin wrappers over the WinForms controls. Only Operate is custom: a rights tag the designer
' writes and nothing reads at run time.

Public Class W_Label
    Inherits Label
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_TextBox
    Inherits TextBox
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_MaskedTextBox
    Inherits MaskedTextBox
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_CheckBox
    Inherits CheckBox
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_Button
    Inherits Button
    <DefaultValue("")> Public Property Operate As String = ""
End Class

''' <summary>
''' Mono leaves ChangingText set when the redrawn number reads as before, so the next typed change
''' was not taken as the user's and Value kept the old number; .NET clears it, as this does.
''' </summary>
Public Class W_NumericUpDown
    Inherits NumericUpDown
    Protected Overrides Sub UpdateEditText()
        MyBase.UpdateEditText()
        ChangingText = False
    End Sub
End Class

Public Class W_GroupBox
    Inherits GroupBox
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_Panel
    Inherits Panel
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class w_Splitter
    Inherits Splitter
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_ComBoBox
    Inherits ComboBox
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_TreeView
    Inherits TreeView
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_ToolStrip
    Inherits ToolStrip
    ' ToolStrip has two constructors callable without arguments, so this one is explicit.
    Public Sub New()
        MyBase.New()
        ' Mono raises ItemClicked for an item in the overflow only on the overflow drop-down;
        ' .NET raises it on the tool strip too, where the forms handle it.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            AddHandler Me.OverflowButton.DropDown.ItemClicked, Sub(s, e) Me.OnItemClicked(e)
        End If
    End Sub
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_ToolStripButton
    Inherits ToolStripButton
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_ToolStripSeparator
    Inherits ToolStripSeparator
    <DefaultValue("")> Public Property Operate As String = ""
End Class

Public Class W_ToolStripDropDownButton
    Inherits ToolStripDropDownButton
    <DefaultValue("")> Public Property Operate As String = ""
End Class

''' <summary>The old DataGrid; callers only set BackgroundColor and CaptionVisible.</summary>
Public Class W_DataGrid
    Inherits DataGrid
End Class

''' <summary>A tree node carrying a code (d_no, or a guid string) in Value.</summary>
Public Class W_TreeNode
    Inherits TreeNode
    Public Property Value As String = ""
End Class

''' <summary>A text/value pair for combo box items; the list shows the text.</summary>
Public Class w_Item
    Public Property Text As String
    Public Property Value As String
    Public Property Tag As Object

    Public Sub New(ByVal text As String, ByVal value As String)
        Me.Text = text
        Me.Value = value
    End Sub

    Public Overrides Function ToString() As String
        Return Me.Text
    End Function
End Class

Public Module MyPub
End Module
