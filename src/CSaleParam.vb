' Keeps the till's sale, customer-display, printer and receipt-template settings, and saves them
' as one BinaryFormatter image of the object in dbinfo.dat beside the executable. ReadSetup must
' run before the properties are used. It either loads the file, through a binder that admits only
' the setting types, and copies each value onto this instance, or it fills in defaults. SaveSetup
' writes the whole object back. GetPrintStr turns one sale into receipt text: it picks the
' template chosen by P_fPrintKey, splits it into header, detail and tail, and replaces bracketed
' field names with values from the sale views.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO
Imports Db.Sqlite3
Imports System.Data.SQLite

<Serializable()>Public Class CSaleParam
    ''' <summary>
    ''' Built when the object is constructed. It is serialized with the other fields, but ReadSetup
    ''' copies only properties, so the live instance keeps its own path.
    ''' </summary>
    Private ReadOnly _filepath As String = System.AppDomain.CurrentDomain.BaseDirectory & "\dbinfo.dat"
    '
    ' system
    '
    Private _storeid As Guid
    '
    ' sale
    '
    Private _xs As Integer
    Private _isinputcx As Boolean
    '
    ' screen
    '
    Private _pScreen As Boolean
    Private _pScreenPort As String
    Private _pScreenPortRate As Integer
    '
    ' print
    '
    Private _pPrint As Boolean
    Private _pPrintPort As String
    Private _pPrintPortRate As Integer
    Private _pUseCashbox As Boolean
    ' 
    ' fprint
    '
    Private _fPrint As Dictionary(Of String, String)
    ''' <summary>
    ''' Chooses the template in P_fPrint, whose keys are strings. GetPrintStr passes this Int16 as
    ''' the key, so 0 looks up the entry "0", and a missing key raises an error.
    ''' </summary>
    Private _fPrintKey As Int16
    '
    '=====================================================================================
    '   property
    '=====================================================================================
    '
    '  system
    '
    Property P_storeid As Guid
        Get
            Return _storeid
        End Get
        Set(ByVal value As Guid)
            _storeid = value
        End Set
    End Property
    '
    '  sale
    '
    Property P_xs As Integer
        Get
            ' Also read, through P_SaleParam, as the number of decimal places that Double header
            ' fields are rounded to before printing.
            Return _xs
        End Get
        Set(ByVal value As Integer)
            _xs = value
        End Set
    End Property
    Property P_isinputcx As Boolean
        Get
            Return _isinputcx
        End Get
        Set(ByVal value As Boolean)
            _isinputcx = value
        End Set
    End Property
    '
    '  screen
    '
    Property P_pScreen As Boolean
        Get
            Return _pScreen
        End Get
        Set(ByVal Value As Boolean)
            _pScreen = Value
        End Set
    End Property
    Property P_pScreenPort As String
        Get
            Return _pScreenPort
        End Get
        Set(ByVal Value As String)
            _pScreenPort = Value
        End Set
    End Property
    Property P_pScreenPortRate As Integer
        Get
            Return _pScreenPortRate
        End Get
        Set(ByVal Value As Integer)
            _pScreenPortRate = Value
        End Set
    End Property
    '
    '   print
    '
    Property P_pPrint As Boolean
        Get
            Return _pPrint
        End Get
        Set(ByVal Value As Boolean)
            _pPrint = Value
        End Set
    End Property
    Property P_pPrintPort As String
        Get
            Return _pPrintPort
        End Get
        Set(ByVal Value As String)
            _pPrintPort = Value
        End Set
    End Property
    Property P_pPrintPortRate As Integer
        Get
            Return _pPrintPortRate
        End Get
        Set(ByVal Value As Integer)
            _pPrintPortRate = Value
        End Set
    End Property
    Property P_pUseCashBox As Boolean
        Get
            Return _pUseCashbox
        End Get
        Set(ByVal Value As Boolean)
            _pUseCashbox = Value
        End Set
    End Property
    '
    ' fprint
    '
    Property P_fPrint As Dictionary(Of String, String)
        Get
            Return _fPrint
        End Get
        Set(ByVal value As Dictionary(Of String, String))
            _fPrint = value
        End Set
    End Property
    Property P_fPrintKey As Int16
        Get
            Return _fPrintKey
        End Get
        Set(ByVal Value As Int16)
            _fPrintKey = Value
        End Set
    End Property

    '
    '=====================================================================================
    '   function
    '=====================================================================================
    '
    '   only the types of the setup file may be read
    Private Class SetupBinder
        Inherits SerializationBinder
        ''' <summary>
        ''' Checks only the type name and ignores the assembly name; any type not on the list stops
        ''' deserialization.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Dictionary, KeyValuePair and the comparer are matched by prefix, so any of those
            ' generics whose first type argument is String passes, which covers the template
            ' dictionary and its internal parts.
            If typeName = GetType(CSaleParam).FullName OrElse typeName = "System.Guid" _
                OrElse typeName.StartsWith("System.Collections.Generic.Dictionary`2[[System.String,", StringComparison.Ordinal) _
                OrElse typeName.StartsWith("System.Collections.Generic.KeyValuePair`2[[System.String,", StringComparison.Ordinal) _
                OrElse typeName.StartsWith("System.Collections.Generic.GenericEqualityComparer`1[[System.String,", StringComparison.Ordinal) Then
                ' Returning Nothing leaves the formatter to resolve the permitted type in its
                ' usual way.
                Return Nothing
            End If
            Throw New SerializationException("配置文件包含不允许的类型：" & typeName)
        End Function
    End Class
    '
    '   read setup
    Public Sub ReadSetup()
        Try
            If File.Exists(_filepath) = True Then
                Dim formatter As New BinaryFormatter()
                ' Must be set before Deserialize so every type named in the file goes through
                ' SetupBinder.
                formatter.Binder = New SetupBinder()
                Dim stream As New FileStream(_filepath, _
                      FileMode.Open, FileAccess.Read)
                Dim _saleparam As CSaleParam
                Try
                    _saleparam = DirectCast(formatter.Deserialize(stream), CSaleParam)
                Finally
                    ' Runs in Finally so the file is released even when its content is rejected or
                    ' cannot be read.
                    stream.Close()
                    stream.Dispose()
                End Try

                ' Values are copied property by property onto Me rather than replacing the object,
                ' so code already holding this instance sees the loaded settings; the DataView
                ' caches are left as they were.
                With _saleparam
                    P_storeid = .P_storeid
                    P_xs = .P_xs
                    P_isinputcx = .P_isinputcx
                    P_pScreen = .P_pScreen
                    P_pScreenPort = .P_pScreenPort
                    P_pScreenPortRate = .P_pScreenPortRate
                    P_pPrint = .P_pPrint
                    P_pPrintPort = .P_pPrintPort
                    P_pPrintPortRate = .P_pPrintPortRate
                    P_pUseCashBox = .P_pUseCashBox
                    P_fPrint = .P_fPrint
                    P_fPrintKey = .P_fPrintKey
                End With
            Else
                ' Defaults used when no file exists yet; nothing is written until SaveSetup is
                ' called.
                _storeid = Guid.Empty
                _xs = 1
                _isinputcx = False
                _pScreen = False
                _pScreenPort = "COM1"
                _pScreenPortRate = 9600
                _pPrint = False
                _pPrintPort = "LPT1"
                _pPrintPortRate = 9600
                _pUseCashbox = False
                ' Starts empty while the key is 0, so GetPrintStr fails until a template stored
                ' under "0" is added or the key is changed.
                _fPrint = New Dictionary(Of String, String)
                _fPrintKey = 0
            End If
        Catch ex As Exception
            ' Only the original message is kept, prefixed with a read-error text; the original
            ' exception is not attached.
            Throw New Exception("读取配置文件出错：" & ex.Message)
        End Try
    End Sub
    '
    '   save setup
    Public Function SaveSetup() As Boolean
        Try
            Dim formatter As New BinaryFormatter()
            ' FileMode.Create replaces any previous file, so each save holds exactly the current
            ' state.
            Dim stream As New FileStream(_filepath, _
                  FileMode.Create, FileAccess.Write, FileShare.Write)
            ' Serializes every field not marked NonSerialized, including the file path, and so
            ' leaves out the two DataView caches.
            formatter.Serialize(stream, Me)
            stream.Close()
            ' The function either returns True or throws; it never returns False.
            Return True
        Catch ex As Exception
            Throw New Exception("保存设置出错：" & ex.Message)
        End Try
    End Function
    '
    '
    Public Shared ReadOnly _fgstr As String = "㊣"
    ''' <summary>
    ''' Lookup tables that map the d_name used in templates to the d_no column name. They are not
    ''' saved, so each instance loads them on its first GetPrintStr.
    ''' </summary>
    <NonSerialized()> Private _dvfield1 As DataView
    <NonSerialized()> Private _dvfield2 As DataView

    Public Function GetPrintStr(ByVal dvmain As DataView, ByVal dvdocu As DataView, ByVal dvpay As DataView) As String
        Try

            ' The header needs exactly one main row, because GetPrintHeader reads only row 0, and
            ' there must be at least one detail row.
            If dvmain.Count <> 1 Then Throw New Exception("单据主表数据出错！")
            If dvdocu.Count = 0 Then Throw New Exception("没有可以打印的数据！")
            '
            If _dvfield1 Is Nothing Or _dvfield2 Is Nothing Then
                Dim sql As String = "select d_no,d_name from V_Sale_Print_field1"
                Dim _ds As DataSet = Nothing
                _ds = CPubSys.MyDB.GetDataset(sql, "field1", _ds, Nothing)
                sql = "select d_no,d_name from V_Sale_Print_field2"
                ' The second query adds table "field2" to the same DataSet, so Tables(0) is the
                ' header lookup and Tables(1) the detail lookup; the two calls must stay in this
                ' order.
                _ds = CPubSys.MyDB.GetDataset(sql, "field2", _ds, Nothing)
                _dvfield1 = _ds.Tables(0).DefaultView
                _dvfield2 = _ds.Tables(1).DefaultView
            End If
            '
            Dim _fprp As String = Me.P_fPrint(P_fPrintKey)
            ' The template text is split on _fgstr, the separator held in a shared field.
            Dim _fprp_ as String() = _fprp.Split(_fgstr)

            ' Exactly two separators are required. For "A㊣B㊣C", A becomes the header, B is
            ' repeated for every detail row and C is the tail.
            If _fprp_.Length <> 3 Then Throw New Exception("打印格式错误！")
            Dim _fhead As String = GetPrintHeader(_fprp_(0), dvmain, dvpay)
            Dim _fmiddle As String = GetPrintMiddle(_fprp_(1), dvdocu)
            ' The tail is filled by the header routine too, so it may use main-table fields,
            ' payment lines and the print time.
            Dim _ftail As String = GetPrintHeader(_fprp_(2), dvmain, dvpay)
            return _fhead & _fmiddle & _ftail

        Catch ex As Exception
            Throw New Exception("获取打印字符串出错：" & ex.Message)
        End Try
    End Function
    '
    '   格式：[主表字段]
    '
    Private Function GetPrintHeader(ByVal header As String, ByVal dv As DataView, ByVal dvpay As DataView) As String
        Try
            Dim stmp As String
            Dim stmp_ As String()
            Dim stmp_field As String
            Dim stmp_value As String
            Dim stmp_text As String
            Dim stmp_paystr As String
            '   header
            Dim drv As DataRowView = dv.Item(0)
            '
            stmp = "["
            ' Each pass finds a "[", then the next "]" after it, and replaces the whole bracket
            ' with text; an unmatched or empty bracket is left as it is.
            Dim start As Integer = header.IndexOf(stmp)
            Dim end_ As Integer
            While start >= 0         'find ...
                start = start + stmp.Length
                stmp = "]"
                end_ = header.IndexOf(stmp, start)
                If end_ > start Then 'have []
                    stmp = header.Substring(start, end_ - start)
                    ' "Name" means no fixed width (width 0) and "Name*8" means pad or cut to 8.
                    ' More than one star gives empty strings, which fail the numeric check below.
                    stmp_ = stmp.Split("*")
                    If stmp_.Length = 1 Then    ' field1
                        stmp_field = stmp_(0)
                        stmp_value = 0
                    ElseIf stmp_.Length = 2 Then
                        stmp_field = stmp_(0)
                        stmp_value = stmp_(1)
                    Else
                        stmp_field = ""
                        stmp_value = ""
                    End If
                    If Not IsNumeric(stmp_value) Then Throw New Exception("打印格式字段长度不是数字！")
                    ' The template name is mapped to a column name. An unknown name maps to "", no
                    ' column matches, and the bracket text stays in the output.
                    stmp_field = GetPrintField1(stmp_field)
                    ' Special fields: p_payitem expands to one "account:amount" line per payment
                    ' row, and p_printtime to the time from P_nowtime.
                    If stmp_field = "p_payitem" Then
                        stmp_paystr = ""
                        For i As Integer = 0 To dvpay.Count - 1
                            Dim drv_ As DataRowView = dvpay.Item(i)
                            stmp_paystr = stmp_paystr & drv_("d_accountname") & ":" & Format(drv_("d_sum"), P_sysconfig.P_numformat) & vbNewLine
                        Next
                        ' start points just past "[", so start - 1 drops the opening bracket and
                        ' end_ + 1 drops the closing one.
                        header = header.Substring(0, start - 1) & stmp_paystr & header.Substring(end_ + 1)
                    ElseIf stmp_field = "p_printtime" Then
                        header = header.Substring(0, start - 1) & Format(P_nowtime, "yyyy-MM-dd HH:mm:ss") & header.Substring(end_ + 1)
                    Else
                        If dv.Table.Columns.Contains(stmp_field) Then
                            If IsDBNull(drv(stmp_field)) Then
                                stmp_text = ""
                            Else
                                ' Double columns are rounded to P_xs places but always shown with
                                ' two decimals; with P_xs = 1, 12.345 becomes 12.3 and prints as
                                ' "12.30".
                                If dv.Table.Columns(stmp_field).DataType.Name = "Double" Then
                                    stmp_text = Format(Math.Round(drv(stmp_field), P_SaleParam.P_xs), "0.00")
                                Else
                                    stmp_text = drv(stmp_field)
                                End If
                            End If
                            '
                            '   format
                            '
                            If stmp_value > 0 Then
                                ' Width is measured with P_funMain.GetStrLen. Longer text is cut
                                ' by GetStrByte and shorter text is padded with spaces, so if
                                ' GetStrLen gives 4 for a width of 6, two spaces are added.
                                If P_funMain.GetStrLen(stmp_text) > stmp_value Then
                                    stmp_text = P_funMain.GetStrByte(stmp_text, stmp_value)
                                End If
                                stmp_text = stmp_text & "".PadRight(stmp_value - P_funMain.GetStrLen(stmp_text))
                            End If
                            '
                            '   insert
                            '
                            header = header.Substring(0, start - 1) & stmp_text & header.Substring(end_ + 1)
                        End If
                    End If
                End If
                stmp = "["
                ' The search resumes from the old position in the changed string. When that
                ' position is at or past the end there is nothing left to scan, and IndexOf with a
                ' start index beyond the length would throw.
                If start >= header.Length Then
                    start = -1
                Else
                    start = header.IndexOf(stmp, start)
                End If

            End While

            Return header
        Catch ex As Exception
            Throw New Exception("获取页头出错：" & ex.Message)
        End Try
    End Function
    '
    '       格式：[明细字段*长度]
    '
    Private Function GetPrintMiddle(ByVal middle As String, ByVal dv As DataView) As String
        Try
            Dim stmp As String
            Dim stmp_ As String()
            Dim stmp_field As String
            Dim stmp_value As String
            Dim stmp_text As String
            '
            Dim result As String = ""
            Dim tmp As String
            ' The detail template is filled afresh for each detail row, and the copies are joined
            ' in view order.
            For i As Integer = 0 To dv.Count - 1        ' row
                tmp = middle
                Dim drv As DataRowView = dv.Item(i)
                stmp = "["
                Dim start As Integer = tmp.IndexOf(stmp)
                Dim end_ As Integer
                While start >= 0         'find ...
                    start = start + stmp.Length
                    stmp = "]"
                    end_ = tmp.IndexOf(stmp, start)
                    '
                    If end_ > start Then
                        stmp = tmp.Substring(start, end_ - start)
                        stmp_ = stmp.Split("*")
                        If stmp_.Length = 1 Then    ' field1
                            stmp_field = stmp_(0)
                            stmp_value = 0
                        ElseIf stmp_.Length = 2 Then
                            stmp_field = stmp_(0)
                            stmp_value = stmp_(1)
                        Else
                            stmp_field = ""
                            stmp_value = ""
                        End If
                        If Not IsNumeric(stmp_value) Then Throw New Exception("打印格式字段长度不是数字！")
                        ' Names come from the detail lookup table; unlike the header, there are no
                        ' special fields and numbers are not rounded.
                        stmp_field = GetPrintField2(stmp_field)
                        If dv.Table.Columns.Contains(stmp_field) Then
                            ' DBNull prints as empty; other values are converted to text as they
                            ' are.
                            If IsDBNull(drv(stmp_field)) Then stmp_text = "" Else stmp_text = drv(stmp_field)
                            '
                            '   format
                            '
                            If stmp_value > 0 Then
                                If P_funMain.GetStrLen(stmp_text) > stmp_value Then
                                    stmp_text = P_funMain.GetStrByte(stmp_text, stmp_value)
                                End If
                                stmp_text = stmp_text & "".PadRight(stmp_value - P_funMain.GetStrLen(stmp_text))
                            End If
                            '
                            '   insert
                            '
                            tmp = tmp.Substring(0, start - 1) & stmp_text & tmp.Substring(end_ + 1)
                        End If
                    End If
                    stmp = "["
                    If start >= tmp.Length Then
                        start = -1
                    Else
                        start = tmp.IndexOf(stmp, start)
                    End If
                End While
                result = result & tmp
            Next
            Return result
        Catch ex As Exception
            Throw New Exception("获取明细出错：" & ex.Message)
        End Try
    End Function

    Private Function GetPrintField1(ByVal fieldname As String) As String
        Try
            Dim result As String = ""
            Dim rows() As DataRow
            ' Single quotes are doubled so that a name containing one still forms a valid
            ' DataTable filter.
            rows = _dvfield1.Table.Select("d_name='" & Replace(fieldname, "'", "''") & "'")
            ' Only a unique match is used; none or several give "", which leaves the placeholder
            ' unreplaced.
            If rows.Length = 1 Then
                result = rows(0)("d_no")
            End If
            rows = Nothing
            Return result
        Catch ex As Exception
            Throw New Exception("获取主表字段出错：" & ex.Message)
        End Try
    End Function
    Private Function GetPrintField2(ByVal fieldname As String) As String
        Try
            Dim result As String = ""
            Dim rows() As DataRow
            ' Same lookup as GetPrintField1, but against the detail-field table.
            rows = _dvfield2.Table.Select("d_name='" & Replace(fieldname, "'", "''") & "'")
            If rows.Length = 1 Then
                result = rows(0)("d_no")
            End If
            rows = Nothing
            Return result
        Catch ex As Exception
            Throw New Exception("获取主表字段出错：" & ex.Message)
        End Try
    End Function
End Class
