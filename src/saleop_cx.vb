' A selection dialog that lists records from V_Main_Jbr with a blank entry first and returns the
' chosen record's id and name through Evg_Return. The constructor creates the shared BindingSource
' _bs, binds the grid to it, then builds the columns and loads the data. T_Ok reads the current
' row of _bs, raises the event and closes the form. Enter, double-click, Button1 and the grid's
' ProcessCmdKeyEx event all lead to T_Ok.
Imports System.Windows.Forms
Imports System.Data.SQLite
Imports MyCtl
Imports Db.Sqlite3.CPubSys
Imports Db.Sqlite3
Imports System.Runtime.CompilerServices
Public Class saleop_cx
    Inherits saleop_main
#Region "属性与委托"
    Public Delegate Sub DeleReturn(ByVal cxid As Guid, ByVal cx As String)
    Public Event Evg_Return As DeleReturn
#End Region
#Region "窗体事件"
    '创建窗体
    Public Sub New()
        InitializeComponent()
        '定义dgv和bingsor的属性
        Dgv_main.AutoGenerateColumns = False
        ' _bs must exist before BindData runs, because BindData assigns the loaded view to its
        ' DataSource.
        _bs = New BindingSource()
        Dgv_main.DataSource = _bs
        '---从数据库内中取出促销员列表---
        BindHeader()
        BindData()
    End Sub
    '绑定Dgv_main表头
    Protected Overrides Sub BindHeader()
        Try
            Dim col As DataGridViewTextBoxColumn = Nothing
            '编号
            col = New DataGridViewTextBoxColumn()
            col.Name = "d_no"
            ' The column binds to the query column of the same name, so each name must match a
            ' column selected in BindData.
            col.DataPropertyName = col.Name
            col.HeaderText = "编号"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Dgv_main.Columns.Add(col)
            '名称
            col = New DataGridViewTextBoxColumn()
            col.Name = "d_name"
            col.DataPropertyName = col.Name
            col.HeaderText = "名称"
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            Dgv_main.Columns.Add(col)
        Catch eq As Exception
            MessageBox.Show("加载显示表出错：" + eq.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '按键功能
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                Me.T_Ok()
            Case Keys.F3
                BindData()
            Case Keys.Up
                ' Up and Down move the shared position only when the grid lacks focus, so the
                ' arrows still change the selection while another control has focus.
                If Dgv_main.Focused = False Then
                    _bs.Position = _bs.Position - 1
                End If
            Case Keys.Down
                If Dgv_main.Focused = False Then
                    _bs.Position = _bs.Position + 1
                End If
        End Select
        ' Handled keys are still passed on to the base, including Enter after T_Ok has closed the
        ' form.
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function
    '确认
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        ' Position is -1 when the list is empty, so nothing is raised and the form stays open.
        If _bs.Position >= 0 Then
            Dim dr As DataRowView = _bs.Current
            ' The blank row has a null d_id, so choosing it returns Guid.Empty and an empty name,
            ' which lets the caller clear its selection.
            If IsDBNull(dr("d_id")) Then
                RaiseEvent Evg_Return(Guid.Empty, "")
            Else
                RaiseEvent Evg_Return(dr("d_id"), dr("d_name"))
            End If
            Me.Close()
            dr = Nothing
        End If
    End Sub
#End Region
#Region "私有函数"
    Dim sqlstr As String
    Dim _bs As BindingSource
    '加载促销员
    Private Sub BindData()
        Try
            ' The union adds one blank row (null id, empty no and name, sort 0). Ordering by
            ' d_name puts its empty name ahead of the non-empty names, so it is listed first.
            sqlstr = ("select * from " _
                      + ("(select null as d_id,'' as d_no,'' as d_name,0 as d_sort" _
                         + " union select d_id,d_no,d_name,d_sort from V_Main_Jbr) a" _
                         + " order by d_name,d_sort"))
            Dim dt As DataTable = MyDB.GetDataset(sqlstr, "", Nothing, Nothing).Tables(0)
            Dim dv As DataView = dt.DefaultView
            ' The view is read-only, so the grid cannot edit, add or delete rows.
            dv.AllowDelete = False
            dv.AllowEdit = False
            dv.AllowNew = False
            _bs.DataSource = dv
        Catch ex As Exception
            MessageBox.Show("加载促销员出错：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    '退出
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        Me.T_Ok()
    End Sub
    ''' <summary>
    ''' A key event raised by the grid also confirms the current row.
    ''' </summary>
    Private Sub Dgv_main_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_main.ProcessCmdKeyEx
        Me.T_Ok()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.T_Ok()
    End Sub
#End Region
End Class
