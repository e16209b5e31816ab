' Stand-in for Microsoft's ReportViewer WinForms LocalReport (Microsoft.Reporting.WinForms).
' Only the members welrono uses. It does not run RDLC expressions: it renders the bound rows as a
' plain table, taking the title and the columns of each table from the .rdlc file when there is one.
Imports System.Collections.ObjectModel
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>A named data source of a report (a DataView).</summary>
Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object

    Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
        Me.Name = name
        Me.Value = dataSourceValue
    End Sub
End Class

''' <summary>A rendering warning. This stand-in reports none.</summary>
Public Class Warning
End Class

''' <summary>Gives the stream for one rendered page (as in the real API).</summary>
Public Delegate Function CreateStreamCallback(ByVal name As String, ByVal extension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream

Public Class LocalReport
    ''' <summary>Path of the .rdlc file; may be missing (then every column is shown).</summary>
    Public Property ReportPath As String = ""
    Public Property DisplayName As String = ""

    Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

    ''' <summary>
    ''' Renders the whole report. format: "Excel" (SpreadsheetML), "PDF" or "IMAGE" (one JPEG
    ''' holding everything).
    ''' </summary>
    Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String, ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
        Dim doc As ReportModel = ReportModel.Build(Me, deviceInfo)
        streams = New String() {}
        warnings = New Warning() {}
        encoding = Nothing
        Select Case format.ToUpperInvariant()
            Case "EXCEL"
                mimeType = "application/vnd.ms-excel"
                fileNameExtension = "xls"
                encoding = "utf-8"
                Return ReportWriters.Excel(doc)
            Case "PDF"
                mimeType = "application/pdf"
                fileNameExtension = "pdf"
                Return ReportWriters.Pdf(doc)
            Case Else ' IMAGE
                mimeType = "image/jpeg"
                fileNameExtension = "jpg"
                Return ReportWriters.DrawPages(doc, ImageFormat.Jpeg, True)(0)
        End Select
    End Function

    ''' <summary>
    ''' Renders "IMAGE" page by page as PNG into the streams the callback gives (the usual way to
    ''' print a LocalReport), page size and margins from deviceInfo.
    ''' </summary>
    Public Sub Render(ByVal format As String, ByVal deviceInfo As String, ByVal createStream As CreateStreamCallback, ByRef warnings As Warning())
        warnings = New Warning() {}
        Dim pages As List(Of Byte()) = ReportWriters.DrawPages(ReportModel.Build(Me, deviceInfo), ImageFormat.Png, False)
        For i As Integer = 0 To pages.Count - 1
            createStream(DisplayName & "_" & (i + 1), "png", Nothing, "image/png", True).Write(pages(i), 0, pages(i).Length)
        Next
    End Sub
End Class
