Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' What the tests share: a fresh database from src/data/schema.sql, a log-in through the Login
''' form's own code, and an answerer for the message boxes and dialogs the forms show.
''' </summary>
Public Module Kit
    ''' <summary>Texts of the message boxes answered since the last Answer call.</summary>
    Public Messages As New List(Of String)
    Private _answers As New Queue(Of DialogResult)
    Private WithEvents _timer As Timer

    ''' <summary>Rebuilds data\welrono.db from the schema, as the build makes it.</summary>
    Public Sub ResetDb()
        MyDB.P_conn.Close()
        Dim db As String = MyDB.P_dbfilepath.Replace("\", "/")
        File.Delete(db)
        Dim p As New ProcessStartInfo("sh", "-c ""sqlite3 -bail '" & db & "' < '" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql") & "'""")
        p.UseShellExecute = False
        Using pr As Process = Process.Start(p)
            pr.WaitForExit()
            If pr.ExitCode <> 0 Then Throw New Exception("schema failed")
        End Using
        File.Delete(welrono.MdlMain.P_setupaddre.Replace("\", "/"))
        MyDB.P_conn(True).Open()
    End Sub

    ''' <summary>
    ''' Answers the next message boxes (and modal forms) with these results, in order; when none
    ''' is left, a box is answered OK. The texts land in Messages.
    ''' </summary>
    Public Sub Answer(ParamArray results() As DialogResult)
        Messages.Clear()
        _answers = New Queue(Of DialogResult)(results)
        ' A new timer on the calling thread: Mono delivers its ticks to that thread's loops.
        If _timer IsNot Nothing Then _timer.Dispose()
        _timer = New Timer With {.Interval = 50}
        _timer.Start()
    End Sub

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = If(_answers.Count > 0, _answers.Dequeue(), DialogResult.OK)
            End If
        Next
    End Sub

    ''' <summary>Calls a form's private handler or method by name, as its button would.</summary>
    Public Function Invoke(target As Object, name As String, ParamArray args() As Object) As Object
        Dim m As MethodInfo = Nothing
        Dim t As Type = target.GetType()
        While m Is Nothing AndAlso t IsNot Nothing
            m = t.GetMethods(BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
            t = t.BaseType
        End While
        Return m.Invoke(target, args)
    End Function

    ''' <summary>Logs in through Login's own button code; returns the Main form it opened, or Nothing.</summary>
    Public Function LogIn(user As String, psw As String) As welrono.Main
        Dim lg As New welrono.Login()
        lg.Txt_user.Text = user
        lg.Txt_psw.Text = psw
        Invoke(lg, "SimpleButton1_Click", Nothing, EventArgs.Empty)
        Return Application.OpenForms.OfType(Of welrono.Main)().LastOrDefault()
    End Function

    ''' <summary>Closes every form the program opened, Main last.</summary>
    Public Sub CloseAll()
        For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToArray()
            If TypeOf f Is welrono.Fmain Then
                CType(f, welrono.Fmain).P_IsDataChange = False
            End If
            f.Dispose()
        Next
    End Sub

    ''' <summary>Lets the form events queued so far run.</summary>
    Public Sub Pump(Optional ms As Integer = 200)
        Dim sw = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Public Function Scalar(sql As String, ParamArray args() As Object) As Object
        Dim ps = args.Select(Function(a, i) New SQLite.SQLiteParameter("@p" & i, a)).ToArray()
        Return MyDB.ExecScalar(sql, ps)
    End Function
End Module
