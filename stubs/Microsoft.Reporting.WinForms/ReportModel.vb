' Stand-in for Microsoft's ReportViewer WinForms LocalReport: the report reduced to a title and
' plain tables, plus the page settings from the .rdlc file and the deviceInfo.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Linq

Friend Class ReportTable
    Public Headers As New List(Of String)
    Public Rows As New List(Of Object())
End Class

Friend Class ReportModel
    Public Title As String = ""
    Public Tables As New List(Of ReportTable)
    ' Page geometry in inches.
    Public PageWidth As Double = 8.27
    Public PageHeight As Double = 11.69
    Public MarginLeft As Double = 0.59
    Public MarginRight As Double = 0.59
    Public MarginTop As Double = 0.59
    Public MarginBottom As Double = 0.59

    Public Shared Function Build(ByVal report As LocalReport, ByVal deviceInfo As String) As ReportModel
        Dim m As New ReportModel
        m.Title = report.DisplayName
        Dim rdl As XElement = LoadRdlc(report.ReportPath)
        Dim layouts As New Dictionary(Of String, List(Of KeyValuePair(Of String, String)))(StringComparer.OrdinalIgnoreCase)
        If rdl IsNot Nothing Then
            ReadRdlc(rdl, m, layouts)
        End If
        ReadDeviceInfo(deviceInfo, m)
        For Each src As ReportDataSource In report.DataSources
            Dim dv As DataView = src.Value
            Dim t As New ReportTable
            Dim cols As New List(Of String)
            If rdl IsNot Nothing Then
                ' A report file shows only the data sets its tables use, with their columns.
                If Not layouts.ContainsKey(If(src.Name, "")) Then Continue For
                For Each c As KeyValuePair(Of String, String) In layouts(src.Name)
                    t.Headers.Add(c.Key)
                    cols.Add(c.Value)
                Next
            Else
                For Each c As DataColumn In dv.Table.Columns
                    If c.DataType Is GetType(Guid) OrElse c.DataType Is GetType(Byte()) Then Continue For
                    t.Headers.Add(c.ColumnName)
                    cols.Add(c.ColumnName)
                Next
            End If
            For Each drv As DataRowView In dv
                Dim row(cols.Count - 1) As Object
                For i As Integer = 0 To cols.Count - 1
                    If cols(i) <> "" AndAlso dv.Table.Columns.Contains(cols(i)) Then
                        row(i) = drv(cols(i))
                    Else
                        row(i) = DBNull.Value
                    End If
                Next
                t.Rows.Add(row)
            Next
            m.Tables.Add(t)
        Next
        Return m
    End Function

    ''' <summary>
    ''' A blank path or a missing file gives Nothing, so Build shows every column that is neither
    ''' Guid nor binary; ReportViewer instead throws when the report definition is not specified or
    ''' cannot be found.
    ''' </summary>
    Private Shared Function LoadRdlc(ByVal path As String) As XElement
        If String.IsNullOrEmpty(path) Then Return Nothing
        Dim p As String = path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        If Not File.Exists(p) Then Return Nothing
        Return XDocument.Load(p).Root
    End Function

    Private Shared Function Kids(ByVal e As XElement, ByVal name As String) As IEnumerable(Of XElement)
        Return e.Elements().Where(Function(x) x.Name.LocalName = name)
    End Function

    Private Shared Function Kid(ByVal e As XElement, ByVal name As String) As XElement
        If e Is Nothing Then Return Nothing
        Return Kids(e, name).FirstOrDefault()
    End Function

    Private Shared Function Deep(ByVal e As XElement, ByVal name As String) As IEnumerable(Of XElement)
        Return e.Descendants().Where(Function(x) x.Name.LocalName = name)
    End Function

    ' Text of a textbox: its literal runs, or the field named by "=Fields!x.Value".
    Private Shared Function BoxText(ByVal box As XElement, ByRef field As String) As String
        Dim sb As New Text.StringBuilder
        field = ""
        ' Only "=Fields!name.Value" expressions are understood and any other expression is
        ' dropped, unlike ReportViewer, which evaluates RDLC expressions, groupings and
        ' aggregates.
        For Each v As XElement In Deep(box, "Value")
            Dim s As String = v.Value
            If s.StartsWith("=") Then
                Dim mt As Match = Regex.Match(s, "^=\s*Fields!(\w+)\.Value\s*$", RegexOptions.IgnoreCase)
                If mt.Success Then field = mt.Groups(1).Value
            Else
                sb.Append(s)
            End If
        Next
        Return sb.ToString()
    End Function

    Private Shared Sub ReadRdlc(ByVal rdl As XElement, ByVal m As ReportModel, ByVal layouts As Dictionary(Of String, List(Of KeyValuePair(Of String, String))))
        Dim body As XElement = Kid(rdl, "Body")
        Dim items As XElement = Kid(body, "ReportItems")
        If items IsNot Nothing Then
            Dim titles As New List(Of String)
            For Each box As XElement In Kids(items, "Textbox")
                Dim f As String = ""
                Dim s As String = BoxText(box, f)
                If s.Trim() <> "" Then titles.Add(s.Trim())
            Next
            If titles.Count > 0 Then m.Title = String.Join(" ", titles.ToArray())
            For Each tb As XElement In Deep(items, "Tablix").Concat(Deep(items, "Table"))
                Dim dsName As XElement = Kid(tb, "DataSetName")
                If dsName Is Nothing OrElse layouts.ContainsKey(dsName.Value) Then Continue For
                ' Rows of text boxes, each a list of (literal text, field name).
                Dim grid As New List(Of List(Of KeyValuePair(Of String, String)))
                For Each r As XElement In Deep(tb, "TablixRow").Concat(Deep(tb, "TableRow"))
                    Dim cells As New List(Of KeyValuePair(Of String, String))
                    For Each box As XElement In Deep(r, "Textbox")
                        Dim f As String = ""
                        Dim s As String = BoxText(box, f)
                        cells.Add(New KeyValuePair(Of String, String)(s, f))
                    Next
                    grid.Add(cells)
                Next
                Dim detail As Integer = grid.FindIndex(Function(c) c.Any(Function(x) x.Value <> ""))
                If detail < 0 Then Continue For
                Dim cols As New List(Of KeyValuePair(Of String, String))
                For i As Integer = 0 To grid(detail).Count - 1
                    Dim fld As String = grid(detail)(i).Value
                    Dim head As String = fld
                    If detail > 0 AndAlso i < grid(detail - 1).Count AndAlso grid(detail - 1)(i).Key <> "" Then head = grid(detail - 1)(i).Key
                    cols.Add(New KeyValuePair(Of String, String)(head, fld))
                Next
                layouts(dsName.Value) = cols
            Next
        End If
        Dim page As XElement = Kid(rdl, "Page")
        If page Is Nothing Then page = rdl
        ReadSizes(page, "{0}Margin", m)
    End Sub

    ''' <summary>
    ''' Only page size and margins are read from deviceInfo; OutputFormat, resolution and other
    ''' device settings are ignored, unlike ReportViewer, which honours them.
    ''' </summary>
    Private Shared Sub ReadDeviceInfo(ByVal deviceInfo As String, ByVal m As ReportModel)
        If deviceInfo IsNot Nothing Then ReadSizes(XElement.Parse(deviceInfo), "Margin{0}", m)
    End Sub

    ' Page size and margins under e; margin is the name pattern of the margin elements.
    Private Shared Sub ReadSizes(ByVal e As XElement, ByVal margin As String, ByVal m As ReportModel)
        SetSize(Kid(e, "PageWidth"), m.PageWidth)
        SetSize(Kid(e, "PageHeight"), m.PageHeight)
        SetSize(Kid(e, String.Format(margin, "Left")), m.MarginLeft)
        SetSize(Kid(e, String.Format(margin, "Right")), m.MarginRight)
        SetSize(Kid(e, String.Format(margin, "Top")), m.MarginTop)
        SetSize(Kid(e, String.Format(margin, "Bottom")), m.MarginBottom)
    End Sub

    ' RDL sizes: "21cm", "8.5in", "210mm", "595pt"; kept in inches.
    Private Shared Sub SetSize(ByVal e As XElement, ByRef target As Double)
        If e Is Nothing Then Return
        Dim mt As Match = Regex.Match(e.Value.Trim(), "^([0-9.]+)\s*(cm|mm|in|pt|pc)?$", RegexOptions.IgnoreCase)
        If Not mt.Success Then Return
        Dim v As Double
        If Not Double.TryParse(mt.Groups(1).Value, NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return
        Select Case mt.Groups(2).Value.ToLowerInvariant()
            Case "cm" : v /= 2.54
            Case "mm" : v /= 25.4
            Case "pt" : v /= 72
            Case "pc" : v /= 6
        End Select
        target = v
    End Sub

    ''' <summary>Cell text: "" for null, dates as yyyy-MM-dd[ HH:mm:ss], numbers without trailing zeros.</summary>
    Public Shared Function CellText(ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If TypeOf v Is DateTime Then
            Dim d As DateTime = CType(v, DateTime)
            If d.TimeOfDay = TimeSpan.Zero Then Return d.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture)
            Return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End If
        ' Booleans print as fixed Chinese yes/no words here, while ReportViewer shows a Boolean
        ' field as True or False unless the report formats it.
        If TypeOf v Is Boolean Then Return If(CBool(v), "是", "否")
        If IsNumber(v) Then Return Convert.ToDouble(v).ToString("0.####", CultureInfo.InvariantCulture)
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Public Shared Function IsNumber(ByVal v As Object) As Boolean
        Return TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal OrElse TypeOf v Is Long _
            OrElse TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte
    End Function
End Class
