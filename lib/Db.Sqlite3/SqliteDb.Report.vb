Imports System.Data.SQLite
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.IO
Imports Microsoft.Reporting.WinForms

' Print styles (mast_rdlc) and papers (mast_rdlcpaper): report building, printing and preview.
Partial Public Class SqliteDb

    ''' <summary>
    ''' The report of print style rdlcId (mast_rdlc.d_id) with dvs bound as data sources named
    ''' tnames (a view past the end of tnames keeps its table name). Throws when the style does
    ''' not exist.
    ''' </summary>
    Public Shared Function Rdlc_GetReport(ByVal rdlcId As String, ByVal paperId As String, ByVal dvs As DataView(), ByVal tnames As String()) As LocalReport
        ' The style id is matched case-insensitively.
        Dim dt As DataTable = GetDataset("select d_name,d_path from mast_rdlc where lower(d_id)=lower(@id)", "style", Nothing, New SQLiteParameter() {New SQLiteParameter("@id", rdlcId)}).Tables(0)
        If dt.Rows.Count = 0 Then Throw New Exception("打印样式不存在，请先设置打印样式！")
        Dim rpt As New LocalReport
        rpt.DisplayName = dt.Rows(0)("d_name").ToString()
        ' d_path is relative to the program folder, e.g. rdlc\buy_docu.rdlc.
        rpt.ReportPath = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dt.Rows(0)("d_path").ToString().Replace("\"c, IO.Path.DirectorySeparatorChar))
        For i As Integer = 0 To dvs.Length - 1
            ' A Nothing entry is skipped but still uses up its index, so dvs(2) keeps the name
            ' tnames(2) even when dvs(1) is Nothing.
            If dvs(i) IsNot Nothing Then rpt.DataSources.Add(New ReportDataSource(If(i < tnames.Length, tnames(i), dvs(i).Table.TableName), dvs(i)))
        Next
        Return rpt
    End Function

    ''' <summary>Prints the report on the default printer, on the paper paperId.</summary>
    Public Shared Sub Rdlc_print(ByVal rdlcId As String, ByVal paperId As String, ByVal dvs As DataView(), ByVal tnames As String())
        Dim rpt As LocalReport = Rdlc_GetReport(rdlcId, paperId, dvs, tnames)
        Using pd As New PrintDocument
            pd.DocumentName = rpt.DisplayName
            ' The paper comes from mast_rdlcpaper.d_no; when PrinterPaper returns Nothing, the
            ' printer's default paper stays.
            Dim size As PaperSize = PrinterPaper(pd.PrinterSettings, PaperName(paperId))
            If size IsNot Nothing Then pd.DefaultPageSettings.PaperSize = size
            Dim ps As PageSettings = pd.DefaultPageSettings
            ' PaperSize is in hundredths of an inch: 827 x 1169 gives 8.27 x 11.69 inches.
            Dim w As Double = ps.PaperSize.Width / 100.0, h As Double = ps.PaperSize.Height / 100.0
            ' In landscape the width and height are swapped, so the rendered pages have the
            ' sheet's printed orientation.
            If ps.Landscape Then
                Dim t As Double = w : w = h : h = t
            End If
            ' All pages are rendered before printing starts. The handler below shares index across
            ' its PrintPage calls and advances it one page per call.
            Dim pages As List(Of Byte()) = RenderPages(rpt, w, h, ps.Margins)
            Dim index As Integer = 0
            AddHandler pd.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Using ms As New MemoryStream(pages(index)), img As Image = Image.FromStream(ms)
                        Dim r As Rectangle = e.PageBounds
                        ' The page bounds are shifted back by the printer's hard margins, so the
                        ' image, which already contains the report margins, is drawn from the
                        ' sheet's edge.
                        r.Offset(-CInt(e.PageSettings.HardMarginX), -CInt(e.PageSettings.HardMarginY))
                        e.Graphics.DrawImage(img, r)
                    End Using
                    index += 1
                    e.HasMorePages = index < pages.Count
                End Sub
            pd.Print()
        End Using
    End Sub

    ''' <summary>Shows the rendered pages in a preview window (modal), with a print button.</summary>
    Public Shared Sub Rdlc_printView(ByVal rdlcId As String, ByVal paperId As String, ByVal dvs As DataView(), ByVal tnames As String())
        Dim rpt As LocalReport = Rdlc_GetReport(rdlcId, paperId, dvs, tnames)
        ' The preview sizes its pages from the paper name alone, in portrait, with fixed 0.59-inch
        ' margins, so it can differ from what Rdlc_print sends to the printer.
        Dim size As SizeF = KnownPaper(PaperName(paperId))
        Dim pages As List(Of Byte()) = RenderPages(rpt, size.Width, size.Height, New Margins(59, 59, 59, 59))
        Using frm As New Form
            frm.Text = "打印预览 - " & rpt.DisplayName
            frm.Size = New Size(900, 700)
            frm.StartPosition = FormStartPosition.CenterScreen
            Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False, .BackColor = Color.DimGray}
            For Each b As Byte() In pages
                Dim img As Image
                Using ms As New MemoryStream(b)
                    ' The decoded image is copied into a new Bitmap so it stays usable after the
                    ' stream is disposed.
                    img = New Bitmap(Image.FromStream(ms))
                End Using
                flow.Controls.Add(New PictureBox With {.Image = img, .SizeMode = PictureBoxSizeMode.AutoSize, .Margin = New Padding(10)})
            Next
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34, .FlowDirection = FlowDirection.LeftToRight}
            Dim btnPrint As New Button With {.Text = "打印", .Width = 80}
            Dim btnClose As New Button With {.Text = "关闭", .Width = 80}
            AddHandler btnPrint.Click,
                Sub()
                    Try
                        ' Printing looks up the style and renders the pages again through
                        ' Rdlc_print; a failure is shown as a message instead of closing the
                        ' preview.
                        Rdlc_print(rdlcId, paperId, dvs, tnames)
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End Sub
            AddHandler btnClose.Click, Sub() frm.Close()
            bar.Controls.Add(btnPrint)
            bar.Controls.Add(btnClose)
            ' The Fill panel is added before the Top bar, so the bar takes its strip and the pages
            ' fill the rest.
            frm.Controls.Add(flow)
            frm.Controls.Add(bar)
            frm.CancelButton = btnClose
            frm.ShowDialog()
            ' These images were created here, so they are disposed here once the dialog has
            ' closed.
            For Each c As Control In flow.Controls
                Dim pb As PictureBox = TryCast(c, PictureBox)
                If pb IsNot Nothing AndAlso pb.Image IsNot Nothing Then pb.Image.Dispose()
            Next
        End Using
    End Sub

    ' Page images of the report at the given page size (inches) and margins (1/100 inch).
    Private Shared Function RenderPages(ByVal rpt As LocalReport, ByVal w As Double, ByVal h As Double, ByVal m As Margins) As List(Of Byte())
        Dim inv As CultureInfo = CultureInfo.InvariantCulture
        ' Invariant culture keeps "." as the decimal point, e.g. "8.27in", and margins are
        ' converted from hundredths: 59 becomes "0.59in".
        Dim di As String = String.Format(inv, "<DeviceInfo><OutputFormat>PNG</OutputFormat><PageWidth>{0:0.##}in</PageWidth><PageHeight>{1:0.##}in</PageHeight>" &
            "<MarginLeft>{2:0.##}in</MarginLeft><MarginRight>{3:0.##}in</MarginRight><MarginTop>{4:0.##}in</MarginTop><MarginBottom>{5:0.##}in</MarginBottom></DeviceInfo>",
            w, h, m.Left / 100.0, m.Right / 100.0, m.Top / 100.0, m.Bottom / 100.0)
        Dim streams As New List(Of MemoryStream)
        Dim warnings As Warning() = Nothing
        ' The IMAGE renderer with PNG output asks for one stream per page; each stream is kept in
        ' page order.
        rpt.Render("IMAGE", di, Function(name, ext, enc, mime, seek)
                                    Dim s As New MemoryStream
                                    streams.Add(s)
                                    Return s
                                End Function, warnings)
        ' ToArray copies each stream's full contents, whatever its current position.
        Return streams.Select(Function(s) s.ToArray()).ToList()
    End Function

    ' mast_rdlcpaper.d_no of paperId ("" when none).
    Private Shared Function PaperName(ByVal paperId As String) As String
        ' An empty or missing id returns "" without querying.
        If String.IsNullOrEmpty(paperId) Then Return ""
        Dim v As Object = ExecScalar("select d_no from mast_rdlcpaper where lower(d_id)=lower(@id)", New SQLiteParameter() {New SQLiteParameter("@id", paperId)})
        ' ExecScalar gives Nothing for no row or a NULL d_no, and that becomes "".
        Return If(v Is Nothing, "", v.ToString().Trim())
    End Function

    ' The printer's paper of that name, else a custom one of a known size, else Nothing (default).
    Private Shared Function PrinterPaper(ByVal ps As PrinterSettings, ByVal name As String) As PaperSize
        If name = "" Then Return Nothing
        For Each p As PaperSize In ps.PaperSizes
            ' A printer paper whose name matches, ignoring case, is used as it is.
            If String.Equals(p.PaperName, name, StringComparison.OrdinalIgnoreCase) Then Return p
        Next
        Dim s As SizeF = KnownPaper(name)
        ' Otherwise a custom paper is built in hundredths of an inch; for example, "A5" gives 583
        ' x 827.
        Return New PaperSize(name, CInt(s.Width * 100), CInt(s.Height * 100))
    End Function

    ' Size in inches of a paper name; A4 when unknown.
    Private Shared Function KnownPaper(ByVal name As String) As SizeF
        Dim n As String = name.ToUpperInvariant()
        ' Checks are substring tests in this order, so "A3 landscape" gives A3, and "A4" or any
        ' unmatched name falls through to the A4 size at the end.
        If n.Contains("A3") Then Return New SizeF(11.69F, 16.54F)
        If n.Contains("A5") Then Return New SizeF(5.83F, 8.27F)
        If n.Contains("B5") Then Return New SizeF(7.17F, 10.12F)
        If n.Contains("LETTER") Then Return New SizeF(8.5F, 11.0F)
        If n.Contains("LEGAL") Then Return New SizeF(8.5F, 14.0F)
        Return New SizeF(8.27F, 11.69F)
    End Function

End Class
