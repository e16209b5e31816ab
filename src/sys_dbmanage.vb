' Form that lists, creates, deletes and restores copies of the SQLite database file kept in a
' "databack" folder under the application's base directory. BindData fills the grid from that
' folder and is rerun after each backup or deletion, so the grid matches the disk. Backup closes
' the shared connection and copies the live file under a timestamped name. ComeBack copies a
' chosen backup beside the live database, writes its path to a settings file and restarts the
' application, while the click handlers ask for confirmation and show any failure.
Imports System.IO
Imports Wright
Imports Db.Sqlite3.MyDB
Imports Db.Sqlite3
Imports System.Data.SQLite

Public Class sys_dbmanage

    Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        BindData()
    End Sub

    Private Sub BindData()
        Try
            Dim DirBakup As String
            DirBakup = AppDomain.CurrentDomain.BaseDirectory
            ' A backslash is added only when missing, so a base directory with or without one
            ' yields the same "...\databack\" path.
            If DirBakup.Substring(DirBakup.Length - 1) <> "\" Then DirBakup = DirBakup + "\"
            DirBakup += "databack\"
            If Not Directory.Exists(DirBakup) Then
                Dim di As DirectoryInfo
                di = Directory.CreateDirectory(DirBakup)
            End If
            Dgv_main.Rows.Clear()
            For Each sfile As String In Directory.GetFiles(DirBakup)
                Dgv_main.Rows.Add(Path.GetFileName(sfile), "还原")
            Next
            ' Names made by Backup start with a year-first timestamp, so sorting them descending
            ' by name puts the newest backup at the top.
            Dgv_main.Sort(d_file, System.ComponentModel.ListSortDirection.Descending)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#Region "操作"
    Private Sub Backup()
        Try
            '关闭当前连接
            CPubSys.MyDB.P_conn(False).Close()
            '计算备份路径
            Dim DirBakup As String
            DirBakup = AppDomain.CurrentDomain.BaseDirectory
            If DirBakup.Substring(DirBakup.Length - 1) <> "\" Then DirBakup = DirBakup + "\"
            ' Names have one-second resolution, so two backups in the same second get the same
            ' name and File.Copy throws, because it does not overwrite.
            DirBakup = DirBakup + "databack\" + Format(Now, "yyyy-MM-dd-HHmmss") + ".db"
            File.Copy(MyDB.P_dbfilepath, DirBakup)
        Catch ex As Exception
            ' Rethrown so the button handler reports the failure and skips refreshing the grid.
            Throw ex
        End Try
    End Sub

    '还原 要关闭当前连接
    Private Sub ComeBack(ByVal backname As String)
        Dim copied As Boolean = False
        Try
            '关闭当前连接
            CPubSys.MyDB.P_conn(False).Close()
            ' Closing alone can leave pooled connections holding the database file open, so all
            ' pools are cleared before files are copied.
            SQLiteConnection.ClearAllPools()

            Dim filekey As String '还原设置文件文件
            Dim DirComeBack As String  '还原文件夹名
            Dim DirBackup As String '备份文件夹名
            '先计算保存key配置文件
            DirComeBack = AppDomain.CurrentDomain.BaseDirectory
            If DirComeBack.Substring(DirComeBack.Length - 1) <> "\" Then DirComeBack = DirComeBack + "\"
            ' ComeBack writes the restored copy's full path into this file as plain text just
            ' before restarting.
            filekey = DirComeBack + "data\back.db"
            DirBackup = AppDomain.CurrentDomain.BaseDirectory
            If DirBackup.Substring(DirBackup.Length - 1) <> "\" Then DirBackup = DirBackup + "\"
            DirBackup = DirBackup + "databack\" + backname
            '计算还原文件夹
            backname = MyDB.P_dbfilepath.Substring(0, MyDB.P_dbfilepath.LastIndexOf("\") + 1) + backname
            ' The target is the live database's folder plus the backup's own file name; if that
            ' file already exists, File.Copy throws while copied is still False, so nothing is
            ' deleted.
            File.Copy(DirBackup, backname)
            ' Set only after the copy succeeds, so the catch deletes a file only when this call
            ' created it.
            copied = True
            '写设置文件
            File.WriteAllText(filekey, backname)
            '重启程序
            Application.Restart()
        Catch ex As Exception
            Try
                If copied Then File.Delete(backname)
            Catch ex2 As Exception
            End Try
            Throw ex
        End Try
    End Sub
#End Region

#Region "事件"
    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        Try
            If MessageBox.Show("确定要备份数据？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Backup()
            BindData()
        Catch ex As Exception
            MessageBox.Show("数据备份失败：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub SimpleButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton2.Click
        If Dgv_main.SelectedRows.Count = 0 Then
            MessageBox.Show("请选择要删除的备份！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If MessageBox.Show("确定要删除一下【" & Dgv_main.SelectedRows.Count & "】个备份？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            Dim DirComeBack As String  '还原文件夹名
            DirComeBack = AppDomain.CurrentDomain.BaseDirectory
            If DirComeBack.Substring(DirComeBack.Length - 1) <> "\" Then DirComeBack = DirComeBack + "\"
            DirComeBack = DirComeBack + "databack\"
            For Each dr As DataGridViewRow In Dgv_main.SelectedRows
                ' Rows whose file is already gone are skipped, so the remaining deletions still
                ' run.
                If File.Exists(DirComeBack & dr.Cells("d_file").Value) Then
                    File.Delete(DirComeBack & dr.Cells("d_file").Value)
                End If
            Next
            BindData()
        End If
    End Sub

    Private Sub Dgv_main_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv_main.CellContentClick
        ' Header cells report an index of -1, so clicks on them are ignored.
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            Try
                If Dgv_main.Columns(e.ColumnIndex).Name = "d_revert" Then
                    If MessageBox.Show("确定要还原该备份的数据，还原后当前数据将被覆盖，建议还原前先备份数据？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                    ComeBack(Dgv_main("d_file", e.RowIndex).Value)
                    MessageBox.Show("数据还原成功，请重新登录系统！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("还原数据失败：" + ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End Try
        End If
    End Sub
#End Region

End Class
