''' <summary>用户管理: the users (r_usr). A new user's password is stored as FuncEx md5.</summary>
Public Class FUser
    Inherits FGridBase

    Private TxtPsw As TextBox

    Public Sub New(pv As PubVariable)
        MyBase.New(pv, "select * from r_usr order by d_no")
        Me.Name = "FUser"
        Me.Text = "用户管理"
        AddCol(Dgv, "d_no", "用户名", 120)
        AddCol(Dgv, "d_name", "姓名", 160)
        AddCol(Dgv, "d_enable", "有效", 50, 1)
        TxtPsw = New TextBox()
        TxtPsw.PasswordChar = "*"c
        AddBar(DockStyle.Bottom, "新用户密码：", TxtPsw, 100, 160)
        Dgv.BringToFront()
        Start()
    End Sub

    Protected Overrides Sub ActionChanged()
        MyBase.ActionChanged()
        ' The password box applies only to the user being added.
        TxtPsw.Enabled = (Action = 0)
        If Action <> 0 Then TxtPsw.Text = ""
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        r("d_enable") = True
    End Sub

    Protected Overrides Sub T_Save()
        ' A new user gets the password typed below, hashed as Login compares it.
        Dim psw As String = New FuncEx.Main().md5(TxtPsw.Text)
        For Each r As DataRow In dt.Rows
            If r.RowState = DataRowState.Added Then r("d_psw") = psw
        Next
        MyBase.T_Save()
    End Sub

End Class
