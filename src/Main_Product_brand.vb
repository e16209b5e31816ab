''' <summary>
''' Maintains one SQLite table of entries, each holding a name and an enabled flag, through a grid
''' and two bound editor controls. The constructor builds the grid header, sets up an adapter that
''' selects the whole table, loads it with BindData and enters browse state. Action switches the
''' toolbar buttons and the editor group between add (0), edit (1) and browse (2). The DataView
''' stays locked against adding, editing and deleting, except briefly inside T_Add and T_Del. A
''' successful save, and any cancel, reloads the whole table and returns to browse.
''' </summary>
Public Class Main_Product_brand
    Dim ada As SQLite.SQLiteDataAdapter
    Private _action As Integer
    Dim ds As DataSet
    Dim tname As String
    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.P_wname = Me.Name
        Me.tname = "Main_pro_brand"

        'DataGridView表头分割字符串
        Dim tstr As String = "d_name*名称*0*100*1*0*0#d_enable*有效*1*40*1*0*0"
        '表头构造
        DgvHeader(tstr, Dgv_main)

        ada = New SQLite.SQLiteDataAdapter()
        ada.SelectCommand = New SQLite.SQLiteCommand("select * from " & tname, Db.Sqlite3.CPubSys.MyDB.P_conn(False))
        ' The builder derives the INSERT, UPDATE and DELETE commands that ada.Update in T_Save
        ' uses from the select above.
        Dim builder As New SQLite.SQLiteCommandBuilder(ada)

        BindData()
        '将操作状态设置为浏览状态
        Me.Action = 2
    End Sub
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)

    End Sub
    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Repeating the current state does nothing, so SetQx only runs on a real change.
            ' _action starts at 0, so the constructor's first assignment of 2 counts as a change.
            If value <> _action Then
                Select Case value
                    Case 0   '正在新增
                        Tadd.Enabled = True
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True

                        Me.W_GroupBox2.Enabled = True
                    Case 1   '正在编辑
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        Me.W_GroupBox2.Enabled = True
                    Case 2   '浏览状态,则可以新增，编辑和删除  
                        Tadd.Enabled = True
                        Tedit.Enabled = True
                        Tdel.Enabled = True
                        Tsave.Enabled = False
                        Tcancel.Enabled = False
                        Me.W_GroupBox2.Enabled = False
                End Select
                _action = value
                SetQx()
            End If
        End Set
    End Property
    ''' <summary>
    ''' 设置功能按扭显示状态
    ''' </summary>
    ''' <remarks></remarks>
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
        ' A new DataSet is filled on every call, so any unsaved rows or edits are thrown away.
        ' That is how T_Cancel reverts.
        ada.Fill(ds, tname)
        '添加数据时不能添加
        ds.Tables(tname).DefaultView.AllowDelete = False
        ds.Tables(tname).DefaultView.AllowEdit = False
        ds.Tables(tname).DefaultView.AllowNew = False

        BindingSource1.DataSource = ds.Tables(tname).DefaultView
        Dgv_main.DataSource = BindingSource1
        Txt_name.DataBindings.Clear()
        Txt_name.DataBindings.Add("Text", BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Chk_enable.DataBindings.Clear()
        ' The last argument shows a null d_enable as unchecked.
        Chk_enable.DataBindings.Add("Checked", BindingSource1, "d_enable", False, DataSourceUpdateMode.OnValidation, 0)
    End Sub
    ''' <summary>
    ''' 重写取消
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub T_Cancel()
        BindData()
        Me.Action = 2
    End Sub
    ''' <summary>
    ''' 重写新增
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Me.Action = 0

        Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
        Dim dt As DataTable = dv.Table
        Dim dr As DataRow

        Dim operateObject As DataRowView
        dv.AllowNew = True
        dv.AllowEdit = True
        ' When the view is empty, the row is added through the table. Otherwise it is added
        ' through AddNew. In both cases d_enable is preset to True.
        If dv.Count <= 0 Then
            dr = dv.Table.NewRow()
            dr("d_enable") = True

            dv.Table.Rows.Add(dr)
        Else

            operateObject = dv.AddNew()
            operateObject("d_enable") = True

        End If

        dv.AllowEdit = False
        dv.AllowNew = False

        ' Moving to the last grid row makes the bound controls show the new row.
        Dgv_main.CurrentCell = Dgv_main.Rows(Dgv_main.Rows.Count - 1).Cells(0)
        Txt_name.Focus()


    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' With no row selected, the form stays in browse state.
        If Dgv_main.CurrentRow Is Nothing Then

        Else
            Me.Action = 1
        End If

    End Sub
    Protected Overrides Sub T_Del()
        If Dgv_main.CurrentRow Is Nothing Then

        Else
            If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                MyBase.T_Del()
                Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
                dv.AllowDelete = True
                ' This removes the view row at the grid's current index. T_Save then runs while
                ' _action is still 2, so the name check is skipped and the delete goes straight to
                ' the database.
                dv.Delete(Dgv_main.CurrentRow.Index)
                dv.AllowDelete = False
                T_Save()
            End If
        End If

    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim msg As String = ""

        '检查信息的有效性
        ErrPro.Clear()

        ' Name validation only applies while adding or editing. For example, a name of "  " trims
        ' to empty, marks Txt_name and stops the save.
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

        '结束displayManager的编辑，设定是否要取消
        Me.BindingSource1.EndEdit()
        '在所绑定的DataView对象上调用EndCurrentEdit()方法，设定是否取消新增
        Me.BindingContext(ds, tname).EndCurrentEdit()
        ' If the update fails, the message is shown and the state is unchanged, so the user can
        ' correct the entry or cancel.
        Try
            '通过数据适配器更新数据源
            ada.Update(ds, tname)
            BindData()
            Me.Action = 2
        Catch ex As Exception
            '通过一个提示框来显示异常的信息
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
End Class
