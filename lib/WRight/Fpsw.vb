Imports System.Data.SQLite

''' <summary>修改密码: the logged-in user changes his own password (r_usr.d_psw, FuncEx md5).</summary>
Public Class Fpsw
    Inherits Form

    Private _usrId As String
    Private _pv As PubVariable
    Private TxtOld, TxtNew, TxtNew2 As TextBox
    Private WithEvents BtnOk As Button
    Private WithEvents BtnCancel As Button

    Public Sub New(usrId As String, pv As PubVariable)
        ' A null id becomes "", so the ToLower calls below never see Nothing.
        _usrId = If(usrId, "")
        _pv = pv
        Me.Name = "Fpsw"
        Me.Text = "修改密码"
        Me.ClientSize = New Size(360, 200)
        TxtOld = AddRow("原密码：", 20)
        TxtNew = AddRow("新密码：", 55)
        TxtNew2 = AddRow("确认新密码：", 90)
        BtnOk = New Button()
        BtnOk.Text = "确定"
        BtnOk.Location = New Point(110, 135)
        BtnOk.Size = New Size(75, 25)
        BtnCancel = New Button()
        BtnCancel.Text = "取消"
        BtnCancel.Location = New Point(200, 135)
        BtnCancel.Size = New Size(75, 25)
        Me.Controls.Add(BtnOk)
        Me.Controls.Add(BtnCancel)
        ' Pressing Enter in any box runs BtnOk_Click.
        Me.AcceptButton = BtnOk
    End Sub

    ''' <summary>
    ''' Adds a caption and a masked box at the given top; the caption sits 4 px lower so its text
    ''' lines up with the box.
    ''' </summary>
    Private Function AddRow(caption As String, top As Integer) As TextBox
        Dim lbl As New Label()
        lbl.Text = caption
        lbl.AutoSize = True
        lbl.Location = New Point(20, top + 4)
        Dim t As New TextBox()
        t.PasswordChar = "*"c
        t.Location = New Point(110, top)
        t.Width = 165
        Me.Controls.Add(lbl)
        Me.Controls.Add(t)
        Return t
    End Function

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles BtnOk.Click
        Dim md As New FuncEx.Main()
        Try
            ' The shared connection is opened on demand and is not closed here.
            If _pv.Conn.State <> ConnectionState.Open Then _pv.Conn.Open()
            ' An empty entry is refused unless the stored password is itself the empty one.
            Dim stored As Object
            ' Both sides are lower-cased, so the id match ignores case.
            Using cmd As New SQLiteCommand("select d_psw from r_usr where lower(d_id)=@id", _pv.Conn)
                cmd.Parameters.AddWithValue("@id", _usrId.ToLower())
                stored = cmd.ExecuteScalar()
            End Using
            ' A missing row or a NULL d_psw reads as "" through Convert.ToString.
            If Convert.ToString(stored) <> md.md5(TxtOld.Text) Then
                MessageBox.Show("原密码错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TxtOld.Focus()
                Exit Sub
            End If
            ' Checked only after the old password matched, so a wrong old password is reported
            ' first.
            If TxtNew.Text <> TxtNew2.Text Then
                MessageBox.Show("两次输入的新密码不一致！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TxtNew2.Focus()
                Exit Sub
            End If
            Using cmd As New SQLiteCommand("update r_usr set d_psw=@psw where lower(d_id)=@id", _pv.Conn)
                ' The new password is stored as its md5, the same form the check above compares
                ' against.
                cmd.Parameters.AddWithValue("@psw", md.md5(TxtNew.Text))
                cmd.Parameters.AddWithValue("@id", _usrId.ToLower())
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            ' Any failure, from opening the connection to the update, shows the message and keeps
            ' the form open.
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
        ' Reached only when the update ran without an exception.
        MessageBox.Show("密码修改成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        ' Closing here discards the typed values; nothing is written.
        Me.Close()
    End Sub

End Class
