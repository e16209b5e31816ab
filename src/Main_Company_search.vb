' Search dialog that gathers company filter criteria (name, class, area, handler, type, enabled
' flag) and passes them to the owning Main_Company form. The constructor sets up the three lookup
' combos, then fills all four lists from one multi-statement query. Each lookup combo keeps a
' display Text and a separate Value id, set together when a row is picked. OK or the Enter key
' copies every criterion into the owner and asks it to rebind.
Imports Db.Sqlite3

Public Class Main_Company_search
    Public Sub New()
        MyBase.New()
        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化。

        Cbb_jbr.HeaderStr = P_CbbHeader_jbr
        Cbb_jbr.Filters = {"D_no", "D_name"}
        AddHandler Cbb_jbr.GetDataEvent, AddressOf Jbr_Dclick

        Cbb_class.HeaderStr = P_CbbHeader_class
        Cbb_class.Filters = {"D_no", "D_allname"}
        AddHandler Cbb_class.GetDataEvent, AddressOf Class_Dclick

        Cbb_area.HeaderStr = P_CbbHeader_area
        Cbb_area.Filters = {"D_no", "D_allname"}
        AddHandler Cbb_area.GetDataEvent, AddressOf Area_Dclick

        Cbb_type.DisplayMember = "d_name"
        Cbb_type.ValueMember = "d_no"
        GetCbbData()
    End Sub

    Private Function GetCbbData() As DataSet
        Try
            Dim DS As DataSet
            Dim SQL As String
            ' The union appends one fixed row (d_no 2) to the type list so it can be selected like
            ' the others.
            SQL = "select d_no,d_name from V_Main_Company_Type union select 2 as d_no,'全部' as d_name"
            SQL = SQL & vbCrLf & "select d_id,d_no,d_allname from V_Main_Company_Class order by d_deep,d_no,d_sort"
            SQL = SQL & vbCrLf & "select d_id,d_no,d_allname from V_Main_Company_Area order by d_deep,d_no,d_sort"
            SQL = SQL & vbCrLf & "select d_id,d_no,d_name from v_main_jbr order by d_sort"
            ' The four statements come back as four tables in statement order, so the indexes 0 to
            ' 3 below must follow the SQL order. On any exception the message is shown and Nothing
            ' is returned, leaving the remaining combos unbound; the constructor ignores the
            ' return value.
            DS = CPubSys.MyDB.GetDataset(SQL, "", Nothing, Nothing)
            DS.Tables(0).TableName = "type"
            Cbb_type.DataSource = DS.Tables(0).DefaultView
            DS.Tables(1).TableName = "class"
            Cbb_class.DataSource = DS.Tables(1).DefaultView
            DS.Tables(2).TableName = "area"
            Cbb_area.DataSource = DS.Tables(2).DefaultView
            DS.Tables(3).TableName = "Jbr"
            Cbb_jbr.DataSource = DS.Tables(3).DefaultView
            Return DS
        Catch ex As Exception
            MessageBox.Show(ex.Message)
            Return Nothing
        End Try
    End Function

    Private Sub Jbr_Dclick(ByVal drv As DataRowView)
        Cbb_jbr.Text = drv.Item("d_name")
        ' Value holds the row's d_id, not d_no, so the id pair exposed by P_jbrid is the record
        ' id.
        Cbb_jbr.Value = drv.Item("d_id").ToString()
    End Sub

    Private Sub Class_Dclick(ByVal drv As DataRowView)
        ' Appending "" turns a DBNull name into an empty string before it is assigned.
        Cbb_class.Text = drv.Item("d_allname") & ""
        Cbb_class.Value = drv.Item("d_id").ToString
    End Sub
    Private Sub Area_Dclick(ByVal drv As DataRowView)
        Cbb_area.Text = drv.Item("d_allname") & ""
        Cbb_area.Value = drv.Item("d_id").ToString
    End Sub

    Public Property P_name() As String
        Get
            Return Txt_name.Text
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property

    Public Property P_class() As String
        Get
            Return Cbb_class.Text
        End Get
        Set(ByVal value As String)
            Cbb_class.Text = value
        End Set
    End Property

    Public Property P_classid() As String
        Get
            Return Cbb_class.Value
        End Get
        Set(ByVal value As String)
            Cbb_class.Value = value
        End Set
    End Property
    Public Property P_jbr() As String
        Get
            Return Cbb_jbr.Text
        End Get
        Set(ByVal value As String)
            Cbb_jbr.Text = value
        End Set
    End Property

    Public Property P_jbrid() As String
        Get
            Return Cbb_jbr.Value
        End Get
        Set(ByVal value As String)
            Cbb_jbr.Value = value
        End Set
    End Property
    Public Property P_area() As String
        Get
            Return Cbb_area.Text
        End Get
        Set(ByVal value As String)
            Cbb_area.Text = value
        End Set
    End Property
    Public Property P_areaid() As String
        Get
            Return Cbb_area.Value
        End Get
        Set(ByVal value As String)
            Cbb_area.Value = value
        End Set
    End Property

    ''' <summary>
    ''' The getter hands back SelectedValue converted to a string; after an Int64 row is chosen it
    ''' yields its digits, e.g. "2".
    ''' </summary>
    Public Property P_type() As String
        Get
            Return Cbb_type.SelectedValue
        End Get
        Set(ByVal value As String)
            ' d_no is Int64, and Mono matches SelectedValue by type as well as value.
            Cbb_type.SelectedValue = CLng(value)
        End Set
    End Property

    Public Property P_enable() As Boolean
        Get
            Return Chk_enable.Checked
        End Get
        Set(ByVal value As Boolean)
            Chk_enable.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The base settings are applied first, then the strip, the OK button, its separator and the
    ''' exit button are forced visible.
    ''' </summary>
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tok.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub


    ''' <summary>
    ''' Owner must be a Main_Company, or DirectCast throws. All nine criteria are copied before
    ''' BindData runs, so the rebind sees the complete set.
    ''' </summary>
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        With DirectCast(Owner, Main_Company)
            .P_name = Me.P_name
            .P_class = Me.P_class
            .P_classid = Me.P_classid
            .P_jbr = Me.P_jbr
            .P_jbrid = Me.P_jbrid
            .P_area = Me.P_area
            .P_areaid = Me.P_areaid
            .P_type = Me.P_type
            .P_enable = Me.P_enable
            .BindData()
        End With
    End Sub


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            ' Enter runs the search from whichever control has focus, and the key is still passed
            ' on to the base handler afterwards.
            Case Keys.Enter
                T_Ok()
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
