''' <summary>
''' 窗体设置: the windows (r_win) of the module picked at the top; d_no is the window name IsTrans
''' checks.
''' </summary>
Public Class FWindow
    Inherits FGridBase

    Private WithEvents CbbMdl As ComboBox
    Private mdls As DataTable

    Public Sub New(pv As PubVariable)
        MyBase.New(pv, "select * from r_win order by d_sort, d_no")
        Me.Name = "FWindow"
        Me.Text = "窗体设置"
        CbbMdl = New ComboBox()
        CbbMdl.DropDownStyle = ComboBoxStyle.DropDownList
        AddBar(DockStyle.Top, "模块：", CbbMdl, 60, 200)
        ' Docking order: tool bar on top, then the module picker, then the grid.
        Tool.SendToBack()
        Dgv.BringToFront()
        AddCol(Dgv, "d_no", "窗体名", 160)
        AddCol(Dgv, "d_name", "名称", 200)
        AddCol(Dgv, "d_sort", "排序", 60)
        Start()
    End Sub

    Private Function MdlId() As String
        If mdls Is Nothing OrElse CbbMdl.SelectedIndex < 0 Then Return ""
        Return IdStr(mdls.Rows(CbbMdl.SelectedIndex)("d_id"))
    End Function

    Protected Overrides Sub LoadData()
        Dim keep As String = MdlId()
        mdls = GetTable("select d_id, d_name from r_mdl order by d_sort, d_no")
        CbbMdl.Items.Clear()
        Dim sel As Integer = If(mdls.Rows.Count > 0, 0, -1)
        For i As Integer = 0 To mdls.Rows.Count - 1
            CbbMdl.Items.Add(mdls.Rows(i)("d_name").ToString())
            If IdStr(mdls.Rows(i)("d_id")) = keep Then sel = i
        Next
        CbbMdl.SelectedIndex = sel
        MyBase.LoadData()
        ApplyFilter()
    End Sub

    ''' <summary>Shows only the windows of the picked module.</summary>
    Private Sub ApplyFilter()
        If dt Is Nothing Then Exit Sub
        dt.DefaultView.RowFilter = "Convert(d_mdlid, 'System.String') = '" & MdlId() & "'"
    End Sub

    Private Sub CbbMdl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CbbMdl.SelectedIndexChanged
        ApplyFilter()
    End Sub

    Protected Overrides Sub ActionChanged()
        MyBase.ActionChanged()
        CbbMdl.Enabled = (Action = 2)
    End Sub

    Protected Overrides Sub InitRow(r As DataRow)
        SetId(r, "d_mdlid", MdlId())
    End Sub

End Class
