' Maintains the main_depart table in SQLite through a grid plus a detail panel. The constructor
' builds a select-all adapter with a command builder, loads the table into a DataSet and binds its
' default view to the grid and edit fields. The Action property switches toolbar buttons and the
' detail group between add (0), edit (1) and view (2). Add, edit and delete set a mode; saving
' checks the name, commits pending edits, sends only changed rows through the adapter and reloads,
' while cancel just reloads.
Imports System.Data.SQLite
Public Class Main_depart
    Inherits welrono.Main_main

    'sqlite3 数据适配器
    Dim ada As SQLiteDataAdapter
    '操作方式
    Dim _action As Integer
    Dim ds As DataSet
    Dim tname As String

    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.P_wname = Me.Name
        tname = "main_depart"
        Dim headstr As String = "d_name*名称*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        DgvHeader(headstr, Me.Dgv_main)
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from " & tname, Db.Sqlite3.CPubSys.MyDB.P_conn(False))
        ' The builder attached to the adapter supplies the insert, update and delete commands that
        ' ada.Update uses in T_Save, derived from the select-all query.
        Dim sb As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada)
        BindData()
        ' _action starts at 0, so assigning 2 passes the equality check and view mode is really
        ' applied.
        Me.Action = 2
    End Sub


    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
    End Sub
    Public Property Action() As Integer
        Get
            Return Me._action
        End Get
        Set(ByVal value As Integer)
            ' An unchanged value returns early, so SetQx is not called again either.
            If value = Me._action Then
                Exit Property
            End If
            ' Any other value changes no button, yet it is still stored and SetQx still runs.
            Select Case value
                Case 0 '增加
                    Me.Tadd.Enabled = True
                    Me.Tedit.Enabled = False
                    Me.Tdel.Enabled = False
                    Me.Tsave.Enabled = True
                    Me.Tcancel.Enabled = True
                    Me.W_GroupBox2.Enabled = True
                Case 1 '修改
                    Me.Tadd.Enabled = False
                    Me.Tedit.Enabled = False
                    Me.Tdel.Enabled = False
                    Me.Tsave.Enabled = True
                    Me.Tcancel.Enabled = True
                    Me.W_GroupBox2.Enabled = True

                Case 2 '查看
                    Me.Tadd.Enabled = True
                    Me.Tedit.Enabled = True
                    Me.Tdel.Enabled = True
                    Me.Tsave.Enabled = False
                    Me.Tcancel.Enabled = False
                    Me.W_GroupBox2.Enabled = False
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
        ds = New DataSet
        ada.Fill(ds, tname)
        ' The grid cannot add, edit or delete rows itself; T_Add and T_Del lift these flags only
        ' around their own change.
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowEdit = False
        ds.Tables(tname).DefaultView.AllowNew = False
        BindingSource1.DataSource = (ds.Tables(tname).DefaultView)
        Dgv_main.DataSource = BindingSource1
        Txt_no.DataBindings.Clear()
        ' OnValidation writes the text back to the row when the control validates; null shows as
        ' an empty string, or unchecked for the checkbox.
        Txt_no.DataBindings.Add("Text", BindingSource1, "d_no", False, DataSourceUpdateMode.OnValidation, "")
        Txt_name.DataBindings.Clear()
        Txt_name.DataBindings.Add("Text", BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Txt_sort.DataBindings.Clear()
        Txt_sort.DataBindings.Add("Text", BindingSource1, "d_sort", False, DataSourceUpdateMode.OnValidation, "")
        Chk_enable.DataBindings.Clear()
        Chk_enable.DataBindings.Add("Checked", BindingSource1, "d_enable", False, DataSourceUpdateMode.OnValidation, 0)
    End Sub
    Protected Overrides Sub T_Cancel()
        BindData()
        Me.Action = 2
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Me.Action = 0
        Dim dataView As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
        Dim dt As DataTable = dataView.Table
        dataView.AllowNew = True
        dataView.AllowEdit = True
        Dim r As DataRow
        Dim drv As DataRowView
        ' An empty view gets a row added straight to the table; otherwise AddNew creates a pending
        ' row that stays in edit until T_Save ends it. Either way d_enable defaults to True.
        If dataView.Count <= 0 Then

            r = dataView.Table.NewRow
            r("d_enable") = True
            dataView.Table.Rows.Add(r)

        Else
            drv = dataView.AddNew
            drv("d_enable") = True

        End If
        dataView.AllowEdit = False
        dataView.AllowNew = False
        ' Selecting the last grid row moves the binding position there, so the text boxes edit the
        ' new row.
        Me.Dgv_main.CurrentCell = Me.Dgv_main.Rows(Me.Dgv_main.Rows.Count - 1).Cells(0)
        Me.Txt_name.Focus()
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        If Not Me.Dgv_main.CurrentRow Is Nothing Then
            Me.Action = 1
        End If
    End Sub


    Protected Overrides Sub T_Del()
        If Not Me.Dgv_main.CurrentRow Is Nothing Then
            If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                MyBase.T_Del()
                Dim v As DataView = CType(Me.Dgv_main.DataSource, BindingSource).DataSource
                v.AllowDelete = True
                ' The grid is bound to this view through the binding source, so the grid row index
                ' is the view position; the deletion is saved at once, with the name check skipped
                ' because the mode is view.
                v.Delete(Me.Dgv_main.CurrentRow.Index)
                v.AllowDelete = False


                T_Save()
            End If
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()

        Dim cmd As String = ""

        ErrPro.Clear()
        ' The name check applies only while adding or editing.
        If _action = 0 Or _action = 1 Then
            'check data
            If Me.Txt_name.Text.Trim = "" Then
                ErrPro.SetError(Me.Txt_name, "请输入姓名！")
                Me.Txt_name.Focus()
                Exit Sub
            End If
        End If
        BindingSource1.EndEdit()
        MyBase.BindingContext(ds, tname).EndCurrentEdit()
        Try
            ' GetChanges returns Nothing when nothing changed, so Update is skipped.
            Dim dt As DataTable = CType(BindingSource1.DataSource(), DataView).Table.GetChanges()

            If Not dt Is Nothing Then
                ada.Update(dt)
            End If
            ' Only after a successful update is the data reloaded and view mode restored; on an
            ' error the message is shown and the mode and unsaved changes remain.
            BindData()
            Me.Action = 2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try


    End Sub

End Class
