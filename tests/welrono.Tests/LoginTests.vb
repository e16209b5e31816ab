Imports System.Windows.Forms

''' <summary>J01 log in, J02 exit: through the Login form's own button code.</summary>
<Collection("ui")>
Public Class LoginTests
    Public Sub New()
        ResetDb()
    End Sub

    <Fact>
    Public Sub AdminLogsInToMainWithStatusAndMap()
        Answer()
        Dim m = LogIn("admin", "admin")
        Try
            Assert.NotNull(m)
            Assert.Empty(Messages)
            Assert.Equal("当前操作员：系统管理员(admin)", m.StatusMain.Items(0).Text)
            Assert.Contains("进销存期间：", m.StatusMain.Items(1).Text)
            Assert.Contains(m.MdiChildren, Function(f) TypeOf f Is welrono.FMap)
            ' The machine was registered as till 1 and the shift recorded.
            Assert.Equal(1, MdlMain.P_sysconfig.P_posid)
            Assert.StartsWith("01-", MdlMain.P_sysconfig.P_banci)
        Finally
            CloseAll()
        End Try
    End Sub

    <Fact>
    Public Sub WrongPasswordStaysAtLogin()
        Answer()
        Assert.Null(LogIn("admin", "wrong"))
        Assert.Equal({"用户名或密码错误！"}, Messages)
        CloseAll()
    End Sub

    <Fact>
    Public Sub DisabledTillIsRefused()
        Answer()
        CloseAll()
        LogIn("admin", "admin")
        CloseAll()
        ' A later login keeps the machine's one row.
        LogIn("admin", "admin")
        CloseAll()
        Assert.Equal(1L, Scalar("select count(*) from main_pos"))
        MyDB.ExecData("update main_pos set d_enable=0")
        Answer()
        Assert.Null(LogIn("admin", "admin"))
        Assert.Equal({"本机未经授权，不允许登录！"}, Messages)
        CloseAll()
    End Sub
End Class
