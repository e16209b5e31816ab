' Lists inbound purchase documents from V_Buy_in_main in a grid. Toolbar overrides drive add,
' edit, copy, view, delete, check, recheck, search and Excel export. The constructor seeds the
' search criteria with a start/end date range and calls ReturnSearch, which builds an SQL fragment
' and calls BindData. BindData runs the query, appends a totals row, swaps the view in through
' BindRecordList and raises Evg_GetDv. _dv and _mybind are handed to each document form that
' OpenDocu opens, and those forms' events call back into BindData, Order_Delete and Order_Post, so
' each change ends with the list being queried again.
Imports System.Data.SQLite
Imports Db.Sqlite3
Imports NsCommBill
Imports NsComm
Public Class buy_in_main
    Inherits buy_main

    ''' <summary>
    ''' Signature of Evg_GetDv, which gives listeners the new view and its binding manager after
    ''' each reload.
    ''' </summary>
    Public Delegate Sub DeleGetDv(ByVal dv As DataView, ByVal mybind As BindingManagerBase)

    Public Event Evg_GetDv As DeleGetDv

    ''' <summary>
    ''' _dv is the view bound to Dgv_main and _mybind is its BindingContext manager. Both are
    ''' replaced on every reload.
    ''' </summary>
    Dim _dv As DataView
    Dim _searchdv As DataView
    ''' <summary>
    ''' Holds the SQL fragment built from _searchdv: either empty or starting with " and ".
    ''' </summary>
    Dim _searchStr As String
    Dim _mybind As BindingManagerBase

    Sub New()
        InitializeComponent()
        Me.P_ordertype = "3765427A-6A46-4A31-B2AE-878481937526".ToLower()
        Me.P_formattable = "v_buy_in_main"
        '初始化表头'
        Me.BindHeader()
        Me._searchdv = CPubSys.MyDB.IniSearchDv("V_Search_Buy_In")
        ' Narrows the criteria to the date row so it can be split into a lower and an upper bound.
        Me._searchdv.RowFilter = "d_no='date(p_date,''localtime'')'"
        If Me._searchdv.Count = 1 Then
            With Me._searchdv(0)
                .Item("d_operator") = ">="
                .Item("d_value") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcstart, P_DateFormat)
                ' Copying the edited row appends a second date row that matches the same filter,
                ' so it becomes _searchdv(1) below. The pair ends up as p_date >= jxcstart and
                ' p_date <= jxcend.
                Me._searchdv.Table.Rows.Add(.Row.ItemArray)
            End With
            With Me._searchdv(1)
                .Item("d_operator") = "<="
                .Item("d_value") = Format(P_sysconfig.P_jxcend, P_DateFormat)
                .Item("d_text") = Format(P_sysconfig.P_jxcend, P_DateFormat)
            End With

        End If

        ' Clears the filter so that every criterion, not just the date pair, reaches GetSearchStr.
        Me._searchdv.RowFilter = ""

        Me.ReturnSearch(Me._searchdv)
    End Sub

    Private Sub BindData()
        Dim dv As DataView
        Dim sql As String
        Dim dvr As DataRowView
        Dim err As Exception
        Try
            ' The "where 1=1" lets _searchStr, which starts with " and ", be appended directly or
            ' left empty.
            sql = "select p_no as p_noo,* from V_Buy_in_main where 1=1" & Me._searchStr & _
                  vbCrLf & "order by p_item desc"

            dv = CPubSys.MyDB.GetDataset(sql, "", Nothing, Nothing).Tables(0).DefaultView
            ' The totals row is still pending while Compute runs, so the sums cover only the
            ' queried rows. On an empty result Compute gives DBNull.
            dvr = dv.AddNew()
            dvr("p_no") = "合计："
            dvr("p_sum") = dv.Table.Compute("sum(p_sum)", "")
            dvr("p_qty") = dv.Table.Compute("sum(p_qty)", "")
            dvr.EndEdit()


            ' Locked after the totals row is committed, so the grid cannot add, edit or delete
            ' rows in place.
            dv.AllowNew = False
            dv.AllowEdit = False
            dv.AllowDelete = False


            Me.BindRecordList(dv)

            ' Binds _dv because BindRecordList has just made it this new view, with the previous
            ' sort applied.
            Me.Dgv_main.DataSource = Me._dv

            ' Puts the grid cursor on the row the binding manager kept, so a reload after an edit
            ' stays on that row.
            If Me._mybind.Position >= 0 Then
                Me.Dgv_main.CurrentCell = Dgv_main(0, Me._mybind.Position)
            End If

            RaiseEvent Evg_GetDv(Me._dv, Me._mybind)
        Catch ex As Exception
            err = ex
            MessageBox.Show("加载数据出错：" & err.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub BindRecordList(ByVal dv As DataView)
        Dim position As Integer
        Dim sort As String

        If Me._dv Is Nothing Then

            Me._dv = dv
            Me._mybind = Me.BindingContext(Me._dv)
        Else
            sort = Me._dv.Sort
            ' A larger result, as after adding a document, starts the new manager at its default
            ' position. Otherwise the old position index is carried over to the new view.
            If dv.Count > Me._dv.Count Then

                Me._dv = dv
                Me._mybind = Me.BindingContext(Me._dv)

            Else
                position = Me._mybind.Position
                Me._dv = dv
                Me._dv.Sort = sort
                Me._mybind = Me.BindingContext(Me._dv)

                Me._mybind.Position = position
            End If
            ' The earlier sort is reapplied in both branches, so the user's column ordering
            ' survives a re-query.
            Me._dv.Sort = sort


        End If
    End Sub

    Private Sub ReturnSearch(ByVal dv As DataView)

        Me._searchdv = dv

        Me._searchStr = P_funDb.GetSearchStr(dv)
        ' Prefixing " and " joins the fragment onto "where 1=1" in BindData. An empty fragment
        ' means no criteria.
        If Me._searchStr <> "" Then Me._searchStr = " and " & Me._searchStr
        Me.BindData()
    End Sub

    Private Sub Order_Delete(ByVal no As String)
        Dim sql As String
        Dim err As Exception
        Try

            ' Runs before the confirmation prompt; any exception it raises is wrapped by the Catch
            ' below.
            Me.IsCanEdit(no)

            If MessageBox.Show("确定删除单据【" & no & "】吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

            ' Both statements share @no. Detail rows in store_in_docu are removed before the
            ' header in store_in_main.
            sql = "delete from store_in_docu where d_no=@no;" & vbCrLf & _
                 "delete from store_in_main where p_no=@no"

            CPubSys.MyDB.ExecData(sql, New SQLiteParameter() {New SQLiteParameter("@no", no)})
            Me.BindData()
        Catch ex As Exception
            err = ex
            ' T_Del catches this and shows the message.
            Throw New Exception("删除单据出错：" & CPubSys.ErrClass.GetErrDescript(err.Message))
        End Try
    End Sub

    Private Sub Order_Post(ByVal no As String, ByVal _action As Integer, ByVal msg As String)
        Dim p As Boolean
        Dim errObj As Exception

        If MessageBox.Show(msg, "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        ' T_Check passes 1, which makes p True; T_ReCheck passes 0, which makes it False.
        p = (_action <> 0)

        Try
            CPubBuy.BuyIn.Post(no, P_userinfo.UsrId, p)

            Me.BindData()
        Catch ex As Exception
            errObj = ex
            ' Inside the Catch, Err.Description holds the caught exception's message, so only that
            ' message is passed on.
            Throw New Exception(Err.Description)
        Finally

        End Try

    End Sub

    Private Function OpenDocu(ByVal action As Integer) As buy_in_docu
        ' The form gets the list's binding manager and view, so it works on whichever row is
        ' current.
        Dim order As New buy_in_docu(action, Me._mybind, Me._dv)

        ' The form's save, delete and post events are routed back here, so the list reloads after
        ' each.
        AddHandler order.Evg_UpdateSuccess, AddressOf Me.BindData
        AddHandler order.Evg_RemoveOrder, AddressOf Me.Order_Delete
        AddHandler order.Evg_Post, AddressOf Me.Order_Post
        order.Owner = Me
        ' The form is shown modeless and returned so that T_Copy can keep working with it.
        order.Show()

        Return order
    End Function

    Protected Overrides Sub BindHeader()
        Me.DgvHeader(Me.GetHeaderStr(Me.P_formattable), Me.Dgv_main)
    End Sub


    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Tedit.Visible = True
        Tdel.Visible = True
        Me.Tcopy.Visible = True
        Tsearch.Visible = True
        Me.Tdataout.Visible = True
        Tother.Visible = True
        Me.Tmi_format.Visible = True
        Me.Tcheck.Visible = True
        Me.Trecheck.Visible = True
        Me.Tmi_format.Visible = True
        Texit.Visible = True
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        OpenDocu(nEdit.nAdd)
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        Dim no As String
        Dim err As Exception
        Try
            If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
            If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

            ' The grid row index maps straight into _dv because the grid is bound to that view.
            ' The totals row also has an index, and its p_no holds the total label.
            no = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no")

            Me.IsCanEdit(no)

            OpenDocu(nEdit.nEdit)

        Catch ex As Exception
            err = ex
            MessageBox.Show(err.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        Dim no As String
        Dim err As Exception
        If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        no = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no")

        Try
            Me.Order_Delete(no)
        Catch ex As Exception
            err = ex
            MessageBox.Show(err.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Protected Overrides Sub T_Copy()
        MyBase.T_Copy()

        If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        Dim order As buy_in_docu
        ' Order_Copy is called only after the form has been shown with the shared binding.
        order = Me.OpenDocu(nEdit.nCopy)
        order.Order_Copy()
    End Sub

    Protected Overrides Sub T_Search()
        MyBase.T_Search()
        ' The search form edits the current criteria. Its EvgSearch result goes to ReturnSearch,
        ' which reloads the list.
        Dim search As New Db.Sqlite3.Main_search(Me._searchdv, CPubSys.MyDB)

        AddHandler search.EvgSearch, AddressOf Me.ReturnSearch

        search.Owner = Me
        search.Show()
    End Sub

    Protected Overrides Sub T_Check()
        MyBase.T_Check()
        Dim no As String
        Dim err As Exception

        If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        no = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no")

        Try
            Me.Order_Post(no, 1, "确定要审核单据【" & no & "】吗？")
        Catch ex As Exception
            err = ex
            MessageBox.Show(err.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Protected Overrides Sub T_ReCheck()
        MyBase.T_ReCheck()
        Dim no As String
        Dim err As Exception

        If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        no = Me._dv(Me.Dgv_main.CurrentCell.RowIndex)("p_no")

        Try
            Me.Order_Post(no, 0, "确定要反审单据【" & no & "】吗？")
        Catch ex As Exception
            err = ex
            MessageBox.Show(err.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub T_Look()
        MyBase.T_Look()
        If Me.Dgv_main.CurrentCell Is Nothing Then Exit Sub
        If Me.Dgv_main.CurrentCell.RowIndex < 0 Then Exit Sub

        ' Viewing opens the document form in the copy mode. Double-clicking a grid cell also lands
        ' here.
        OpenDocu(nEdit.nCopy)
    End Sub


    Protected Overrides Sub T_DataOut()
        MyBase.T_DataOut()

        Try
            ' Export failures are shown in a message box instead of being rethrown.
            P_funDb._main.Out2Excel(Me.Dgv_main, Me, "采购入库单")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub Dgv_main_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellDoubleClick
        Me.T_Look()
    End Sub
End Class
