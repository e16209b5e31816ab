Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO

''' <summary>
''' The program's database: one shared SQLiteConnection to data\welrono.db and the query helpers.
''' All members are shared, so they work through CPubSys.MyDB and through the bare class name.
''' Every member opens the connection when a caller has closed it.
''' </summary>
Partial Public Class SqliteDb

    Private Shared _conn As SQLiteConnection
    Private Shared ReadOnly _lock As New Object

#Region "Connection"
    ''' <summary>
    ''' System.Data.SQLite leaves a command whose step failed (a save the database refused)
    ''' un-reset, and a data adapter runs the same command for the next save, whose binding then
    ''' fails ("bad parameter or other API misuse"). So every command is reset before it runs; the
    ''' reset repeats the old failure, which its caller has already had.
    ''' </summary>
    Shared Sub New()
        AddHandler SQLiteConnection.Changed, Sub(sender As Object, e As ConnectionEventArgs)
                                                 If e.EventType <> SQLiteConnectionEventType.NewDataReader Then Return
                                                 Try
                                                     CType(e.Command, SQLiteCommand).Reset(True, True)
                                                 Catch ex As SQLiteException
                                                 End Try
                                             End Sub
    End Sub

    ''' <summary>
    ''' Full path of the database file: BaseDir &amp; "data\welrono.db" (backslashes, as the program
    ''' builds its other paths; MONO_IOMAP maps them on Linux).
    ''' </summary>
    Public Shared ReadOnly Property P_dbfilepath As String
        Get
            ' BaseDirectory may lack the trailing separator (it does under the test runner).
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c) & "\data\welrono.db"
        End Get
    End Property

    ''' <summary>
    ''' The shared connection, created on first use (closed). renew = True drops the current one
    ''' and makes a new one from P_dbfilepath (login, and after a restore swapped the file).
    ''' </summary>
    Public Shared ReadOnly Property P_conn(Optional ByVal renew As Boolean = False) As SQLiteConnection
        Get
            SyncLock _lock
                If renew AndAlso _conn IsNot Nothing Then
                    _conn.Dispose()
                    _conn = Nothing
                End If
                If _conn Is Nothing Then
                    ' The custom SQL functions are registered before the connection opens, so
                    ' Open binds them.
                    Global.System.Data.SQLite.Lib.Main.Register()
                    Dim sb As New SQLiteConnectionStringBuilder()
                    sb.DataSource = P_dbfilepath.Replace("\"c, Path.DirectorySeparatorChar)
                    sb.BinaryGUID = False
                    sb.FailIfMissing = True
                    _conn = New SQLiteConnection(sb.ToString())
                End If
                Return _conn
            End SyncLock
        End Get
    End Property

    ''' <summary>The shared connection, opened.</summary>
    Friend Shared Function OpenConn() As SQLiteConnection
        Dim c As SQLiteConnection = P_conn
        If c.State = ConnectionState.Closed Then c.Open()
        Return c
    End Function
#End Region

#Region "Commands"
    ''' <summary>
    ''' Commands for each statement, in order. The given parameters are copied into each command:
    ''' named ones (@x) into all of them, positional ones (?) in order of the placeholders.
    ''' </summary>
    Private Shared Iterator Function Commands(ByVal stmts As List(Of SqlStatement), ByVal params As SQLiteParameter(), ByVal conn As SQLiteConnection) As IEnumerable(Of SQLiteCommand)
        Dim given As SQLiteParameter() = If(params, {}).Where(Function(p) p IsNot Nothing).ToArray()
        Dim positional As Boolean = stmts.Any(Function(s) s.Placeholders > 0)
        Dim nextParam As Integer = 0
        For Each st As SqlStatement In stmts
            Dim cmd As New SQLiteCommand(st.Text, conn)
            For Each p As SQLiteParameter In If(positional, given.Skip(nextParam).Take(st.Placeholders), given)
                Dim c As SQLiteParameter = CType(p.Clone(), SQLiteParameter)
                ' A copy without a name binds to the next "?".
                If positional Then c.ParameterName = Nothing
                cmd.Parameters.Add(c)
            Next
            nextParam += st.Placeholders
            Yield cmd
        Next
    End Function

    ''' <summary>One command for all statements of sql (readers and scalars).</summary>
    Private Shared Function Command(ByVal sql As String, ByVal params As SQLiteParameter()) As SQLiteCommand
        Dim stmts As List(Of SqlStatement) = SqlText.Split(sql)
        Dim one As New SqlStatement With {.Text = String.Join(";" & vbLf, stmts.Select(Function(s) s.Text)), .Placeholders = stmts.Sum(Function(s) s.Placeholders)}
        Return Commands(New List(Of SqlStatement) From {one}, params, OpenConn()).First()
    End Function

    ''' <summary>
    ''' Runs sql and appends one table per result set to ds (a new DataSet when Nothing), in order;
    ''' statements without a result (create, insert, drop) add none. Tables are named tablename
    ''' ("Table" when empty), then tablename1, tablename2... for further result sets; a name already
    ''' in ds gets a number. Returns ds.
    ''' </summary>
    Public Shared Function GetDataset(ByVal sql As String, Optional ByVal tablename As String = "", Optional ByVal ds As DataSet = Nothing, Optional ByVal params As SQLiteParameter() = Nothing) As DataSet
        If ds Is Nothing Then ds = New DataSet
        ' Main's background thread queries too; one statement batch at a time on the connection.
        SyncLock _lock
            Dim conn As SQLiteConnection = OpenConn()
            Dim baseName As String = If(String.IsNullOrEmpty(tablename), "Table", tablename)
            Dim k As Integer = 0
            For Each cmd As SQLiteCommand In Commands(SqlText.Split(sql), params, conn)
                Using cmd
                    Using da As New SQLiteDataAdapter(cmd)
                        Dim dt As New DataTable
                        da.Fill(dt)
                        If dt.Columns.Count = 0 Then Continue For
                        Dim name As String = If(k = 0, baseName, baseName & k)
                        Dim n As Integer = 0
                        While ds.Tables.Contains(name)
                            n += 1
                            name = baseName & n
                        End While
                        dt.TableName = name
                        ds.Tables.Add(dt)
                        k += 1
                    End Using
                End Using
            Next
        End SyncLock
        Return ds
    End Function

    ''' <summary>An open reader on the shared connection; the caller closes it.</summary>
    Public Shared Function ExecReader(ByVal sql As String, Optional ByVal params As SQLiteParameter() = Nothing) As SQLiteDataReader
        Return Command(sql, params).ExecuteReader()
    End Function

    ''' <summary>
    ''' Runs every statement of sql. Several statements run in one transaction, unless the caller
    ''' already has one open on the connection. Returns the rows changed.
    ''' </summary>
    Public Shared Function ExecData(ByVal sql As String, Optional ByVal params As SQLiteParameter() = Nothing) As Integer
        SyncLock _lock
            Dim conn As SQLiteConnection = OpenConn()
            Dim cmds As List(Of SQLiteCommand) = Commands(SqlText.Split(sql), params, conn).ToList()
            ' Disposing an uncommitted transaction rolls it back.
            Using tr As SQLiteTransaction = If(cmds.Count > 1 AndAlso conn.AutoCommit, conn.BeginTransaction(), Nothing)
                Dim total As Integer = 0
                For Each cmd As SQLiteCommand In cmds
                    Using cmd
                        cmd.Transaction = tr
                        total += Math.Max(0, cmd.ExecuteNonQuery())
                    End Using
                Next
                If tr IsNot Nothing Then tr.Commit()
                Return total
            End Using
        End SyncLock
    End Function

    ''' <summary>First column of the first row; Nothing when there is no row or the value is NULL.</summary>
    Public Shared Function ExecScalar(ByVal sql As String, Optional ByVal params As SQLiteParameter() = Nothing) As Object
        SyncLock _lock
            Using cmd As SQLiteCommand = Command(sql, params)
                Dim v As Object = cmd.ExecuteScalar()
                If v Is Nothing OrElse IsDBNull(v) Then Return Nothing
                Return v
            End Using
        End SyncLock
    End Function

    ''' <summary>The database clock (local time).</summary>
    Public Shared Function GetSevDate() As DateTime
        Dim v As Object = ExecScalar("select datetime('now','localtime')")
        Return DateTime.ParseExact(CStr(v), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A new lowercase GUID for an insert into table.field (GUIDs do not repeat).</summary>
    Public Shared Function GetId(ByVal table As String, ByVal field As String) As String
        Return Guid.NewGuid().ToString()
    End Function
#End Region

#Region "Rights"
    ' Held rights of the logged-in user, as "module|window|op" in lower case.
    Private Shared _rights As New HashSet(Of String)

    ''' <summary>
    ''' Loads the user's rights: r_usrright of usrId plus r_grpright of the enabled groups in
    ''' grpIdList (a quoted SQL list such as 'g1','g2').
    ''' </summary>
    Public Shared Sub GetQxDv(ByVal grpIdList As String, ByVal usrId As String)
        Dim sql As String = "select d_mdlid,d_win,d_op from r_usrright where lower(d_usrid)=@usrid" & vbCrLf &
            "union select d_mdlid,d_win,d_op from r_grpright where lower(d_grpid) in (" & grpIdList.ToLowerInvariant() & ")" &
            " and lower(d_grpid) in (select lower(d_id) from r_grp where ifnull(d_enable,1)<>0)"
        Dim found As New HashSet(Of String)
        Using dr As SQLiteDataReader = ExecReader(sql, New SQLiteParameter() {New SQLiteParameter("@usrid", usrId.ToLowerInvariant())})
            While dr.Read()
                found.Add(RightKey(Convert.ToString(dr(0)), Convert.ToString(dr(1)), Convert.ToString(dr(2))))
            End While
        End Using
        _rights = found
    End Sub

    ''' <summary>Whether the user holds op on window winName of module mdlId (case-insensitive).</summary>
    Public Shared Function IsTrans(ByVal mdlId As String, ByVal winName As String, ByVal op As String) As Boolean
        Return _rights.Contains(RightKey(mdlId, winName, op))
    End Function

    Private Shared Function RightKey(ByVal mdl As String, ByVal win As String, ByVal op As String) As String
        Return (mdl & "|" & win & "|" & op).ToLowerInvariant()
    End Function
#End Region

End Class
