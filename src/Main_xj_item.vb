' Edits the rows of the Main_count_item SQLite table through a grid plus text boxes and a check
' box, all bound to one BindingSource. The constructor sets up an adapter, loads the table through
' BindData and enters view mode. Action switches the toolbar buttons and the edit panel between
' add (0), edit (1) and view (2). The DataView stays read-only: add and delete unlock it only for
' their own step. T_Save sends pending changes through the adapter and reloads, and a delete saves
' at once.
Imports Db.Sqlite3
Imports FuncEx.ComFunc
Public Class Main_xj_item
    Dim ada As SQLite.SQLiteDataAdapter
    Dim _action As Integer
    Dim ds As DataSet
    Dim tname As String
    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = Me.Name
        tname = "Main_count_item"

        ' Two column specs separated by #, each a list of fields separated by *, which the
        ' inherited DgvHeader interprets.
        Dim m As String = "d_name*名称*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        DgvHeader(m, Dgv_main)
        ada = New SQLite.SQLiteDataAdapter
        ada.SelectCommand = New SQLite.SQLiteCommand("select * from " & tname, CPubSys.MyDB.P_conn)
        ' The builder generates the adapter's insert, update and delete commands from the select
        ' command; ada.Update in T_Save depends on them.
        Dim bb As New SQLite.SQLiteCommandBuilder(ada)

        BindData()
        Action = 2

    End Sub
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
    End Sub

    Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current mode does nothing, so SetQx does not run again; _action starts
            ' at 0, so the constructor's assignment of 2 does apply.
            If value = _action Then Exit Property
            Select Case value
                Case 0 '增加
                    Tadd.Enabled = True
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    W_GroupBox2.Enabled = True
                Case 1 '修改
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    W_GroupBox2.Enabled = True
                Case 2 '查看
                    Tadd.Enabled = True
                    Tedit.Enabled = True
                    Tdel.Enabled = True
                    Tsave.Enabled = False
                    Tcancel.Enabled = False
                    W_GroupBox2.Enabled = False
            End Select
            _action = value
            ' SetQx runs after _action is stored, so it sees the new mode.
            SetQx()
        End Set
    End Property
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

    Private Sub BindData()
        ' A fresh DataSet is loaded on every call, which discards unsaved rows; T_Cancel relies on
        ' this to roll back.
        ds = New DataSet()
        ada.Fill(ds, tname)
        ' With the view locked, the grid cannot change rows itself, and every change goes through
        ' the bound controls and the toolbar.
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowEdit = False
        ds.Tables(tname).DefaultView.AllowNew = False
        Me.BindingSource1.DataSource = ds.Tables(tname).DefaultView
        Me.Dgv_main.DataSource = BindingSource1
        ' Bindings are cleared before they are added again because BindData runs many times, and a
        ' second binding of the same property would throw.
        Txt_no.DataBindings.Clear()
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
        Action = 2

    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Action = 0
        Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
        Dim dt As DataTable = dv.Table
        dv.AllowNew = True
        dv.AllowEdit = True
        ' An empty view gets its row added straight to the table; otherwise AddNew creates it
        ' through the view. In both cases d_enable starts with the check box state.
        If dv.Count <= 0 Then
            Dim mrow As DataRow = dv.Table.NewRow()
            mrow("d_enable") = Chk_enable.Checked
            dv.Table.Rows.Add(mrow)
        Else
            Dim row As DataRowView = dv.AddNew()
            row("d_enable") = Chk_enable.Checked
        End If
        ' The view is locked again at once, and the new row stays pending until it is saved or
        ' cancelled.
        dv.AllowEdit = False
        dv.AllowNew = False
        ' In the unsorted view the new row is last, so selecting it makes the bound controls edit
        ' that row.
        Dgv_main.CurrentCell = Dgv_main.Rows(Dgv_main.Rows.Count - 1).Cells(0)
        Txt_name.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        If Dgv_main.CurrentRow IsNot Nothing Then

            Action = 1
        End If
    End Sub

    Protected Overrides Sub T_Del()
        If Dgv_main.CurrentRow IsNot Nothing Then
            If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                MyBase.T_Del()
                Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
                dv.AllowDelete = True
                ' The grid row index is used as the view index, since the grid shows the view
                ' directly. T_Save then runs in view mode, which skips the name check.
                dv.Delete(Dgv_main.CurrentRow.Index)
                dv.AllowDelete = False
                T_Save()
            End If
        End If
    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim str As String = ""
        ErrPro.Clear()
        ' The name check applies only in add and edit modes.
        If _action = 0 Or _action = 1 Then
            If Txt_name.Text.Trim = "" Then
                ErrPro.SetError(Txt_name, "请输入名称！")
                Txt_name.Focus()
                Exit Sub
            End If
            ' Mono's EndEdit does not write the bound controls back, so they are written here; as
            ' with .NET's EndEdit, a value that does not parse leaves the field as it was.
            For Each b As Binding In BindingSource1.CurrencyManager.Bindings : Try : b.WriteValue() : Catch : End Try : Next
        End If
        Me.BindingSource1.EndEdit()
        ' Commits the current row's pending edit so the adapter sees it as modified or added.
        Me.BindingContext(ds, tname).EndCurrentEdit()
        Try
            ada.Update(ds, tname)
            ' After a successful update the form reloads from the database and returns to view
            ' mode.
            BindData()
            Action = 2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' In view mode (a delete) this drops every unsaved change in the table; in add or edit
            ' mode the rows are kept so the user can correct them or cancel.
            If _action = 2 Then
                ds.Tables(tname).RejectChanges()
            End If
        End Try
    End Sub

End Class
