' Implements a member list window over the V_Main_Vip view, with a second grid that shows the
' family members of the selected member. Public filter properties are turned into optional SQL
' conditions by BindData, which also appends a totals row and binds the result to Dgv_main. The
' toolbar overrides open detail forms on the shared view and binding position, and those forms
' call BindData again through Evg_UpdateSuccess. Each selection change in the main grid reloads
' the family grid. When P_isPos is set, the window acts as a picker: Enter or the OK buttons raise
' Evg_ReturnNo with a member number and close the window.
Imports System.Data.SQLite
Imports Db.Sqlite3

Public Class Main_vip

    Inherits Main_main

    Public Delegate Sub DeleReturn(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Delegate Sub DeleReturn2(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Delegate Sub DeleReturnNo(ByVal no As Integer)

    ''' <summary>
    ''' Raised after every successful BindData with the new view and its binding manager, so
    ''' listeners can follow the rebuilt list.
    ''' </summary>
    Public Event Evg_Return As DeleReturn
    ''' <summary>
    ''' Carries the d_no of the chosen member or family member when the window is used as a picker.
    ''' </summary>
    Public Event Evg_ReturnNo As DeleReturnNo
    ''' <summary>
    ''' Shared scratch field holding the last SQL text built by BindData, T_Del or BindData_family.
    ''' </summary>
    Private sqlstr As String
    ''' <summary>
    ''' Current main view; it is replaced on each BindData, and its Sort is carried over to the new
    ''' view.
    ''' </summary>
    Private _dv As DataView
    Private _mybind As BindingManagerBase
    ''' <summary>
    ''' Picker mode flag; ProcessCmdKey and the grid key handler only call T_Ok while it is True.
    ''' </summary>
    Private _isPos As Boolean = False

    ''' <summary>
    ''' Lower bound on d_no; the value is parsed with Val, so "12a" gives 12 and a non-numeric text
    ''' gives 0.
    ''' </summary>
    Private _nostart As String
    Public Property P_nostart() As String
        Get
            Return _nostart
        End Get
        Set(ByVal value As String)
            _nostart = value
        End Set
    End Property
    Private _noend As String
    Public Property P_noend() As String
        Get
            Return _noend
        End Get
        Set(ByVal value As String)
            _noend = value
        End Set
    End Property
    ''' <summary>
    ''' P_start and P_end bound d_startdate, and P_start2 and P_end2 bound d_enddate; each bound is
    ''' passed as text and compared as text by SQLite.
    ''' </summary>
    Private _start As String
    Public Property P_start() As String
        Get
            Return _start
        End Get
        Set(ByVal value As String)
            _start = value
        End Set
    End Property
    Private _end As String
    Public Property P_end() As String
        Get
            Return _end
        End Get
        Set(ByVal value As String)
            _end = value
        End Set
    End Property
    Private _start2 As String
    Public Property P_start2() As String
        Get
            Return _start2
        End Get
        Set(ByVal value As String)
            _start2 = value
        End Set
    End Property
    Private _end2 As String
    Public Property P_end2() As String
        Get
            Return _end2
        End Get
        Set(ByVal value As String)
            _end2 = value
        End Set
    End Property
    Private _jfstart As String
    Public Property P_jfstart() As String
        Get
            Return _jfstart
        End Get
        Set(ByVal value As String)
            _jfstart = value
        End Set
    End Property
    Private _jfend As String
    Public Property P_jfend() As String
        Get
            Return _jfend
        End Get
        Set(ByVal value As String)
            _jfend = value
        End Set
    End Property
    ''' <summary>
    ''' Guid.Empty means no class filter; otherwise the Guid's string form is matched against
    ''' d_class.
    ''' </summary>
    Private _class As Guid = Guid.Empty
    Public Property P_class() As Guid
        Get
            Return _class
        End Get
        Set(ByVal value As Guid)
            _class = value
        End Set
    End Property
    ''' <summary>
    ''' P_enable and P_sex use -1 as no filter; any other value is appended directly into the SQL as
    ''' a number.
    ''' </summary>
    Private _enable As Integer = -1
    Public Property P_enable() As Integer
        Get
            Return _enable
        End Get
        Set(ByVal value As Integer)
            _enable = value
        End Set
    End Property
    Private _sex As Integer = -1
    Public Property P_sex() As Integer
        Get
            Return _sex
        End Get
        Set(ByVal value As Integer)
            _sex = value
        End Set
    End Property
    Private _address As String
    Public Property P_address() As String
        Get
            Return _address
        End Get
        Set(ByVal value As String)
            _address = value
        End Set
    End Property
    Private _name As String
    Private _tel As String
    Public Property P_tel() As String
        Get
            Return _tel
        End Get
        Set(ByVal value As String)
            _tel = value
        End Set
    End Property
    Public Property P_name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property
    ''' <summary>
    ''' Window in days for the upcoming-birthday filter; -1 turns the filter off.
    ''' </summary>
    Private _brithday As Integer = -1
    Public Property P_brithday() As Integer
        Get
            Return _brithday
        End Get
        Set(ByVal value As Integer)
            _brithday = value
        End Set
    End Property
    ''' <summary>
    ''' Only True has an effect: it relabels Tok and shows both OK buttons. Setting it back to False
    ''' clears the flag but leaves the buttons visible.
    ''' </summary>
    Public WriteOnly Property P_isPos() As Boolean
        Set(ByVal value As Boolean)
            _isPos = value
            If value = True Then
                Tok.Text = "刷卡"
                Tok.Visible = True
                Tok2.Visible = True
            End If
        End Set
    End Property
    Public Sub New()
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_formattable = "v_main_vip"
        BindHeader()

        BindData()
    End Sub
    Shadows Sub BindHeader()
        ' An empty header string is treated as a failed lookup, and neither grid gets column
        ' settings.
        Dim headstr As String = GetHeaderStr(P_formattable)

        If headstr <> "" Then
            DgvHeader(headstr, Dgv_main)
            DgvHeader(headstr, Dgv_docu)
            If Dgv_main.Columns.Contains("d_no") Then

                ' Member numbers in both grids use the shared P_memNoFormat display format.
                Dgv_main.Columns("d_no").DefaultCellStyle.Format = P_memNoFormat
            End If
            If Dgv_docu.Columns.Contains("d_no") Then

                Dgv_docu.Columns("d_no").DefaultCellStyle.Format = P_memNoFormat
            End If
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the main list from the filter properties, then adds a totals row, rebinds the grid
    ''' and raises Evg_Return.
    ''' </summary>
    Sub BindData()
        Try
            Dim sort As String = ""

            If Not _dv Is Nothing Then
                sort = _dv.Sort
            End If
            Dim t_nostartsql As String = ""
            Dim t_nostart2sql As String = ""
            Dim t_startsql As String = ""
            Dim t_endsql As String = ""
            Dim t_startsql2 As String = ""
            Dim t_endsql2 As String = ""
            Dim t_jfstartsql As String = ""
            Dim t_jfendsql As String = ""
            Dim t_classsql As String = ""
            Dim t_enablesql As String = ""
            Dim t_sexsql As String = ""
            Dim t_addresssql As String = ""
            Dim t_namesql As String = ""
            Dim t_telsql As String = ""
            Dim t_brithdaysql As String = ""
            Dim t_params As New List(Of SQLiteParameter)
            ' An unset string property is Nothing, which VB compares equal to "", so its condition
            ' is skipped. Each condition starts with " and" so it can follow "where 1=1".
            If P_nostart <> "" Then
                t_nostartsql = " and d_no>=@nostart"
                t_params.Add(New SQLiteParameter("@nostart", Val(P_nostart)))
            End If
            If P_noend <> "" Then
                t_nostart2sql = " and d_no<=@noend"
                t_params.Add(New SQLiteParameter("@noend", Val(P_noend)))
            End If

            If P_start <> "" Then
                t_startsql = " and d_startdate>=@start"
                t_params.Add(New SQLiteParameter("@start", P_start))
            End If
            If P_end <> "" Then
                t_endsql = " and d_startdate<=@end"
                t_params.Add(New SQLiteParameter("@end", P_end))
            End If
            If P_start2 <> "" Then
                t_startsql2 = " and d_enddate>=@start2"
                t_params.Add(New SQLiteParameter("@start2", P_start2))
            End If
            If P_end2 <> "" Then
                t_endsql2 = " and d_enddate<=@end2"
                t_params.Add(New SQLiteParameter("@end2", P_end2))
            End If
            If P_jfstart <> "" Then
                t_jfstartsql = " and d_jf>=@jfstart"
                t_params.Add(New SQLiteParameter("@jfstart", Val(P_jfstart)))
            End If
            If P_jfend <> "" Then
                t_jfendsql = " and d_jf<=@jfend"
                t_params.Add(New SQLiteParameter("@jfend", Val(P_jfend)))
            End If
            If Not P_class = Guid.Empty Then
                t_classsql = " and d_class=@class"
                t_params.Add(New SQLiteParameter("@class", P_class.ToString))
            End If
            If Not P_enable = -1 Then
                t_enablesql = " and d_enable=" & P_enable
            End If
            If Not P_sex = -1 Then
                t_sexsql = " and d_sex=" & P_sex
            End If
            ' The three text filters match substrings, using SQLite's || operator to wrap the
            ' bound parameter in % wildcards.
            If Not P_address = "" Then
                t_addresssql = " and d_address like '%' || @address || '%'"
                t_params.Add(New SQLiteParameter("@address", P_address))
            End If
            If Not P_name = "" Then
                t_namesql = " and d_name like '%' || @name || '%'"
                t_params.Add(New SQLiteParameter("@name", P_name))
            End If
            If Not P_tel = "" Then
                t_telsql = " and d_tel like '%' || @tel || '%'"
                t_params.Add(New SQLiteParameter("@tel", P_tel))
            End If
            If Not P_brithday = -1 Then
                ' Takes the date part of D_brithday minus today's local date in days, and keeps
                ' rows from 0 to P_brithday. For example, a D_brithday three days after today
                ' gives 3, so it matches when P_brithday is 3 or more. The whole stored date, year
                ' included, is compared.
                t_brithdaysql = " and julianday(strftime('%Y-%m-%d', D_brithday))-julianday(strftime('%Y-%m-%d', datetime('now', 'localtime'))) between 0 and " & P_brithday
            End If

            ' The constant '查看' column d_docu comes first, so it lines up with the header spec
            ' that DgvHeader puts in front, and ends up as column 0.
            sqlstr = "select '查看' as d_docu,* from V_Main_Vip where 1=1" & t_nostartsql & t_nostart2sql & t_startsql & t_endsql & t_startsql2 & t_endsql2 & t_jfstartsql & t_jfendsql & _
                t_classsql & t_enablesql & t_sexsql & t_addresssql & t_namesql & t_telsql & t_brithdaysql

            _dv = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, t_params.ToArray()).Tables(0).DefaultView
            Dim drv As DataRowView
            ' Adds a totals row whose d_no is left null. The IsDBNull(d_no) checks elsewhere rely
            ' on this to keep the totals row from being opened or returned. AllowNew is turned off
            ' only after this row is added.
            drv = _dv.AddNew()
            drv("d_name") = "合计："
            ' Compute sums d_jf over the table's rows at this point, before the totals row is
            ' committed.
            drv("d_jf") = _dv.Table.Compute("sum(d_jf)", "")
            drv.EndEdit()
            drv = Nothing
            _dv.AllowDelete = False
            _dv.AllowNew = False

            ' The binding manager is taken from this form's BindingContext for the new view.
            ' OpenDocu, OpenDocu2 and BindData_family read its Position.
            _mybind = Me.BindingContext(_dv)
            Dgv_main.DataSource = _dv
            ' Reapplies the sort from the previous view, so a refresh keeps the user's column
            ' ordering.
            _dv.Sort = sort

            RaiseEvent Evg_Return(_dv, _mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Action codes as used by the callers: 0 add, 1 edit, 2 view. The form is given the same view
    ''' and binding manager, and calls BindData when it reports a successful update.
    ''' </summary>
    Private Sub OpenDocu(ByVal action As Integer)
        ' When Tlook is disabled, every action is blocked here, add and edit included.
        If Tlook.Enabled = False Then
            Exit Sub
        End If
        Dim ff As New Main_vip_docu(_dv, _mybind, action)
        AddHandler ff.Evg_UpdateSuccess, AddressOf BindData
        P_funDb.OwnerOpenWin(ff, Me)
    End Sub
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

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        ' Puts the column spec for d_docu in front of the stored header string, so the extra
        ' column that BindData selects gets the caption 积分明细.
        headstr = "d_docu*积分明细*3*60*1*0*0#" + headstr
        MyBase.DgvHeader(headstr, DGV)
    End Sub
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()

        ' Only a real member row can be returned; the totals row has a null d_no. The grid row
        ' index is used directly as the index into _dv, because Dgv_main is bound to _dv.
        If Not Dgv_main.CurrentRow Is Nothing AndAlso Not IsDBNull(_dv.Item(Dgv_main.CurrentRow.Index).Item("d_no")) Then

            RaiseEvent Evg_ReturnNo(CInt(_dv.Item(Dgv_main.CurrentRow.Index).Item("d_no")))
            Me.Close()
        End If
    End Sub
    Protected Overrides Sub T_Look()
        MyBase.T_Look()

        If Not Dgv_main.CurrentRow Is Nothing Then
            If Not IsDBNull(_dv(Dgv_main.CurrentRow.Index).Item("d_no")) Then

                OpenDocu(2)
            End If
        End If
    End Sub


    Protected Overrides Sub T_Add()
        MyBase.T_Add()

        OpenDocu(0)

    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()

        If Not Dgv_main.CurrentRow Is Nothing Then
            If Not IsDBNull(_dv(Dgv_main.CurrentRow.Index).Item("d_no")) Then

                OpenDocu(1)
            End If
        End If
    End Sub


    Protected Overrides Sub T_Del()
        MyBase.T_Del()

        Try
            Dim cnt As Integer = Dgv_main.SelectedRows.Count
            If cnt > 0 Then
                If MessageBox.Show("确定要删除以下" & cnt & "个会员号吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim datalist As New List(Of Integer)
                    ' Selected grid row indexes are collected from the bottom up, and each one
                    ' maps to the same index in _dv.
                    For i As Integer = Dgv_main.Rows.Count - 1 To 0 Step -1
                        If Dgv_main.Rows(i).Selected Then
                            datalist.Add(i)
                        End If
                    Next

                    For j As Integer = 0 To datalist.Count - 1
                        ' Rows are deleted from main_member by d_id, one statement per selected
                        ' row, all before any reload.
                        sqlstr = "delete from main_member where d_id=@id"
                        CPubSys.MyDB.ExecData(sqlstr, New SQLiteParameter() {New SQLiteParameter("@id", _dv.Item(datalist.Item(j)).Item("d_id").ToString)})
                    Next

                End If

            Else
                MessageBox.Show("请选择要删除的会员号！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show("删除会员号出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' BindData runs whether the delete succeeded, failed or was cancelled. Any error it
            ' throws here is swallowed, so the delete error message is the one that stays.
            Try
                BindData()
            Catch ex As Exception

            End Try

        End Try


    End Sub

    Protected Overrides Sub T_Search()
        MyBase.T_Search()

        ' The search form is started with the current filter values, so it opens showing the
        ' active criteria.
        Dim ff As New Main_vip_Search

        With ff
            .P_nostart = Me.P_nostart
            .P_noend = Me.P_noend
            .P_start = Me.P_start
            .P_end = Me.P_end
            .P_start2 = Me.P_start2
            .P_end2 = Me.P_end2
            .P_jfstart = Me.P_jfstart
            .P_jfend = Me.P_jfend
            .P_class = Me.P_class
            .P_enable = Me.P_enable
            .P_sex = Me.P_sex
            .P_address = Me.P_address
            .P_name = Me.P_name
            .P_tel = Me.P_tel
            .P_brithday = Me.P_brithday
        End With

        P_funDb.OwnerOpenWin(ff, Me)

    End Sub
    Protected Overrides Sub T_Reload()
        MyBase.T_Reload()
        BindData()
    End Sub
    ''' <summary>
    ''' Disables the family toolbar buttons when IsTrans denies the matching permission key:
    ''' ToolStripButton3 view, ToolStripButton1 add, ToolStripButton2 edit, ToolStripButton4 reload.
    ''' </summary>
    Protected Overrides Sub SetQx()
        MyBase.SetQx()
        Try
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "docu") Then
            Else
                ToolStripButton3.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "add") Then
            Else
                ToolStripButton1.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "edit") Then
            Else
                ToolStripButton2.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "reload") Then
            Else
                ToolStripButton4.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' In picker mode, Enter first selects the current member through T_Ok, then the key is still
    ''' passed on to the base class.
    ''' </summary>
    Protected Overloads Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Enter Then
            If _isPos = True Then
                T_Ok()
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Protected Overrides Sub T_ChkOrder()
        MyBase.T_ChkOrder()
        If Not Dgv_main.CurrentRow Is Nothing Then
            If Not IsDBNull(_dv(Dgv_main.CurrentRow.Index).Item("d_no")) Then
                ' P_no must be set before BindData, because that load uses the member number.
                Dim ff As New Main_vip_num_docu
                ff.P_no = CInt(_dv(Dgv_main.CurrentRow.Index).Item("d_no"))
                P_funDb.OwnerOpenWin(ff, Me)
                ff.BindData()
            End If
        End If
    End Sub
    Private Sub Dgv_main_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellContentClick
        ' Column 0 is the 查看 column that BindData and DgvHeader place first, so a click on it
        ' opens the points detail.
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            T_ChkOrder()
        End If
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        ' Double-clicking a real member row opens it read-only. Header clicks (index -1) and the
        ' totals row are ignored.
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 AndAlso Not IsDBNull(_dv(e.RowIndex).Item("d_no")) Then
            OpenDocu(2)
        End If
    End Sub

    Private Sub Dgv_main_ProcessCmdKeyEx(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) Handles Dgv_main.ProcessCmdKeyEx
        If _isPos = True Then
            T_Ok()
        End If
    End Sub

    Private Sub Dgv_main_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.SelectionChanged
        BindData_family()
    End Sub

    Private Sub Tok2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tok2.Click
        If Not Dgv_docu.CurrentRow Is Nothing Then

            ' Returns the d_no of the selected family member from _dv2, which is bound to
            ' Dgv_docu.
            RaiseEvent Evg_ReturnNo(CInt(_dv2.Item(Dgv_docu.CurrentRow.Index).Item("d_no")))
            Me.Close()
        End If
    End Sub
#Region "家庭成员"
    Public Event Evg_Return2 As DeleReturn

    Private _dv2 As DataView
    Private _mybind2 As BindingManagerBase
    ''' <summary>
    ''' Reloads the family grid for the member at _mybind.Position, querying V_Main_Vip_Family by
    ''' d_parid equal to that member's d_id, and keeps the previous sort.
    ''' </summary>
    Private Sub BindData_family()
        Try
            Dim sort As String = ""

            ' Mono raises SelectionChanged on the unbound grid's new row, before BindData sets _mybind.
            If Not Dgv_main.CurrentRow Is Nothing AndAlso Not _mybind Is Nothing AndAlso _mybind.Position >= 0 Then
                If Not _dv2 Is Nothing Then
                    sort = _dv2.Sort
                End If
                sqlstr = "select * from V_Main_Vip_Family where d_parid=@parid"

                ' The parent id is passed as the string form of d_id.
                _dv2 = CPubSys.MyDB.GetDataset(sqlstr, "", Nothing, New SQLiteParameter() {New SQLiteParameter("@parid", _dv.Item(_mybind.Position).Item("d_id").ToString)}).Tables(0).DefaultView
                _dv2.AllowDelete = False
                ' The family view is read-only in the grid; changes go through
                ' Main_vip_docufamily.
                _dv2.AllowEdit = False
                _dv2.AllowNew = False

                _mybind2 = Me.BindingContext(_dv2)
                Dgv_docu.DataSource = _dv2
                _dv2.Sort = sort

                RaiseEvent Evg_Return2(_dv2, _mybind2)
            Else
                ' With no valid current member, the family grid is unbound instead of keeping rows
                ' from another member.
                Dgv_docu.DataSource = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("加载家庭成员出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub OpenDocu2(ByVal action As Integer)
        If Tlook.Enabled = False Then
            Exit Sub
        End If
        ' A parent row with a non-null d_id is required, which the totals row does not have. Add
        ' (action 0) needs no family row selected; edit and view need one.
        If Not Dgv_main.CurrentRow Is Nothing AndAlso Not IsDBNull(_dv.Item(_mybind.Position).Item("d_id")) Then
            If Not Dgv_docu.CurrentRow Is Nothing Or action = 0 Then
                ' d_id is converted to a Guid for the family form. On a successful update, that
                ' form reloads only the family grid.
                Dim ff As New Main_vip_docufamily(CType(_dv.Item(_mybind.Position).Item("d_id"), Guid), _dv2, _mybind2, action)
                AddHandler ff.Evg_UpdateSuccess, AddressOf BindData_family
                P_funDb.OwnerOpenWin(ff, Me)
            End If
        End If

    End Sub
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        OpenDocu2(2)
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        OpenDocu2(0)
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        OpenDocu2(1)
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        BindData_family()
    End Sub

    Private Sub Dgv_docu_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_docu.CellDoubleClick
        ' Header double-clicks (row -1) are ignored; any data row opens the selected family member
        ' read-only.
        If e.RowIndex >= 0 Then
            OpenDocu2(2)
        End If
    End Sub
#End Region
End Class
