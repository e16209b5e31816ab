Imports Db.Sqlite3
Imports MyCtl
Imports welrono.MdlMain
Imports System.Data.SQLite
Imports FuncEx

''' <summary>
''' Settings form for the single Sys_con row and for the sale and device options kept in
''' P_SaleParam; every field on screen is reached through the P_ properties, which BindData fills
''' and T_Save reads back.
''' </summary>
Public Class sys_config
    Inherits sys_main

    ''' <summary>
    ''' View over the Sys_con rows that BindData loads; T_Save sends this view's table changes
    ''' through ada.
    ''' </summary>
    Private dv As DataView
    ''' <summary>
    ''' The one row being shown and edited: the first loaded row, or a new row added in memory when
    ''' the table is empty.
    ''' </summary>
    Private drv As DataRowView

    ''' <summary>
    ''' The text properties trim on read, so a value of only spaces reads as "" and fails the
    ''' required-field checks in T_Save.
    ''' </summary>
    Public Property P_no() As String
        Get
            Return Txt_no.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_no.Text = value
        End Set
    End Property
    Public Property P_name() As String
        Get
            Return Txt_name.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_name.Text = value
        End Set
    End Property
    Public Property P_tel() As String
        Get
            Return Txt_tel.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_tel.Text = value
        End Set
    End Property
    Public Property P_fax() As String
        Get
            Return Txt_fax.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_fax.Text = value
        End Set
    End Property
    Public Property P_email() As String
        Get
            Return Txt_email.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_email.Text = value
        End Set
    End Property
    Public Property P_address() As String
        Get
            Return Txt_address.Text.Trim
        End Get
        Set(ByVal value As String)
            Txt_address.Text = value
        End Set
    End Property
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and is narrowed to Integer here; setting a value outside
    ''' the control's Minimum..Maximum throws, and BindData's handler reports it.
    ''' </summary>
    Public Property P_jxclength() As Integer
        Get
            Return Nud_jxclength.Value
        End Get
        Set(ByVal value As Integer)
            Nud_jxclength.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike the fields above, this value is not trimmed, so a format made only of spaces passes
    ''' T_Save's empty check.
    ''' </summary>
    Public Property P_DateFormat() As String
        Get
            Return Txt_dateformat.Text
        End Get
        Set(ByVal value As String)
            Txt_dateformat.Text = value
        End Set
    End Property
    Public Property P_TimeFormat() As String
        Get
            Return Txt_timeformat.Text
        End Get
        Set(ByVal value As String)
            Txt_timeformat.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The flag properties map to and from the checkbox as 1 or 0; any stored value other than 1
    ''' leaves the box unchecked.
    ''' </summary>
    Public Property P_memautoup() As Short
        Get
            If Chk_memautoup.Checked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Short)
            If value = 1 Then
                Chk_memautoup.Checked = True
            Else
                Chk_memautoup.Checked = False
            End If
        End Set
    End Property
    Public Property P_memautodown() As Short
        Get
            If Chk_memautodown.Checked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Short)
            If value = 1 Then
                Chk_memautodown.Checked = True
            Else
                Chk_memautodown.Checked = False
            End If
        End Set
    End Property
    Public Property P_inputdepart() As Short
        Get
            If Chk_inputdepart.Checked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Short)
            If value = 1 Then
                Chk_inputdepart.Checked = True
            Else
                Chk_inputdepart.Checked = False
            End If
        End Set
    End Property
    Public Property P_inputjbr() As Short
        Get
            If Chk_inputjbr.Checked = True Then
                Return 1
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Short)
            If value = 1 Then
                Chk_inputjbr.Checked = True
            Else
                Chk_inputjbr.Checked = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' The value is the d_no of the selected V_Main_VipPrice row; P_saleprice below works the same
    ''' on its own copy of that list.
    ''' </summary>
    Public Property P_buyprice() As String
        Get
            Return Cbb_buyprice.SelectedValue
        End Get
        Set(ByVal value As String)
            Cbb_buyprice.SelectedValue = value
        End Set
    End Property
    Public Property P_saleprice() As String
        Get
            Return Cbb_saleprice.SelectedValue
        End Get
        Set(ByVal value As String)
            Cbb_saleprice.SelectedValue = value
        End Set
    End Property
    Public Property P_numformat() As String
        Get
            Return Txt_numformat.Text
        End Get
        Set(ByVal value As String)
            Txt_numformat.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The value is the d_id of the row chosen from V_Main_Count.
    ''' </summary>
    Public Property P_xjaccount() As Guid
        Get
            Return Cbb_account.SelectedValue
        End Get
        Set(ByVal value As Guid)
            Cbb_account.SelectedValue = value
        End Set
    End Property


    ''' <summary>
    ''' The value is the d_id of the row chosen from V_Main_Store; it is saved through P_SaleParam,
    ''' not Sys_con.
    ''' </summary>
    Public Property P_storeid() As Guid
        Get
            Return Cbb_salestore.SelectedValue
        End Get
        Set(ByVal value As Guid)
            Cbb_salestore.SelectedValue = value
        End Set
    End Property
    Public Property P_inputcx() As Boolean
        Get
            Return Chk_inputcx.Checked
        End Get
        Set(ByVal value As Boolean)
            Chk_inputcx.Checked = value
        End Set
    End Property
    Public Property P_salexs() As Integer
        Get
            Return Nud_salexs.Value
        End Get
        Set(ByVal value As Integer)
            Nud_salexs.Value = value
        End Set
    End Property
    Public Property P_pScreen() As Boolean
        Get
            Return Chk_pScreen.Checked
        End Get
        Set(ByVal value As Boolean)
            Chk_pScreen.Checked = value
        End Set
    End Property
    Public Property P_pScreenPort() As String
        Get
            Return Cbb_pScreenPort.Text
        End Get
        Set(ByVal value As String)
            Cbb_pScreenPort.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The combo text is converted to Integer, so empty or non-numeric text makes the read throw;
    ''' T_Save's handler then reports the error.
    ''' </summary>
    Public Property P_pScreenPortRate() As Integer
        Get
            Return Cbb_pScreenPortRate.Text
        End Get
        Set(ByVal value As Integer)
            Cbb_pScreenPortRate.Text = value
        End Set
    End Property
    Public Property P_pPrint() As Boolean
        Get
            Return Chk_pPrint.Checked
        End Get
        Set(ByVal value As Boolean)
            Chk_pPrint.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Items in this combo are w_Item objects whose display text can differ from the value stored,
    ''' so the value is read from the item rather than from Text.
    ''' </summary>
    Public Property P_pPrintPort() As String
        Get
            ' With nothing selected (the saved port is not offered here), the port is empty.
            If Cbb_pPrintPort.SelectedItem Is Nothing Then Return ""
            Return DirectCast(Cbb_pPrintPort.SelectedItem, w_Item).Value
        End Get
        Set(ByVal value As String)
            SetCBBSelected(Cbb_pPrintPort, value)
        End Set
    End Property

    ''' <summary>
    ''' Selects the first item whose w_Item.Value equals val. With no match the current selection is
    ''' kept. Example: for a USB printer shown as "USB001", passing its device id selects "USB001".
    ''' Every item in Cbb must be a w_Item.
    ''' </summary>
    Public Sub SetCBBSelected(ByVal Cbb As ComboBox, ByVal val As String)
        For i As Integer = 0 To Cbb.Items.Count - 1
            Dim item As w_Item
            item = Cbb.Items(i)
            If item.Value = val Then
                Cbb.SelectedIndex = i
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads and writes the combo text as for the screen port rate above.
    ''' </summary>
    Public Property P_pPrintPortRate() As Integer
        Get
            Return Cbb_pPrintPortRate.Text
        End Get
        Set(ByVal value As Integer)
            Cbb_pPrintPortRate.Text = value
        End Set
    End Property
    Public Property P_pUseCashbox() As Boolean
        Get
            Return Chk_useCasbox.Checked
        End Get
        Set(ByVal value As Boolean)
            Chk_useCasbox.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Reused for several queries in New; the last one set there, the Sys_con select, is the one
    ''' BindData runs each time.
    ''' </summary>
    Private cmdsql As String
    ''' <summary>
    ''' Adapter whose insert, update and delete commands come from the command builder created in
    ''' New; T_Save uses it to write the Sys_con row.
    ''' </summary>
    Private ada As SQLiteDataAdapter
    ''' <summary>
    ''' Rates offered in both the screen and the printer rate lists.
    ''' </summary>
    Dim portrate() As String = {"50", "75", "100", "150", "300", "600", "1200", "2400", "4800", "9600", "19200"}

    ''' <summary>
    ''' Fills every list before any data is bound, so the values set by BindData can find matching
    ''' items.
    ''' </summary>
    Sub New()
        InitializeComponent()

        ' Store list: shows d_name and stores d_id.
        cmdsql = "select d_id,d_name from V_Main_Store order by d_sort"
        Cbb_salestore.DisplayMember = "d_name"
        Cbb_salestore.ValueMember = "d_id"
        Cbb_salestore.DataSource = MyDB.GetDataset(cmdsql).Tables(0).DefaultView

        cmdsql = "select d_id,d_name from V_Main_Count order by d_sort"
        Cbb_account.DisplayMember = "d_name"
        Cbb_account.ValueMember = "d_id"
        Cbb_account.DataSource = MyDB.GetDataset(cmdsql).Tables(0).DefaultView

        ' Each port name is added to the screen port list as plain text, and to the printer list
        ' as a w_Item whose name and value are the same.
        Dim temp() As String = P_funMain.GetComputerPort()
        Dim item As w_Item
        For Each s As String In temp
            Cbb_pScreenPort.Items.Add(s)
            item = New w_Item(s, s)
            Cbb_pPrintPort.Items.Add(item)
        Next

        ' Adds LPT1 to LPT3 to the printer list after the ports found above.
        For i As Integer = 1 To 3
            item = New w_Item("LPT" & i.ToString, "LPT" & i.ToString)
            Cbb_pPrintPort.Items.Add(item)
        Next

        ' USB devices get display names numbered in enumeration order (USB001, USB002, …), while
        ' the stored value is the device's PnPDeviceID.
        Dim devs() As USB.PnPEntityInfo = USB.AllUsbDevices
        Dim num As Integer = 0
        If Not devs Is Nothing Then
            For Each dev As USB.PnPEntityInfo In devs
                num += 1
                item = New w_Item("USB" & Format(num, "000"), dev.PnPDeviceID)
                Cbb_pPrintPort.Items.Add(item)
            Next
        Else
            ' When no device list is returned but the saved printer port is a path starting with
            ' \\.\, it is still offered as USB001 so BindData can select it.
            If P_SaleParam.P_pPrintPort.StartsWith("\\.\", StringComparison.Ordinal) Then
                item = New w_Item("USB001", P_SaleParam.P_pPrintPort)
                Cbb_pPrintPort.Items.Add(item)
            End If
        End If
        ' The same rate strings go into both rate combos.
        For Each s As String In portrate
            Cbb_pScreenPortRate.Items.Add(s)
            Cbb_pPrintPortRate.Items.Add(s)
        Next

        cmdsql = "select d_no,d_name from V_Main_VipPrice"
        ' A local view, not the form's dv field.
        Dim dv As DataView = MyDB.GetDataset(cmdsql).Tables(0).DefaultView
        Cbb_buyprice.DisplayMember = "d_name"
        Cbb_buyprice.ValueMember = "d_no"
        Cbb_buyprice.DataSource = dv

        Cbb_saleprice.DisplayMember = "d_name"
        Cbb_saleprice.ValueMember = "d_no"
        ' The sale price list is bound to a copy of the table so the two combos get separate
        ' binding positions; with one shared source, choosing in one would also move the other.
        Cbb_saleprice.DataSource = dv.Table.Copy.DefaultView


        ' Must stay the last cmdsql set in New, because BindData reloads Sys_con with it.
        cmdsql = "select d_id,d_no,d_name,d_tel,d_fax,d_email,d_address," & _
                "d_jxclength,d_dateformat,d_timeformat,d_memautoup,d_memautodown," & _
                "d_inputdepart,d_inputjbr,d_zd1,d_buyprice,d_saleprice,d_numformat,d_xjaccount from Sys_con"
        ' The command builder generates the adapter's change commands from this select, which
        ' includes d_id; the variable is not used again.
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand(cmdsql, MyDB.P_conn)
        Dim scb As New SQLiteCommandBuilder(ada)
    End Sub

    ''' <summary>
    ''' Shows the edit, save, cancel and exit buttons on top of the base toolbar.
    ''' </summary>
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()

        W_ToolStrip1.Visible = True
        Tedit.Visible = True
        Tsave.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

    ''' <summary>
    ''' 0 until the form is first shown, so the first set to 2 is never skipped and binds data.
    ''' </summary>
    Private _action As Integer

    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' Setting the current mode again does nothing and, in particular, does not reload
            ' data.
            If value = _action Then Exit Property
            ' 1 is edit mode, with the panels enabled; 2 is view mode, with the panels locked.
            ' Other values change no controls but still rebind.
            Select Case value
                Case 1 '修改
                    Tedit.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    W_Panel1.Enabled = True
                    W_Panel2.Enabled = True
                    w_panel3.Enabled = True
                Case 2 '查看
                    Tedit.Enabled = True
                    Tsave.Enabled = False
                    Tcancel.Enabled = False
                    W_Panel1.Enabled = False
                    W_Panel2.Enabled = False
                    w_panel3.Enabled = False
            End Select
            _action = value
            ' Each mode change reloads from the database, so cancelling throws away unsaved edits
            ' and a save is followed by a fresh read.
            BindData()
        End Set
    End Property


    ''' <summary>
    ''' Refreshes P_syscon from the database so the rest of the program sees any saved changes.
    ''' </summary>
    Private Sub sys_config_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strsql As String = "select * from Sys_con"
        P_syscon = MyDB.GetDataset(strsql).Tables(0).DefaultView
        ' If no Sys_con row was ever saved, for example because the form was closed before the
        ' first save, the thread's message loop is ended.
        If P_syscon.Count = 0 Then Application.ExitThread()
    End Sub

    ''' <summary>
    ''' Switches to view mode, which triggers the first BindData.
    ''' </summary>
    Private Sub sys_config_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Action = 2
    End Sub

    ''' <summary>
    ''' Copies the Sys_con row into the fields, then copies the sale and device settings from
    ''' P_SaleParam.
    ''' </summary>
    Private Sub BindData()
        Try
            dv = MyDB.GetDataset(cmdsql).Tables(0).DefaultView
            ' Sys_con is kept to one row. When more than one row is found, every row but the first,
            ' which is shown and saved, is deleted from the database.
            If dv.Count > 1 Then
                Dim strsql As String = "delete from Sys_con where d_id<>@id"
                MyDB.ExecData(strsql, New SQLiteParameter() {New SQLiteParameter("@id", dv(0)("d_id"))})
            End If
            ' A new row exists only in memory, as an added row in dv's table, until T_Save sends
            ' it through the adapter.
            If dv.Count = 0 Then
                drv = dv.AddNew()
                drv("d_id") = System.Guid.NewGuid
                ' d_zd1 is set only when the row is created, and T_Save never changes it.
                drv("d_zd1") = P_funMain.Encrypt(P_nowtime, P_spsw)
                drv.EndEdit()
            Else
                drv = dv(0)
            End If

            ' Columns holding DBNull leave their control unchanged, so it keeps whatever it showed
            ' before.
            With drv
                If Not IsDBNull(.Item("d_no")) Then P_no = .Item("d_no")
                If Not IsDBNull(.Item("d_name")) Then P_name = .Item("d_name")
                If Not IsDBNull(.Item("d_tel")) Then P_tel = .Item("d_tel")
                If Not IsDBNull(.Item("d_fax")) Then P_fax = .Item("d_fax")
                If Not IsDBNull(.Item("d_email")) Then P_email = .Item("d_email")
                If Not IsDBNull(.Item("d_address")) Then P_address = .Item("d_address")
                If Not IsDBNull(.Item("d_jxclength")) Then P_jxclength = .Item("d_jxclength")
                If Not IsDBNull(.Item("d_dateformat")) Then P_DateFormat = .Item("d_dateformat")
                If Not IsDBNull(.Item("d_timeformat")) Then P_TimeFormat = .Item("d_timeformat")
                ' The stored value is used as a Boolean, so any nonzero value checks the box; the
                ' three flags below work the same.
                If Not IsDBNull(.Item("d_memautoup")) Then
                    If .Item("d_memautoup") Then
                        P_memautoup = 1
                    Else
                        P_memautoup = 0
                    End If

                End If
                If Not IsDBNull(.Item("d_memautodown")) Then
                    If .Item("d_memautodown") Then
                        P_memautodown = 1
                    Else
                        P_memautodown = 0
                    End If
                End If
                If Not IsDBNull(.Item("d_inputdepart")) Then
                    If .Item("d_inputdepart") Then
                        P_inputdepart = 1
                    Else
                        P_inputdepart = 0
                    End If
                End If
                If Not IsDBNull(.Item("d_inputjbr")) Then
                    If .Item("d_inputjbr") Then
                        P_inputjbr = 1
                    Else
                        P_inputjbr = 0
                    End If
                End If
                If Not IsDBNull(.Item("d_buyprice")) Then P_buyprice = .Item("d_buyprice")
                If Not IsDBNull(.Item("d_saleprice")) Then P_saleprice = .Item("d_saleprice")
                If Not IsDBNull(.Item("d_numformat")) Then P_numformat = .Item("d_numformat")

                If Not IsDBNull(.Item("d_xjaccount")) Then P_xjaccount = .Item("d_xjaccount")

            End With
            ' These settings come from P_SaleParam, not the database row, and T_Save writes them
            ' back there.
            P_storeid = P_SaleParam.P_storeid
            P_inputcx = P_SaleParam.P_isinputcx
            P_salexs = P_SaleParam.P_xs
            P_pScreen = P_SaleParam.P_pScreen
            P_pScreenPort = P_SaleParam.P_pScreenPort
            P_pScreenPortRate = P_SaleParam.P_pScreenPortRate
            P_pPrint = P_SaleParam.P_pPrint
            P_pPrintPort = P_SaleParam.P_pPrintPort
            P_pPrintPortRate = P_SaleParam.P_pPrintPortRate
            P_pUseCashbox = P_SaleParam.P_pUseCashBox

        Catch ex As Exception
            ' Any failure while loading or copying into the fields is only shown, so the fields
            ' may end up partly filled.
            MessageBox.Show("加载数据失败：" & ex.Message, "提示", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Entering edit mode also reloads the row, so editing starts from the stored values.
    ''' </summary>
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Action = 1
    End Sub

    ''' <summary>
    ''' Returning to view mode reloads and discards edits made on the form.
    ''' </summary>
    Protected Overrides Sub T_Cancel()
        MyBase.T_Cancel()
        Action = 2
    End Sub

    ''' <summary>
    ''' Checks the number, name, date format and time format in that order; the first empty one gets
    ''' focus and the save stops while the form stays in edit mode.
    ''' </summary>
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Try
            If P_no = "" Then
                MessageBox.Show("请输入机构编号！", "提示", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Txt_no.Focus()
                Exit Sub
            End If
            If P_name = "" Then
                MessageBox.Show("请输入公司名称！", "提示", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Txt_name.Focus()
                Exit Sub
            End If
            If P_DateFormat = "" Then
                MessageBox.Show("请输入日期格式！", "提示", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Txt_dateformat.Focus()
                Exit Sub
            End If
            If P_TimeFormat = "" Then
                MessageBox.Show("请输入时间格式！", "提示", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                Txt_timeformat.Focus()
                Exit Sub
            End If

            ' Writes every field back into drv; EndEdit commits the edit so the row shows as added
            ' or modified in the table.
            With drv
                .Item("d_no") = P_no
                .Item("d_name") = P_name
                .Item("d_tel") = P_tel
                .Item("d_fax") = P_fax
                .Item("d_email") = P_email
                .Item("d_address") = P_address
                .Item("d_jxclength") = P_jxclength
                .Item("d_dateformat") = P_DateFormat
                .Item("d_timeformat") = P_TimeFormat
                .Item("d_memautoup") = P_memautoup
                .Item("d_memautodown") = P_memautodown
                .Item("d_inputdepart") = P_inputdepart
                .Item("d_inputjbr") = P_inputjbr
                .Item("d_buyprice") = P_buyprice
                .Item("d_saleprice") = P_saleprice
                .Item("d_numformat") = P_numformat
                .Item("d_xjaccount") = P_xjaccount

                .EndEdit()
            End With

            ' GetChanges returns Nothing when nothing changed, which skips the database write.
            Dim table As DataTable = dv.Table.GetChanges
            If Not table Is Nothing Then
                ' Update runs on the copy returned by GetChanges, so its accepted state does not
                ' reach dv.Table.
                ada.Update(table)
                ' Marks dv.Table's rows as unchanged so a later save does not send the same insert
                ' or update again.
                dv.Table.AcceptChanges()

            End If

            ' These values are stored only after the database write succeeds; if that write
            ' throws, neither is saved and the form stays in edit mode.
            P_SaleParam.P_storeid = P_storeid
            P_SaleParam.P_isinputcx = P_inputcx
            P_SaleParam.P_xs = P_salexs
            P_SaleParam.P_pScreen = P_pScreen
            P_SaleParam.P_pScreenPort = P_pScreenPort
            P_SaleParam.P_pScreenPortRate = P_pScreenPortRate
            P_SaleParam.P_pPrint = P_pPrint
            P_SaleParam.P_pPrintPort = P_pPrintPort
            P_SaleParam.P_pPrintPortRate = P_pPrintPortRate
            P_SaleParam.P_pUseCashBox = P_pUseCashbox
            ' Stores the sale and device settings through P_SaleParam, a separate store from
            ' Sys_con.
            P_SaleParam.SaveSetup()
            ' Back to view mode, which rebinds from what was just saved.
            Action = 2

        Catch ex As Exception
            MessageBox.Show("保存配置出错：" & ex.Message, "提示", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens sys_config_printstr as a modal dialog.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim frm As New sys_config_printstr()
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The screen port panel is shown only while its box is checked; this also runs when BindData
    ''' changes the box.
    ''' </summary>
    Private Sub Chk_pScreen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_pScreen.CheckedChanged
        Pnl_pScreen.Visible = Chk_pScreen.Checked
    End Sub

    ''' <summary>
    ''' Same for the printer panel.
    ''' </summary>
    Private Sub Chk_pPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_pPrint.CheckedChanged
        Pnl_pPrint.Visible = Chk_pPrint.Checked
    End Sub


    ''' <summary>
    ''' Empties the sale, stock and finance tables listed below in one transaction, so either all
    ''' are cleared or, after a rollback, none are.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim rs As Integer = MessageBox.Show("确定要清除采购、销售、账款等数据？", "提示", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' The confirmation defaults to No, and only Yes continues.
        If rs = DialogResult.No Then
            Exit Sub
        End If

        ' Stays Nothing if opening the connection or starting the transaction fails; the rollback
        ' below is wrapped so that case can't throw from the handler.
        Dim Trans As SQLiteTransaction = Nothing
        Try
            ' The command must use the same connection the transaction was started on.
            If MyDB.P_conn.State <> ConnectionState.Open Then MyDB.P_conn.Open()
            Trans = MyDB.P_conn.BeginTransaction()

            ' One command object is reused, with its text changed for each delete, and every
            ' delete runs inside Trans.
            Dim src As New SQLiteCommand
            src.Connection = MyDB.P_conn
            src.Transaction = Trans

            Dim sql As String

            sql = "delete from Sale_ban"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from sale_ban_history"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Rep_in_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()


            sql = "delete from Rep_sale_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_docu_temp"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_main_post"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_main_temp"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_pay"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Sale_pay_temp"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_in_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_in_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fina_fk_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_in_main_post"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_lock_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_lock_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_main_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Store_main_history"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from store_pandian"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from store_pandian_history"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Fina_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Fina_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fin_main_history"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fina_fk_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fina_yf_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fina_yf_main_docu"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from fina_yf_main_history"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from sale_cx_price"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from sale_cx_zs"
            src.CommandText = sql
            src.ExecuteNonQuery()

            sql = "delete from Fina_order_main"
            src.CommandText = sql
            src.ExecuteNonQuery()

            ' Nothing is kept until this commit, and any failure before it rolls back every
            ' delete.
            Trans.Commit()

            MessageBox.Show("数据已被清除！", "提示", _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Errors from the rollback itself are ignored so the original error is the one
            ' reported.
            Try
                Trans.Rollback()
            Catch ex2 As Exception
            End Try
            MessageBox.Show("清除数据失败：" & ex.Message, "提示", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a test page to the port chosen on the form, which may not be saved yet.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' Creates the shared printer object on first use; its port is replaced right after.
            If P_PortPrint Is Nothing Then
                P_PortPrint = New PortWork("LPT1", 9600)
            End If

            ' The print rate chosen on the form is not passed here.
            P_PortPrint.P_port = P_pPrintPort
            ' Four test lines followed by blank lines to feed the paper past the print head.
            P_PortPrint.Write("打印测试" & vbCrLf & "打印测试" & vbCrLf & "打印测试" & vbCrLf & "打印测试" & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf)
        Catch ex As Exception
            MessageBox.Show("打印失败！", "提示", _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
