' Maintains the rows of the Main_count SQLite table through a grid and a group of bound edit
' controls. BindData loads the table into a new DataSet and binds its locked default view to the
' grid, text boxes and check boxes through BindingSource1. The Action property switches between
' add (0), edit (1) and query (2) modes by enabling toolbar buttons and the edit group. Add, edit
' and delete only change the in-memory table. T_Save then writes those changes through the
' adapter, reloads the data and returns to query mode.
Imports System.Data.SQLite
Imports Db.Sqlite3
Public Class Main_fin_xj

    Dim ada As SQLiteDataAdapter
    Dim _action As Integer
    Dim ds As DataSet
    Dim tname As String
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = Me.Name
        ' The table name is used both in the select statement and as the DataSet table name that
        ' every later lookup uses.
        tname = "Main_count"
        ' The three #-separated entries set up grid columns for d_name, d_wastion and d_enable;
        ' each entry's other fields are handled by DgvHeader.
        Dim headstr As String = "d_name*名称*0*100*1*0*0#d_wastion*收款账户*1*40*1*0*0#d_enable*有效*1*40*1*0*0"
        DgvHeader(headstr, Dgv_main)
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from " & tname, CPubSys.MyDB.P_conn(False))
        ' Constructing the builder attaches it to the adapter, so ada.Update can generate insert,
        ' update and delete commands from the select; the variable is never read again.
        Dim bulider As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada)

        BindData()
        ' _action starts at 0, so setting 2 here passes the change check and applies the
        ' query-mode button states.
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

            '0 新加录入 1修改 2 查询
            If value <> _action Then
                Select Case value
                    Case 0
                        Tadd.Enabled = True
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        W_GroupBox2.Enabled = True
                    Case 1
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        W_GroupBox2.Enabled = True

                    Case 2
                        Tadd.Enabled = True
                        Tedit.Enabled = True
                        Tdel.Enabled = True
                        Tsave.Enabled = False
                        Tcancel.Enabled = False

                        W_GroupBox2.Enabled = False
                End Select
                _action = value
                SetQx()
            End If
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
        ' A new DataSet is built on every call, so a reload drops any rows or changes still
        ' pending in the old one.
        ds = New DataSet
        ada.Fill(ds, tname)
        ' The view is locked so the grid cannot edit it directly; T_Add and T_Del unlock it only
        ' around their own change.
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowEdit = False
        ds.Tables(tname).DefaultView.AllowNew = False
        BindingSource1.DataSource = ds.Tables(tname).DefaultView
        Dgv_main.DataSource = BindingSource1
        Txt_no.DataBindings.Clear()
        Txt_no.DataBindings.Add("Text", BindingSource1, "d_no", False, DataSourceUpdateMode.OnValidation, "")
        Txt_name.DataBindings.Clear()
        Txt_name.DataBindings.Add("Text", BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Txt_sort.DataBindings.Clear()
        Txt_sort.DataBindings.Add("Text", BindingSource1, "d_sort", False, DataSourceUpdateMode.OnValidation, 1)
        Chk_wastion.DataBindings.Clear()
        Chk_wastion.DataBindings.Add("Checked", BindingSource1, "d_wastion", False, DataSourceUpdateMode.OnValidation, 0)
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
        Dim rowt As DataRow
        Dim rowtv As DataRowView
        Dim dv As DataView
        ' This assumes the grid is bound through BindingSource1 to the DataView set up by
        ' BindData.
        dv = CType(Dgv_main.DataSource, BindingSource).DataSource
        Dim dt As DataTable
        dt = dv.Table
        dv.AllowNew = True
        dv.AllowEdit = True
        ' In an empty view the row goes straight into the table; otherwise AddNew creates it
        ' through the view. Either way it is seeded with the check boxes' current values.
        If dv.Count <= 0 Then
            rowt = dv.Table.NewRow
            rowt("d_enable") = Chk_enable.Checked
            rowt("d_wastion") = Chk_wastion.Checked
            dv.Table.Rows.Add(rowt)
        Else
            rowtv = dv.AddNew
            rowtv("d_enable") = Chk_enable.Checked
            rowtv("d_wastion") = Chk_wastion.Checked
        End If
        dv.AllowEdit = False
        dv.AllowNew = False
        ' Selecting the last grid row moves the binding position, so the edit controls show the
        ' new row.
        Dgv_main.CurrentCell = Dgv_main.Rows(Dgv_main.Rows.Count - 1).Cells(0)
        Txt_name.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1
    End Sub

    Protected Overrides Sub T_Del()
        If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            MyBase.T_Del()
            If Dgv_main.CurrentRow IsNot Nothing Then
                Dim dv As DataView
                dv = CType(Dgv_main.DataSource, BindingSource).DataSource
                dv.AllowDelete = True
                ' The grid is bound to this view, so the current row's index also indexes the
                ' view. The row is only marked deleted until the adapter update.
                dv.Delete(Dgv_main.CurrentRow.Index)
                dv.AllowDelete = False
                ' Action is still 2 here, so T_Save skips the name check and sends only the
                ' delete.
                T_Save()
            End If
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim ret As String = ""

        ErrPro.Clear()
        ' Validation and control write-back apply only in add and edit modes.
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
        BindingSource1.EndEdit()
        ' Closes the pending edit on the form's own currency manager for the table too, so AddNew
        ' rows are committed before the update.
        Me.BindingContext(ds, tname).EndCurrentEdit()
        Try
            ada.Update(ds, tname)
            ' After a successful update, the reload rebinds every control to the fresh data.
            BindData()
            Action = 2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' On failure, every unsaved change in the table is discarded and the form returns
            ' to query mode.
            ds.Tables(tname).RejectChanges()
            Action = 2
        End Try
    End Sub
End Class
