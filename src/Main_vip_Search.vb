' Collects member search criteria (number range, two date ranges, point range, class, enable
' state, sex, address, name, phone, birthday) and hands them to the owner form. The constructor
' names the display and value columns of the three combo boxes, then GetCbbData loads their lists
' from the database. Each property reads one control and normalizes it: numeric text boxes and
' date pickers give "" when nothing usable is entered. T_Ok copies every property onto the owner,
' cast as Main_vip, and then asks it to reload, so the owner must be a Main_vip.
Imports System.Data.SQLite
Imports Db.Sqlite3.CPubSys
Public Class Main_vip_Search
    Inherits Main_Search
    Public Sub New()

        Me.InitializeComponent()
        ' These member names are set before GetCbbData assigns the data sources, so each list
        ' binds by these columns: the class list uses d_id, while enable and sex use d_no.
        Cbb_vipclass.DisplayMember = "d_name"
        Cbb_vipclass.ValueMember = "d_id"
        Cbb_enable.DisplayMember = "d_name"
        Cbb_enable.ValueMember = "d_no"
        Cbb_sex.DisplayMember = "d_name"
        Cbb_sex.ValueMember = "d_no"

        GetCbbData()

    End Sub
    Public Property P_nostart As String
        Get
            ' When IsNum rejects the text, for example an empty box, the getter returns "" so the
            ' owner receives no bound instead of invalid text.
            If MdlMain.P_funDb.IsNum(Txt_nostart.Text) Then
                Return Txt_nostart.Text
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Txt_nostart.Text = value
        End Set
    End Property

    Public Property P_noend As String
        Get
            If MdlMain.P_funDb.IsNum(Txt_noend.Text) Then
                Return Txt_noend.Text
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Txt_noend.Text = value
        End Set
    End Property
    Public Property P_start As String
        Get
            ' A blank picker text means no date was chosen and gives ""; otherwise the value is
            ' formatted with P_DateFormat, so all four date bounds share one string format.
            If Dt_start.Text <> "" Then
                Return Dt_start.Value.ToString(MdlMain.P_DateFormat)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_start.Text = value
        End Set
    End Property

    Public Property P_end As String
        Get
            If Dt_end.Text <> "" Then
                Return Dt_end.Value.ToString(MdlMain.P_DateFormat)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_end.Text = value
        End Set
    End Property
    Public Property P_start2 As String
        Get
            If Dt_start2.Text <> "" Then
                Return Dt_start2.Value.ToString(MdlMain.P_DateFormat)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_start2.Text = value
        End Set
    End Property

    Public Property P_end2 As String
        Get
            If Dt_end2.Text <> "" Then
                Return Dt_end2.Value.ToString(MdlMain.P_DateFormat)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_end2.Text = value
        End Set
    End Property
    Public Property P_jfstart As String
        Get
            If MdlMain.P_funDb.IsNum(Txt_jfstart.Text) Then
                Return Txt_jfstart.Text
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Txt_jfstart.Text = value
        End Set
    End Property

    Public Property P_jfend As String
        Get
            If MdlMain.P_funDb.IsNum(Txt_jfend.Text) Then
                Return Txt_jfend.Text
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            Txt_jfend.Text = value
        End Set
    End Property
    Public Property P_class As Guid
        Get
            ' The placeholder row in the class list has a null d_id, which arrives as DBNull and
            ' is returned as Guid.Empty; the setter maps Guid.Empty back to DBNull to select that
            ' row again.
            If IsDBNull(Cbb_vipclass.SelectedValue) Then '空DBNull值
                Return Guid.Empty
            End If
            Return Cbb_vipclass.SelectedValue
        End Get
        Set(ByVal value As Guid)
            If value = Guid.Empty Then
                Cbb_vipclass.SelectedValue = DBNull.Value
            Else
                Cbb_vipclass.SelectedValue = value
            End If
        End Set
    End Property
    Public Property P_enable As Integer
        Get
            ' SelectedValue is converted implicitly to Integer; the enable list has no placeholder
            ' row, so some real d_no is returned.
            Return Cbb_enable.SelectedValue
        End Get
        Set(ByVal value As Integer)
            Main_vip_docu.SetCbbValue(Cbb_enable, value)
        End Set
    End Property
    Public Property P_sex As Integer
        Get
            ' Choosing the sex list's placeholder row returns -1, which is the d_no given to that
            ' row in GetCbbData.
            Return Cbb_sex.SelectedValue
        End Get
        Set(ByVal value As Integer)
            Main_vip_docu.SetCbbValue(Cbb_sex, value)
        End Set
    End Property
    Public Property P_address As String
        Get
            Return Txt_address.Text
        End Get
        Set(ByVal value As String)
            Txt_address.Text = value
        End Set
    End Property
    Public Property P_name As String
        Get
            Return Txt_name.Text
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property
    Public Property P_tel As String
        Get
            Return Txt_tel.Text
        End Get
        Set(ByVal value As String)
            Txt_tel.Text = value
        End Set
    End Property
    Public Property P_brithday As Integer
        Get
            Return Nud_brithday.Value
        End Get
        Set(ByVal value As Integer)
            Nud_brithday.Value = value
        End Set
    End Property
    Private Function GetCbbData() As DataSet
        Try
            Dim ds As DataSet
            ' Each call adds one named table to the same dataset; the union puts a placeholder row
            ' with d_sort 0 among the real rows, and ordering by d_sort sets the list order.
            ds = MyDB.GetDataset("select * from (select null as d_id,'不限' as d_name,0 as d_sort union " & _
                                   "select d_id,d_name,d_sort from V_Lcb_VipClass) a order by d_sort", "vipclass", ds, Nothing)
            ds = MyDB.GetDataset("select d_no,d_name from V_Main_Enable", "enable", ds, Nothing)
            ds = MyDB.GetDataset("select * from (select -1 as d_no,'不限' as d_name,0 as d_sort union " & _
                                   "select d_no,d_name,d_sort from V_Main_Sex) a order by d_sort", "sex", ds, Nothing)


            ' Tables are taken by index, so this binding depends on the order of the three
            ' GetDataset calls above; reordering them would attach the wrong list to each combo
            ' box.
            Cbb_vipclass.DataSource = ds.Tables(0).DefaultView
            Cbb_enable.DataSource = ds.Tables(1).DefaultView
            Cbb_sex.DataSource = ds.Tables(2).DefaultView


            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Protected Overrides Sub T_Ok()
        ' The base handler runs first, before any criteria are copied to the owner.
        MyBase.T_Ok()
        ' Me.Owner is cast to Main_vip here, so the dialog has to be opened with a Main_vip as its
        ' owner.
        Dim v As Main_vip = Me.Owner
        With v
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

        ' Reloading comes after all fifteen properties are set, so the owner queries with the
        ' complete set of criteria at once.
        v.BindData()

    End Sub
End Class
