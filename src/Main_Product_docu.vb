Imports Db.Sqlite3
Imports System.Data.SQLite
''' <summary>
''' Product card opened from Main_Product: add (0), edit (1) or view (2) one main_pro row, page
''' through the list, or ask the list to delete the row.
''' </summary>
Public Class Main_Product_docu
    Inherits Main_main
    Private _action As Int32    '0添加1修改2查看
    ''' <summary>
    ''' The list's view; rows are reached through _myindex, and GetDv swaps in a new view after the
    ''' list reloads.
    ''' </summary>
    Private _dv As DataView
    ''' <summary>
    ''' The list's binding manager: setting its Position moves the list's current row along with the
    ''' card.
    ''' </summary>
    Private _mybind As BindingManagerBase
    ''' <summary>
    ''' Index of the wanted row in _dv; BindData clamps it into range before use.
    ''' </summary>
    Private _myindex As Integer
    ''' <summary>
    ''' d_id of the shown row as text, "" while adding or when no row is shown; T_Edit, T_Del and
    ''' the update key on it.
    ''' </summary>
    Private _proid As String = ""
    ''' <summary>
    ''' Carries the id and name of the row the list is asked to delete.
    ''' </summary>
    Public Delegate Sub DeleRemove(ByVal id As Guid, ByVal name As String)
    Public Delegate Sub DeleUpdateSuccess()
    ''' <summary>
    ''' Raised after every successful insert or update, so the list can reload.
    ''' </summary>
    Public Event Evg_UpdateSuccess As DeleUpdateSuccess
    Public Event Evg_Remove As DeleRemove

    Public Sub New(ByVal dv As DataView, ByVal mybind As BindingManagerBase, ByVal action As Int32)
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        P_wname = "main_product"
        _dv = dv
        _mybind = mybind
        ' The row that was current in the list; BindData re-applies it on every load.
        _myindex = _mybind.Position

        ' Each lookup filters on the listed fields; its GetDataEvent handler fills Text and Value
        ' from the picked row.
        Cbb_class.HeaderStr = P_CbbHeader_class
        Cbb_class.Filters = New String() {"D_no", "D_allname"}
        AddHandler Cbb_class.GetDataEvent, AddressOf Class_Dclick
        Cbb_provider.HeaderStr = P_LcbHeader_NoName
        Cbb_provider.Filters = New String() {"d_no", "d_name"}
        AddHandler Cbb_provider.GetDataEvent, AddressOf Provider_Dclick
        Cbb_brand.HeaderStr = P_LcbHeader_Name
        Cbb_brand.Filters = New String() {"d_name"}
        AddHandler Cbb_brand.GetDataEvent, AddressOf Brand_Dclick
        ' Fills the three lookups before the mode is set.
        GetCbbData()

        ' Set last: it titles the form, sets the toolbar and edit state through SetEnable, and for
        ' 0 clears the card.
        Me.Action = action
    End Sub

    ''' <summary>
    ''' Adding clears the card; a value outside 0 to 2 only changes _action.
    ''' </summary>
    Public WriteOnly Property Action() As Int32
        Set(ByVal value As Int32)
            Select Case value
                Case 0
                    Me.Text = "添加商品资料"
                    SetEnable(True)
                    ClearData()
                Case 1
                    Me.Text = "修改商品资料"
                    SetEnable(True)
                Case 2
                    Me.Text = "查看商品资料"
                    SetEnable(False)
            End Select
            ' Stored after the case body, so during SetEnable and ClearData _action still holds
            ' the previous mode.
            _action = value
        End Set
    End Property
#Region "属性"
    Public Property P_no() As String
        Get
            ' P_no, P_name and P_barcode are trimmed, so blanks alone count as empty in T_Save;
            ' the other text fields are not trimmed.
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
    Public Property P_enable() As Int16
        Get
            ' 1 or 0, the value written to d_enable.
            If Chk_enable.Checked Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(value As Int16)
            ' Any value other than 1 unchecks the box.
            Chk_enable.Checked = (value = 1)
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
    Public Property P_otherno() As String
        Get
            Return Txt_otherno.Text
        End Get
        Set(ByVal value As String)
            Txt_otherno.Text = value
        End Set
    End Property
    Public Property P_spec() As String
        Get
            Return Txt_spec.Text
        End Get
        Set(ByVal value As String)
            Txt_spec.Text = value
        End Set
    End Property
    Public Property P_unit() As String
        Get
            Return Txt_unit.Text
        End Get
        Set(ByVal value As String)
            Txt_unit.Text = value
        End Set
    End Property
    Public Property P_fzunit() As String
        Get
            Return Txt_fzunit.Text
        End Get
        Set(ByVal value As String)
            Txt_fzunit.Text = value
        End Set
    End Property
    Public Property P_fzrate() As Double
        Get
            ' The Decimal of the control widens to Double; setting it assigns straight to the
            ' control, unlike BindData, which goes through SetNud.
            Return Nud_fzrate.Value
        End Get
        Set(ByVal value As Double)
            Nud_fzrate.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Value holds the class d_id as text, "" when none.
    ''' </summary>
    Public Property P_class() As String
        Get
            ' Nothing and DBNull both read as "", which T_Save writes as NULL.
            If Cbb_class.Value Is Nothing OrElse IsDBNull(Cbb_class.Value) Then Return ""
            Return Cbb_class.Value.ToString
        End Get
        Set(value As String)
            ' Holds the class id text; P_classname carries the name shown beside it.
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
    Public Property P_provider() As String
        Get
            If Cbb_provider.Value Is Nothing OrElse IsDBNull(Cbb_provider.Value) Then Return ""
            Return Cbb_provider.Value.ToString
        End Get
        Set(value As String)
            Cbb_provider.Value = value
        End Set
    End Property
    Public Property P_providername() As String
        Get
            Return Cbb_provider.Text
        End Get
        Set(value As String)
            Cbb_provider.Text = value
        End Set
    End Property
    Public Property P_brand() As String
        Get
            If Cbb_brand.Value Is Nothing OrElse IsDBNull(Cbb_brand.Value) Then Return ""
            Return Cbb_brand.Value.ToString
        End Get
        Set(value As String)
            Cbb_brand.Value = value
        End Set
    End Property
    Public Property P_brandname() As String
        Get
            Return Cbb_brand.Text
        End Get
        Set(value As String)
            Cbb_brand.Text = value
        End Set
    End Property
    Public Property P_cj() As String
        Get
            Return Txt_cj.Text
        End Get
        Set(ByVal value As String)
            Txt_cj.Text = value
        End Set
    End Property
    Public Property P_cd() As String
        Get
            Return Txt_cd.Text
        End Get
        Set(ByVal value As String)
            Txt_cd.Text = value
        End Set
    End Property
    Public Property P_buyprice() As Double
        Get
            Return Nud_buyprice.Value
        End Get
        Set(ByVal value As Double)
            Nud_buyprice.Value = value
        End Set
    End Property
    Public Property P_saleprice() As Double
        Get
            Return Nud_saleprice.Value
        End Get
        Set(ByVal value As Double)
            Nud_saleprice.Value = value
        End Set
    End Property
    Public Property P_memberprice() As Double
        Get
            Return Nud_memberprice.Value
        End Get
        Set(ByVal value As Double)
            Nud_memberprice.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Shown only; T_Save never writes d_cost from the card.
    ''' </summary>
    Public WriteOnly Property P_cost() As String
        Set(ByVal value As String)
            Txt_cost.Text = value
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
    ''' The audit fields are display-only; T_Save writes d_input or d_edit from P_userinfo instead.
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
#End Region

    ''' <summary>
    ''' The function's own return variable builds up the DataSet: it starts as Nothing and each
    ''' GetDataset call adds one table to it; on an error the message shows and whatever was built
    ''' is returned.
    ''' </summary>
    Private Function GetCbbData() As DataSet
        Try
            ' Tables(0), (1) and (2) follow the order of these queries.
            GetCbbData = CPubSys.MyDB.GetDataset("select d_id,d_no,d_allname from V_Lcb_proclass order by d_no,d_sort", "class", GetCbbData, Nothing)
            ' Only enabled providers and brands are offered, but a product tied to a disabled one
            ' still shows its name, since BindData sets the text from its own join.
            GetCbbData = CPubSys.MyDB.GetDataset("select d_id,d_no,d_name from V_Main_Provider where d_enable=1 order by d_no", "provider", GetCbbData, Nothing)
            GetCbbData = CPubSys.MyDB.GetDataset("select d_id,d_name from main_pro_brand where d_enable=1 order by d_name", "brand", GetCbbData, Nothing)
            Cbb_class.DataSource = GetCbbData.Tables(0).DefaultView
            Cbb_provider.DataSource = GetCbbData.Tables(1).DefaultView
            Cbb_brand.DataSource = GetCbbData.Tables(2).DefaultView
        Catch ex As Exception
            MessageBox.Show("加载下拉数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' The box shows the class's full name (d_allname) while Value keeps its d_id text.
    ''' </summary>
    Private Sub Class_Dclick(ByVal drv As System.Data.DataRowView)
        Cbb_class.Text = drv("d_allname") & ""
        Cbb_class.Value = drv("d_id").ToString
    End Sub
    Private Sub Provider_Dclick(ByVal drv As System.Data.DataRowView)
        Cbb_provider.Text = drv("d_name") & ""
        Cbb_provider.Value = drv("d_id").ToString
    End Sub
    Private Sub Brand_Dclick(ByVal drv As System.Data.DataRowView)
        Cbb_brand.Text = drv("d_name") & ""
        Cbb_brand.Value = drv("d_id").ToString
    End Sub

    ''' <summary>
    ''' Save and Cancel only while editing; add, edit, delete and paging only while viewing. SetQx
    ''' runs last, so a missing right wins.
    ''' </summary>
    Private Sub SetEnable(ByVal isedit As Boolean)
        ' While editing only Save and Cancel work; while viewing only add, edit, delete and paging
        ' do.
        Tadd.Enabled = Not isedit
        Tedit.Enabled = Not isedit
        Tdel.Enabled = Not isedit
        Tsave.Enabled = isedit
        Tcancel.Enabled = isedit
        Tfirst.Enabled = Not isedit
        Tpre.Enabled = Not isedit
        Tnext.Enabled = Not isedit
        Tlast.Enabled = Not isedit

        Txt_no.ReadOnly = Not isedit
        Txt_name.ReadOnly = Not isedit
        Chk_enable.Enabled = isedit
        Txt_barcode.ReadOnly = Not isedit
        Txt_otherno.ReadOnly = Not isedit
        Txt_spec.ReadOnly = Not isedit
        Txt_unit.ReadOnly = Not isedit
        Txt_fzunit.ReadOnly = Not isedit
        Nud_fzrate.Enabled = isedit
        Cbb_class.Enabled = isedit
        Cbb_provider.Enabled = isedit
        Cbb_brand.Enabled = isedit
        Txt_cj.ReadOnly = Not isedit
        Txt_cd.ReadOnly = Not isedit
        Nud_buyprice.Enabled = isedit
        Nud_saleprice.Enabled = isedit
        Nud_memberprice.Enabled = isedit
        Txt_rem.ReadOnly = Not isedit

        SetQx()
    End Sub
    Private Sub ClearData()
        ' Resets the card to new-product defaults: enabled, rate 1, prices 0, no lookups and no
        ' id.
        _proid = ""
        P_no = ""
        P_name = ""
        P_enable = 1
        P_barcode = ""
        P_otherno = ""
        P_spec = ""
        P_unit = ""
        P_fzunit = ""
        ' A rate of 1 is the default for a new product.
        P_fzrate = 1
        P_classname = ""
        P_class = ""
        P_providername = ""
        P_provider = ""
        P_brandname = ""
        P_brand = ""
        P_cj = ""
        P_cd = ""
        P_buyprice = 0
        P_saleprice = 0
        P_memberprice = 0
        P_cost = ""
        P_rem = ""
        P_inputname = ""
        P_inputtime = ""
        P_editname = ""
        P_edittime = ""
    End Sub
    ''' <summary>
    ''' Only swaps the references; the next BindData reads the new view with the same _myindex.
    ''' </summary>
    Private Sub GetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
        _dv = dv
        _mybind = mybind
    End Sub
    ''' <summary>
    ''' A NumericUpDown throws outside its range, so loaded values are clamped.
    ''' </summary>
    Private Shared Sub SetNud(ByVal nud As NumericUpDown, ByVal v As Double)
        ' Rounds to the control's decimals, then clamps: with 2 decimals and a Minimum of 0,
        ' -3.456 becomes -3.46 and then 0.
        Dim d As Decimal = CDec(Math.Round(v, nud.DecimalPlaces))
        If d < nud.Minimum Then d = nud.Minimum
        If d > nud.Maximum Then d = nud.Maximum
        nud.Value = d
    End Sub
    ''' <summary>
    ''' Clamps _myindex, moves the list to it, reads that product by id with the names of its class,
    ''' provider, brand and users, and fills the card.
    ''' </summary>
    Public Function BindData() As Boolean '绑定控件对象
        Try
            ' An empty list clears the card, and the function returns False.
            If _dv.Count = 0 Then
                ClearData()
                Exit Function
            End If
            If _myindex < 0 Then _myindex = 0
            ' With 5 rows, an index of 7 becomes 4 and -2 becomes 0.
            If _myindex > _dv.Count - 1 Then _myindex = _dv.Count - 1
            ' Moves the list's current row along with this card.
            _mybind.Position = _myindex
            ' Position can still be -1 when the binding has no rows; the card is then left as it
            ' was.
            If _mybind.Position >= 0 Then
                _proid = _dv.Item(_mybind.Position).Item("d_id").ToString
            Else
                Exit Function
            End If
            ' Left joins keep the product row when its class, provider, brand or user rows are
            ' missing; their names then come back NULL.
            Dim strSql As String = "select a.*,c.d_allname as d_classallname,p.d_name as d_provname,b.d_name as d_brandtext," _
                & "u1.d_name as d_inputname,u2.d_name as d_editname from main_pro a" _
                & " left join main_pro_class c on c.d_id=a.d_class" _
                & " left join main_company p on p.d_id=a.d_provider" _
                & " left join main_pro_brand b on b.d_id=a.d_brand" _
                & " left join r_usr u1 on u1.d_id=a.d_input" _
                & " left join r_usr u2 on u2.d_id=a.d_edit" _
                & " where a.d_id=@id"
            Dim dr As SQLiteDataReader = CPubSys.MyDB.ExecReader(strSql, New SQLiteParameter() {New SQLiteParameter("@id", _proid)})
            With dr
                ' No matching row leaves the card unchanged, yet the function still returns True.
                If .Read Then
                    P_no = .Item("d_no") & ""
                    P_name = .Item("d_name") & ""
                    If Not IsDBNull(.Item("d_enable")) Then
                        ' d_enable is read as a Boolean, so any nonzero value gives 1.
                        P_enable = CShort(IIf(.Item("d_enable"), 1, 0))
                    Else
                        P_enable = 0
                    End If
                    P_barcode = .Item("d_barcode") & ""
                    P_otherno = .Item("d_otherno") & ""
                    P_spec = .Item("d_spec") & ""
                    P_unit = .Item("d_unit") & ""
                    P_fzunit = .Item("d_fzunit") & ""
                    ' The stored rate goes through P_func.Num and is then clamped by SetNud, so an
                    ' out-of-range value cannot throw.
                    SetNud(Nud_fzrate, P_func.Num(.Item("d_fzrate")))
                    ' Name and id are set or cleared as a pair.
                    If Not IsDBNull(.Item("d_class")) And Not IsDBNull(.Item("d_classallname")) Then
                        P_classname = .Item("d_classallname")
                        P_class = .Item("d_class").ToString
                    Else
                        P_classname = ""
                        P_class = ""
                    End If
                    If Not IsDBNull(.Item("d_provider")) And Not IsDBNull(.Item("d_provname")) Then
                        P_providername = .Item("d_provname")
                        P_provider = .Item("d_provider").ToString
                    Else
                        P_providername = ""
                        P_provider = ""
                    End If
                    If Not IsDBNull(.Item("d_brand")) And Not IsDBNull(.Item("d_brandtext")) Then
                        P_brandname = .Item("d_brandtext")
                        P_brand = .Item("d_brand").ToString
                    Else
                        P_brandname = ""
                        P_brand = ""
                    End If
                    P_cj = .Item("d_cj") & ""
                    P_cd = .Item("d_cd") & ""
                    SetNud(Nud_buyprice, P_func.Num(.Item("d_buyprice")))
                    SetNud(Nud_saleprice, P_func.Num(.Item("d_saleprice")))
                    SetNud(Nud_memberprice, P_func.Num(.Item("d_memberprice")))
                    ' Shows at least two and at most four decimals: 12.5 gives 12.50 and 3.14159
                    ' gives 3.1416.
                    P_cost = Format(P_func.Num(.Item("d_cost")), "0.00##")
                    P_rem = .Item("d_rem") & ""
                    P_inputname = .Item("d_inputname") & ""
                    ' Times are shown as the stored text.
                    P_inputtime = .Item("d_inputtime") & ""
                    P_editname = .Item("d_editname") & ""
                    P_edittime = .Item("d_edittime") & ""
                End If
                .Close()
            End With
            Return True
        Catch ex As Exception
            MessageBox.Show("打开商品资料明细出错，出错代码为：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        ' Every button is made visible here; which ones work is decided by SetEnable.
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
        ' Back to view mode; the row is reloaded, so unsaved input is dropped.
        Action = 2
        BindData()
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' Adding leaves _myindex alone, so Cancel returns to the row that was shown before.
        Action = 0
        Txt_no.Focus()
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' Nothing to edit when the list has no current row or the card shows no product.
        If _mybind.Position = -1 Or _proid = "" Then  '没有当前行
            Exit Sub
        End If
        Action = 1
        ' Reloads the row so editing starts from the database values.
        BindData()
    End Sub
    Protected Overrides Sub T_Del()
        ' Main_Product confirms, deletes and reloads; the card then shows the row now at _myindex.
        If _dv.Count > 0 And _proid <> "" Then
            RaiseEvent Evg_Remove(New Guid(_proid), P_name)
            BindData()
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        ErrPro.Clear()
        ' Save does nothing while viewing.
        If _action <> 0 And _action <> 1 Then
            Exit Sub
        End If
        ' ErrPro marks the empty box, and the save stops at the first missing field.
        If P_no = "" Then
            ErrPro.SetError(Txt_no, "请输入商品编号！")
            Txt_no.Focus()
            Exit Sub
        End If
        If P_name = "" Then
            ErrPro.SetError(Txt_name, "请输入名称！")
            Txt_name.Focus()
            Exit Sub
        End If
        Try
            Dim sqlstr As String
            ' P_nowtime is written as yyyy-MM-dd HH:mm:ss text to d_inputtime or d_edittime.
            Dim nowstr As String = Format(P_nowtime, "yyyy-MM-dd HH:mm:ss")
            Dim pars As New List(Of SQLiteParameter)
            If _action = 0 Then
                ' The new id is lower-cased, like the lookup ids below.
                _proid = CPubSys.MyDB.GetId("main_pro", "d_id").ToLower
                ' A new product starts with its buying price as cost; posting keeps it up to date.
                sqlstr = "insert into main_pro(d_id,d_no,d_name,d_barcode,d_otherno,d_spec,d_unit,d_fzunit,d_fzrate,d_class,d_provider,d_brand,d_cj,d_cd," _
                    & "d_cost,d_buyprice,d_saleprice,d_memberprice,d_rem,d_enable,d_input,d_inputtime)" _
                    & " values(@id,@no,@name,@barcode,@otherno,@spec,@unit,@fzunit,@fzrate,@class,@provider,@brand,@cj,@cd," _
                    & "@buyprice,@buyprice,@saleprice,@memberprice,@rem,@enable,@user,@now)"
            Else
                ' The update leaves d_cost, d_input and d_inputtime as they are.
                sqlstr = "update main_pro set d_no=@no,d_name=@name,d_barcode=@barcode,d_otherno=@otherno,d_spec=@spec,d_unit=@unit,d_fzunit=@fzunit," _
                    & "d_fzrate=@fzrate,d_class=@class,d_provider=@provider,d_brand=@brand,d_cj=@cj,d_cd=@cd,d_buyprice=@buyprice," _
                    & "d_saleprice=@saleprice,d_memberprice=@memberprice,d_rem=@rem,d_enable=@enable,d_edit=@user,d_edittime=@now where d_id=@id"
            End If
            ' Parameters are matched by name, so one list serves both statements; @buyprice fills
            ' two columns of the insert.
            pars.Add(New SQLiteParameter("@id", _proid))
            pars.Add(New SQLiteParameter("@no", P_no))
            pars.Add(New SQLiteParameter("@name", P_name))
            pars.Add(New SQLiteParameter("@barcode", P_barcode))
            pars.Add(New SQLiteParameter("@otherno", P_otherno))
            pars.Add(New SQLiteParameter("@spec", P_spec))
            pars.Add(New SQLiteParameter("@unit", P_unit))
            pars.Add(New SQLiteParameter("@fzunit", P_fzunit))
            pars.Add(New SQLiteParameter("@fzrate", P_fzrate))
            ' An empty lookup is written as NULL, not as "".
            pars.Add(New SQLiteParameter("@class", IIf(P_class = "", DBNull.Value, P_class.ToLower)))
            pars.Add(New SQLiteParameter("@provider", IIf(P_provider = "", DBNull.Value, P_provider.ToLower)))
            pars.Add(New SQLiteParameter("@brand", IIf(P_brand = "", DBNull.Value, P_brand.ToLower)))
            pars.Add(New SQLiteParameter("@cj", P_cj))
            pars.Add(New SQLiteParameter("@cd", P_cd))
            pars.Add(New SQLiteParameter("@buyprice", P_buyprice))
            pars.Add(New SQLiteParameter("@saleprice", P_saleprice))
            pars.Add(New SQLiteParameter("@memberprice", P_memberprice))
            pars.Add(New SQLiteParameter("@rem", P_rem))
            pars.Add(New SQLiteParameter("@enable", P_enable))
            ' The current user's id, as text, goes to d_input on insert or d_edit on update.
            pars.Add(New SQLiteParameter("@user", P_userinfo.Id.ToString))
            pars.Add(New SQLiteParameter("@now", nowstr))
            CPubSys.MyDB.ExecData(sqlstr, pars.ToArray())
            ' The list reloads and hands back its new view through Evg_GetDv.
            RaiseEvent Evg_UpdateSuccess()
            ' Finds the saved row in the list's view so that card and list both land on it after
            ' the reload.
            _myindex = P_func.GetIndex(_proid, _dv, "d_id")
            ' Back to view mode, then the saved row is read back from the database.
            Action = 2
            BindData()
        Catch ex As Exception
            ' A failed insert clears _proid, so edit and delete do not act on an id that was never
            ' written.
            If _action = 0 Then _proid = ""
            MessageBox.Show("保存商品资料出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Protected Overrides Sub MeClosing_Action()
        MyBase.MeClosing_Action()
        Cbb_class.SaveSize()
        Cbb_provider.SaveSize()
        Cbb_brand.SaveSize()
    End Sub
    Protected Overrides Sub T_First()
        _myindex = 0
        BindData()
    End Sub
    Protected Overrides Sub T_Pre()
        ' Paging starts from the list's actual Position; at the first row this does nothing.
        If _mybind.Position > 0 Then
            _myindex = _mybind.Position - 1
            BindData()
        End If
    End Sub
    Protected Overrides Sub T_Next()
        ' At the last row this does nothing.
        If _mybind.Position < _dv.Count - 1 Then
            _myindex = _mybind.Position + 1
            BindData()
        End If
    End Sub
    Protected Overrides Sub T_Last()
        ' On an empty list this gives -1, and BindData then just clears the card.
        _myindex = _dv.Count - 1
        BindData()
    End Sub

    Private Sub Main_Product_docu_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Main_Product hands over its new view and binding manager after each reload.
        AddHandler CType(Me.Owner, Main_Product).Evg_GetDv, AddressOf GetDv
        ' A card opened for adding starts empty and reads nothing.
        If _action <> 0 Then
            Me.BindData()
        End If
    End Sub
    Private Sub Main_Product_docu_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        RemoveHandler CType(Me.Owner, Main_Product).Evg_GetDv, AddressOf GetDv
    End Sub
End Class
