''' <summary>用户组权限: the rights of one group (r_grpright).</summary>
Public Class FGroupRight
    Inherits FRightBase

    Public Sub New(pv As PubVariable)
        ' Groups are the owners, and their rights are the r_grpright rows whose d_grpid matches
        ' the selected group's d_id.
        MyBase.New(pv, "select d_id, d_no, d_name from r_grp order by d_no", "用户组", "r_grpright", "d_grpid")
        Me.Name = "FGroupRight"
        Me.Text = "用户组权限"
        AddCol(DgvOwner, "d_no", "编号", 100)
        AddCol(DgvOwner, "d_name", "名称", 160)
        Start()
    End Sub

End Class
