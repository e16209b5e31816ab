' Maintains points rules in main_jf_rule, each linking a product class picked in Cbb_no to a spend
' amount, the points earned, a special-price flag and an enabled flag. The constructor fills the
' class combo, builds the grid header, prepares an adapter on the plain table, then binds a joined
' query to the grid and edit controls through BindingSource1 and enters browse mode. The toolbar
' overrides move Action between add (0), edit (1) and browse (2). T_Save validates, sends only
' changed rows through the adapter, reloads and returns to browse, and T_Del deletes the current
' row and saves at once.
Imports Db.Sqlite3.CPubSys
Imports System.Data.SQLite

Public Class Main_jf_rule
    ''' <summary>
    ''' Selects from the bare table while the grid shows a join, so the command builder derives its
    ''' insert, update and delete commands from that plain select, not from the displayed query.
    ''' </summary>
    Dim ada As SQLiteDataAdapter
    ''' <summary>
    ''' Starts at 0, so the constructor's Action = 2 counts as a change and actually configures the
    ''' toolbar.
    ''' </summary>
    Dim _action As Integer
    ''' <summary>
    ''' View of the most recently loaded data; it stays read-only except inside T_Add and T_Del, and
    ''' T_Save takes its changed rows from its table.
    ''' </summary>
    Dim _dv As DataView
    Dim tname As String
#Region "窗体事件"
    Public Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = Me.Name
        tname = "main_jf_rule"

        Cbb_no.HeaderStr = P_CbbHeader_class
        Cbb_no.Filters = New String() {"D_no", "D_allname"}
        AddHandler Cbb_no.GetDataEvent, AddressOf Proclass_Dclick
        GetCbbData()
        Dim sql As String = "d_name*名称*0*100*1*0*0#d_je*消费金额*0*100*1*0*0#d_jf*应得积分*0*100*1*0*0#d_alway*特价是否积分*1*100*1*0*0#d_enable*有效*1*40*1*0*0"
        DgvHeader(sql, Dgv_main)
        ' Mono's grid adds its own new row to the view while T_Add allows new rows; rows are added by T_Add only.
        Dgv_main.AllowUserToAddRows = False

        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from " & tname, MyDB.P_conn(False))
        Dim SQLiteCB As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada) '不写，无法Update数据库
        BindData()
        ' Enters browse mode: add, edit and delete are enabled, save and cancel are disabled, and
        ' the edit group box is locked.
        Me.Action = 2
    End Sub

    ''' <summary>
    '''     0,新增
    '''     1，修改
    '''     2,浏览
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Setting the current mode again neither reapplies the button states nor calls SetQx.
            If value = _action Then Exit Property
            ' A value other than 0, 1 or 2 changes no controls, but it is still stored and SetQx
            ' still runs.
            Select Case value
                Case 0
                    Tadd.Enabled = True
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Me.W_GroupBox2.Enabled = True
                Case 1
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    Me.W_GroupBox2.Enabled = True
                Case 2
                    Tadd.Enabled = True
                    Tedit.Enabled = True
                    Tdel.Enabled = True
                    Tsave.Enabled = False
                    Tcancel.Enabled = False
                    Me.W_GroupBox2.Enabled = False
            End Select
            _action = value
            SetQx()
        End Set
    End Property
    Public ReadOnly Property P_no() As Guid
        Get
            ' A new row's d_no is DBNull, which yields Guid.Empty; T_Save rejects that as a
            ' missing class.
            If TypeOf (Cbb_no.Value) Is Guid Then
                Return CType(Cbb_no.Value, Guid)
            Else
                Return Guid.Empty
            End If
        End Get
    End Property
    Public ReadOnly Property P_je() As Double
        Get
            ' Empty or non-numeric text gives 0, which T_Save treats as missing, so an amount of 0
            ' can never be saved; P_jf below behaves the same way.
            If IsNumeric(Txt_je.Text) Then
                Return CDbl(Txt_je.Text)
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property P_jf() As Double
        Get
            If IsNumeric(Txt_jf.Text) Then
                Return CDbl(Txt_jf.Text)
            Else
                Return 0
            End If
        End Get
    End Property
    ''' <summary>
    ''' Runs on the combo's GetDataEvent; the class d_id placed in Value is what the binding writes
    ''' into the rule's d_no.
    ''' </summary>
    Private Sub Proclass_Dclick(ByVal drv As DataRowView)
        Cbb_no.Text = CStr(drv("d_allname"))
        Cbb_no.Value = drv("d_id")
    End Sub
    Private Function GetCbbData() As DataSet
        Try
            Dim str As String
            Dim ds As DataSet
            str = "select d_id,d_no,d_allname from V_Lcb_proclass order by d_no,d_sort"
            ds = MyDB.GetDataset(str, "", Nothing, Nothing)
            ds.Tables(0).TableName = "proclass"
            Cbb_no.DataSource = ds.Tables(0).DefaultView
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
            ' On failure the error is shown and the combo is left without a data source.
            Return Nothing
        End Try
    End Function
#End Region
    Private Sub BindData()
        Dim ds As DataSet
        Dim sql As String
        ' a.d_no holds the class id; the class's own number and full name are aliased d_classno
        ' and d_name, and the left join keeps rules whose class no longer exists, with a null
        ' name.
        sql = "select a.d_id,a.d_no,b.d_no as d_classno,b.d_allname as d_name,a.d_je,d_jf,d_alway,d_enable from Main_jf_rule a" & vbCrLf & _
                    "left join V_Lcb_proclass b on(b.d_id=a.d_no)"
        ds = MyDB.GetDataset(sql, "", Nothing, Nothing)
        _dv = ds.Tables(0).DefaultView
        ' All edits go through the bound controls; T_Add and T_Del briefly lift these locks.
        _dv.AllowDelete = False
        _dv.AllowEdit = False
        _dv.AllowNew = False
        BindingSource1.DataSource = _dv
        Dgv_main.DataSource = BindingSource1
        Cbb_no.DataBindings.Clear()
        ' OnValidation pushes a value when the control validates; T_Save also writes every binding
        ' explicitly before it validates.
        Cbb_no.DataBindings.Add("Text", BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Cbb_no.DataBindings.Add("Value", BindingSource1, "d_no", False, DataSourceUpdateMode.OnValidation, "")

        Txt_je.DataBindings.Clear()
        Txt_je.DataBindings.Add("Text", BindingSource1, "d_je", False, DataSourceUpdateMode.OnValidation, "")

        Txt_jf.DataBindings.Clear()
        Txt_jf.DataBindings.Add("Text", BindingSource1, "d_jf", False, DataSourceUpdateMode.OnValidation, "")

        Chk_alway.DataBindings.Clear()
        Chk_alway.DataBindings.Add("Checked", BindingSource1, "d_alway", False, DataSourceUpdateMode.OnValidation, "")

        Chk_enable.DataBindings.Clear()
        Chk_enable.DataBindings.Add("Checked", BindingSource1, "d_enable", False, DataSourceUpdateMode.OnValidation, 0)
    End Sub
#Region "重载"

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
        Dim col As DataGridViewColumn
        ' Sizes the columns of Dgv_main whatever grid is passed in.
        For Each col In Dgv_main.Columns
            col.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Next
    End Sub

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

    Protected Overrides Sub T_Cancel()
        ' Reloading discards any unsaved added or edited rows. Mono's grid reloads at the old
        ' position, which is past the end once the added row is gone.
        BindingSource1.Position = 0
        BindData()
        Action = 2
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Action = 0

        Dim dvr As DataRowView
        Dim dtadd As DataTable
        Dim dvadd As DataView
        dvadd = CType(Dgv_main.DataSource, BindingSource).DataSource
        dtadd = dvadd.Table
        dvadd.AllowNew = True
        dvadd.AllowEdit = True
        ' An empty view gets its row added straight to the table; otherwise AddNew creates a
        ' pending row that T_Save's EndEdit commits. Either way, the flags are copied from the
        ' check boxes.
        If dvadd.Count <= 0 Then
            Dim myrow As DataRow = dvadd.Table.NewRow
            myrow("d_alway") = Chk_alway.Checked
            myrow("d_enable") = Chk_enable.Checked
            dvadd.Table.Rows.Add(myrow)
        Else
            dvr = dvadd.AddNew
            dvr("d_alway") = Chk_alway.Checked
            dvr("d_enable") = Chk_enable.Checked
        End If
        dvadd.AllowEdit = False
        dvadd.AllowNew = False
        ' Selects the last grid row, taken to be the new one, so the bound controls show it for
        ' entry.
        Dgv_main.CurrentCell = Dgv_main.Rows(Dgv_main.Rows.Count - 1).Cells(0)
        Cbb_no.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' The base action runs even when there is no row, but the mode changes only when a row is
        ' current.
        If Dgv_main.CurrentRow Is Nothing Then Exit Sub
        Action = 1
    End Sub
    Protected Overrides Sub T_Del()
        If Dgv_main.CurrentRow Is Nothing Then Exit Sub
        Dim result As Integer = MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            MyBase.T_Del()
            Dim dv As DataView = CType(Dgv_main.DataSource, BindingSource).DataSource
            dv.AllowDelete = True
            ' Uses the grid's row index as the position in the view. T_Save then runs in browse
            ' mode, skips validation and sends the deletion.
            dv.Delete(Dgv_main.CurrentRow.Index)
            dv.AllowDelete = False
            T_Save()
        Else
            Exit Sub
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim dt As DataTable
        Dim _err As String = ""
        ErrPro.Clear()

        ' Only add and edit are validated; a save after a delete goes straight to the update.
        If _action = 0 Or _action = 1 Then
            ' Mono's EndEdit does not write the bound controls back, so they are written here; as
            ' with .NET's EndEdit, a value that does not parse leaves the field as it was.
            For Each b As Binding In BindingSource1.CurrencyManager.Bindings : Try : b.WriteValue() : Catch : End Try : Next
            '对数据的合法性进行检查
            If P_no = Guid.Empty Then
                ErrPro.SetError(Cbb_no, "请输入商品编号！")
                Cbb_no.Focus()
                Exit Sub
            ElseIf P_je = 0 Then
                ErrPro.SetError(Txt_je, "请输入消费金额！")
                Txt_je.Focus()
                Exit Sub
            ElseIf P_jf = 0 Then
                ErrPro.SetError(Txt_jf, "请输入所得积分！")
                Txt_jf.Focus()
                Exit Sub
            End If
        End If

        BindingSource1.EndEdit()
        ' Ends the edit on _dv's currency manager so a pending AddNew row becomes part of the
        ' table before GetChanges.
        Me.BindingContext.Item(_dv).EndCurrentEdit()
        Try
            dt = _dv.Table.GetChanges
            ' With nothing changed, it returns without reloading and keeps the current mode.
            If dt Is Nothing Then Exit Sub
            ada.Update(dt)
            ' BindData then reloads a fresh dataset, so the grid reflects what the database now
            ' holds.
            _dv.Table.AcceptChanges()
            BindData()
            Action = 2
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
#End Region
  
End Class
