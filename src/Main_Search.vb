''' <summary>
''' Shows W_ToolStrip1 with its Tok, separator and Texit items after the base setup runs, and calls
''' T_Ok whenever Enter reaches the form's command-key handling.
''' </summary>
Public Class Main_Search
    Inherits Main_main

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tok.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Select Case keyData
            Case Keys.Enter

                Call T_Ok()
        End Select

        ' Enter is not consumed here: after T_Ok runs, the base handler still receives the key and
        ' decides the return value.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    
End Class
