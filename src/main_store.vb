' Maintains the main_store table in a grid-and-detail form. Rows load into a read-only DataView
' that is shown in Dgv_main and in the detail controls through BindingSource1. They are written
' back by a SQLiteDataAdapter whose commands come from a command builder. The Action property is
' the mode that every toolbar handler shares. T_Add and T_Del briefly lift the view's Allow flags
' to change rows, then T_Save validates, commits and calls Update, reloading and returning to view
' mode on success.
Imports Db.Sqlite3.CPubSys
Imports System.Data.SQLite

Public Class Main_Store

    ''' <summary>
    ''' 结果集适配器
    ''' </summary>
    Private ada As SQLite.SQLiteDataAdapter
    ''' <summary>
    ''' 状态控制，0表示 添加 1表示 修改 2表示查看
    ''' </summary>
    Private _action As Integer

    ''' <summary>
    ''' 对应的数据表
    ''' </summary>
    Private _dv As DataView

    Private tname As String

    Public Sub New()
        Me.InitializeComponent()
        Me.P_wname = Me.Name
        Me.tname = "main_store"
        Dim sql1 As String
        ' Two '#'-separated entries, for d_name and d_enable, each made of '*'-separated fields
        ' that the base DgvHeader interprets.
        sql1 = "d_name*名称*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        Me.DgvHeader(sql1, Dgv_main)

        ada = New SQLite.SQLiteDataAdapter
        ada.SelectCommand = New SQLite.SQLiteCommand("select * from " & tname, MyDB.P_conn)
        ' Constructing the builder over ada is enough: it supplies the insert, update and delete
        ' commands that ada.Update uses in T_Save, derived from the select on tname.
        Dim cmdb As New SQLite.SQLiteCommandBuilder(ada)
        Me.BindData()
        ' _action starts at 0, so setting 2 here passes the setter's equality check and applies
        ' the view-mode toolbar state.
        Me.Action = 2
    End Sub

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)

    End Sub
    ''' <summary>
    ''' 状态控制
    ''' </summary>
    Public Property Action() As Integer
        Get
            Return Me._action
        End Get
        Set(ByVal value As Integer)
            ' Setting the current mode again returns early, skipping both the toolbar changes and
            ' SetQx.
            If value = Me._action Then Exit Property
            Select Case value
                Case 0 '添加
                    '工具栏
                    Tadd.Enabled = True
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True

                    '窗体控件状态
                    W_GroupBox2.Enabled = True

                Case 1 '修改
                    '工具栏
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True

                    '窗体控件状态
                    W_GroupBox2.Enabled = True

                Case 2 '查看
                    '工具栏
                    Tadd.Enabled = True
                    Tedit.Enabled = True
                    Tdel.Enabled = True
                    Tsave.Enabled = False
                    Tcancel.Enabled = False


                    '窗体控件状态
                    W_GroupBox2.Enabled = False


            End Select
            Me._action = value
            Me.SetQx()

        End Set
    End Property

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.Tsave.Visible = True
        Me.Tcancel.Visible = True
        Me.W_ToolStripSeparator1.Visible = True
        Me.Texit.Visible = True
    End Sub

    Private Sub BindData()
        Dim sql1 As String
        sql1 = "select * from " & Me.tname
        Me._dv = MyDB.GetDataset(sql1, "", Nothing, Nothing).Tables(0).DefaultView
        ' All three flags are off so the grid cannot change rows by itself; T_Add and T_Del turn
        ' them on only around their own row changes.
        Me._dv.AllowDelete = False
        Me._dv.AllowEdit = False
        Me._dv.AllowNew = False

        Me.BindingSource1.DataSource = Me._dv
        Dgv_main.DataSource = Me.BindingSource1
        ' Each Clear is needed because BindData runs again after every cancel and save, and
        ' binding the same control property twice raises an exception.
        Txt_no.DataBindings.Clear()
        Txt_no.DataBindings.Add("Text", Me.BindingSource1, "d_no", False, DataSourceUpdateMode.OnValidation, "")
        Txt_name.DataBindings.Clear()
        Txt_name.DataBindings.Add("Text", Me.BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Me.Txt_sort.DataBindings.Clear()
        Me.Txt_sort.DataBindings.Add("Text", Me.BindingSource1, "d_sort", False, DataSourceUpdateMode.OnValidation, "")
        Chk_enable.DataBindings.Clear()
        Chk_enable.DataBindings.Add("Checked", Me.BindingSource1, "d_enable", False, DataSourceUpdateMode.OnValidation, 0)
    End Sub

    Protected Overrides Sub T_Cancel()
        Me.BindData()
        Me.Action = 2
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Me.Action = 0  '设置状态为添加

        Dim dvw As DataView, dr As DataRow, drv As DataRowView, dt As DataTable
        dvw = CType(CType(Me.Dgv_main.DataSource, BindingSource).DataSource, DataView)

        dt = dvw.Table

        dvw.AllowNew = True
        dvw.AllowEdit = True

        ' An empty view gets its row through Table.NewRow and Rows.Add, which puts it straight
        ' into the table; otherwise AddNew gives a row that is committed when the edit ends in
        ' T_Save.
        If dvw.Count <= 0 Then
            dr = dvw.Table.NewRow
            dr("d_enable") = Me.Chk_enable.Checked
            dvw.Table.Rows.Add(dr)
        Else
            drv = dvw.AddNew
            drv("d_enable") = Me.Chk_enable.Checked
        End If
        dvw.AllowEdit = False
        dvw.AllowNew = False

        ' Selecting the last grid row moves BindingSource1 onto the new row, so the detail
        ' controls edit it.
        Me.Dgv_main.CurrentCell = Me.Dgv_main.Rows(Me.Dgv_main.Rows.Count - 1).Cells(0)
        Me.Txt_name.Focus()

    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        If Me.Dgv_main.CurrentRow Is Nothing Then
            Exit Sub
        Else
            Me.Action = 1
        End If
    End Sub
    Protected Overrides Sub T_Del()
        If Me.Dgv_main.CurrentRow Is Nothing Then Exit Sub
        If MessageBox.Show("确定要删除该行数据吗？", "提示", _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            MyBase.T_Del()
            Dim dvw As DataView
            dvw = CType(CType(Me.Dgv_main.DataSource, BindingSource).DataSource, DataView)
            dvw.AllowDelete = True
            ' The grid row index works as the view index because the grid is bound to this same
            ' view through BindingSource1.
            dvw.Delete(Me.Dgv_main.CurrentRow.Index)
            dvw.AllowDelete = False
            ' Tdel is enabled only in view mode, so the name check in T_Save is skipped and the
            ' delete goes to the database at once.
            Me.T_Save()

        End If
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim strError As String = ""
        Me.ErrPro.Clear()
        ' A blank or empty name stops the save and leaves the mode and the pending row as they
        ' are.
        If Me._action = 0 Or Me._action = 1 Then
            If Me.Txt_name.Text.Trim = "" Then
                Me.ErrPro.SetError(Me.Txt_name, "请输入名称！")
                Me.Txt_name.Focus()
                Exit Sub
            End If
            ' Mono's EndEdit does not write the bound controls back, so they are written here; as
            ' with .NET's EndEdit, a value that does not parse leaves the field as it was.
            For Each b As Binding In BindingSource1.CurrencyManager.Bindings : Try : b.WriteValue() : Catch : End Try : Next
        End If

        Me.BindingSource1.EndEdit()
        Me.BindingContext(Me._dv).EndCurrentEdit()
        Try
            ' On failure the message is shown and the form stays in its current mode with the
            ' changes still pending.
            ada.Update(Me._dv.Table)
            Me.BindData()
            Action = 2

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        End Try
    End Sub


End Class
