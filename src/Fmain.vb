' Serves as the base for document windows, giving them toolbar dispatch, permission checks, grid
' columns built from stored display settings, order numbering, and RDLC printing and export. The
' toolbar click handler maps item names onto overridable T_ methods, most of them empty here, so a
' derived form overrides only the actions it needs. On load, report styles and paper sizes are
' read into two combo boxes, and their selections later drive print, preview and export together
' with P_reportdv and P_reportTname. When the form is shown it checks the look permission, then
' SetQx disables the buttons the user may not use. Closing asks to save when P_IsDataChange is
' set.
Imports Db.Sqlite3
Imports MyCtl
Imports FuncEx.MdlMain
Imports System.Data.SQLite
Imports Microsoft.Reporting.WinForms
Imports System.IO


''' <summary>
''' 所有单据窗体的基类
''' </summary>
Public Class Fmain
    Inherits Fstyle

    ''' <summary>
    ''' Created and filled by ReadSetup in the constructor, so it is ready before any derived code
    ''' runs.
    ''' </summary>
    Friend P_OSetup As COtherSetup
    Friend P_mdlid As String
    ''' <summary>
    ''' Document type id; it selects the Main_ordertype row (prefix and table name), the mast_rdlc
    ''' styles and the p_type filter in every query below.
    ''' </summary>
    Friend p_ordertype As String

    Friend P_formattable As String

    Friend P_orderno As String
    Friend P_wname As String
    ''' <summary>
    ''' When True, Me_Closing asks whether to save before the form closes; derived forms set it when
    ''' data is edited.
    ''' </summary>
    Friend P_IsDataChange As Boolean = False
    Friend Dg_main As W_DataGrid

    ''' <summary>
    ''' Passed to Mfile as-is by T_file.
    ''' </summary>
    Friend P_dvFile As DataView

#Region "打印预览相关变量"
    Friend P_reportid As String
    ''' <summary>
    ''' The views and the names in P_reportTname are handed together, as parallel arrays, to the
    ''' report calls; print, preview and export do nothing while this is Nothing.
    ''' </summary>
    Friend P_reportdv() As DataView
    Friend P_reportTname() As String
#End Region

    Public Sub New()
        InitializeComponent()
        ' ReadSetup is called here so that settings are loaded before SetToolStripVisible or any
        ' derived override can read them.
        P_OSetup = New COtherSetup
        P_OSetup.ReadSetup()
        Print_ds = New DataSet
        ' SetToolStripVisible is overridable, so a derived form's override runs here, before that
        ' derived class's own constructor body has run.
        SetToolStripVisible()
    End Sub

    Friend Print_ds As DataSet
    Friend P_issave As Boolean = False

    ''' <summary>
    ''' Fills the style combo and the paper combo, and preselects the style marked d_default=1
    ''' together with the paper id stored in its d_page.
    ''' </summary>
    Private Sub BindData_Rdlc()
        Dim ds As DataSet
        Dim dv As DataView
        Dim rid As String = ""
        Dim page As String = ""
        ' The union adds a "design print style" entry with a null id and d_sort -1, so it sorts
        ' first; its item value is empty, which the selection handler takes as the cue to open the
        ' style designer.
        ds = CPubSys.MyDB.GetDataset("select null as d_id,'设计打印样式' as d_name,'' as d_path,null as d_page,-1 as d_sort,0 as d_default union select d_id,d_name,d_path,d_page,d_sort,d_default from mast_rdlc where d_no=@d_no order by d_sort", "style", ds, New SQLiteParameter() {New SQLiteParameter("@d_no", p_ordertype)})
        ds = CPubSys.MyDB.GetDataset("select d_id,d_no,d_sort,d_recordcount from mast_rdlcpaper order by d_sort", "paper", ds)
        dv = ds.Tables(0).DefaultView
        TCbb_Report.Items.Clear()
        Dim tempitem As w_Item
        For i As Integer = 0 To dv.Count - 1
            ' Each item shows d_name and carries the report id as its value.
            tempitem = New w_Item(CStr(dv(i)("d_name")), dv(i)("d_id").ToString)
            TCbb_Report.Items.Add(tempitem)
        Next
        ' The default is taken only when exactly one row matches; with none or several, rid and
        ' page stay empty and nothing is preselected.
        dv.RowFilter = "d_default=1"
        If dv.Count = 1 Then
            rid = dv(0)("d_id").ToString
            page = dv(0)("d_page").ToString
        End If
        ' Removes the filter so the view again shows every style row.
        dv.RowFilter = ""
        P_funMain.SetCBBSelected(Me.TCbb_Report, rid)

        dv = ds.Tables(1).DefaultView
        TCbb_ReportPaper.Items.Clear()
        For i As Integer = 0 To dv.Count - 1
            tempitem = New w_Item(CStr(dv(i)("d_no")), dv(i)("d_id").ToString)
            ' The paper's d_recordcount travels in Tag, so later code can read it from the
            ' selected item.
            tempitem.Tag = dv(i)("d_recordcount")
            TCbb_ReportPaper.Items.Add(tempitem)
        Next
        P_funMain.SetCBBSelected(Me.TCbb_ReportPaper, page)
    End Sub


    ''' <summary>
    ''' 由于订单号有可能会在默认中插入一个字段，所以该变量为返回的订单号和序号
    ''' </summary>
    Public Structure STUOrderInfo
        Dim orderno As String
        Dim orderitem As Int32
    End Structure

    ''' <summary>
    ''' 获取当前单据新的单号以及序号
    ''' </summary>
    Friend Function GetOrderNo() As STUOrderInfo
        Dim dr As Data.SQLite.SQLiteDataReader
        Try
            Dim myno As String
            Dim myitem As Int32
            Dim sqlstr, mytable As String
            myno = ""
            myitem = 0
            mytable = ""
            sqlstr = "select d_nohead,d_table from Main_ordertype where d_id=@d_id"
            dr = CPubSys.MyDB.ExecReader(sqlstr, New SQLiteParameter() {New SQLiteParameter("@d_id", p_ordertype)})
            If dr.Read Then
                myno = CStr(dr("d_nohead") & "")
                mytable = CStr(dr("d_table") & "")
            End If
            dr.Close()
            ' The first reader is closed, and the connection with it, before the second query
            ' opens its own reader.
            CPubSys.MyDB.P_conn.Close()
            ' When the type row is missing or has no table, the max query is skipped, the sequence
            ' starts at 1 and the prefix is empty.
            If mytable <> "" Then
                sqlstr = "select max(p_item) from " & mytable & " where p_jxcdate=@p_jxcdate and p_type=@p_type"
                dr = CPubSys.MyDB.ExecReader(sqlstr, New SQLiteParameter() {New SQLiteParameter("@p_jxcdate", P_sysconfig.P_jxcdate), New SQLiteParameter("@p_type", p_ordertype)})
                If dr.Read Then
                    ' When no rows exist for the date and type, max() returns NULL, which is read
                    ' as 0 so numbering starts at 000001.
                    If IsDBNull(dr(0)) Then
                        myitem = 0
                    Else
                        myitem = CInt(dr(0))
                    End If
                End If
                dr.Close()
            End If

            myitem = myitem + 1
            Dim stu As STUOrderInfo
            stu.orderno = myno & P_sysconfig.P_jxcdate & "_" & Format(myitem, "000000")
            stu.orderitem = myitem
            Return stu
        Catch ex As Exception
            ' Rethrows to the caller, so a failed lookup never returns a partial number.
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' 根据orderno获取该记录是否已经审核，如已经审核则已经手动弹出异常，无需处理返回后逻辑，只要提示即可
    ''' </summary>
    ''' <param name="orderno">订单号</param>
    Friend Sub IsCanEdit(ByVal orderno As String)
        Dim dr As Data.SQLite.SQLiteDataReader
        Dim sqlstr As String
        sqlstr = "select d_table from Main_ordertype where d_id=@d_id"
        dr = CPubSys.MyDB.ExecReader(sqlstr, New SQLiteParameter() {New SQLiteParameter("@d_id", p_ordertype)})
        Dim mytb As String
        If dr.Read Then
            mytb = CStr(dr("d_table"))
        Else
            dr.Close()
            Throw New Exception("该单据类型不存在！")
        End If
        dr.Close()
        ' The table name comes from Main_ordertype and is spliced into the SQL, while the order
        ' number and type go in as parameters.
        sqlstr = "select p_post from " & mytb & " where p_no=@p_no and p_type=@p_type"
        dr = CPubSys.MyDB.ExecReader(sqlstr, New SQLiteParameter() {New SQLiteParameter("@p_no", orderno), New SQLiteParameter("@p_type", p_ordertype)})
        Dim BRtn As Boolean
        If dr.Read Then
            If Not IsDBNull(dr("p_post")) Then
                BRtn = CBool(dr("p_post"))
            Else
                BRtn = False
            End If
        Else
            dr.Close()
            Throw New Exception("该单据不存在！")
        End If
        dr.Close()
        If BRtn = True Then
            Throw New Exception("该单据已经审核！")
        End If
    End Sub

#Region "表头设置"


    ''' <summary>
    ''' Builds a header string for DgvHeader from v_usr_display rows in d_sort order: records are
    ''' joined by "#", and each record lists no, name, type, width, display, edit and frozen joined
    ''' by "*", with the booleans written as "1" or "0". Example: "p_qty*Qty*0*80*1*1*0".
    ''' </summary>
    Protected Overridable Function GetHeaderStr(ByVal table As String) As String
        Dim dr As SQLiteDataReader
        Dim str1 As String
        str1 = ""
        dr = CPubSys.MyDB.ExecReader("select * from v_usr_display where d_mdlid=@d_mdlid and d_table=@d_table order by d_sort", New SQLiteParameter() {New SQLiteParameter("@d_mdlid", P_mdlid), New SQLiteParameter("@d_table", table)})
        While dr.Read
            If str1 <> "" Then
                str1 = str1 & "#"
            End If
            ' A null field is left out completely, so that record has fewer than seven parts and
            ' DgvHeader rejects it.
            If Not IsDBNull(dr("d_no")) Then
                str1 = str1 & dr("d_no").ToString & "*"
            End If
            If Not IsDBNull(dr("d_name")) Then
                str1 = str1 & dr("d_name").ToString & "*"
            End If
            If Not IsDBNull(dr("d_type")) Then
                str1 = str1 & dr("d_type").ToString & "*"
            End If
            If Not IsDBNull(dr("d_width")) Then
                str1 = str1 & dr("d_width").ToString & "*"
            End If
            If Not IsDBNull(dr("d_display")) Then
                str1 = str1 + (IIf(dr("d_display") = True, "1", "0") & "*")
            End If
            If Not IsDBNull(dr("d_edit")) Then
                str1 = str1 + (IIf(dr("d_edit") = True, "1", "0") & "*")
            End If
            If Not IsDBNull(dr("d_immobility")) Then
                str1 = str1 + IIf(dr("d_immobility") = True, "1", "0")
            End If

        End While
        dr.Close()
        dr = Nothing
        Return str1
    End Function

    ''' <summary>
    ''' Rebuilds the grid's columns from a GetHeaderStr-style string. Part 2 picks the column kind
    ''' (0 text, 1 check box, 2 image, 3 button), part 3 is the width, part 4 must be "1" for the
    ''' column to appear, part 5 "1" makes the column editable, and part 6 "1" freezes it.
    ''' </summary>
    Protected Overridable Sub DgvHeader(ByVal headstr As String, ByVal DGV As DataGridView)
        Dim dr As DataGridViewColumn = Nothing
        Dim cola() As String
        Dim arr() As String
        Dim i As Integer
        ' An empty headstr splits into one empty record, which fails the seven-part check, so a
        ' module with no display rows ends in the format exception.
        arr = headstr.Split("#")
        With DGV
            .Columns.Clear()
            For i = 0 To arr.Length - 1
                cola = arr(i).Split("*")
                ' Any malformed record throws, and the columns added before it stay in the grid
                ' because Columns.Clear has already run.
                If cola.Length <> 7 Then
                    Throw New Exception("格式错误！")
                End If
                If IsNumeric(cola(2)) = False Then
                    Throw New Exception("格式错误！")
                End If
                If IsNumeric(cola(3)) = False Then
                    Throw New Exception("格式错误！")
                End If
                If IsNumeric(cola(4)) = False Then
                    Throw New Exception("格式错误！")
                End If
                If IsNumeric(cola(5)) = False Then
                    Throw New Exception("格式错误！")
                End If
                If cola(4) = "1" Then
                    Select Case cola(2)
                        Case "0"
                            dr = New DataGridViewTextBoxColumn
                            dr.DataPropertyName = cola(0)
                            dr.HeaderText = cola(1)
                            dr.Width = CInt(cola(3))
                            dr.ReadOnly = IIf(cola(5) = "1", False, True)
                            dr.Frozen = IIf(cola(6) = "1", True, False)

                        Case "1"

                            dr = New DataGridViewCheckBoxColumn
                            dr.DataPropertyName = cola(0)
                            dr.HeaderText = cola(1)
                            dr.Width = CInt(cola(3))
                            dr.ReadOnly = IIf(cola(5) = "1", False, True)
                            dr.Frozen = IIf(cola(6) = "1", True, False)
                            dr.SortMode = DataGridViewColumnSortMode.Automatic
                        Case "2"
                            ' Image columns zoom their picture to fit the cell, and they do not
                            ' take ReadOnly from the edit flag.
                            dr = New DataGridViewImageColumn
                            CType(dr, DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Zoom
                            dr.DataPropertyName = cola(0)
                            dr.Name = cola(0)
                            dr.HeaderText = cola(1)
                            dr.Width = CInt(cola(3))
                            dr.Frozen = IIf(cola(6) = "1", True, False)
                        Case "3"
                            dr = New DataGridViewButtonColumn
                            dr.DataPropertyName = cola(0)
                            dr.HeaderText = cola(1)
                            dr.Width = CInt(cola(3))
                            dr.ReadOnly = IIf(cola(5) = "1", False, True)
                            dr.Frozen = IIf(cola(6) = "1", True, False)
                        ' An unknown type code adds no column and raises no error.
                        Case Else
                            dr = Nothing
                    End Select
                Else
                    dr = Nothing
                End If
                If dr Is Nothing = False Then
                    ' The column Name is set to the data field, so code can look the column up by
                    ' field name.
                    dr.Name = cola(0)
                    .Columns.Add(dr)
                End If

            Next
            ' Set after the columns are built, so binding a data source shows only these columns
            ' and does not generate extra ones from the data.
            .AutoGenerateColumns = False
        End With
    End Sub
    ''' <summary>
    ''' Derived forms put their GetHeaderStr/DgvHeader calls here; T_Format runs it again when the
    ''' format editor completes.
    ''' </summary>
    Protected Overridable Sub BindHeader()
    End Sub

#End Region



    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A form with no owner uses its own Name as the window name for permission lookups; an
        ' owned form keeps whatever P_wname was given.
        If Me.Owner Is Nothing Then
            P_wname = Me.Name
        Else

        End If
        ' Report combos are loaded only when the style combo is available, so forms that hide it
        ' skip both database queries.
        If TCbb_Report.Available = True Then
            BindData_Rdlc()
        End If

        W_ToolStrip1.SendToBack()
        ' Runs after the controls exist, so every control present at load time gets the handler.
        WatchEnabled(Me)
    End Sub

    ' Mono leaves the focus (and the keys) on a box when it or its panel is disabled; like .NET, this
    ' moves it on to the next control that can take it, so the next click in a box takes.
    Private Sub WatchEnabled(ByVal parent As Control)
        ' Recurses into every container, so boxes inside panels are covered; controls added after
        ' load are not.
        For Each c As Control In parent.Controls
            ' Arguments: move forward, do not limit to tab stops, include nested controls, and
            ' wrap around. The lambda captures c, so each handler checks its own control.
            AddHandler c.EnabledChanged, Sub(s, e) If Not c.Enabled AndAlso c.ContainsFocus Then c.FindForm().SelectNextControl(c, True, False, True, True)
            WatchEnabled(c)
        Next
    End Sub

    ''' <summary>
    ''' Hides every item and the strip itself; a derived override shows only the buttons that form
    ''' uses.
    ''' </summary>
    Protected Overridable Sub SetToolStripVisible()
        For Each item In W_ToolStrip1.Items
            item.Visible = False
        Next
        W_ToolStrip1.Visible = False
    End Sub

    Private Sub W_ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles W_ToolStrip1.ItemClicked
        ' The match ignores case; any item whose name is not listed here does nothing.
        Select Case LCase(e.ClickedItem.Name)
            Case "tadd"
                T_Add()
            Case "tedit"
                T_Edit()
            Case "tdel"
                T_Del()
            Case "tcopy"
                T_Copy()
            Case "tsave"
                T_Save()
            Case "tcancel"
                T_Cancel()
            Case "texit"
                ' Close goes through Me_Closing, so the save prompt still applies.
                Me.Close()
            Case "tlook"
                T_Look()
            Case "tdatain"
                T_DataIn()
            Case "tdataout"
                T_DataOut()
            Case "tok"
                T_Ok()
            Case "tbatch"
                T_Batch()
            Case "tchkorder"
                T_ChkOrder()
            Case "tsearch"
                T_Search()
            Case "treload"
                T_Reload()
            Case "tfirst"
                T_First()
            Case "tpre"
                T_Pre()
            Case "tnext"
                T_Next()
            Case "tlast"
                T_Last()
            Case "tcheck"
                T_Check()
            Case "trecheck"
                T_ReCheck()
            Case "tendcheck"
                T_EndCheck()
            Case "tstop"
                T_Stop()
            Case "tsetred"
                T_SetRed()
        End Select
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Select Case keyData
            ' Escape closes the form through the same Me_Closing path, and the key is still passed
            ' on to the base.
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter

        End Select
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Protected Overridable Sub T_Add()


    End Sub

    Protected Overridable Sub T_Edit()


    End Sub


    Protected Overridable Sub T_Del()


    End Sub
    Protected Overridable Sub T_Copy()

    End Sub

    Protected Overridable Sub T_Save()


    End Sub

    Protected Overridable Sub T_Cancel()

    End Sub

    Protected Overridable Sub T_Look()


    End Sub
    Protected Overridable Sub T_DataIn()
    End Sub

    ''' <summary>
    ''' Exports the selected style and paper as Excel, PDF or JPG image; it does nothing until both
    ''' P_reportid and P_reportdv are set.
    ''' </summary>
    Protected Overridable Sub T_DataOut()
        If P_reportid = "" OrElse P_reportdv Is Nothing Then
            Return
        End If
        Try
            Dim rpt As Microsoft.Reporting.WinForms.LocalReport
            ' If either combo has no selection, reading Value fails, and the catch below shows the
            ' error.
            rpt = CPubSys.MyDB.Rdlc_GetReport(CType(Me.TCbb_Report.SelectedItem, w_Item).Value, CType(Me.TCbb_ReportPaper.SelectedItem, w_Item).Value, P_reportdv, P_reportTname)

            If Not rpt Is Nothing Then


                Dim fd As New SaveFileDialog
                fd.Filter = "Excel办公表格|*.xls|PDF电子书|*.pdf|图片|*.jpg"

                If fd.ShowDialog() = DialogResult.OK Then
                    Dim bytes() As Byte = Nothing
                    Dim mimeType As String
                    Dim encoding As String
                    Dim extension As String
                    Dim streams() As String
                    Dim warnings() As Warning
                    ' FilterIndex counts from 1 in the order of the filter string, so 1 is Excel,
                    ' 2 PDF and 3 image.
                    If fd.FilterIndex = 1 Then
                        bytes = rpt.Render("Excel", Nothing, mimeType, encoding, extension, streams, warnings)
                    Else
                        If fd.FilterIndex = 2 Then
                            bytes = rpt.Render("PDF", Nothing, mimeType, encoding, extension, streams, warnings)
                        Else
                            If fd.FilterIndex = 3 Then
                                bytes = rpt.Render("IMAGE", Nothing, mimeType, encoding, extension, streams, warnings)
                            End If

                        End If
                    End If
                    ' FileMode.Create overwrites any existing file at the chosen path.
                    Dim fsm As New FileStream(fd.FileName, FileMode.Create)
                    fsm.Write(bytes, 0, bytes.Length)
                    fsm.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Protected Overridable Sub T_printview()
        Rdlc_printView()
    End Sub

    Protected Overridable Sub Rdlc_print()
        ' Unlike export, printing needs only the report views and does not check P_reportid.
        If Me.P_reportdv IsNot Nothing Then
            Try
                CPubSys.MyDB.Rdlc_print(CType(Me.TCbb_Report.SelectedItem, w_Item).Value, CType(Me.TCbb_ReportPaper.SelectedItem, w_Item).Value, P_reportdv, P_reportTname)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Protected Overridable Sub Rdlc_printView()
        If Me.P_reportdv IsNot Nothing Then
            Try
                CPubSys.MyDB.Rdlc_printView(CType(Me.TCbb_Report.SelectedItem, w_Item).Value, CType(Me.TCbb_ReportPaper.SelectedItem, w_Item).Value, P_reportdv, P_reportTname)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Protected Overridable Sub T_printS()
        Dim frm As New Base_RdlcSetup
        ' Opened without waiting, with this form as owner.
        frm.Owner = Me
        frm.Show()

    End Sub
    Protected Overridable Sub T_Ok()


    End Sub

    Protected Overridable Sub T_Batch()


    End Sub
    Protected Overridable Sub T_ChkOrder()


    End Sub
    Protected Overridable Sub T_Search()


    End Sub
    Protected Overridable Sub T_Reload()


    End Sub
    Protected Overridable Sub T_Format()
        ' The format editor works on this module's P_formattable; once it completes, BindHeader
        ' rebuilds the grid columns with the new settings.
        Dim mdl As Mformat = New Mformat(P_mdlid, P_formattable)
        AddHandler mdl.Evg_Complete, AddressOf BindHeader
        P_funDb.OwnerOpenWin(mdl, Me)
    End Sub
    Protected Overridable Sub T_file()
        ' With VB string comparison, Nothing equals "", so an unset window name or order number
        ' also lands in this error.
        If P_wname = "" Or P_orderno = "" Then
            MessageBox.Show("系统错误！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' These fields on Mfile are all set before it is opened; P_maxfile is fixed at 3.
        Mfile.P_mdlid = P_mdlid
        Mfile.P_wname = P_wname
        Mfile.P_orderno = P_orderno
        Mfile.P_maxfile = 3
        Mfile.P_dvFile = Me.P_dvFile
        P_funDb.OwnerOpenWin(Mfile, Me)
    End Sub
    Protected Overridable Sub T_First()


    End Sub
    Protected Overridable Sub T_Pre()


    End Sub
    Protected Overridable Sub T_Next()


    End Sub
    Protected Overridable Sub T_Last()


    End Sub
    Protected Overridable Sub T_Check()


    End Sub
    Protected Overridable Sub T_ReCheck()


    End Sub
    Protected Overridable Sub T_EndCheck()


    End Sub
    Protected Overridable Sub T_Stop()


    End Sub
    Protected Overridable Sub T_SetRed()


    End Sub
    Protected Overridable Sub T_Print()
        Rdlc_print()
    End Sub


    Private Sub Tmi_format_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmi_format.Click
        T_Format()

    End Sub

    Private Sub Tmi_file_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmi_file.Click
        T_file()

    End Sub
    ''' <summary>
    ''' Yes runs T_Save and lets the close go ahead without MeClosing_Action; No runs
    ''' MeClosing_Action and closes; Cancel, which is the default button, keeps the form open. With
    ''' no pending change, MeClosing_Action runs and the form closes.
    ''' </summary>
    Public Sub Me_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        If P_IsDataChange = True Then
            Dim rtn As DialogResult
            rtn = MessageBox.Show("数据已经发生变动，要保存数据吗？", "提示", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3)
            If rtn = Windows.Forms.DialogResult.Yes Then
                T_Save()
            Else
                If rtn = Windows.Forms.DialogResult.No Then
                    MeClosing_Action()
                    e.Cancel = False
                Else
                    e.Cancel = True
                End If
            End If
        Else
            MeClosing_Action()
        End If
    End Sub

    Protected Overridable Sub MeClosing_Action()
    End Sub

    ''' <summary>
    ''' Disables each toolbar or menu item whose permission key IsTrans reports as not granted. Some
    ''' keys differ from the button names: "docu" gates Tlook, "selorder" gates Tchkorder and
    ''' "upfile" gates Tmi_file.
    ''' </summary>
    Protected Overridable Sub SetQx()
        Try
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "add") = False Then
                Tadd.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "del") = False Then
                Tdel.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "reload") = False Then
                Treload.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "save") = False Then
                Tsave.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "ok") = False Then
                Tok.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "dataout") = False Then
                Tdataout.Enabled = False
            End If

            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "format") = False Then
                Tmi_format.Enabled = False
            End If

            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "upfile") = False Then
                Tmi_file.Enabled = False
            End If

            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "check") = False Then
                Tcheck.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "docu") = False Then
                Tlook.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "cancel") = False Then
                Tcancel.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "selorder") = False Then
                Tchkorder.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "search") = False Then
                Tsearch.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "batch") = False Then
                Tbatch.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "recheck") = False Then
                Trecheck.Enabled = False
            End If
            If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "edit") = False Then
                Tedit.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show("error:" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub Fmain_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The system forms listed here skip permission checks entirely.
        If Me.Name <> "Login" And Me.Name <> "Main" And Me.Name <> "DbSetup" And Me.Name <> "Freg" And Me.Name <> "FMap" And Me.Name <> "product_main" Then
            If Not P_wname Is Nothing Then
                If Not CPubSys.MyDB Is Nothing Then
                    ' Without the look permission the form is hidden before the message box, so
                    ' its contents are never seen, and then it is closed.
                    If CPubSys.MyDB.IsTrans(P_mdlid, P_wname, "look") = False Then
                        Me.Visible = False
                        MessageBox.Show("对不起，您没有权限做该操作！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.Close()

                    Else
                        SetQx()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' 判断该窗体是否允许新增、修改
    ''' </summary>
    Protected Overridable Function IsCanSave(dtime As DateTime) As Boolean
        If Format(dtime, P_DateFormat) >= Format(P_jxcstart, P_DateFormat) And Format(dtime, P_DateFormat) <= Format(P_jxcend, P_DateFormat) Then
            Return True
        Else
            MessageBox.Show("您选择的开单日期不在允许范围内，请重新输入！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If


    End Function
    Private Sub 打印ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmi_print.Click
        T_printview()
    End Sub

    Private Sub 打印设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmi_printS.Click
        T_printS()
    End Sub

    ''' <summary>
    ''' An empty value (the design entry) opens the style designer; any other value becomes the
    ''' persisted default style for this document type and the active P_reportid.
    ''' </summary>
    Private Sub TCbb_Report_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TCbb_Report.SelectedIndexChanged
        If TCbb_Report.SelectedIndex >= 0 Then
            Dim value As String = CType(TCbb_Report.SelectedItem, w_Item).Value
            If value = "" Then
                '设置样式
                Dim rdls As New Base_Rdlc
                Try
                    rdls.Owner = Me
                    ' After the designer reports success, BindData_Rdlc reloads both combos so new
                    ' or changed styles appear.
                    AddHandler rdls.EventSuccess, AddressOf Cbb_RdlcReport_Success
                    rdls.P_ReportNo = p_ordertype
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                    Return
                End Try

                rdls.ShowDialog()
                ' Moves the selection off the design entry and back to the last chosen style, if
                ' there is one.
                If Not P_reportid = "" Then
                    P_funMain.SetCBBSelected(TCbb_Report, P_reportid)
                End If
            Else
                Dim sqlstr As String
                ' All defaults for the type are cleared before the chosen one is set, so at most
                ' one style stays marked and BindData_Rdlc can preselect it next time.
                sqlstr = "Update mast_rdlc set d_default=0 where d_no=@d_no"
                CPubSys.MyDB.ExecData(sqlstr, New SQLiteParameter() {New SQLiteParameter("@d_no", p_ordertype)})
                sqlstr = "Update mast_rdlc set d_default=1 where d_id=@d_id"
                CPubSys.MyDB.ExecData(sqlstr, New SQLiteParameter() {New SQLiteParameter("@d_id", value)})
                P_reportid = value
            End If
        End If


    End Sub

    Private Sub Cbb_RdlcReport_Success()
        BindData_Rdlc()
    End Sub

    Private Sub Tprint_ButtonClick(sender As System.Object, e As System.EventArgs) Handles Tprint.ButtonClick
        T_Print()

    End Sub

   
End Class
