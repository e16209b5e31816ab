' Stand-in for Microsoft's ReportViewer WinForms LocalReport (Microsoft.Reporting.WinForms).
' Only the members welrono uses. It does not run RDLC expressions: it renders the bound rows as a
' plain table, taking the title and the columns of each table from the .rdlc file when there is one.
Imports System.Collections.ObjectModel
Imports System.IO

''' <summary>A named data source of a report (a DataView or a DataTable).</summary>
Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
        Me.Name = name
        Me.Value = dataSourceValue
    End Sub
End Class

Public Class ReportDataSourceCollection
    Inherits Collection(Of ReportDataSource)

    Default Public Overloads ReadOnly Property Item(ByVal name As String) As ReportDataSource
        Get
            For Each ds As ReportDataSource In Me
                If String.Equals(ds.Name, name, StringComparison.OrdinalIgnoreCase) Then Return ds
            Next
            Return Nothing
        End Get
    End Property
End Class

''' <summary>A rendering warning. This stand-in reports none.</summary>
Public Class Warning
    Public Property Code As String = ""
    Public Property Message As String = ""
    Public Property ObjectName As String = ""
    Public Property ObjectType As String = ""
End Class

''' <summary>Gives the stream for one rendered page (as in the real API).</summary>
Public Delegate Function CreateStreamCallback(ByVal name As String, ByVal extension As String, ByVal encoding As System.Text.Encoding, ByVal mimeType As String, ByVal willSeek As Boolean) As Stream

Public Class LocalReport
    Private ReadOnly _sources As New ReportDataSourceCollection

    ''' <summary>Path of the .rdlc file; may be empty or missing (then every column is shown).</summary>
    Public Property ReportPath As String = ""
    Public Property DisplayName As String = ""

    Public ReadOnly Property DataSources As ReportDataSourceCollection
        Get
            Return _sources
        End Get
    End Property

    ''' <summary>
    ''' Renders the whole report. format: "Excel" (SpreadsheetML), "PDF", "IMAGE" (deviceInfo
    ''' OutputFormat PNG/JPEG/BMP/GIF/TIFF, JPEG when not given; StartPage n gives page n,
    ''' otherwise one image holds everything).
    ''' </summary>
    Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String, ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
        Dim doc As ReportModel = ReportModel.Build(Me, deviceInfo)
        streams = New String() {}
        warnings = New Warning() {}
        encoding = Nothing
        Select Case (If(format, "")).Trim().ToUpperInvariant()
            Case "EXCEL"
                mimeType = "application/vnd.ms-excel"
                fileNameExtension = "xls"
                encoding = "utf-8"
                Return ReportWriters.Excel(doc)
            Case "PDF"
                mimeType = "application/pdf"
                fileNameExtension = "pdf"
                Return ReportWriters.Pdf(doc)
            Case "IMAGE"
                Dim fmt As String = doc.ImageFormat("JPEG")
                mimeType = ReportWriters.ImageMime(fmt)
                fileNameExtension = ReportWriters.ImageExtension(fmt)
                If doc.StartPage > 0 Then
                    Dim pages As List(Of Byte()) = ReportWriters.ImagePages(doc, fmt)
                    If doc.StartPage > pages.Count Then Return New Byte() {}
                    Return pages(doc.StartPage - 1)
                End If
                Return ReportWriters.ImageWhole(doc, fmt)
            Case Else
                Throw New NotSupportedException("不支持的导出格式：" & format)
        End Select
    End Function

    Public Function Render(ByVal format As String) As Byte()
        Return Render(format, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Renders page by page into the streams the callback gives (the usual way to print a
    ''' LocalReport). Only "IMAGE" is paged; EMF is drawn as PNG.
    ''' </summary>
    Public Sub Render(ByVal format As String, ByVal deviceInfo As String, ByVal createStream As CreateStreamCallback, ByRef warnings As Warning())
        warnings = New Warning() {}
        If Not String.Equals(format, "IMAGE", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException("不支持的格式：" & format)
        End If
        Dim doc As ReportModel = ReportModel.Build(Me, deviceInfo)
        Dim fmt As String = doc.ImageFormat("PNG")
        Dim pages As List(Of Byte()) = ReportWriters.ImagePages(doc, fmt)
        Dim first As Integer = If(doc.StartPage > 0, doc.StartPage, 1)
        Dim last As Integer = If(doc.EndPage > 0, Math.Min(doc.EndPage, pages.Count), pages.Count)
        For i As Integer = first To last
            Dim s As Stream = createStream(DisplayName & "_" & i, ReportWriters.ImageExtension(fmt), Nothing, ReportWriters.ImageMime(fmt), True)
            s.Write(pages(i - 1), 0, pages(i - 1).Length)
        Next
    End Sub
End Class
