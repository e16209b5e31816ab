' Shared helpers for the sales screens. They build OLE DB connection strings, fill a packaging
' combo box, and find row positions in DataViews. They make shift and document numbers from the
' configured machine number and the current time, and read a date from sys_con. They also open the
' receipt-printer and customer-display ports. Those port routines read the global P_SaleParam and
' write P_PortPrint, P_PortGx and P_PortGxE, so the sale parameters must be loaded before calling
' them.
Imports MyCtl
Imports Db.Sqlite3
Imports FuncEx

Public Class Func

    ''' <summary>
    ''' Default property, so it is read as instance(sspi, server, user, password, db). With sspi
    ''' True, the user and password are ignored and integrated security is used. In both branches
    ''' the initial catalog clause is added only when dbname is non-empty.
    ''' </summary>
    Default Public ReadOnly Property P_connstr(ByVal sspi As Boolean, ByVal serveradd As String, ByVal serverusr As String, ByVal serverpsw As String, ByVal dbname As String) As String
        Get
            If sspi = True Then
                Return "provider=sqlncli;data source='" + serveradd + "';integrated security=sspi;" & _
                IIf(dbname = "", "", "initial catalog='" + dbname + "';")
            Else
                Return "provider=sqlncli;" & _
               "data source='" + serveradd + "';" & _
               "user id='" + serverusr + "';" & _
                "password='" + serverpsw + "';" & IIf(dbname = "", "", "initial catalog='" + dbname + "'")
            End If
        End Get
    End Property
    ''' <summary>
    ''' Items are not cleared first, so a second call adds duplicates. The values "1" and "2" are
    ''' what callers read back from the selected item.
    ''' </summary>
    Public Sub BindPackCbb(ByVal Cbb As W_ComBoBox)
        Dim it As New w_Item("袋装", "1")
        Cbb.Items.Add(it)
        it = New w_Item("盒装", "2")
        Cbb.Items.Add(it)
        Cbb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' 根据字段值返回索引
    ''' </summary>
    ''' <param name="no"></param>
    ''' <param name="dvmain"></param>
    ''' <param name="field"></param>
    ''' <returns></returns>
    Public Function GetIndex(ByVal no As String, ByVal dvmain As DataView, ByVal field As String) As Integer
        Dim i As Integer
        Dim tag As Boolean = False
        Dim index As Integer

        ' Linear scan on the string form of the field; the first matching row wins. A miss also
        ' returns 0, the same as a match on row 0.
        For i = 0 To dvmain.Count - 1
            If dvmain.Item(i).Item(field).ToString = no Then
                tag = True
                index = i
                Exit For
            End If
        Next
        If tag = True Then
            Return index
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' 返回商品索引
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="dv"></param>
    ''' <returns></returns>
    Public Function GetIndex(ByVal id As Guid, ByVal dv As DataView) As Integer
        Dim i As Integer
        Dim tag As Boolean = False
        Dim index As Integer

        For i = 0 To dv.Count - 1
            ' CType throws if d_id holds DBNull. As above, a miss returns 0.
            If CType(dv.Item(i).Item("d_id"), Guid) = id Then
                tag = True
                index = i
                Exit For
            End If
        Next
        If tag = True Then
            Return index
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' 返回当前时间
    ''' </summary>
    ''' <returns></returns>
    Public Function GetNow() As Date
        Return Now
    End Function
    ''' <summary>
    ''' 生成班次即 机号+yyyyMMdd+小时
    ''' </summary>
    ''' <returns></returns>
    Public Function GetBanCi() As String
        ' With P_posid 3 at 14:05 this gives "03-" plus the eight-digit date plus "-14", so one
        ' shift value covers each clock hour.
        Return Format(P_sysconfig.P_posid, "00") & "-" & Format(Me.GetNow(), "yyyyMMdd") + "-" + Format(Me.GetNow(), "HH")
    End Function
    ''' <summary>
    ''' 获取进销存日期
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetJxcData() As String
        Try
            Dim strSql As String = "select d_jxcdate from sys_con"
            ' On any database error the cached P_sysconfig.P_jxcdate is returned instead.
            Dim strjxcdate As String = MyDB.ExecScalar(strSql, Nothing)
            Return strjxcdate
        Catch ex As Exception
            Return P_sysconfig.P_jxcdate
        End Try
    End Function
    ''' <summary>
    ''' 获得单据号即 机号+YYYYMMDDHHMMSS
    ''' </summary>
    ''' <returns></returns>
    Public Function GetNo() As String
        ' Machine number padded to two digits, followed by a fourteen-digit timestamp down to the
        ' second.
        Return Format(P_sysconfig.P_posid, "00") & Format(Me.GetNow(), "yyyyMMddHHmmss")
    End Function
    ''' <summary>A database or grid value as a number; DBNull and Nothing count as 0.</summary>
    Public Function Num(ByVal o As Object) As Double
        ' CDbl converts numeric strings, so Num("2.5") gives 2.5; a non-numeric string throws.
        If o Is Nothing OrElse IsDBNull(o) Then Return 0
        Return CDbl(o)
    End Function
    Public Sub SetSysNextJxc()
        Try
            CwNext.Post(P_userinfo.UsrId)
        Catch ex As Exception

            ' Err.Description holds the caught exception's message, so callers get the text but
            ' lose the original exception type and stack.
            Throw New Exception(Err.Description)
        End Try
    End Sub
    Public Sub InitPortPrint()
        Try
            ' When printing is on, a blank port is an error. When it is off, P_PortPrint is set to
            ' Nothing, so later code sees that no printer exists. Every failure is rethrown with a
            ' prefixed message.
            If P_SaleParam.P_pPrint Then
                If P_SaleParam.P_pPrintPort = "" Then
                    Throw New Exception("请先在系统设置里设置打印的端口！")
                End If
                P_PortPrint = New PortWork(P_SaleParam.P_pPrintPort, P_SaleParam.P_pPrintPortRate)

            Else
                P_PortPrint = Nothing
            End If
        Catch ex As Exception
            Throw New Exception("初始化小票打印端口失败：" & ex.Message)
        End Try
    End Sub

    Public Sub InitPortGx()
        Try
            If P_SaleParam.P_pScreen Then
                If P_SaleParam.P_pScreenPort = "" Then
                    Throw New Exception("请先在系统设置里设置顾客显示屏的端口！")
                End If
                P_PortGx = New PortWork(P_SaleParam.P_pScreenPort, P_SaleParam.P_pScreenPortRate)
            Else
                P_PortGx = Nothing

            End If
            ' P_PortGxE is created whether or not the display is enabled.
            P_PortGxE = New CSalePort
        Catch ex As Exception
            Throw New Exception("初始化小票打印端口失败：" & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' 获取颜色列表
    ''' </summary>
    ''' <param name="table"></param>
    ''' <param name="field"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetColorList(ByVal table As String, ByVal field As String, ByVal prono As String)
        ' The field and table names are concatenated into the SQL, and nulls and empty strings are
        ' excluded.
        Dim strsql As String = _
         "select distinct " & field & " from " & table & " where " & field & " is not null and " & field & "<>''"
        Try
            Dim dv As DataView
            dv = MyDB.GetDataset(strsql, "", Nothing, Nothing).Tables(0).DefaultView
            ' The view is locked against delete, edit and insert, so controls bound to it cannot
            ' change the list.
            dv.AllowDelete = False
            dv.AllowEdit = False
            dv.AllowNew = False
            Return dv
        Catch ex As Exception
            ' Errors are shown to the user and Nothing is returned, so callers must check for
            ' Nothing.
            MessageBox.Show("提取颜色出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try

    End Function

End Class
