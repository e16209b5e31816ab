' Shows and edits one company record taken from a parent list. The parent's DataView and
' BindingManagerBase are captured, and BindData moves the shared position to _myindex, reads that
' row's d_id and fills the controls from v_main_company. The Action mode (0 add, 1 edit, 2 view)
' decides which toolbar buttons and fields are usable. T_Save writes the control values back into
' the view row and pushes the table's changes through a SQLiteDataAdapter on main_company. Each
' navigation or save step sets _myindex first and then calls BindData.
Imports Db.Sqlite3
Public Class Main_Company_docu
    Inherits Main_main
    ''' <summary>
    ''' Its select command lists the main_company columns; the command builder made in the
    ''' constructor derives the insert and update commands that T_Save's Update call uses.
    ''' </summary>
    Private ada As SQLite.SQLiteDataAdapter '数据适配器
    ''' <summary>
    ''' Read by T_Save to pick the add path (new row) or the edit path (current row). A value other
    ''' than 0, 1 or 2 is stored without changing any control state.
    ''' </summary>
    Private _action As Int32    '0添加1修改2查看
    Private ds As DataSet
    Private _dv As DataView
    Private _mybind As BindingManagerBase
    ''' <summary>
    ''' The position BindData applies to _mybind before reading; callers set it first, then call
    ''' BindData.
    ''' </summary>
    Private _myindex As Integer
    ''' <summary>
    ''' The d_id of the shown record. BindData sets it from the current row, and T_Save sets it from
    ''' GetId when adding.
    ''' </summary>
    Private _companyid As String
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    ''' <summary>
    ''' T_Del raises the event with the id and name; the removal itself is left to whoever handles
    ''' the event.
    ''' </summary>
    Public Delegate Sub DeleRemoveOrder(ByVal no As String, ByVal name As String)
    Public Delegate Sub DeleUpdateSuccess()
    ''' <summary>
    ''' Keeps the parent's view, binding manager and current position, so the first BindData shows
    ''' the row the parent had selected.
    ''' </summary>
    Public Sub New(ByVal dv As DataView, ByVal mybind As BindingManagerBase, ByVal action As Int32)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "main_company"
        _dv = dv
        _mybind = mybind
        _myindex = _mybind.Position
        Me.Action = action

        ' Type items come from V_Main_Company_Type: d_name is shown and d_no is the value, which
        ' P_type reads and writes.
        Cbb_type.DisplayMember = "d_name"
        Cbb_type.ValueMember = "d_no"

        Cbb_class.HeaderStr = P_CbbHeader_class
        Cbb_class.Filters = New String() {"D_no", "D_allname"}
        ' When Cbb_class raises GetDataEvent with a row, Class_Dclick copies that row's text and
        ' id into the box; Cbb_jbr works the same way through Jbr_Dclick.
        AddHandler Cbb_class.GetDataEvent, AddressOf Class_Dclick
        Cbb_jbr.HeaderStr = P_CbbHeader_jbr
        Cbb_jbr.Filters = New String() {"D_no", "D_name"}
        AddHandler Cbb_jbr.GetDataEvent, AddressOf Jbr_Dclick
        GetCbbData()

        ' This must come after GetCbbData, because the combo box has no items before its data
        ' source is set.
        ' The view's d_no is Int64, and Mono matches SelectedValue by type as well as value.
        Cbb_type.SelectedValue = 0L

        ada = New SQLite.SQLiteDataAdapter
        ada.SelectCommand = New SQLite.SQLiteCommand("select d_id,d_no,d_name,d_area,d_address,d_jbr,d_type,d_class,d_tel,d_fax,d_linkman,d_email,d_foot,d_rem,d_enable,d_input,d_inputtime,d_edit,d_edittime from main_company", CPubSys.MyDB.P_conn(False))
        ' Building a SQLiteCommandBuilder on ada attaches it to the adapter; f is not used again,
        ' but Update relies on the commands it generates.
        Dim f As New SQLite.SQLiteCommandBuilder(ada)
    End Sub
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    Public Event Evg_RemoveOrder As DeleRemoveOrder
    Public Event Evg_GetDv As DeleGetDv
    ''' <summary>
    ''' Add leaves the type selectable, edit locks it, and view makes every field read-only.
    ''' SetEnable runs before _action is stored.
    ''' </summary>
    Public WriteOnly Property Action() As Int32
        Set(ByVal value As Int32)
            Select Case value
                Case 0
                    Me.Text = "添加单位资料"
                    SetEnable(True) '设置控件Enable
                    Cbb_type.Enabled = True
                Case 1
                    Me.Text = "修改单位资料"
                    SetEnable(True) '设置控件Enable
                    Cbb_type.Enabled = False
                Case 2
                    Me.Text = "查看单位资料"
                    SetEnable(False) '设置控件Enable
                    Cbb_type.Enabled = False
            End Select
            _action = value
        End Set
    End Property
    Public Property P_id As String
        Get
            Return _companyid
        End Get
        Set(value As String)
            _companyid = value
        End Set
    End Property
    ''' <summary>
    ''' The getter returns "" when no type is shown; otherwise the Int64 SelectedValue becomes text.
    ''' The setter needs numeric text: "3" becomes 3L, which matches the Int64 d_no; non-numeric
    ''' text makes CLng throw.
    ''' </summary>
    Public Property P_type As String '类型
        Get
            If Cbb_type.Text <> "" Then
                Return Cbb_type.SelectedValue
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            Cbb_type.SelectedValue = CLng(value)
        End Set
    End Property
    Public Property P_class() As String
        Get
            Return Cbb_class.Value
        End Get
        Set(value As String)
            Cbb_class.Value = value
        End Set
    End Property
    Public Property P_classname() As String
        Get
            Return Cbb_class.Text
        End Get
        Set(value As String)
            Cbb_class.Text = value
        End Set
    End Property
    Public Property P_name() As String
        Get
            Return Txt_name.Text
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Maps the checkbox to 1 or 0. The setter checks the box only for exactly 1, so 2 or -1 leave
    ''' it unchecked.
    ''' </summary>
    Public Property P_enable() As Int16
        Get
            If Chk_enable.Checked Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(value As Int16)
            If value = 1 Then
                Chk_enable.Checked = True
            Else
                Chk_enable.Checked = False
            End If
        End Set
    End Property
    Public Property P_jbr As String
        Get
            Return Cbb_jbr.Value
        End Get
        Set(value As String)
            Cbb_jbr.Value = value
        End Set
    End Property
    Public Property P_jbrname As String
        Get
            Return Cbb_jbr.Text
        End Get
        Set(value As String)
            Cbb_jbr.Text = value
        End Set
    End Property
    Public Property P_linkman() As String
        Get
            Return Txt_linkman.Text
        End Get
        Set(value As String)
            Txt_linkman.Text = value
        End Set
    End Property
    Public Property P_address() As String
        Get
            Return Txt_address.Text
        End Get
        Set(value As String)
            Txt_address.Text = value
        End Set
    End Property
    Public Property P_tel() As String
        Get
            Return Txt_tel.Text
        End Get
        Set(value As String)
            Txt_tel.Text = value
        End Set
    End Property
    Public Property P_fax() As String
        Get
            Return Txt_fax.Text
        End Get
        Set(value As String)
            Txt_fax.Text = value
        End Set
    End Property
    Public Property P_email() As String
        Get
            Return Txt_email.Text
        End Get
        Set(value As String)
            Txt_email.Text = value
        End Set
    End Property
    Public Property P_foot() As String
        Get
            Return Txt_foot.Text
        End Get
        Set(value As String)
            Txt_foot.Text = value
        End Set
    End Property
    Public Property P_rem() As String
        Get
            Return Txt_rem.Text
        End Get
        Set(value As String)
            Txt_rem.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The four write-only audit fields are filled only by BindData, and T_Save never reads them.
    ''' </summary>
    Public WriteOnly Property P_inputname() As String
        Set(ByVal value As String)
            Txt_input.Text = value
        End Set
    End Property
    Public WriteOnly Property P_inputtime() As String
        Set(ByVal value As String)
            Txt_inputtime.Text = value
        End Set
    End Property
    Public WriteOnly Property P_editname() As String
        Set(ByVal value As String)
            Txt_edit.Text = value
        End Set
    End Property
    Public WriteOnly Property P_edittime() As String
        Set(ByVal value As String)
            Txt_edittime.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The DataSet from each GetDataset call is passed into the next. The combo sources are then
    ''' taken by table index 0, 1 and 2, so the three queries must stay in the order type, class,
    ''' Jbr.
    ''' </summary>
    Private Function GetCbbData() As DataSet
        Try
            GetCbbData = CPubSys.MyDB.GetDataset("select d_no,d_name from V_Main_Company_Type", "type", GetCbbData, Nothing)
            GetCbbData = CPubSys.MyDB.GetDataset("select d_id,d_no,d_allname from V_Main_Company_Class order by d_deep,d_no,d_sort", "class", GetCbbData, Nothing)
            GetCbbData = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from v_main_jbr order by d_sort", "Jbr", GetCbbData, Nothing)
            Cbb_type.DataSource = GetCbbData.Tables(0).DefaultView
            Cbb_class.DataSource = GetCbbData.Tables(1).DefaultView
            Cbb_jbr.DataSource = GetCbbData.Tables(2).DefaultView
        Catch ex As Exception
            ' Any failure goes up to the constructor, so the form is not built.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Shows d_name but stores d_id as the value; T_Save writes P_jbr into d_jbr, so the handler
    ''' column is an id, not d_no.
    ''' </summary>
    Private Sub Jbr_Dclick(drv As System.Data.DataRowView)
        Cbb_jbr.Text = drv("d_name")
        Cbb_jbr.Value = drv("d_id").ToString

    End Sub
    Private Sub Class_Dclick(drv As System.Data.DataRowView)
        ' Appending "" turns a DBNull d_allname into an empty string instead of throwing.
        Cbb_class.Text = drv("d_allname") & ""
        Cbb_class.Value = drv("d_id").ToString
    End Sub

    ''' <summary>
    ''' With isedit True, Save and Cancel are enabled while add, edit, delete and navigation are
    ''' disabled and the fields become writable; False does the reverse. Cbb_type is left to Action.
    ''' </summary>
    Private Sub SetEnable(ByVal isedit As Boolean)
        Tadd.Enabled = Not isedit
        Tedit.Enabled = Not isedit
        Tdel.Enabled = Not isedit
        Tsave.Enabled = isedit
        Tcancel.Enabled = isedit
        Tfirst.Enabled = Not isedit
        Tpre.Enabled = Not isedit
        Tnext.Enabled = Not isedit
        Tlast.Enabled = Not isedit

        Cbb_class.Enabled = isedit
        Txt_name.ReadOnly = Not isedit
        Chk_enable.Enabled = isedit
        Cbb_jbr.Enabled = isedit
        Txt_linkman.ReadOnly = Not isedit
        Txt_address.ReadOnly = Not isedit
        Txt_tel.ReadOnly = Not isedit
        Txt_fax.ReadOnly = Not isedit
        Txt_email.ReadOnly = Not isedit
        Txt_foot.ReadOnly = Not isedit
        Txt_rem.ReadOnly = Not isedit

        ' SetQx runs after every setting above, so any button state it sets takes precedence.
        SetQx()
    End Sub
    ''' <summary>
    ''' Handler for the owner's Evg_GetDv. It swaps in a new view and binding manager but keeps
    ''' _myindex, which is then applied to the new view.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
        _dv = dv '数据集    
        _mybind = mybind
    End Sub
    ''' <summary>
    ''' Returns True after a successful read, even if no row matched. It returns False (the default)
    ''' when there is no current row, and False on error.
    ''' </summary>
    Public Function BindData() As Boolean '绑定控件对象
        Try
            ' T_Pre and T_Next can push _myindex past either end. The code then uses whatever
            ' Position _mybind reports after the assignment.
            _mybind.Position = _myindex
            '数据绑定
            If _mybind.Position >= 0 Then
                _companyid = _dv.Item(_mybind.Position).Item("d_id").ToString
            Else
                Exit Function
            End If
            Dim strSql As String = "select * from v_main_company where d_id=@id"
            ' The id is sent as a parameter, and the Using block disposes the reader even when
            ' filling a control throws.
            Using rd = CPubSys.MyDB.ExecReader(strSql, New SQLite.SQLiteParameter() {New SQLite.SQLiteParameter("@id", _companyid)})
            With rd
                If .Read Then
                    ' Goes through the P_type setter, so d_type must convert with CLng.
                    P_type = .Item("d_type")
                    ' The name and id are set or cleared together. If either is null both become
                    ' "", so a later save writes DBNull to d_class.
                    If Not IsDBNull(.Item("d_classname")) And Not IsDBNull(.Item("d_class")) Then
                        P_classname = .Item("d_classname")
                        P_class = .Item("d_class").ToString
                    Else
                        P_classname = ""
                        P_class = ""
                    End If
                    If Not IsDBNull(.Item("d_name")) Then
                        P_name = .Item("d_name")
                    Else
                        P_name = ""
                    End If
                    If Not IsDBNull(.Item("d_enable")) Then
                        ' Any nonzero d_enable gives 1, and zero gives 0.
                        P_enable = CShort(IIf(.Item("d_enable"), 1, 0))
                    Else
                        P_enable = 0
                    End If
                    If Not IsDBNull(.Item("d_jbrname")) And Not IsDBNull(.Item("d_jbr")) Then
                        P_jbrname = .Item("d_jbrname")
                        P_jbr = .Item("d_jbr").ToString
                    Else
                        P_jbrname = ""
                        P_jbr = ""
                    End If
                    If Not IsDBNull(.Item("d_linkman")) Then
                        P_linkman = .Item("d_linkman")
                    Else
                        P_linkman = ""
                    End If
                    ' These three fields use & "" to turn nulls into empty strings instead of an
                    ' IsDBNull test.
                    P_address = .Item("d_address") & ""
                    P_tel = .Item("d_tel") & ""
                    P_fax = .Item("d_fax") & ""
                    If Not IsDBNull(.Item("d_email")) Then
                        P_email = .Item("d_email")
                    Else
                        P_email = ""
                    End If
                    If Not IsDBNull(.Item("d_foot")) Then
                        P_foot = .Item("d_foot")
                    Else
                        P_foot = ""
                    End If
                    If Not IsDBNull(.Item("d_rem")) Then
                        P_rem = .Item("d_rem")
                    Else
                        P_rem = ""
                    End If
                    If Not IsDBNull(.Item("d_inputname")) Then
                        P_inputname = .Item("d_inputname")
                    Else
                        P_inputname = ""
                    End If
                    If Not IsDBNull(.Item("d_inputtime")) Then
                        P_inputtime = .Item("d_inputtime")
                    Else
                        P_inputtime = ""
                    End If
                    If Not IsDBNull(.Item("d_editname")) Then
                        P_editname = .Item("d_editname")
                    Else
                        P_editname = ""
                    End If
                    If Not IsDBNull(.Item("d_edittime")) Then
                        P_edittime = .Item("d_edittime")
                    Else
                        P_edittime = ""
                    End If
                End If
                .Close()
            End With
            End Using
            Return True
        Catch ex As Exception
            MessageBox.Show("打开单位资料明细出错，出错代码为：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Makes the toolbar and every button this form uses visible after the base class has set its
    ''' own visibility.
    ''' </summary>
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Tfirst.Visible = True
        Tpre.Visible = True
        Tnext.Visible = True
        Tlast.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Cancel()
        ' Back to view mode, then reloads the record from the database, which discards unsaved
        ' edits in the controls.
        Action = 2
        BindData() '绑定控件对象
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Action = 0
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' With no current row, editing is refused and the mode stays unchanged.
        If _mybind.Position = -1 Then  '没有当前行
            Exit Sub
        End If
        Action = 1
        ' Reloads the stored values so editing starts from the database state.
        BindData() '绑定控件对象
    End Sub
    Protected Overrides Sub T_Del()
        If _dv.Count > 0 Then
            RaiseEvent Evg_RemoveOrder(P_id, P_name)
            ' Rebinds with the unchanged _myindex after the handler has acted, so the next row at
            ' that index is shown.
            BindData() '绑定控件对象
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        ErrPro.Clear()
        ' Validation runs only for add and edit; a missing type or name stops the save and marks
        ' that control.
        If _action = 0 Or _action = 1 Then '添加或者修改
            If P_type = "" Then
                ErrPro.SetError(Cbb_type, "请选择应收/应付类别！")
                Cbb_type.Focus()
                Exit Sub
            End If
            If P_name = "" Then
                ErrPro.SetError(Txt_name, "请输入名称！")
                Txt_name.Focus()
                Exit Sub
            End If
        End If
        Dim newdr As DataRowView
        Select Case _action
            Case 0 '如果是添加
                ' The new id is fetched before AddNew, and P_id returns _companyid, so the row
                ' gets this id.
                _companyid = CPubSys.MyDB.GetId("main_company", "d_id")
                newdr = _dv.AddNew()
                newdr("d_id") = P_id
                newdr("d_type") = P_type
                newdr("d_input") = P_userinfo.Id
                newdr("d_inputtime") = P_nowtime
            Case 1 '如果是修改
                newdr = _dv.Item(_mybind.Position)
                newdr("d_edit") = P_userinfo.Id
                newdr("d_edittime") = P_nowtime
        End Select
        Try
            With newdr
                .Item("d_name") = P_name
                .Item("d_enable") = P_enable
                ' An empty class or handler is stored as DBNull, not as an empty string.
                If P_class = "" Then
                    .Item("d_class") = DBNull.Value
                Else
                    .Item("d_class") = P_class
                End If
                If P_jbr = "" Then
                    .Item("d_jbr") = DBNull.Value
                Else
                    .Item("d_jbr") = P_jbr
                End If
                .Item("d_linkman") = P_linkman
                .Item("d_address") = P_address
                .Item("d_tel") = P_tel
                .Item("d_fax") = P_fax
                .Item("d_email") = P_email
                .Item("d_foot") = P_foot
                .Item("d_rem") = P_rem
                ' EndEdit commits the new or edited row into the table so that GetChanges includes
                ' it.
                .EndEdit()
            End With
            ' Only changed rows go to Update. AcceptChanges then marks the table clean, and the
            ' success event fires only when something was written.
            Dim chgdt As DataTable = _dv.Table.GetChanges
            If Not chgdt Is Nothing Then
                ada.Update(chgdt)
                _dv.Table.AcceptChanges()
                RaiseEvent Evg_UpdateSuccess()
            End If
            ' Finds the saved row by d_id, whose position may differ from the one it was edited
            ' at, and records it for BindData.
            _myindex = P_func.GetIndex(P_id, _dv, "d_id")
            Action = 2
            BindData() '绑定控件对象
        Catch ex As Exception
            ' Rolls back every pending change in the table, including a row just added, and keeps
            ' the current mode so the user can try again.
            _dv.Table.RejectChanges()
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the combo sizes and removes the Evg_GetDv handler that Load added, using the same
    ''' owner-name test.
    ''' </summary>
    Protected Overrides Sub MeClosing_Action()
        MyBase.MeClosing_Action()
        Cbb_jbr.SaveSize()
        Cbb_class.SaveSize()
        If Not Me.Owner Is Nothing AndAlso Me.Owner.Name = "Main_Company" Then
            Dim fname = CType(Me.Owner, Main_Company)
            RemoveHandler fname.Evg_GetDv, AddressOf GetDv
        End If
    End Sub
    Protected Overrides Sub T_First()
        _myindex = 0
        BindData() '绑定控件对象
    End Sub
    Protected Overrides Sub T_Pre()
        ' Steps relative to the current position; the bounds are left to BindData and _mybind.
        _myindex = _mybind.Position - 1
        BindData() '绑定控件对象
    End Sub
    Protected Overrides Sub T_Next()
        _myindex = _mybind.Position + 1
        BindData() '绑定控件对象
    End Sub
    Protected Overrides Sub T_Last()
        ' An empty view gives -1, and BindData then exits without changing the controls.
        _myindex = _dv.Count - 1
        BindData() '绑定控件对象
    End Sub

    '显示记录集
    Private Sub Main_Company_docu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The handler is added only when the owner's Name is Main_Company, so the owner can later
        ' hand over a new view; the first record is then bound.
        If Not Me.Owner Is Nothing Then
            If Me.Owner.Name = "Main_Company" Then
                Dim fname = CType(Me.Owner, Main_Company)
                AddHandler fname.Evg_GetDv, AddressOf GetDv
            End If
        End If
        Me.BindData()
    End Sub
End Class
