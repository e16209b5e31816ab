' Keeps the rows of the SQLite table main_jbr in a form. The table is read into a DataSet through
' an adapter and shown in a grid, and the text boxes and check box are bound to the current row.
' The Action state sets which toolbar buttons and edit fields are enabled: 0 is adding, 1 is
' editing, 2 is viewing. Add, edit and delete change rows in the view. Save writes every pending
' change through the adapter and then reloads the table, and a delete saves at once.
Imports MyCtl
Imports FuncEx
Imports Db.Sqlite3.CPubSys
Imports W.Print
Imports W.Print.CPrint
Imports System.Data.SQLite
Public Class Main_jbr
    Private ada As SQLiteDataAdapter '数据适配器
    ''' <summary>
    ''' Starts at 0, so the constructor's Action = 2 is a real change and its setter runs.
    ''' </summary>
    Private _action As Integer '记录程序状态
    Private ds As DataSet
    Private tname As String
    Public Sub New()
        MyBase.new()
        Me.InitializeComponent()
        P_wname = Me.Name
        tname = "main_jbr"
        Dim headstr As String = "d_name*姓名*0*100*1*0*0#d_enable*有效*1*40*1*0*0" '表头
        DgvHeader(headstr, Dgv_main)
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from " & tname, MyDB.P_conn)
        ' Making the builder attaches it to the adapter, which lets Update produce INSERT, UPDATE
        ' and DELETE commands from the select, so the variable is needed even though it is not
        ' read.
        Dim cmd As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada)
        BindData()
        Action = 2
    End Sub
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As DataGridView)
        MyBase.DgvHeader(headstr, DGV)
    End Sub
    Public Property Action() As Integer '程序状态
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' The setter acts only when the value changes. A value other than 0, 1 or 2 leaves the
            ' buttons as they are but is still stored and SetQx still runs.
            If value <> _action Then
                Select Case value
                    Case 0 '可保存可取消
                        Tadd.Enabled = True
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        W_GroupBox2.Enabled = True
                    Case 1 '可保存可取消
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        W_GroupBox2.Enabled = True
                    Case 2 '不可保存和取消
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
    Private Sub BindData() '数据绑定
        ' A new DataSet on each call drops any rows that were not saved, which is how Cancel
        ' discards changes.
        ds = New DataSet
        ada.Fill(ds, tname)
        ' The view stays locked. T_Add and T_Del unlock it only for the moment they change rows.
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowEdit = False
        ds.Tables(tname).DefaultView.AllowNew = False
        BindingSource1.DataSource = ds.Tables(tname).DefaultView
        Dgv_main.DataSource = BindingSource1

        Txt_no.DataBindings.Clear()
        ' With OnValidation, a control's value is written to the row when the control validates.
        ' T_Save also writes all bindings itself before saving.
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

        ' With an empty view the row goes straight into the table; otherwise AddNew adds a pending
        ' row that the EndEdit calls in T_Save commit.
        If dv.Count <= 0 Then
            Dim dr As DataRow = dv.Table.NewRow
            dr.Item("d_enable") = True
            dv.Table.Rows.Add(dr)
        Else
            Dim drv As DataRowView = dv.AddNew()
            drv.Item("d_enable") = True
        End If
        dv.AllowEdit = False
        dv.AllowNew = False
        ' The last grid row is made current so the bound controls show the row just added.
        Dgv_main.CurrentCell = Dgv_main.Rows(Dgv_main.Rows.Count - 1).Cells(0)
        Txt_name.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        If Dgv_main.CurrentRow Is Nothing Then
        Else
            Action = 1
        End If
    End Sub
    Protected Overrides Sub T_Del()
        If Dgv_main.CurrentRow Is Nothing Then
        Else
            If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                MyBase.T_Del()
                Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
                dv.AllowDelete = True
                ' The grid shows the view through BindingSource1, so the grid row index is also
                ' the index in the view.
                dv.Delete(Dgv_main.CurrentRow.Index)
                dv.AllowDelete = False
                ' Action is still 2 here, so T_Save skips the name check and, if the save fails,
                ' restores the deleted row.
                T_Save()
            End If
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim str As String = ""
        ErrPro.Clear()
        ' The name check applies only when adding or editing.
        If _action = 0 Or _action = 1 Then
            If Txt_name.Text.Trim = "" Then
                ErrPro.SetError(Txt_name, "请输入姓名！")
                Txt_name.Focus()
                Exit Sub
            End If
            ' Mono's EndEdit does not write the bound controls back, so they are written here; as
            ' with .NET's EndEdit, a value that does not parse leaves the field as it was.
            For Each b As Binding In BindingSource1.CurrencyManager.Bindings : Try : b.WriteValue() : Catch : End Try : Next
        End If
        Me.BindingSource1.EndEdit()
        ' Ends any edit still open on the current row, such as an AddNew row, so that Update sends
        ' it.
        Me.BindingContext(ds, tname).EndCurrentEdit()
        Try
            ada.Update(ds, tname)
            ' Reloading reads back the table as stored, and Action = 2 locks the fields again.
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
