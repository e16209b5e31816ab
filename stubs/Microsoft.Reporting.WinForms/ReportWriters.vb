' Stand-in for Microsoft's ReportViewer WinForms LocalReport: writes a ReportModel as
' SpreadsheetML, a text PDF, or images drawn with System.Drawing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Friend Class PageLine
    ' 0 title, 1 column headers, 2 data row, 3 blank
    Public Kind As Integer
    Public Table As Integer
    Public Cells As Object()
End Class

Friend NotInheritable Class ReportWriters
    Private Sub New()
    End Sub

#Region "Layout"
    ''' <summary>Title, then each table as header + rows; the header is repeated on each new page.</summary>
    Public Shared Function Paginate(ByVal doc As ReportModel, ByVal linesPerPage As Integer) As List(Of List(Of PageLine))
        linesPerPage = Math.Max(linesPerPage, 3)
        Dim pages As New List(Of List(Of PageLine))
        Dim cur As New List(Of PageLine)
        pages.Add(cur)
        If doc.Title <> "" Then
            cur.Add(New PageLine With {.Kind = 0, .Cells = New Object() {doc.Title}})
            cur.Add(New PageLine With {.Kind = 3})
        End If
        For ti As Integer = 0 To doc.Tables.Count - 1
            Dim t As ReportTable = doc.Tables(ti)
            Dim head As New PageLine With {.Kind = 1, .Table = ti, .Cells = t.Headers.ToArray()}
            If ti > 0 Then
                If cur.Count + 2 > linesPerPage Then
                    cur = New List(Of PageLine)
                    pages.Add(cur)
                Else
                    cur.Add(New PageLine With {.Kind = 3})
                End If
            End If
            If cur.Count + 2 > linesPerPage AndAlso cur.Count > 0 Then
                cur = New List(Of PageLine)
                pages.Add(cur)
            End If
            cur.Add(head)
            For Each r As Object() In t.Rows
                If cur.Count >= linesPerPage Then
                    cur = New List(Of PageLine)
                    pages.Add(cur)
                    cur.Add(head)
                End If
                cur.Add(New PageLine With {.Kind = 2, .Table = ti, .Cells = r})
            Next
        Next
        Return pages
    End Function

    ''' <summary>Column widths per table from a text measure, shrunk to fit the available width.</summary>
    Public Shared Function ColumnWidths(ByVal doc As ReportModel, ByVal measure As Func(Of String, Single), ByVal pad As Single, ByVal avail As Single) As List(Of Single())
        Dim all As New List(Of Single())
        For Each t As ReportTable In doc.Tables
            Dim w(t.Headers.Count - 1) As Single
            For i As Integer = 0 To w.Length - 1
                w(i) = measure(t.Headers(i))
            Next
            For Each r As Object() In t.Rows
                For i As Integer = 0 To w.Length - 1
                    w(i) = Math.Max(w(i), measure(ReportModel.CellText(r(i))))
                Next
            Next
            Dim sum As Single = 0
            For i As Integer = 0 To w.Length - 1
                w(i) = Math.Min(w(i), avail * 0.4F) + pad
                sum += w(i)
            Next
            If sum > avail AndAlso sum > 0 Then
                For i As Integer = 0 To w.Length - 1
                    w(i) = w(i) * avail / sum
                Next
            End If
            all.Add(w)
        Next
        Return all
    End Function
#End Region

#Region "Excel"
    ''' <summary>
    ''' SpreadsheetML XML with one worksheet of plain rows, whereas ReportViewer's "Excel" renderer
    ''' produces a binary .xls workbook laid out like the report, with its merged cells and
    ''' formatting.
    ''' </summary>
    Public Shared Function Excel(ByVal doc As ReportModel) As Byte()
        Using ms As New MemoryStream()
            Dim st As New XmlWriterSettings With {.Encoding = New UTF8Encoding(False), .Indent = True}
            Const ns As String = "urn:schemas-microsoft-com:office:spreadsheet"
            Using w As XmlWriter = XmlWriter.Create(ms, st)
                w.WriteStartDocument()
                w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                w.WriteStartElement("", "Workbook", ns)
                w.WriteAttributeString("xmlns", "ss", Nothing, ns)
                w.WriteStartElement("", "Worksheet", ns)
                w.WriteAttributeString("ss", "Name", ns, SheetName(doc.Title))
                w.WriteStartElement("", "Table", ns)
                If doc.Title <> "" Then
                    WriteRow(w, ns, New Object() {doc.Title})
                    WriteRow(w, ns, New Object() {})
                End If
                For ti As Integer = 0 To doc.Tables.Count - 1
                    If ti > 0 Then WriteRow(w, ns, New Object() {})
                    WriteRow(w, ns, doc.Tables(ti).Headers.ToArray())
                    For Each r As Object() In doc.Tables(ti).Rows
                        WriteRow(w, ns, r)
                    Next
                Next
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndElement()
                w.WriteEndDocument()
            End Using
            Return ms.ToArray()
        End Using
    End Function

    Private Shared Function SheetName(ByVal title As String) As String
        Dim s As String = If(title, "")
        For Each c As Char In "\/?*[]:"
            s = s.Replace(c, "_"c)
        Next
        s = s.Trim()
        If s = "" Then s = "Sheet1"
        If s.Length > 31 Then s = s.Substring(0, 31)
        Return s
    End Function

    Private Shared Sub WriteRow(ByVal w As XmlWriter, ByVal ns As String, ByVal cells As Object())
        w.WriteStartElement("", "Row", ns)
        For Each v As Object In cells
            w.WriteStartElement("", "Cell", ns)
            If v IsNot Nothing AndAlso Not IsDBNull(v) Then
                w.WriteStartElement("", "Data", ns)
                If ReportModel.IsNumber(v) Then
                    w.WriteAttributeString("ss", "Type", ns, "Number")
                    w.WriteString(Convert.ToDouble(v).ToString("R", CultureInfo.InvariantCulture))
                Else
                    w.WriteAttributeString("ss", "Type", ns, "String")
                    w.WriteString(ReportModel.CellText(v))
                End If
                w.WriteEndElement()
            End If
            w.WriteEndElement()
        Next
        w.WriteEndElement()
    End Sub
#End Region

#Region "PDF"
    ' Text widths in em: ASCII is half width in the Adobe GB1 font, everything else full width.
    Private Shared Function EmWidth(ByVal s As String) As Single
        Return s.Sum(Function(c) If(AscW(c) < 128, 0.6F, 1.0F))
    End Function

    ' The longest start of s at most maxEm wide.
    Private Shared Function FitText(ByVal s As String, ByVal maxEm As Single) As String
        Dim n As Integer = s.Length
        While EmWidth(s.Substring(0, n)) > maxEm
            n -= 1
        End While
        Return s.Substring(0, n)
    End Function

    ' One text item: ASCII runs in Helvetica (F2), other runs in the GB1 font (F1, UCS-2 hex).
    Private Shared Function PdfText(ByVal s As String, ByVal x As Single, ByVal y As Single, ByVal size As Single) As String
        Dim sb As New StringBuilder("BT ")
        sb.Append(N(x)).Append(" ").Append(N(y)).Append(" Td ")
        Dim i As Integer = 0
        While i < s.Length
            Dim ascii As Boolean = AscW(s(i)) < 128
            Dim j As Integer = i
            While j < s.Length AndAlso (AscW(s(j)) < 128) = ascii
                j += 1
            End While
            Dim run As String = s.Substring(i, j - i)
            If ascii Then
                sb.Append("/F2 ").Append(N(size)).Append(" Tf (")
                For Each c As Char In run
                    If c = "("c OrElse c = ")"c OrElse c = "\"c Then sb.Append("\"c)
                    sb.Append(If(AscW(c) < 32, " "c, c))
                Next
                sb.Append(") Tj ")
            Else
                sb.Append("/F1 ").Append(N(size)).Append(" Tf <")
                For Each c As Char In run
                    sb.Append(If(Char.IsSurrogate(c), AscW("?"c), AscW(c)).ToString("X4"))
                Next
                sb.Append("> Tj ")
            End If
            i = j
        End While
        Return sb.Append("ET" & vbLf).ToString()
    End Function

    Private Shared Function N(ByVal v As Single) As String
        Return v.ToString("0.##", CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' A text PDF, one table line per text line: Chinese in the Adobe GB1 font STSong-Light
    ''' (UCS-2), ASCII in Helvetica.
    ''' </summary>
    Public Shared Function Pdf(ByVal doc As ReportModel) As Byte()
        ' Only the title, header and row text are written, with a rule under each line and
        ' over-long cells cut off at the column width; ReportViewer's PDF renderer instead
        ' reproduces the report items, their positions, borders and styles.
        Const size As Single = 9.0F
        Const lead As Single = 14.0F
        Dim pw As Single = CSng(doc.PageWidth * 72), ph As Single = CSng(doc.PageHeight * 72)
        Dim left As Single = CSng(doc.MarginLeft * 72), top As Single = CSng(doc.MarginTop * 72)
        Dim avail As Single = pw - left - CSng(doc.MarginRight * 72)
        Dim lines As Integer = CInt(Math.Floor((ph - top - doc.MarginBottom * 72) / lead))
        Dim widths As List(Of Single()) = ColumnWidths(doc, Function(s) EmWidth(s) * size, 6, avail)
        Dim pages As List(Of List(Of PageLine)) = Paginate(doc, lines)

        Dim objs As New List(Of String)
        objs.Add("<< /Type /Catalog /Pages 2 0 R >>")
        Dim kids As New StringBuilder
        For i As Integer = 0 To pages.Count - 1
            kids.Append(6 + i * 2).Append(" 0 R ")
        Next
        objs.Add("<< /Type /Pages /Kids [" & kids.ToString() & "] /Count " & pages.Count & " >>")
        objs.Add("<< /Type /Font /Subtype /Type0 /BaseFont /STSong-Light /Encoding /UniGB-UCS2-H /DescendantFonts [4 0 R] >>")
        objs.Add("<< /Type /Font /Subtype /CIDFontType0 /BaseFont /STSong-Light /CIDSystemInfo << /Registry (Adobe) /Ordering (GB1) /Supplement 2 >> /FontDescriptor 5 0 R /DW 1000 /W [1 95 500] >>")
        objs.Add("<< /Type /FontDescriptor /FontName /STSong-Light /Flags 6 /FontBBox [-25 -254 1000 880] /ItalicAngle 0 /Ascent 880 /Descent -120 /CapHeight 880 /StemV 93 >>")
        For Each pg As List(Of PageLine) In pages
            Dim c As New StringBuilder
            Dim y As Single = ph - top - size
            For Each ln As PageLine In pg
                Select Case ln.Kind
                    Case 0
                        c.Append(PdfText(ln.Cells(0).ToString(), left, y - 2, 12))
                    Case 1, 2
                        Dim w As Single() = widths(ln.Table)
                        Dim x As Single = left
                        For i As Integer = 0 To w.Length - 1
                            Dim v As Object = If(i < ln.Cells.Length, ln.Cells(i), Nothing)
                            Dim s As String = FitText(ReportModel.CellText(v), (w(i) - 4) / size)
                            Dim tx As Single = x + 2
                            If ln.Kind = 2 AndAlso ReportModel.IsNumber(v) Then tx = x + w(i) - 2 - EmWidth(s) * size
                            If s <> "" Then c.Append(PdfText(s, tx, y, size))
                            x += w(i)
                        Next
                        ' Rule under the header and under each row.
                        c.Append(If(ln.Kind = 1, "0.8", "0.3")).Append(" w ").Append(N(left)).Append(" ").Append(N(y - 4)).Append(" m ").Append(N(x)).Append(" ").Append(N(y - 4)).Append(" l S" & vbLf)
                End Select
                y -= lead
            Next
            Dim content As String = c.ToString()
            objs.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 " & N(pw) & " " & N(ph) & "] /Resources << /Font << /F1 3 0 R /F2 " & (6 + pages.Count * 2) & " 0 R >> >> /Contents " & (objs.Count + 2) & " 0 R >>")
            objs.Add("<< /Length " & Encoding.ASCII.GetByteCount(content) & " >>" & vbLf & "stream" & vbLf & content & "endstream")
        Next

        objs.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>")
        Dim out As New StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objs.Count - 1
            offsets.Add(out.Length)
            out.Append(i + 1).Append(" 0 obj" & vbLf).Append(objs(i)).Append(vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = out.Length
        out.Append("xref" & vbLf & "0 ").Append(objs.Count + 1).Append(vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Integer In offsets
            out.Append(o.ToString("0000000000")).Append(" 00000 n " & vbLf)
        Next
        out.Append("trailer" & vbLf & "<< /Size ").Append(objs.Count + 1).Append(" /Root 1 0 R >>" & vbLf & "startxref" & vbLf).Append(xref).Append(vbLf & "%%EOF" & vbLf)
        ' Everything above is ASCII (text is hex-encoded), so string offsets are byte offsets.
        Return Encoding.ASCII.GetBytes(out.ToString())
    End Function
#End Region

#Region "Images"
    ' A family that has Chinese glyphs when one is installed.
    Private Shared Function FontName() As String
        Dim wanted As String() = {"SimSun", "宋体", "Microsoft YaHei", "WenQuanYi Micro Hei", "WenQuanYi Zen Hei", "Noto Sans CJK SC", "Droid Sans Fallback", "AR PL UMing CN"}
        Dim have As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        For Each f As FontFamily In FontFamily.Families
            have.Add(f.Name)
        Next
        For Each w As String In wanted
            If have.Contains(w) Then Return w
        Next
        Return FontFamily.GenericSansSerif.Name
    End Function

    Private Const Dpi As Single = 100.0F

    ''' <summary>One image per page (or, whole, everything on one image as wide as the page), page
    ''' size and margins from the model, at 100 dpi.</summary>
    Friend Shared Function DrawPages(ByVal doc As ReportModel, ByVal fmt As ImageFormat, ByVal whole As Boolean) As List(Of Byte())
        ' Pages are drawn at a fixed 100 dpi and saved in the format the caller passes;
        ' ReportViewer's IMAGE renderer takes the output format and resolution from deviceInfo,
        ' producing TIFF when none is given.
        Dim result As New List(Of Byte())
        Dim pw As Integer = CInt(doc.PageWidth * Dpi), ph As Integer = CInt(doc.PageHeight * Dpi)
        Dim left As Single = CSng(doc.MarginLeft * Dpi), top As Single = CSng(doc.MarginTop * Dpi)
        Dim avail As Single = pw - left - CSng(doc.MarginRight * Dpi)
        Dim fname As String = FontName()
        Using font As New Font(fname, 9.0F, FontStyle.Regular, GraphicsUnit.Point), bold As New Font(fname, 9.0F, FontStyle.Bold, GraphicsUnit.Point), big As New Font(fname, 12.0F, FontStyle.Bold, GraphicsUnit.Point)
            Dim widths As List(Of Single())
            Dim lead As Single
            Using probe As New Bitmap(1, 1)
                probe.SetResolution(Dpi, Dpi)
                Using g As Graphics = Graphics.FromImage(probe)
                    lead = font.GetHeight(g) * 1.5F
                    widths = ColumnWidths(doc, Function(s) g.MeasureString(s, bold).Width, 6, avail)
                End Using
            End Using
            Dim pages As List(Of List(Of PageLine))
            If whole Then
                pages = Paginate(doc, Integer.MaxValue)
                ph = CInt(top + doc.MarginBottom * Dpi + Math.Max(pages(0).Count, 1) * lead)
            Else
                pages = Paginate(doc, CInt(Math.Floor((ph - top - doc.MarginBottom * Dpi) / lead)))
            End If
            Dim sfL As New StringFormat With {.Alignment = StringAlignment.Near, .LineAlignment = StringAlignment.Center, .Trimming = StringTrimming.EllipsisCharacter, .FormatFlags = StringFormatFlags.NoWrap}
            Dim sfR As New StringFormat(sfL) With {.Alignment = StringAlignment.Far}
            For Each pg As List(Of PageLine) In pages
                Using bmp As New Bitmap(pw, ph)
                    bmp.SetResolution(Dpi, Dpi)
                    Using g As Graphics = Graphics.FromImage(bmp)
                        g.Clear(Color.White)
                        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                        Dim y As Single = top
                        For Each ln As PageLine In pg
                            Select Case ln.Kind
                                Case 0
                                    g.DrawString(ln.Cells(0).ToString(), big, Brushes.Black, New RectangleF(left, y, avail, lead), sfL)
                                Case 1, 2
                                    Dim w As Single() = widths(ln.Table)
                                    Dim x As Single = left
                                    For i As Integer = 0 To w.Length - 1
                                        Dim v As Object = If(i < ln.Cells.Length, ln.Cells(i), Nothing)
                                        Dim rc As New RectangleF(x, y, w(i), lead)
                                        If ln.Kind = 1 Then g.FillRectangle(Brushes.Gainsboro, rc)
                                        g.DrawRectangle(Pens.Gray, rc.X, rc.Y, rc.Width, rc.Height)
                                        Dim inner As New RectangleF(x + 3, y, w(i) - 6, lead)
                                        g.DrawString(ReportModel.CellText(v), If(ln.Kind = 1, bold, font), Brushes.Black, inner, If(ln.Kind = 2 AndAlso ReportModel.IsNumber(v), sfR, sfL))
                                        x += w(i)
                                    Next
                            End Select
                            y += lead
                        Next
                    End Using
                    Using ms As New MemoryStream()
                        bmp.Save(ms, fmt)
                        result.Add(ms.ToArray())
                    End Using
                End Using
            Next
        End Using
        Return result
    End Function
#End Region
End Class
