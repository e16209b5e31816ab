''' <summary>用户权限: the rights of one user (r_usrright).</summary>
Public Class FUserRight
    Inherits FRightBase

    Public Sub New(pv As PubVariable)
        ' Users are listed from r_usr in d_no order; r_usrright rows are tied to a user through
        ' d_usrid.
        MyBase.New(pv, "select d_id, d_no, d_name from r_usr order by d_no", "用户", "r_usrright", "d_usrid")
        Me.Name = "FUserRight"
        Me.Text = "用户权限"
        ' Only d_no and d_name get columns, so d_id is fetched but not shown.
        AddCol(DgvOwner, "d_no", "用户名", 100)
        AddCol(DgvOwner, "d_name", "姓名", 160)
        Start()
    End Sub

End Class
