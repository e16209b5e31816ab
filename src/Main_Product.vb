' Shows a read-only, filtered list of products in Dgv_main and opens detail, search and delete
' actions from the toolbar. On Load, BindHeader fetches the column layout for the view named in
' P_formattable. The DgvHeader override then calls BindData. BindData builds a SQL query from the
' filter fields, runs it, and BindRecordList swaps in the new DataView and binding manager,
' keeping the sort and usually the position. Detail forms share that view and binding manager and
' call back into BindData or Order_Delete.
Imports Db.Sqlite3
Imports System.Data.SQLite
Public Class Main_Product
    Inherits Main_main
#Region " 私有成员 "
    Private mybind As BindingManagerBase
    ''' <summary>
    ''' Subscribers receive the fresh view and its binding manager after every successful load,
    ''' because _dv and _mybind are replaced each time.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)
    Public Event Evg_GetDv As DeleGetDv
    ''' <summary>
    ''' An empty or unset string here means no filter. _class and _provider are only handed to the
    ''' search form; the query uses the Guid fields instead.
    ''' </summary>
    Private _no As String
    Private _name As String
    Private _barcode As String
    Private _classid As Guid
    Private _class As String
    Private _providerid As Guid
    Private _provider As String
    Private _brand As String
    Private _start As String
    Private _end As String
    Private _start2 As String
    Private _end2 As String
    Private _rem As String
    ''' <summary>
    ''' A value of -1 turns the d_enable filter off. The constructor sets it so a new window lists
    ''' all products.
    ''' </summary>
    Private _enable As Integer
    ''' <summary>
    ''' _mybind and _dv are the current view and its currency manager. BindData replaces both, and
    ''' OpenDocu hands them to detail forms.
    ''' </summary>
    Private _mybind As BindingManagerBase
    Private _dv As DataView
#End Region

#Region " Public Function "
    Public Sub New()
        InitializeComponent()
        ' The same name selects the header layout in BindHeader and the table or view queried in
        ' BindData.
        Me.P_formattable = "V_main_pro"
        Me._enable = -1
    End Sub
    ''' <summary>
    ''' These setters only store criteria; nothing reloads until BindData runs.
    ''' </summary>
    Public WriteOnly Property P_no() As String
        Set(ByVal value As String)
            Me._no = value
        End Set
    End Property
    Public WriteOnly Property P_name() As String
        Set(ByVal value As String)
            Me._name = value
        End Set
    End Property
    Public WriteOnly Property P_barcode() As String
        Set(ByVal value As String)
            Me._barcode = value
        End Set
    End Property
    Public WriteOnly Property P_classid() As Guid
        Set(ByVal value As Guid)
            Me._classid = value
        End Set
    End Property
    Public WriteOnly Property P_class() As String
        Set(ByVal value As String)
            Me._class = value
        End Set
    End Property
    Public WriteOnly Property P_providerid() As Guid
        Set(ByVal value As Guid)
            Me._providerid = value
        End Set
    End Property
    Public WriteOnly Property P_provider() As String
        Set(ByVal value As String)
            Me._provider = value
        End Set
    End Property
    Public WriteOnly Property P_brand() As String
        Set(ByVal value As String)
            Me._brand = value
        End Set
    End Property
    Public WriteOnly Property P_start() As String
        Set(ByVal value As String)
            Me._start = value
        End Set
    End Property
    Public WriteOnly Property P_end() As String
        Set(ByVal value As String)
            Me._end = value
        End Set
    End Property
    Public WriteOnly Property P_start2() As String
        Set(ByVal value As String)
            Me._start2 = value
        End Set
    End Property
    Public WriteOnly Property P_end2() As String
        Set(ByVal value As String)
            Me._end2 = value
        End Set
    End Property
    Public WriteOnly Property P_rem() As String
        Set(ByVal value As String)
            Me._rem = value
        End Set
    End Property
    Public WriteOnly Property P_enable() As Integer
        Set(ByVal value As Integer)
            Me._enable = value
        End Set
    End Property
    Protected Overrides Sub BindHeader()
        ' An empty result is treated as failure, so the grid gets no columns and the first
        ' BindData call from DgvHeader never happens.
        Dim str As String = Me.GetHeaderStr(Me.P_formattable)
        If str <> "" Then
            Me.DgvHeader(str, Me.Dgv_main)
        Else
            MessageBox.Show("获取显示表出错！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
#End Region

#Region " Protected Function "
    Protected Overrides Sub SetToolStripVisible()
        ' The base runs first, so the items listed below end up visible whatever the base set.
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tlook.Visible = True
        Me.W_ToolStripSeparator3.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.W_ToolStripSeparator1.Visible = True
        Me.Texit.Visible = True
        Me.Tother.Visible = True
        Me.W_ToolStripSeparator2.Visible = True
        Me.Tmi_format.Visible = True
        Me.Tsearch.Visible = True
        Me.Treload.Visible = True
    End Sub
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As DataGridView)
        ' Columns are applied before BindData sets the data source, so rows bind to an already
        ' formatted grid.
        MyBase.DgvHeader(headstr, DGV)
        Me.BindData()
    End Sub
    Public Sub BindData()
        Try
            ' Each fragment stays empty when its criterion is unset, so it adds nothing to the
            ' concatenated query.
            Dim barcode As String = "", brand As String = "", classstr As String = ""
            Dim endstr As String = "", enable As String = "", end2 As String = ""
            Dim namestr As String = "", nostr As String = "", providerstr As String = ""
            Dim remstr As String = "", start As String = "", start2 As String = ""
            Dim pars As New List(Of SQLiteParameter)
            If Me._no <> "" Then
                ' SQLite's || wraps the parameter in wildcards, so a value matches anywhere in the
                ' column. For example, "A1" matches "XA12".
                nostr = " and d_no like '%'||@no||'%'"
                pars.Add(New SQLiteParameter("@no", Me._no))
            End If
            If Me._name <> "" Then
                namestr = " and d_name like '%'||@name||'%'"
                pars.Add(New SQLiteParameter("@name", Me._name))
            End If
            If Me._barcode <> "" Then
                barcode = " and d_barcode like '%'||@barcode||'%'"
                pars.Add(New SQLiteParameter("@barcode", Me._barcode))
            End If
            ' Guid criteria are inlined in their hyphenated text form, so the stored column must
            ' use the same format to match.
            If Me._classid <> Guid.Empty Then classstr = " and d_class='" & _classid.ToString & "'"
            If Me._providerid <> Guid.Empty Then providerstr = " and d_provider='" & _providerid.ToString & "'"
            If Me._brand <> "" Then
                brand = " and d_brand like '%'||@brand||'%'"
                pars.Add(New SQLiteParameter("@brand", Me._brand))
            End If
            If Me._start <> "" Then
                ' date(..., 'localtime') yields a local year-month-day string compared as text, so
                ' the bounds must be in that format. Both bounds are inclusive.
                start = " and date(d_lastbuy,'localtime')>=@start"
                pars.Add(New SQLiteParameter("@start", Me._start))
            End If
            If Me._end <> "" Then
                endstr = " and date(d_lastbuy,'localtime')<=@end"
                pars.Add(New SQLiteParameter("@end", Me._end))
            End If
            If Me._start2 <> "" Then
                start2 = " and date(d_lastsale,'localtime')>=@start2"
                pars.Add(New SQLiteParameter("@start2", Me._start2))
            End If
            If Me._end2 <> "" Then
                end2 = " and date(d_lastsale,'localtime')<=@end2"
                pars.Add(New SQLiteParameter("@end2", Me._end2))
            End If
            If Me._rem <> "" Then
                remstr = " and d_rem like '%'||@rem||'%'"
                pars.Add(New SQLiteParameter("@rem", Me._rem))
            End If
            ' The integer is inlined directly; for example, 0 adds " and d_enable=0".
            If Me._enable <> -1 Then enable = " and d_enable=" & _enable.ToString
            ' "where 1=1" lets every optional fragment start with " and". Rows come back ordered
            ' by d_no, and only the first table's default view is used.
            Dim dv As DataView = CPubSys.MyDB.GetDataset("select * from " & Me.P_formattable & " where 1=1" & vbCrLf & nostr & namestr & barcode & classstr & providerstr & brand & start & endstr & start2 & end2 & remstr & enable & " order by d_no", "", Nothing, pars.ToArray()).Tables(0).DefaultView
            ' The grid cannot change data; changes go through the detail form and a reload.
            dv.AllowNew = False
            dv.AllowEdit = False
            dv.AllowDelete = False
            Me.BindRecordList(dv)
            Me.Dgv_main.DataSource = Me._dv
            ' Position is -1 when the view is empty, and then no current cell is set.
            If Me._mybind.Position >= 0 Then
                Me.Dgv_main.CurrentCell = Me.Dgv_main(0, Me._mybind.Position)
            End If
            Me.Dgv_main.AllowUserToAddRows = False
            Me.Dgv_main.DataSource = Me._dv
            RaiseEvent Evg_GetDv(Me._dv, Me._mybind)
        Catch ex As Exception
            MessageBox.Show("加载数据出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The first call adopts the view as-is. Later calls keep the user's sort. If the new view has
    ''' more rows, for example after an add, the fresh binding manager keeps its own position.
    ''' Otherwise the old position is carried over: editing row 5 of 20 leaves the cursor on row 5.
    ''' </summary>
    Private Sub BindRecordList(ByVal dv As DataView)
        If Me._dv Is Nothing Then
            Me._dv = dv
            Me._mybind = MyBase.BindingContext.Item(Me._dv)
        Else
            Dim sort As String = Me._dv.Sort
            If dv.Count > Me._dv.Count Then
                Me._dv = dv
                Me._mybind = MyBase.BindingContext.Item(Me._dv)
            Else
                Dim position As Integer = Me._mybind.Position
                Me._dv = dv
                Me._mybind = MyBase.BindingContext.Item(Me._dv)
                Me._mybind.Position = position
            End If
            ' The new view only has the query's order by d_no, so the previous column sort is
            ' copied back.
            Me._dv.Sort = sort
        End If
    End Sub
    ''' <summary>
    ''' Passing the shared view and binding manager lets the detail form work on the current row.
    ''' The action code is 0 from T_Add, 1 from T_Edit and 2 from T_Look. The form opens modeless
    ''' and owned by this window.
    ''' </summary>
    Private Function OpenDocu(ByVal action As Integer) As Main_Product_docu
        Dim frm As New Main_Product_docu(Me._dv, Me._mybind, action)
        AddHandler frm.Evg_UpdateSuccess, AddressOf BindData
        AddHandler frm.Evg_Remove, AddressOf Order_Delete
        frm.Owner = Me
        frm.Show()
        Return frm
    End Function
    ''' <summary>
    ''' Deletion asks for confirmation, deletes from main_pro by d_id rather than from the display
    ''' view, then reloads. Errors are turned into text by ErrClass.
    ''' </summary>
    Private Sub Order_Delete(ByVal id As Guid, ByVal name As String)
        Try
            If MessageBox.Show("确定删除商品【" & name & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return
            End If
            Dim str As String = "delete from main_pro where d_id='" & id.ToString & "'"
            CPubSys.MyDB.ExecData(str, Nothing)
            Me.BindData()
        Catch ex As Exception
            MessageBox.Show("删除商品出错：" & CPubSys.ErrClass.GetErrDescript(ex.Message), "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Dgv_main_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dgv_main.DoubleClick
        ' Double-click checks the "docu" permission for this module and window before opening.
        ' T_Look itself does no check.
        If Not CPubSys.MyDB.IsTrans(Me.P_mdlid, Me.P_wname, "docu") Then
            MessageBox.Show("对不起，您没有权限做该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Me.T_Look()
    End Sub
#End Region

#Region " Public Sub 菜单 "
    Protected Overrides Sub T_Look()
        ' Nothing happens without a selected data row.
        If Me.Dgv_main.CurrentCell Is Nothing Then Return
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
        Me.OpenDocu(2)
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Try
            ' Same row guards as T_Look, but failures while opening are shown as a message.
            If Me.Dgv_main.CurrentCell Is Nothing Then Return
            If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Return
            Me.OpenDocu(1)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' Adding needs no selected row.
        Me.OpenDocu(0)
    End Sub
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        ' CurrentRow.Index is used directly as an index into the view, which relies on grid rows
        ' following the view's order.
        Dim dv As DataView = Me.Dgv_main.DataSource
        If dv Is Nothing Then Return
        If dv.Count <= 0 Then Return
        Dim name As String = dv(Me.Dgv_main.CurrentRow.Index)("d_name")
        Dim id As Guid = dv(Me.Dgv_main.CurrentRow.Index)("d_id")
        Me.Order_Delete(id, name)
    End Sub
    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' The search form starts with the current criteria, including the display names _class and
        ' _provider.
        Dim frm As New Main_Product_search
        With frm
            .P_no = Me._no
            .P_name = Me._name
            .P_barcode = Me._barcode
            .P_class = Me._class
            .P_classid = Me._classid
            .P_provider = Me._provider
            .P_providerid = Me._providerid
            .P_brand = Me._brand
            .P_start = Me._start
            .P_end = Me._end
            .P_start2 = Me._start2
            .P_end2 = Me._end2
            .P_rem = Me._rem
            .P_enable = Me._enable
        End With
        MdlMain.P_funDb.OwnerOpenWin(frm, Me)
    End Sub
    Protected Overrides Sub T_Reload()
        MyBase.T_Reload()
        Me.BindData()
    End Sub
    Protected Overrides Sub T_Batch()
        ' Only the base behaviour runs; this window adds nothing for batch.
        MyBase.T_Batch()

    End Sub
#End Region

#Region " 事件 "
    Private Sub Main_product_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Starts the header-then-data chain that performs the first load.
        Me.BindHeader()
    End Sub

    Private Sub Main_Product_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Runs once the form is first shown, after Load has filled the grid.
        Me.SetQx()
    End Sub
#End Region
End Class
