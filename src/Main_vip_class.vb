' Edits the rows of table main_vip_class in a form derived from Main_main, where a grid and a set
' of detail controls share one BindingSource over a DataView of that table joined to
' V_Main_VipPrice for the price name. The Action property holds the mode (add, edit or browse) and
' switches the toolbar buttons and the detail group box to match. T_Add and T_Del briefly unlock
' the otherwise read-only view to change rows. T_Save pushes pending changes through a
' SQLiteDataAdapter and then reloads everything through BindData, while T_Cancel discards work by
' reloading.
Imports WRight.PubTrans
Imports Db.Sqlite3
Imports System.Data.SQLite
Imports W.Print.PrintHelper

Public Class Main_vip_class
    Inherits welrono.Main_main
    ''' <summary>
    ''' Reads with "select * from main_vip_class"; the command builder made in the constructor gives
    ''' it the insert, update and delete commands that T_Save's Update runs.
    ''' </summary>
    Private ada As SQLiteDataAdapter

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Me.P_wname = Me.Name
        Me.tname = "main_vip_class"
        Me.Cbb_price.DisplayMember = "d_name"
        Me.Cbb_price.ValueMember = "d_no"
        ' The combo needs its display and value members set before the price list is loaded,
        ' because BindData later binds its SelectedValue to d_price.
        GetCbbData()
        ' Six columns, one per '#'-separated entry, each starting with the field name and its
        ' caption.
        Dim strheader As String = "d_name*名称*0*100*1*0*0#d_score*升级分数*0*100*1*0*0#d_pricename*会员价*0*100*1*0*0#d_discount*折扣*0*100*1*0*0#d_isjf*是否积分*1*100*1*0*0#d_enable*有效*1*40*1*0*0"
        Me.DgvHeader(strheader, Me.Dgv_main)
        ' Mono's grid adds its own new row to the view while T_Add allows new rows; rows are added by T_Add only.
        Me.Dgv_main.AllowUserToAddRows = False
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from " & tname, MyDB.P_conn)
        ' Creating the builder on the adapter is enough; it supplies the adapter's write commands
        ' when Update runs, so the variable itself is not used again.
        Dim cmdbd = New SQLiteCommandBuilder(ada)

        BindData()
        ' The starting mode is set last, after the data is bound, because the setter enables the
        ' toolbar buttons and the detail group box.
        Action = 2
    End Sub


    ''' <summary>
    ''' On any failure it returns Nothing, and the combo is left without a data source.
    ''' </summary>
    Private Function GetCbbData() As DataSet
        Try
            Dim dsprice As DataSet = MyDB.GetDataset("select d_no,d_name from V_Main_VipPrice", "", Nothing, Nothing)
            dsprice.Tables(0).TableName = "price"
            Me.Cbb_price.DataSource = dsprice.Tables(0).DefaultView

            Return dsprice
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
        For Each cic As DataGridViewColumn In Me.Dgv_main.Columns
            cic.AutoSizeMode = DataGridViewAutoSizeColumnMode.DisplayedCells
        Next
    End Sub

    Dim _action As Integer

    Property Action() As Integer
        Set(ByVal value As Integer)
            ' Setting the current mode again does nothing, so SetQx does not rerun either.
            If value = _action Then Exit Property
            Select Case value
                Case dp.add
                    Tadd.Enabled = True
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    ' The detail group box is enabled only in add and edit mode, so the bound
                    ' controls can change a row only then.
                    W_GroupBox2.Enabled = True
                Case dp.edit
                    Tadd.Enabled = False
                    Tedit.Enabled = False
                    Tdel.Enabled = False
                    Tsave.Enabled = True
                    Tcancel.Enabled = True
                    W_GroupBox2.Enabled = True
                Case dp.browse
                    Tadd.Enabled = True
                    Tedit.Enabled = True
                    Tdel.Enabled = True
                    Tsave.Enabled = False
                    Tcancel.Enabled = False
                    W_GroupBox2.Enabled = False
            End Select
            _action = value
            Me.SetQx()
        End Set
        Get
            Return Me._action
        End Get
    End Property

    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Me.W_ToolStrip1.Visible = True
        Me.Tadd.Visible = True
        Me.Tedit.Visible = True
        Me.Tdel.Visible = True
        Me.Tsave.Visible = True
        Me.Tcancel.Visible = True
        Me.W_ToolStripSeparator1.Visible = True
        Me.Texit.Visible = True

    End Sub

    Dim _dv As DataView
    Dim tname As String
    ''' <summary>
    ''' Runs again after each save and cancel, so every binding is cleared before it is re-added;
    ''' adding a second binding to the same control property would throw.
    ''' </summary>
    Private Sub BindData()
        Dim strsql As String = "select d_id,a.d_no,a.d_name,d_score,d_price,b.d_name as d_pricename,d_discount,d_isjf,d_sort,d_enable from Main_vip_class a" & vbCrLf & "left join V_Main_VipPrice b on(b.d_no=a.d_price)"
        Me._dv = MyDB.GetDataset(strsql, "", Nothing, Nothing).Tables(0).DefaultView
        ' The view is locked against deletes, edits and new rows so the grid cannot change data;
        ' T_Add and T_Del lift these locks only for their own change.
        Me._dv.AllowDelete = False
        Me._dv.AllowEdit = False
        Me._dv.AllowNew = False
        Me.BindingSource1.DataSource = Me._dv
        Me.Dgv_main.DataSource = Me.BindingSource1


        Me.Txt_name.DataBindings.Clear()
        ' With OnValidation the value reaches the row when the control validates; T_Save also
        ' writes every binding back itself.
        Me.Txt_name.DataBindings.Add("Text", Me.BindingSource1, "d_name", False, DataSourceUpdateMode.OnValidation, "")
        Me.Txt_score.DataBindings.Clear()
        Me.Txt_score.DataBindings.Add("Text", Me.BindingSource1, "d_score", False, DataSourceUpdateMode.OnValidation, "")
        Me.Cbb_price.DataBindings.Clear()
        Me.Cbb_price.DataBindings.Add("SelectedValue", Me.BindingSource1, "d_price", False, DataSourceUpdateMode.OnValidation, "")

        Me.Txt_discount.DataBindings.Clear()
        Me.Txt_discount.DataBindings.Add("Text", Me.BindingSource1, "d_discount", False, DataSourceUpdateMode.OnValidation, "")

        Me.Txt_sort.DataBindings.Clear()
        Me.Txt_sort.DataBindings.Add("Text", Me.BindingSource1, "d_sort", False, DataSourceUpdateMode.OnValidation, "")
        Me.Chk_isjf.DataBindings.Clear()
        ' A null d_isjf shows as unchecked.
        Me.Chk_isjf.DataBindings.Add("Checked", Me.BindingSource1, "d_isjf", False, DataSourceUpdateMode.OnValidation, 0)
        Me.Chk_enable.DataBindings.Clear()
        Me.Chk_enable.DataBindings.Add("Checked", Me.BindingSource1, "d_enable", False, DataSourceUpdateMode.OnValidation, 0)
    End Sub

    Protected Overrides Sub T_Cancel()
        ' Mono's grid reloads at the old position, which is past the end once the added row is gone.
        Me.BindingSource1.Position = 0
        Me.BindData()
        Action = dp.browse
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        Action = dp.add
        Dim dv As DataView = CType(Me.Dgv_main.DataSource, BindingSource).DataSource
        Dim dt As DataTable = dv.Table

        dv.AllowNew = True
        dv.AllowEdit = True

        ' When the view is empty, the row is added straight to the table; otherwise AddNew adds it
        ' through the view. In both cases the checkbox defaults are copied from the current
        ' checkbox states.
        If dv.Count <= 0 Then
            Dim dr As DataRow = dv.Table.NewRow
            dr("d_isjf") = Me.Chk_isjf.Checked
            dr("d_enable") = Me.Chk_enable.Checked
            dv.Table.Rows.Add(dr)

        Else
            Dim drv As DataRowView = dv.AddNew
            drv("d_isjf") = Me.Chk_isjf.Checked
            drv("d_enable") = Me.Chk_enable.Checked

        End If

        dv.AllowEdit = False
        dv.AllowNew = False

        ' The new row is last in the grid, so moving the current cell there makes the detail
        ' controls show it before the name gets focus.
        Me.Dgv_main.CurrentCell = Me.Dgv_main.Rows(Me.Dgv_main.Rows.Count - 1).Cells(0)
        Me.Txt_name.Focus()
    End Sub

    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' Nothing is done without a selected row, and the mode stays unchanged.
        If Me.Dgv_main.CurrentRow Is Nothing Then Exit Sub
        Action = dp.edit

    End Sub


    Protected Overrides Sub T_Del()
        If Me.Dgv_main.CurrentRow Is Nothing Then Exit Sub
        If MessageBox.Show("确定要删除该行数据吗？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            MyBase.T_Del()

            Dim dv As DataView = CType(Me.Dgv_main.DataSource, BindingSource).DataSource
            dv.AllowDelete = True
            ' Deletes by grid row index, then saves at once while still in browse mode, so the
            ' name check is skipped.
            dv.Delete(Me.Dgv_main.CurrentRow.Index)
            dv.AllowDelete = False
            Me.T_Save()
        End If

    End Sub

    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim mess As String = ""
        Me.ErrPro.Clear()
        If _action = dp.add Or _action = dp.edit Then
            ' Mono's EndEdit does not write the bound controls back, so they are written here; as
            ' with .NET's EndEdit, a value that does not parse leaves the field as it was.
            For Each b As Binding In Me.BindingSource1.CurrencyManager.Bindings : Try : b.WriteValue() : Catch : End Try : Next
            ' A blank name stops the save and keeps the mode, so the user can correct the row.
            If Me.Txt_name.Text.Trim = "" Then
                Me.ErrPro.SetError(Me.Txt_name, "请输入姓名！")
                Me.Txt_name.Focus()
                Exit Sub
            End If
        End If
        Me.BindingSource1.EndEdit()
        Me.BindingContext(Me._dv).EndCurrentEdit()
        Try
            ' GetChanges returns Nothing when nothing changed; the save then does nothing, and an
            ' add or edit stays in its mode.
            Dim dt As DataTable = Me._dv.Table.GetChanges
            If Not dt Is Nothing Then
                ada.Update(dt)
                ' The rows are accepted only after Update succeeds, and BindData then reloads the
                ' view so the joined price name and the stored values come fresh from the
                ' database.
                Me._dv.Table.AcceptChanges()
                Me.BindData()
                Action = dp.browse
            End If


        Catch ex As Exception
            ' In browse mode (a delete) this discards every pending change; in add or edit mode the
            ' rows are kept so the user can correct them or cancel.
            If _action = dp.browse Then Me._dv.Table.RejectChanges()
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub

End Class
