' Shows the rows of the main_pos table in a grid and lets the user edit or delete them from
' toolbar buttons. Changes are written back through an SQLite data adapter. The Action property
' holds the editing state (0, 1 or 2), which decides which buttons are enabled and whether the
' view accepts edits. BindData reloads the table into a DataView bound to the grid. Cancel, a
' successful save and a delete (through save) each reload and return to state 2.
Imports Db.Sqlite3
Imports System.Data.SQLite

Partial Public Class Main_Pos
    Inherits Main_main

    Dim ada As SQLiteDataAdapter
    Dim _action As Integer
    Dim _dv As DataView
    Dim tname As String


    Public Sub New()

        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        P_wname = Me.Name
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        tname = "main_pos"
        '设置表头
        Dim clientsql As String = "d_no*编号*0*100*1*0*0#d_machine*机器码*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        DgvHeader(clientsql, Dgv_main)

        'data ada
        ada = New SQLiteDataAdapter

        'select cmd
        ada.SelectCommand = New SQLiteCommand("select * from " + tname, CPubSys.MyDB.P_conn(False))

        ' The builder attaches to the adapter so that Update can generate insert, update and
        ' delete commands from the select; the variable itself is not used again.
        Dim scb As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada)


        ' BindData must come first because the Action setter writes _dv.AllowEdit. _action starts
        ' at 0, so assigning 2 passes the change check and sets up the browsing state.
        BindData()

        Action = 2
    End Sub
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)

    End Sub

    ''' <summary>
    ''' 数据处理状态
    ''' </summary>
    Public Property Action As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value does nothing, not even SetQx. A value other than 0, 1 or
            ' 2 matches no case but is still stored and passed to SetQx.
            If Not Action = value Then
                Select Case value

                    Case 0
                        Tadd.Enabled = True
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True

                        _dv.AllowEdit = True

                    ' In state 1 add, edit and delete are disabled, so only save or cancel can
                    ' leave it.
                    Case 1
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        _dv.AllowEdit = True


                    ' State 2 is browsing: the view is read-only and there is nothing to save or
                    ' cancel.
                    Case 2
                        Tadd.Enabled = True
                        Tedit.Enabled = True
                        Tdel.Enabled = True
                        Tsave.Enabled = False
                        Tcancel.Enabled = False
                        _dv.AllowEdit = False
                End Select

                _action = value
                SetQx()
            End If
        End Set
    End Property

    '''<summary>
    '''设置工具条可见性
    '''</summary>
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

    ''' <summary>
    ''' 绑定数据到datagridview
    ''' </summary>
    Private Sub BindData()
        '绑定数据
        _dv = CPubSys.MyDB.GetDataset("select * from " + tname, "", Nothing, Nothing).Tables(0).DefaultView
        ' Deletion is off by default; T_Del enables it only around its single delete.
        _dv.AllowDelete = False
        _dv.AllowNew = False
        Me.Dgv_main.DataSource = _dv

    End Sub

    ''' <summary>
    ''' 取消
    ''' </summary>
    Protected Overrides Sub T_Cancel()
        BindData()
        Action = 2
    End Sub

    ''' <summary>
    ''' 编辑
    ''' </summary>
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()

        ' Edit state is entered only when the grid has a selected row.
        If Not Dgv_main.CurrentRow Is Nothing Then
            Action = 1
        End If

    End Sub

    ''' <summary>
    ''' 删除
    ''' </summary>
    Protected Overrides Sub T_Del()
        If Not Dgv_main.CurrentRow Is Nothing Then
            If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                MyBase.T_Del()

                ' The grid is bound directly to _dv, so the grid row index addresses the same row
                ' in the view.
                Dim rowindex As Integer = Dgv_main.CurrentRow.Index
                _dv.AllowDelete = True
                _dv.Delete(rowindex)
                _dv.AllowDelete = False
                ' Saving sends the deletion to the database at once and reloads the view.
                T_Save()
            End If
        End If

    End Sub

    ''' <summary>
    ''' 保存数据
    ''' </summary>
    Protected Overrides Sub T_Save()
        MyBase.T_Save()

        Dim Strltname As String = ""

        ErrPro.Clear()
        ' 强制单元格保存 
        Dgv_main.CurrentCell = Nothing
        ' 证所有数据进入缓冲区 
        Me.BindingContext(_dv).EndCurrentEdit()

        Dim tb As DataTable
        Try

            '获取数据更改内容
            tb = _dv.Table.GetChanges()

            ' GetChanges returns Nothing when no row changed, so the update is skipped but the
            ' view is still reloaded.
            If Not tb Is Nothing Then
                '更新到数据库
                ada.Update(tb)

                '提交修改
                tb.AcceptChanges()
            End If

            BindData()
            Action = 2

        Catch ex As Exception
            '撤销所有修改
            _dv.Table.RejectChanges()
            ' After a failure Action is left as it was and no reload happens; the rows are
            ' reverted in place.
            MessageBox.Show(ex.Message.ToString())
        End Try

    End Sub

End Class
