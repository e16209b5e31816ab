' A Windows Forms list of company records: it builds a filtered, parameterized query against the
' v_main_company view, shows the result in Dgv_main, and opens detail or search windows from the
' toolbar. On Load, BindHeader fetches the column layout, and the DgvHeader override applies it
' and then calls BindData, so the first data load always follows header setup. BindData replaces
' the shared _dv and _mybind fields and raises Evg_GetDv with them. OpenDocu passes those same
' objects to the detail form, which calls back into BindData after a save and into Rec_Delete on a
' removal request.
Imports Db.Sqlite3
Imports System.Data.SQLite

Public Class Main_Company
    Inherits Main_main

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "v_main_company"
        ' With 2, BindData adds no d_type clause, so every company type is listed.
        P_type = 2
        ' True makes BindData keep only rows with d_enable=1.
        P_enable = True
    End Sub

    ''' <summary>
    ''' Evg_GetDv is raised at the end of every BindData with the new view and its binding manager,
    ''' so listeners always see the current rows.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Event Evg_GetDv As DeleGetDv
#Region "查询条件"
    Private _no As String
    Public Property P_no() As String
        Get
            Return _no
        End Get
        Set(ByVal value As String)
            _no = value
        End Set
    End Property
    Private _name As String
    Public Property P_name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property
    Private _classid As String
    ''' <summary>
    ''' P_class and P_jbr hold display text only; BindData filters on P_classid and P_jbrid, and the
    ''' text is only passed on to the search form.
    ''' </summary>
    Public Property P_class() As String
        Get
            Return _class
        End Get
        Set(ByVal value As String)
            _class = value
        End Set
    End Property

    Public Property P_classid() As String
        Get
            Return _classid
        End Get
        Set(ByVal value As String)
            _classid = value
        End Set
    End Property
    Private _class As String
    Private _jbrid As String

    Public Property P_jbr() As String
        Get
            Return _jbr
        End Get
        Set(ByVal value As String)
            _jbr = value
        End Set
    End Property
    Private _jbr As String
    Private _area As String
    Public Property P_area() As String
        Get
            Return _area
        End Get
        Set(ByVal value As String)
            _area = value
        End Set
    End Property
    Private _areaid As String

    Public Property P_areaid() As String
        Get
            Return _areaid
        End Get
        Set(ByVal value As String)
            _areaid = value
        End Set
    End Property
    Private _type As Int32
    Public Property P_type() As Integer
        Get
            Return _type
        End Get
        Set(ByVal value As Integer)
            _type = value
        End Set
    End Property
    Private _enable As Boolean
    Public Property P_enable() As Boolean
        Get
            Return _enable
        End Get
        Set(ByVal value As Boolean)
            _enable = value
        End Set
    End Property

    Public Property P_jbrid() As String
        Get
            Return _jbrid
        End Get
        Set(ByVal value As String)
            _jbrid = value
        End Set
    End Property

#End Region
    Private _dv As DataView
    Dim _mybind As BindingManagerBase
    Protected Overrides Sub BindHeader()
        Dim dgvstr As String
        ' Rows are loaded only through the DgvHeader override, so an empty header string leaves
        ' the grid without data.
        dgvstr = GetHeaderStr(P_formattable)
        If dgvstr <> "" Then
            DgvHeader(dgvstr, Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Dim sqlstr As String
    Public Sub BindData()
        Dim name, classid, area, tmp, jbrid, enable, ig As String
        Dim pars As New List(Of SQLiteParameter)
        tmp = ""
        name = ""
        classid = ""
        jbrid = ""
        area = ""
        ig = ""
        enable = ""
        ' Each non-empty filter adds an " and ..." clause with its own parameter, and "where 1=1"
        ' lets every clause start with "and". For example, P_no "A1" adds "d_no like @no" with
        ' "%A1%", which matches any number containing A1.
        If P_no <> "" Then
            tmp = " and d_no like @no"
            pars.Add(New SQLiteParameter("@no", "%" & P_no & "%"))
        End If
        If P_name <> "" Then
            name = " and d_name like @name"
            pars.Add(New SQLiteParameter("@name", "%" & P_name & "%"))
        End If
        If P_classid <> "" Then
            classid = " and d_class=@classid "
            pars.Add(New SQLiteParameter("@classid", P_classid))
        End If
        If P_jbrid <> "" Then
            jbrid = " and d_jbr=@jbrid "
            pars.Add(New SQLiteParameter("@jbrid", P_jbrid))
        End If
        ' A non-empty area id takes precedence, and the area-name text filter is used only when no
        ' id is set.
        If P_areaid <> "" Then
            area = " and d_area=@areaid "
            pars.Add(New SQLiteParameter("@areaid", P_areaid))
        ElseIf P_area <> "" Then
            area = " and d_areaname like @area "
            pars.Add(New SQLiteParameter("@area", "%" & P_area & "%"))
        End If
        '类型 0=供应商 1=客户 2=销售点
        If P_type = 0 Or P_type = 1 Then
            ig = " and d_type=" & P_type & ""
        End If
        ' The enable clause is always added, so one query returns either enabled rows only or
        ' disabled rows only.
        enable = " and d_enable=" & IIf(P_enable, 1, 0) & " "
        sqlstr = "select * from v_main_company where 1=1" & tmp & name & classid & jbrid & area & ig & enable & " order by d_no"
        _dv = CPubSys.MyDB.GetDataset(sqlstr, "main_company", Nothing, pars.ToArray()).Tables(0).DefaultView
        Dgv_main.AllowUserToAddRows = False
        Dgv_main.DataSource = _dv
        ' This manager's Position follows the grid's current row in _dv, and OpenDocu and T_Del
        ' read the selected record through it.
        _mybind = BindingContext.Item(_dv)

        RaiseEvent Evg_GetDv(_dv, _mybind)
    End Sub

#Region "菜单权限"


    ''' <summary>
    ''' Action 0 comes from T_Add, 1 from T_Edit and 2 from T_Look. For any nonzero action, no
    ''' window opens and Nothing is returned when there is no current row.
    ''' </summary>
    Private Function OpenDocu(ByVal action As Integer) As Main_Company_docu
        Dim obj_docu As Main_Company_docu
        If action <> 0 Then
            If _mybind.Position = -1 Then
                Return Nothing
            End If
        End If
        obj_docu = New Main_Company_docu(_dv, _mybind, action)
        ' A save in the detail form reloads this list, and a removal request from it goes through
        ' Rec_Delete's confirmation and delete.
        AddHandler obj_docu.Evg_UpdateSuccess, AddressOf BindData
        AddHandler obj_docu.Evg_RemoveOrder, AddressOf Rec_Delete
        P_funDb.OwnerOpenWin(obj_docu, Me)
        Return obj_docu
    End Function

    ''' <summary>
    ''' Deletes by d_id after a Yes answer and then reloads. Any error is rethrown with
    ''' CPubSys.ErrClass's description, and T_Del catches it and shows the message.
    ''' </summary>
    Private Sub Rec_Delete(ByVal id As String, ByVal name As String)
        Dim Tsql As String
        Try
            If MessageBox.Show("确定要删除单位【" & name & ")】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return
            End If
            Tsql = "delete from main_company where d_id=@id;"
            CPubSys.MyDB.ExecData(Tsql, New SQLiteParameter() {New SQLiteParameter("@id", id)})
            BindData()
        Catch ex As Exception
            Throw New Exception(CPubSys.ErrClass.GetErrDescript(ex.Message))
        End Try
    End Sub


#End Region
#Region " 重写菜单 "
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tlook.Visible = True
        W_ToolStripSeparator3.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
        Tother.Visible = True
        W_ToolStripSeparator2.Visible = True
        Tmi_format.Visible = True
        Tsearch.Visible = True
        Treload.Visible = True
    End Sub

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As DataGridView)
        MyBase.DgvHeader(headstr, DGV)
        ' Data is bound only after the base class has applied the column layout.
        BindData()
    End Sub

    Protected Overrides Sub T_Look()
      
        ' No grid check is made here, so an empty list is handled only by the Position check in
        ' OpenDocu.
        OpenDocu(2)

    End Sub

    Protected Overrides Sub T_Edit()

        If Dgv_main.CurrentCell Is Nothing Then
            Exit Sub
        End If
        If Dgv_main.CurrentCell.RowIndex < 0 Then
            Exit Sub
        End If
        OpenDocu(1)

    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(0)
    End Sub
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        If Dgv_main.CurrentCell Is Nothing Then
            Exit Sub
        End If
        If Dgv_main.CurrentCell.RowIndex < 0 Then
            Exit Sub
        End If
        Dim dr As DataRowView
        Try
            ' The record is taken from the binding manager's position rather than the grid row
            ' index; both refer to _dv because the grid is bound to it.
            dr = _dv.Item(_mybind.Position)
            Rec_Delete(dr.Item("d_id").ToString, dr.Item("d_name"))
            dr = Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' The search form starts from the current filter values. BindData is Public and Evg_GetDv
        ' is a public event, so the results can be refreshed from outside.
        Dim By_search As New Main_Company_search
        By_search.P_name = P_name
        By_search.P_class = P_class
        By_search.P_classid = P_classid
        By_search.P_jbr = P_jbr
        By_search.P_jbrid = P_jbrid
        By_search.P_area = P_area
        By_search.P_areaid = P_areaid
        By_search.P_type = P_type
        By_search.P_enable = P_enable
        P_funDb.OwnerOpenWin(By_search, Me)
    End Sub
    Protected Overrides Sub T_Reload()
        MyBase.T_Reload()
        BindData()
    End Sub

#End Region
#Region "控件事件"


    Private Sub Dgv_main_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.DoubleClick
        ' A double-click opens the read-only view only when the "docu" permission check passes for
        ' this module and window.
        If Not CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "docu") Then
            MessageBox.Show("对不起，您没有权限做该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            T_Look()
        End If
    End Sub
    Private Sub Main_client_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BindHeader()
    End Sub
    Private Sub Main_Client_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        SetQx()
    End Sub
#End Region

End Class
