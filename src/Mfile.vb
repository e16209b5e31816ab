' Attachment editor for one order: it lists files stored under an order number and order type,
' lets the user add, delete, upload and download them, and hands the edited view back to the
' owning form. On load, BindData either queries order_file or copies the table the owner already
' holds, and every edit stays in that in-memory DataView. T_Add and T_Del briefly lift the view's
' add and delete locks, grid cell clicks do the compressed file I/O, and T_Ok passes the view to
' the Fmain owner. P_maxfile starts at zero, so it must be set before the user can add any row.
Imports FuncEx.Main
Imports System.Data.SQLite
Public Class Mfile
    Inherits Main_main
    Private ada As SQLiteDataAdapter
    Private _action As Integer = 2
    Private ds As DataSet
    Private tname As String
    Private _dv As DataView
    Private _maxfile As Int16
    Sub New()
        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        tname = "order_file"
        Dim strhead As String = "d_name*附件名称*0*100*1*0*0#d_rem*备注*0*150*1*1*0#d_date*添加日期*0*100*1*0*0#d_upload*文件上传*3*60*1*1*0#d_download*文件下载*3*60*1*1*0"
        Me.DgvHeader(strhead, Dgv_main)
        ada = New SQLiteDataAdapter
        ada.SelectCommand = New SQLiteCommand("select * from Order_file", Db.Sqlite3.CPubSys.MyDB.P_conn)
        ' The builder derives insert, update and delete commands for ada from its select
        ' statement.
        Dim dbb As SQLiteCommandBuilder = New SQLiteCommandBuilder(ada)
    End Sub
    Public WriteOnly Property P_maxfile() As Int16
        Set(ByVal value As Int16)
            _maxfile = value
        End Set
    End Property

    Protected Overrides Sub DgvHeader(ByVal headstr As String, ByVal DGV As System.Windows.Forms.DataGridView)
        MyBase.DgvHeader(headstr, DGV)
    End Sub
    ''' <summary>
    ''' Values 0 and 1 enable editing and 2 locks it; any other value leaves the controls as they
    ''' are. This must be set after construction, because it touches the d_upload column that the
    ''' constructor creates.
    ''' </summary>
    Public WriteOnly Property Action() As Integer
        Set(ByVal value As Integer)
            Select Case value
                Case 0 '新增
                    SetEnable(True)
                Case 1 '删除
                    SetEnable(True)
                Case 2 '打印
                    SetEnable(False)
            End Select
        End Set
    End Property
    Private Sub SetEnable(ByVal istrue As Boolean)
        Tok.Enabled = istrue
        Tadd.Enabled = istrue
        Tdel.Enabled = istrue
        ' Hiding the upload column in read-only mode leaves only downloads clickable.
        Dgv_main.Columns("d_upload").Visible = istrue
    End Sub
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        Tok.Visible = True
        Tadd.Visible = True
        W_ToolStrip1.Visible = True
        Tdel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub

    Private Sub BindData()
        If P_dvFile Is Nothing Then
            ' The constant '……' columns give the grid upload and download cells to click, with no
            ' data behind them.
            Dim cmd As SQLiteCommand = New SQLiteCommand("select d_id,d_orderno,d_ordertype,d_name,d_extend,d_file," & vbCrLf + _
                        "d_md5,d_rem,d_date,'……' as d_upload,'……' as d_download from Order_file where d_ordertype=@wname and d_orderno=@orderno", Db.Sqlite3.CPubSys.MyDB.P_conn)
            cmd.Parameters.AddWithValue("@wname", P_wname)
            cmd.Parameters.AddWithValue("@orderno", P_orderno)
            Dim ad As SQLiteDataAdapter = New SQLiteDataAdapter(cmd)
            ds = New DataSet
            ad.Fill(ds, tname)
            _dv = ds.Tables(tname).DefaultView
            ' Adds and deletes are locked so that the grid cannot create or remove rows itself;
            ' only T_Add and T_Del unlock them, and only briefly.
            _dv.AllowDelete = False
            _dv.AllowNew = False
        Else
            _dv = New DataView
            ' The owner's table is copied, so edits here leave the owner's data unchanged until
            ' T_Ok hands this view back; the copy is unfiltered and unsorted.
            _dv.Table = P_dvFile.Table.Copy
            _dv.AllowDelete = False
            _dv.AllowNew = False
        End If
        BindingSource1.DataSource = _dv
        Me.Dgv_main.DataSource = BindingSource1
    End Sub

    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' Count includes only rows the view currently shows, so deleting a row frees a slot. With
        ' P_maxfile 3, rows are added until the count reaches 3, and the next add is refused.
        If _dv.Count >= _maxfile Then
            MessageBox.Show("对不起，只允许上传【" & _maxfile & "】个文件！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Else
            _dv.AllowNew = True
            With _dv.AddNew()
                .Item("d_orderno") = P_orderno
                .Item("d_ordertype") = P_wname
                ' d_file is left as DBNull, so the download cell does nothing until a file is
                ' uploaded into the row.
                .Item("d_date") = P_nowtime
                .Item("d_upload") = "……"
                .EndEdit()
            End With
            _dv.AllowNew = False
        End If
    End Sub
    Protected Overrides Sub T_Ok()
        MyBase.T_Ok()
        '将本窗体的值传到上层窗体
        Dim form As Fmain = Owner
        form.P_dvFile = _dv
        Me.Close()
    End Sub

    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        If Dgv_main.CurrentRow IsNot Nothing Then
            _dv.AllowDelete = True
            ' The grid row index is used as the view index, which holds because the grid is bound
            ' to this view through BindingSource1. Deleting a newly added row removes it; deleting
            ' a loaded row marks it deleted and hides it.
            _dv.Delete(Dgv_main.CurrentRow.Index)
            _dv.AllowDelete = False
        End If
    End Sub
    Private Sub Mfile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        BindData()
    End Sub
    Private Sub Dgv_main_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellClick
        ' A row index of -1 is a header click and is ignored.
        If e.RowIndex >= 0 Then
            Dim file() As Byte = Nothing
            Dim drv As System.Data.DataRowView = _dv.Item(e.RowIndex)
            Select Case Dgv_main.Columns(e.ColumnIndex).DataPropertyName
                Case "d_upload"
                    If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                        Try
                            Dim FilePath As String = OpenFileDialog1.FileName
                            Dim fs As System.IO.FileStream = New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
                            ' The limit is 1,024,000 bytes, so a file of 1,024,001 bytes is
                            ' rejected before it is read.
                            If fs.Length > 1024000 Then
                                fs.Close()
                                fs = Nothing
                                MessageBox.Show("对不起，文件大小不能超过【1M】！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            End If
                            Dim r As New System.IO.BinaryReader(fs)
                            file = New [Byte](fs.Length - 1) {}
                            r.Read(file, 0, fs.Length)
                            r.Close()
                            r = Nothing
                            fs.Close()
                            fs = Nothing
                            file = P_funDb.ZipData(file)
                            drv.Item("d_file") = file
                            ' The hash is computed over the compressed bytes that are stored, not
                            ' over the original file.
                            drv.Item("d_md5") = P_funMain.md5(file)
                            drv.Item("d_name") = FilePath.Substring(FilePath.LastIndexOf("\") + 1)
                            ' Only a dot after the last backslash counts as an extension. For
                            ' C:\a.b\report the extension is empty; for C:\docs\report.pdf it is
                            ' ".pdf", including the dot.
                            If FilePath.LastIndexOf(".") <= FilePath.LastIndexOf("\") Then
                                drv.Item("d_extend") = ""
                            Else
                                drv.Item("d_extend") = FilePath.Substring(FilePath.LastIndexOf("."))
                            End If
                            drv.Item("d_date") = P_nowtime
                            drv.EndEdit()
                        Catch ex As Exception
                            MessageBox.Show("文件上传失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    End If

                Case "d_download"
                    If Not IsDBNull(drv.Item("d_file")) Then
                        Me.SaveFileDialog1.FileName = drv.Item("d_name")
                        If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                            Try
                                Dim saveFile As String = SaveFileDialog1.FileName
                                file = CType(drv.Item("d_file"), Byte())
                                ' The stored bytes are compressed, so they are decompressed before
                                ' writing; FileMode.Create overwrites any existing file at the
                                ' chosen path.
                                file = P_funDb.UnZipFile(file)
                                Dim fs As System.IO.FileStream = New System.IO.FileStream(saveFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Write)
                                Dim r As New System.IO.BinaryWriter(fs)
                                r.Write(file, 0, file.Length)
                                r.Close()
                                r = Nothing
                                fs.Close()
                                fs = Nothing

                                MessageBox.Show("文件下载成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Catch ex As Exception
                                MessageBox.Show("文件下载失败：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Try
                        End If
                    End If
                Case Else
                    Exit Sub
            End Select
        End If
    End Sub
End Class
