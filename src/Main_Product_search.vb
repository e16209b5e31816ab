Imports Db.Sqlite3

''' <summary>
''' Search dialog for the product list. On OK it copies every criterion to the owning Main_Product
''' and has it reload.
''' </summary>
Public Class Main_Product_search
    ''' <summary>
    ''' Wires both lookup controls to their pick handlers before any data exists, then fills all
    ''' four combos through GetCbbData.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        '在 InitializeComponent() 调用之后添加任何初始化。

        Cbb_class.HeaderStr = P_CbbHeader_class
        Cbb_class.Filters = {"D_no", "D_allname"}
        ' The handler fills both Text and Value from the picked row; P_class and P_classid read
        ' those two back separately.
        AddHandler Cbb_class.GetDataEvent, AddressOf Class_Dclick

        Cbb_provider.HeaderStr = P_LcbHeader_NoName
        Cbb_provider.Filters = {"d_no", "d_name"}
        AddHandler Cbb_provider.GetDataEvent, AddressOf Provider_Dclick

        ' Display and value members come before the data sources, so SelectedValue is the column
        ' value and not the row view.
        Cbb_brand.DisplayMember = "d_name"
        Cbb_brand.ValueMember = "d_id"
        Cbb_enable.DisplayMember = "d_name"
        Cbb_enable.ValueMember = "d_no"
        ' Runs after the members above are set; the returned DataSet is dropped here, as each
        ' combo keeps its table through the DefaultView it is bound to.
        GetCbbData()
    End Sub

    ''' <summary>
    ''' Each GetDataset call is handed the DataSet from the previous one and its result replaces DS,
    ''' so the four results are read back below as tables 0 to 3.
    ''' </summary>
    Private Function GetCbbData() As DataSet
        Try
            Dim DS As DataSet = Nothing
            ' Tables are read back by position, in the order of these queries.
            DS = CPubSys.MyDB.GetDataset("select d_id,d_no,d_allname from V_Lcb_proclass order by d_no,d_sort", "class", DS, Nothing)
            DS = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Provider order by d_no", "provider", DS, Nothing)
            ' The "全部" row has an empty value; lower() keeps every id a plain string.
            DS = CPubSys.MyDB.GetDataset("select * from (select '' as d_id,'全部' as d_name,0 as d_sort union " & _
                                         "select lower(d_id),d_name,1 from main_pro_brand where d_enable=1) a order by d_sort,d_name", "brand", DS, Nothing)
            ' V_Main_Enable supplies the d_no values that P_enable reads back as -1, 1 or 0.
            DS = CPubSys.MyDB.GetDataset("select d_no,d_name from V_Main_Enable", "enable", DS, Nothing)
            Cbb_class.DataSource = DS.Tables(0).DefaultView
            Cbb_provider.DataSource = DS.Tables(1).DefaultView
            ' Binding selects the first row, so a fresh dialog shows 全部, which sorts first with
            ' d_sort 0 against 1 for real brands, and P_brand reads "".
            Cbb_brand.DataSource = DS.Tables(2).DefaultView
            Cbb_enable.DataSource = DS.Tables(3).DefaultView
            Return DS
        Catch ex As Exception
            ' All bindings come after all four queries, so after a failed query no combo is bound;
            ' P_brand then reads "" and P_enable -1 because SelectedValue stays Nothing.
            MessageBox.Show("加载下拉数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' &amp; "" turns a DBNull name into ""; the d_id text kept in Value is what P_classid later
    ''' parses into a Guid.
    ''' </summary>
    Private Sub Class_Dclick(ByVal drv As DataRowView)
        Cbb_class.Text = drv.Item("d_allname") & ""
        Cbb_class.Value = drv.Item("d_id").ToString
    End Sub
    ''' <summary>
    ''' As Class_Dclick, but with the provider's d_name as the text and Value feeding P_providerid.
    ''' </summary>
    Private Sub Provider_Dclick(ByVal drv As DataRowView)
        Cbb_provider.Text = drv.Item("d_name") & ""
        Cbb_provider.Value = drv.Item("d_id").ToString
    End Sub

    Public Property P_no() As String
        Get
            Return Trim(Txt_no.Text)
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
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
    Public Property P_barcode() As String
        Get
            Return Trim(Txt_barcode.Text)
        End Get
        Set(ByVal value As String)
            Txt_barcode.Text = value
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
    ''' <summary>
    ''' Guid.Empty when no class is chosen or the text was cleared.
    ''' </summary>
    Public Property P_classid() As Guid
        Get
            ' Value must hold GUID text here, as New Guid throws a FormatException for anything
            ' else; the setter below only writes GUID text or "".
            If Cbb_class.Text = "" OrElse Cbb_class.Value Is Nothing OrElse IsDBNull(Cbb_class.Value) OrElse Cbb_class.Value.ToString = "" Then
                Return Guid.Empty
            End If
            Return New Guid(Cbb_class.Value.ToString)
        End Get
        Set(ByVal value As Guid)
            ' The empty Value makes the getter return Guid.Empty again, so no-class survives a set
            ' followed by a read.
            If value = Guid.Empty Then
                Cbb_class.Value = ""
            Else
                Cbb_class.Value = value.ToString
            End If
        End Set
    End Property
    Public Property P_provider() As String
        Get
            Return Cbb_provider.Text
        End Get
        Set(ByVal value As String)
            Cbb_provider.Text = value
        End Set
    End Property
    Public Property P_providerid() As Guid
        Get
            ' Same rules as P_classid: empty text, or a Nothing, DBNull or empty Value, gives
            ' Guid.Empty.
            If Cbb_provider.Text = "" OrElse Cbb_provider.Value Is Nothing OrElse IsDBNull(Cbb_provider.Value) OrElse Cbb_provider.Value.ToString = "" Then
                Return Guid.Empty
            End If
            Return New Guid(Cbb_provider.Value.ToString)
        End Get
        Set(ByVal value As Guid)
            If value = Guid.Empty Then
                Cbb_provider.Value = ""
            Else
                Cbb_provider.Value = value.ToString
            End If
        End Set
    End Property
    ''' <summary>
    ''' The brand id as text, "" for 全部.
    ''' </summary>
    Public Property P_brand() As String
        Get
            If Cbb_brand.SelectedValue Is Nothing OrElse IsDBNull(Cbb_brand.SelectedValue) Then Return ""
            Return Cbb_brand.SelectedValue.ToString
        End Get
        Set(ByVal value As String)
            ' SetCbbValue matches by the text of the d_id column; a value matching no row leaves
            ' the current brand selected.
            Main_vip_docu.SetCbbValue(Cbb_brand, value)
        End Set
    End Property
    ''' <summary>
    ''' The date properties are "" for no bound, else yyyy-MM-dd as Main_Product compares them.
    ''' </summary>
    Public Property P_start() As String
        Get
            ' Empty Text means no bound; otherwise Value is formatted, dropping any time of day.
            If Dt_start.Text <> "" Then Return Dt_start.Value.ToString("yyyy-MM-dd")
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_start.Text = value
        End Set
    End Property
    Public Property P_end() As String
        Get
            If Dt_end.Text <> "" Then Return Dt_end.Value.ToString("yyyy-MM-dd")
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_end.Text = value
        End Set
    End Property
    Public Property P_start2() As String
        Get
            ' A second date range with the same "" and yyyy-MM-dd rules as P_start and P_end.
            If Dt_start2.Text <> "" Then Return Dt_start2.Value.ToString("yyyy-MM-dd")
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_start2.Text = value
        End Set
    End Property
    Public Property P_end2() As String
        Get
            If Dt_end2.Text <> "" Then Return Dt_end2.Value.ToString("yyyy-MM-dd")
            Return ""
        End Get
        Set(ByVal value As String)
            Dt_end2.Text = value
        End Set
    End Property
    Public Property P_rem() As String
        Get
            Return Trim(Txt_rem.Text)
        End Get
        Set(ByVal value As String)
            Txt_rem.Text = value
        End Set
    End Property
    ''' <summary>
    ''' -1 全部, 1 有效, 0 无效 (V_Main_Enable).
    ''' </summary>
    Public Property P_enable() As Integer
        Get
            If Cbb_enable.SelectedValue Is Nothing OrElse IsDBNull(Cbb_enable.SelectedValue) Then Return -1
            Return CInt(Cbb_enable.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' For example, -1 selects the row whose d_no prints as "-1"; a value with no matching
            ' row keeps the current selection.
            Main_vip_docu.SetCbbValue(Cbb_enable, value)
        End Set
    End Property

    ''' <summary>
    ''' After the base setup, only the toolbar, Tok, one separator and Texit are made visible here;
    ''' other buttons keep what the base left.
    ''' </summary>
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tok.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

    ''' <summary>
    ''' DirectCast throws InvalidCastException when Owner is another form type, and an Owner of
    ''' Nothing fails at the first assignment, so in both cases no criterion is copied and BindData
    ''' is not reached.
    ''' </summary>
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        ' Owner must be a Main_Product.
        With DirectCast(Owner, Main_Product)
            .P_no = Me.P_no
            .P_name = Me.P_name
            .P_barcode = Me.P_barcode
            .P_class = Me.P_class
            ' Guid.Empty travels as the no-class value next to the display text from P_class.
            .P_classid = Me.P_classid
            .P_provider = Me.P_provider
            .P_providerid = Me.P_providerid
            .P_brand = Me.P_brand
            .P_start = Me.P_start
            .P_end = Me.P_end
            .P_start2 = Me.P_start2
            .P_end2 = Me.P_end2
            .P_rem = Me.P_rem
            .P_enable = Me.P_enable
            ' Reload only after all criteria are copied.
            .BindData()
        End With
    End Sub

    ''' <summary>
    ''' keyData includes modifier flags, so only a bare Enter matches; T_Ok runs and the key still
    ''' goes on to the base handler.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            Case Keys.Enter
                T_Ok()
        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Only the two lookup controls get a SaveSize call; the brand and enable combos get no such
    ''' call.
    ''' </summary>
    Protected Overrides Sub MeClosing_Action()
        MyBase.MeClosing_Action()
        Cbb_class.SaveSize()
        Cbb_provider.SaveSize()
    End Sub
End Class
