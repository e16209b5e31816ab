Imports Db.Sqlite3
Imports System.Data.SQLite
Imports MyCtl

''' <summary>
''' 打印设置: picks the default print style and paper of the owner's order type.
''' The owner is the document form (Fmain) whose toolbar holds the style and paper combos.
''' </summary>
Public Class Base_RdlcSetup

    ''' <summary>
    ''' Taken from Owner on load, so the form must be shown with an Fmain as its owner.
    ''' </summary>
    Private _owner As Fmain
    ''' <summary>
    ''' Rows follow Cbb_style's items one to one, so item i maps to row i.
    ''' </summary>
    Private _dvStyle As DataView

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tok.Visible = True
        Me.Texit.Visible = True
    End Sub

    Private Sub Base_RdlcSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        _owner = CType(Me.Owner, Fmain)
        Try
            ' Each call adds its table to the same DataSet: styles become Tables(0) and papers
            ' Tables(1).
            Dim ds As DataSet = MyDB.GetDataset("select d_id,d_name,d_page from mast_rdlc where d_no=@no order by d_sort", "style", Nothing, New SQLiteParameter() {New SQLiteParameter("@no", _owner.p_ordertype)})
            ds = MyDB.GetDataset("select d_id,d_no from mast_rdlcpaper order by d_sort", "paper", ds)
            _dvStyle = ds.Tables(0).DefaultView
            Cbb_style.Items.Clear()
            For Each drv As DataRowView In _dvStyle
                ' Items go in view order, which keeps the index match with _dvStyle.
                Cbb_style.Items.Add(New w_Item(drv("d_name") & "", drv("d_id").ToString))
            Next
            Cbb_paper.Items.Clear()
            For Each drv As DataRowView In ds.Tables(1).DefaultView
                Cbb_paper.Items.Add(New w_Item(drv("d_no") & "", drv("d_id").ToString))
            Next
            ' Start on the owner's current choice.
            If _owner.TCbb_Report.SelectedItem IsNot Nothing Then
                P_funMain.SetCBBSelected(Cbb_style, CType(_owner.TCbb_Report.SelectedItem, w_Item).Value)
            End If
            If _owner.TCbb_ReportPaper.SelectedItem IsNot Nothing Then
                P_funMain.SetCBBSelected(Cbb_paper, CType(_owner.TCbb_ReportPaper.SelectedItem, w_Item).Value)
            End If
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Cbb_style_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbb_style.SelectedIndexChanged
        ' A style brings its own paper.
        If Cbb_style.SelectedIndex < 0 OrElse _dvStyle Is Nothing Then Return
        ' Reads the paper of the picked style by index from the view.
        Dim page As Object = _dvStyle(Cbb_style.SelectedIndex)("d_page")
        ' A style without a paper leaves the current paper choice in place.
        If Not IsDBNull(page) AndAlso page.ToString <> "" Then
            P_funMain.SetCBBSelected(Cbb_paper, page.ToString)
        End If
    End Sub

    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        If Cbb_style.SelectedItem Is Nothing Then
            MessageBox.Show("请选择打印样式！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Try
            Dim sid As String = CType(Cbb_style.SelectedItem, w_Item).Value
            ' No picked paper writes NULL into d_page.
            Dim pid As Object = DBNull.Value
            If Cbb_paper.SelectedItem IsNot Nothing Then pid = CType(Cbb_paper.SelectedItem, w_Item).Value
            ' The chosen style becomes the only default of this order type and keeps the paper.
            MyDB.ExecData("update mast_rdlc set d_default=0 where d_no=@no;" & vbCrLf & _
                          "update mast_rdlc set d_default=1,d_page=@page where d_id=@id", _
                          New SQLiteParameter() {New SQLiteParameter("@no", _owner.p_ordertype), New SQLiteParameter("@page", pid), New SQLiteParameter("@id", sid)})
            ' The owner's combos follow the new choice, so it prints with it without reloading.
            P_funMain.SetCBBSelected(_owner.TCbb_Report, sid)
            ' With no paper picked the owner's paper combo keeps its value.
            If Not IsDBNull(pid) Then P_funMain.SetCBBSelected(_owner.TCbb_ReportPaper, CStr(pid))
            Me.Close()
        Catch ex As Exception
            MessageBox.Show("保存失败：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
