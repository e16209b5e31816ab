Imports Db.Sqlite3
Imports System.Data.SQLite
''' <summary>
''' Member card opened from Main_vip: add (0), edit (1) or view (2) one card holder in main_member.
''' </summary>
Public Class Main_vip_docu
    Inherits Main_main
    ''' <summary>
    ''' Changed only through the Action setter; T_Save acts only on 0 or 1, and the Load handler
    ''' binds data for any value but 0.
    ''' </summary>
    Private _action As Int32    '0添加1修改2查看
    ''' <summary>
    ''' d_id text of the card on show; "" means no saved card, so BindData returns False, T_Edit
    ''' does nothing and T_Cancel closes the form.
    ''' </summary>
    Private _memberid As String = ""
    Public Delegate Sub DeleUpdateSuccess()
    ''' <summary>
    ''' Raised after each successful insert or update, before the form returns to view mode and
    ''' reloads.
    ''' </summary>
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess

    ''' <summary>
    ''' dv and mybind are only read here, to pick up the d_id of the current row; every later load
    ''' goes back to main_member by that id.
    ''' </summary>
    Public Sub New(ByVal dv As DataView, ByVal mybind As BindingManagerBase, ByVal action As Int32)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "main_vip"
        ' The list's total row has no d_id, so it opens like an empty card.
        If action <> 0 AndAlso mybind.Position >= 0 AndAlso mybind.Position < dv.Count Then
            ' Reached only for edit or view with a position inside the view; for example Position
            ' -1 on an empty list never gets here, and the card opens blank.
            If Not IsDBNull(dv.Item(mybind.Position).Item("d_id")) Then
                _memberid = dv.Item(mybind.Position).Item("d_id").ToString
            End If
        End If
        Cbb_sex.DisplayMember = "d_name"
        Cbb_sex.ValueMember = "d_no"
        Cbb_class.DisplayMember = "d_name"
        Cbb_class.ValueMember = "d_id"
        Cbb_brithtype.DisplayMember = "d_name"
        Cbb_brithtype.ValueMember = "d_no"
        Dtp_start.CustomFormat = P_DateFormat
        Dtp_end.CustomFormat = P_DateFormat
        GetCbbData()
        ' Set last so that for 0 ClearData writes into combos already bound; edit and view get
        ' their values later from the Load handler.
        Me.Action = action
    End Sub

    Public WriteOnly Property Action() As Int32
        Set(ByVal value As Int32)
            ' A value other than 0, 1 or 2 leaves title and controls unchanged but is still
            ' stored. For 0, ClearData also empties _memberid, so a Cancel before saving closes
            ' the form instead of reloading.
            Select Case value
                Case 0
                    Me.Text = "添加会员资料"
                    SetEnable(True)
                    ClearData()
                Case 1
                    Me.Text = "修改会员资料"
                    SetEnable(True)
                Case 2
                    Me.Text = "查看会员资料"
                    SetEnable(False)
            End Select
            _action = value
        End Set
    End Property
#Region "属性"
    ''' <summary>
    ''' The card number as typed; -1 when it is not a whole number above 0.
    ''' </summary>
    Public Property P_no() As Integer
        Get
            Dim i As Integer
            ' For example "007" gives 7, while "0", "-3" or "abc" give -1, which T_Save rejects.
            If Integer.TryParse(Trim(Txt_no.Text), i) AndAlso i > 0 Then Return i
            Return -1
        End Get
        Set(ByVal value As Integer)
            Txt_no.Text = Format(value, P_memNoFormat)
        End Set
    End Property
    Public Property P_name() As String
        Get
            Return Trim(Txt_name.Text)
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property
    Public Property P_enable() As Int16
        Get
            ' The setter checks the box only for exactly 1; the getter turns it back into 1 or 0.
            If Chk_enable.Checked Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(value As Int16)
            Chk_enable.Checked = (value = 1)
        End Set
    End Property
    Public Property P_sex() As Integer
        Get
            If Cbb_sex.SelectedValue Is Nothing Then Return 1
            Return CInt(Cbb_sex.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            SetCbbValue(Cbb_sex, value)
        End Set
    End Property
    ''' <summary>
    ''' The class d_id as text, "" for none.
    ''' </summary>
    Public Property P_class() As String
        Get
            ' The 无 row has d_id '' and so reads as ""; T_Save stores that as NULL and BindData
            ' maps NULL back to "".
            If Cbb_class.SelectedValue Is Nothing OrElse IsDBNull(Cbb_class.SelectedValue) Then Return ""
            Return Cbb_class.SelectedValue.ToString
        End Get
        Set(ByVal value As String)
            SetCbbValue(Cbb_class, value)
        End Set
    End Property
    Public Property P_tel() As String
        Get
            Return Trim(Txt_tel.Text)
        End Get
        Set(ByVal value As String)
            Txt_tel.Text = value
        End Set
    End Property
    Public Property P_address() As String
        Get
            Return Txt_address.Text
        End Get
        Set(ByVal value As String)
            Txt_address.Text = value
        End Set
    End Property
    Public Property P_jf() As Double
        Get
            Return Nud_jf.Value
        End Get
        Set(ByVal value As Double)
            ' Clamped into the control's range because NumericUpDown throws
            ' ArgumentOutOfRangeException for a value outside Minimum to Maximum; a stored score
            ' above Maximum shows as Maximum.
            Nud_jf.Value = Math.Max(Nud_jf.Minimum, Math.Min(Nud_jf.Maximum, CDec(value)))
        End Set
    End Property
    Public Property P_startdate() As Date
        Get
            ' .Date drops the time part, so T_Save compares whole days and writes 00:00:00 as the
            ' time.
            Return Dtp_start.Value.Date
        End Get
        Set(ByVal value As Date)
            Dtp_start.Value = value
        End Set
    End Property
    Public Property P_enddate() As Date
        Get
            Return Dtp_end.Value.Date
        End Get
        Set(ByVal value As Date)
            Dtp_end.Value = value
        End Set
    End Property
    ''' <summary>
    ''' 0 公历, 1 农历.
    ''' </summary>
    Public Property P_brithdaytype() As Integer
        Get
            If Cbb_brithtype.SelectedValue Is Nothing Then Return 0
            Return CInt(Cbb_brithtype.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            SetCbbValue(Cbb_brithtype, value)
        End Set
    End Property
    Public Property P_brithmonth() As Integer
        Get
            Return Nud_month.Value
        End Get
        Set(ByVal value As Integer)
            ' Clamped to 1 to 12, so 13 becomes 12 and 0 becomes 1.
            Nud_month.Value = Math.Max(1, Math.Min(12, value))
        End Set
    End Property
    Public Property P_brithdday() As Integer
        Get
            Return Nud_day.Value
        End Get
        Set(ByVal value As Integer)
            ' Only the 1 to 31 range is enforced here; whether the day exists in its month is left
            ' to CheckBrithday at save.
            Nud_day.Value = Math.Max(1, Math.Min(31, value))
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Selects the row whose value column reads as value; SelectedValue would miss an Integer
    ''' against the Int64 the views give.
    ''' </summary>
    Friend Shared Sub SetCbbValue(ByVal cbb As ComboBox, ByVal value As Object)
        ' Compares text, so an Integer 1 matches an Int64 1 as "1", and Nothing becomes "", which
        ' picks a row with an empty value such as 无. The first match wins, rows that are not
        ' DataRowView are skipped, and no match leaves the selection untouched.
        Dim s As String = If(value Is Nothing, "", value.ToString)
        For i As Integer = 0 To cbb.Items.Count - 1
            Dim drv As DataRowView = TryCast(cbb.Items(i), DataRowView)
            If Not drv Is Nothing AndAlso drv(cbb.ValueMember).ToString = s Then
                cbb.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sex, class and birthday-type lists; the class list starts with a "无" row of empty value.
    ''' </summary>
    Private Sub GetCbbData()
        Try
            Dim ds As DataSet = Nothing
            ' Read back by position: sex, vipclass and brithtype become tables 0, 1 and 2.
            ds = CPubSys.MyDB.GetDataset("select d_no,d_name from V_Main_Sex order by d_sort", "sex", ds, Nothing)
            ' lower() matters because SetCbbValue compares text exactly: a d_class saved through
            ' P_class is lowercase and must equal the list's value. d_sort -1 puts 无 ahead of
            ' classes with a higher sort.
            ds = CPubSys.MyDB.GetDataset("select * from (select '' as d_id,'无' as d_name,-1 as d_sort union " & _
                                         "select lower(d_id),d_name,d_sort from V_Lcb_VipClass) a order by d_sort", "vipclass", ds, Nothing)
            ' A fixed two-row list built in SQL so it binds like the others, with 0 and 1 as
            ' P_brithdaytype reads them.
            ds = CPubSys.MyDB.GetDataset("select 0 as d_no,'公历' as d_name union all select 1,'农历'", "brithtype", ds, Nothing)
            Cbb_sex.DataSource = ds.Tables(0).DefaultView
            Cbb_class.DataSource = ds.Tables(1).DefaultView
            Cbb_brithtype.DataSource = ds.Tables(2).DefaultView
        Catch ex As Exception
            ' If loading fails, the later bindings are skipped and the getters fall back to their
            ' defaults: sex 1, class "" and birthday type 0.
            MessageBox.Show("加载下拉数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' True gives edit mode, with save and cancel on, add and edit off and the fields open; False
    ''' gives view mode, the reverse. SetQx runs after every toggle, so any state it sets is the
    ''' final one.
    ''' </summary>
    Private Sub SetEnable(ByVal isedit As Boolean)
        Tadd.Enabled = Not isedit
        Tedit.Enabled = Not isedit
        Tsave.Enabled = isedit
        Tcancel.Enabled = isedit

        Txt_no.ReadOnly = Not isedit
        Txt_name.ReadOnly = Not isedit
        Chk_enable.Enabled = isedit
        Cbb_sex.Enabled = isedit
        Cbb_class.Enabled = isedit
        Txt_tel.ReadOnly = Not isedit
        Nud_jf.Enabled = isedit
        Dtp_start.Enabled = isedit
        Dtp_end.Enabled = isedit
        Cbb_brithtype.Enabled = isedit
        Nud_month.Enabled = isedit
        Nud_day.Enabled = isedit
        Txt_address.ReadOnly = Not isedit
        SetQx()
    End Sub
    ''' <summary>
    ''' A new card gets the next free number, today as start and one year of validity.
    ''' </summary>
    Private Sub ClearData()
        _memberid = ""
        Try
            ' ifnull covers an empty table: no rows give 0+1 = 1, and a highest number of 57 gives
            ' 58. On failure the box stays blank and T_Save asks for a number.
            P_no = CInt(CPubSys.MyDB.ExecScalar("select ifnull(max(d_no),0)+1 from main_member", Nothing))
        Catch ex As Exception
            Txt_no.Text = ""
        End Try
        P_name = ""
        P_enable = 1
        P_sex = 1
        P_class = ""
        P_tel = ""
        P_address = ""
        P_jf = 0
        P_startdate = Now.Date
        P_enddate = Now.Date.AddYears(1)
        P_brithdaytype = 0
        P_brithmonth = 1
        P_brithdday = 1
    End Sub
    ''' <summary>
    ''' Fills the form from the main_member row with id _memberid; returns False with no id or on
    ''' error, and True otherwise, even when no row was found and the fields keep their old values.
    ''' </summary>
    Public Function BindData() As Boolean
        Try
            If _memberid = "" Then Return False
            Dim dr As SQLiteDataReader = CPubSys.MyDB.ExecReader("select * from main_member where d_id=@id", New SQLiteParameter() {New SQLiteParameter("@id", _memberid)})
            With dr
                If .Read Then
                    If Not IsDBNull(.Item("d_no")) Then P_no = CInt(.Item("d_no")) Else Txt_no.Text = ""
                    P_name = .Item("d_name") & ""
                    If Not IsDBNull(.Item("d_enable")) Then
                        ' A nonzero or true d_enable checks the box; NULL unchecks it below.
                        P_enable = CShort(IIf(.Item("d_enable"), 1, 0))
                    Else
                        P_enable = 0
                    End If
                    If Not IsDBNull(.Item("d_sex")) Then P_sex = CInt(.Item("d_sex"))
                    If IsDBNull(.Item("d_class")) Then P_class = "" Else P_class = .Item("d_class").ToString
                    P_tel = .Item("d_tel") & ""
                    P_address = .Item("d_address") & ""
                    If IsDBNull(.Item("d_jf")) Then P_jf = 0 Else P_jf = CDbl(.Item("d_jf"))
                    If Not IsDBNull(.Item("d_startdate")) Then P_startdate = CDate(.Item("d_startdate"))
                    If Not IsDBNull(.Item("d_enddate")) Then P_enddate = CDate(.Item("d_enddate"))
                    ' These three columns are converted without a DBNull test, so a NULL makes
                    ' CInt throw and the Catch below shows the error.
                    P_brithdaytype = CInt(.Item("d_brithdaytype"))
                    P_brithmonth = CInt(.Item("d_brithmonth"))
                    P_brithdday = CInt(.Item("d_brithdday"))
                End If
                .Close()
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show("打开会员资料出错，出错代码为：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' This year's date of a birthday (solar, or lunar through the Chinese calendar), as Main's
    ''' birthday thread computes it; Nothing when that date does not exist this year.
    ''' </summary>
    Friend Shared Function GetBrithday(ByVal brithtype As Integer, ByVal month As Integer, ByVal day As Integer) As Object
        ' Returns Object so Nothing can stand for a missing date; a solar 29 February in a
        ' non-leap year, or a lunar day 30 in a 29-day month, makes the conversion throw and gives
        ' Nothing.
        Try
            If brithtype = 0 Then
                Return New Date(Now.Year, month, day)
            Else
                Dim dtc As New Globalization.ChineseLunisolarCalendar
                Return dtc.ToDateTime(Now.Year, month, day, 0, 0, 0, 0)
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Checks the birthday fields; a lunar day can be at most 30 and a solar one must exist in its
    ''' month (29 February is allowed).
    ''' </summary>
    Friend Shared Function CheckBrithday(ByVal brithtype As Integer, ByVal month As Integer, ByVal day As Integer) As Boolean
        If brithtype = 0 Then
            ' 2000 is a leap year, so February allows 29; for example month 4 with day 31 fails
            ' because April has 30.
            Return day <= Date.DaysInMonth(2000, month)
        Else
            ' Lunar months have at most 30 days, so 30 passes here even when this year's month has
            ' 29, leaving GetBrithday to return Nothing.
            Return day <= 30
        End If
    End Function
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' Setting Action to 0 clears the form, empties _memberid and proposes the next card
        ' number.
        Action = 0
        Txt_name.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' Without a saved card there is nothing to edit; otherwise the row is reloaded after
        ' switching to edit mode.
        If _memberid = "" Then Exit Sub
        Action = 1
        BindData()
    End Sub
    Protected Overrides Sub T_Cancel()
        ' A card never saved has nothing to return to, so Cancel closes; otherwise edits are
        ' dropped by reloading the stored row in view mode.
        If _memberid = "" Then
            Me.Close()
            Exit Sub
        End If
        Action = 2
        BindData()
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        ' Checks run in order and the first failure marks its field and stops; clearing first
        ' removes marks left by an earlier attempt.
        ErrPro.Clear()
        If _action <> 0 And _action <> 1 Then Exit Sub
        If Trim(Txt_no.Text) = "" Then
            ErrPro.SetError(Txt_no, "请输入会员号！")
            Txt_no.Focus()
            Exit Sub
        End If
        ' Checked after the blank test so each case has its own message; -1 covers zero, negative
        ' and non-numeric text.
        If P_no = -1 Then
            ErrPro.SetError(Txt_no, "会员号必须是大于0的整数！")
            Txt_no.Focus()
            Exit Sub
        End If
        If P_name = "" Then
            ErrPro.SetError(Txt_name, "请输入姓名！")
            Txt_name.Focus()
            Exit Sub
        End If
        If P_enddate < P_startdate Then
            ErrPro.SetError(Dtp_end, "有效期不能早于开卡日期！")
            Dtp_end.Focus()
            Exit Sub
        End If
        ' A birthday can pass here and still have no date this year, such as 29 February in a
        ' non-leap year; GetBrithday then gives Nothing, and d_brithday and d_brithlastsave are
        ' stored as NULL.
        If Not CheckBrithday(P_brithdaytype, P_brithmonth, P_brithdday) Then
            ErrPro.SetError(Nud_day, "生日日期错误！")
            Nud_day.Focus()
            Exit Sub
        End If
        Try
            Dim sqlstr As String
            If _action = 0 Then
                ' The new id is generated and lowered before the insert and kept in _memberid, so
                ' the BindData after the save reloads this card; the Catch clears it again.
                _memberid = CPubSys.MyDB.GetId("main_member", "d_id").ToLower
                sqlstr = "insert into main_member(d_id,d_no,d_name,d_sex,d_tel,d_address,d_class,d_jf,d_startdate,d_enddate,d_enable," _
                    & "d_brithdaytype,d_brithmonth,d_brithdday,d_brithday,d_brithlastsave)" _
                    & " values(@id,@no,@name,@sex,@tel,@address,@class,@jf,@start,@end,@enable,@btype,@bmonth,@bday,@brithday,@lastsave)"
            Else
                sqlstr = "update main_member set d_no=@no,d_name=@name,d_sex=@sex,d_tel=@tel,d_address=@address,d_class=@class,d_jf=@jf," _
                    & "d_startdate=@start,d_enddate=@end,d_enable=@enable,d_brithdaytype=@btype,d_brithmonth=@bmonth,d_brithdday=@bday," _
                    & "d_brithday=@brithday,d_brithlastsave=@lastsave where d_id=@id;" _
                    & "update main_member set d_class=@class,d_startdate=@start,d_enddate=@end where d_parid=@id"
            End If
            ' The family cards follow the holder's class and validity dates.
            Dim brithday As Object = GetBrithday(P_brithdaytype, P_brithmonth, P_brithdday)
            ' An empty class goes in as NULL; dates are written as yyyy-MM-dd HH:mm:ss text, with
            ' a time of 00:00:00 because the getters strip it.
            Dim pars As SQLiteParameter() = New SQLiteParameter() { _
                New SQLiteParameter("@id", _memberid), _
                New SQLiteParameter("@no", P_no), _
                New SQLiteParameter("@name", P_name), _
                New SQLiteParameter("@sex", P_sex), _
                New SQLiteParameter("@tel", P_tel), _
                New SQLiteParameter("@address", P_address), _
                New SQLiteParameter("@class", IIf(P_class = "", DBNull.Value, P_class)), _
                New SQLiteParameter("@jf", P_jf), _
                New SQLiteParameter("@start", Format(P_startdate, "yyyy-MM-dd HH:mm:ss")), _
                New SQLiteParameter("@end", Format(P_enddate, "yyyy-MM-dd HH:mm:ss")), _
                New SQLiteParameter("@enable", P_enable), _
                New SQLiteParameter("@btype", P_brithdaytype), _
                New SQLiteParameter("@bmonth", P_brithmonth), _
                New SQLiteParameter("@bday", P_brithdday), _
                New SQLiteParameter("@brithday", IIf(brithday Is Nothing, DBNull.Value, Format(brithday, "yyyy-MM-dd HH:mm:ss"))), _
                New SQLiteParameter("@lastsave", IIf(brithday Is Nothing, DBNull.Value, Format(P_nowtime, "yyyy-MM-dd HH:mm:ss")))}
            CPubSys.MyDB.ExecData(sqlstr, pars)
            RaiseEvent Evg_UpdateSuccess()
            ' Only after the statement succeeds does the form raise the event, switch to view mode
            ' and reload, so it shows what was stored.
            Action = 2
            BindData()
        Catch ex As Exception
            ' A failed insert forgets its generated id so a retry generates a new one; _action is
            ' untouched, so the form stays in edit mode.
            If _action = 0 Then _memberid = ""
            MessageBox.Show("保存会员资料出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Main_vip_docu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Add mode needs no load because ClearData already filled the form when the constructor
        ' set Action to 0.
        If _action <> 0 Then
            BindData()
        End If
    End Sub
End Class
