''' <summary>用户分组: pick a group, tick its users (r_grpusr).</summary>
Public Class FGroupUser
    Inherits FLinkBase

    Public Sub New(pv As PubVariable)
        ' Groups on the left own the links, and users on the right are ticked. Each tick is one
        ' r_grpusr row pairing d_grpid with d_usrid.
        MyBase.New(pv, "select d_id, d_no, d_name from r_grp order by d_no", "用户组",
                   "select d_id, d_no, d_name from r_usr order by d_no", "用户",
                   "r_grpusr", "d_grpid", "d_usrid")
        Me.Name = "FGroupUser"
        Me.Text = "用户分组"
        AddCol(DgvOwner, "d_no", "编号", 100)
        AddCol(DgvOwner, "d_name", "名称", 200)
        AddCol(DgvItem, "d_no", "用户名", 120)
        AddCol(DgvItem, "d_name", "姓名", 160)
        Start()
    End Sub

End Class
