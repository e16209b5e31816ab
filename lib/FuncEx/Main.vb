Imports System.Globalization
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports MyCtl

''' <summary>
''' General helpers: machine code, MD5, combo selection, GBK widths, ports, encryption, Excel export.
''' </summary>
Public Class Main
    ''' <summary>This machine's code (same as GetMachine).</summary>
    Public ReadOnly Property P_machine As String
        Get
            Return GetMachine()
        End Get
    End Property

    ''' <summary>
    ''' This machine's code: an upper-case hex hash of the OS machine id, else of the host name.
    ''' </summary>
    Public Function GetMachine() As String
        Const f As String = "/etc/machine-id"
        Dim facts As String = If(File.Exists(f), File.ReadAllText(f).Trim(), Environment.MachineName)
        Return md5("welrono-machine:" & facts).ToUpperInvariant()
    End Function

    ''' <summary>MD5 of the UTF-8 bytes of s, 32 lower-case hex digits.</summary>
    Public Function md5(ByVal s As String) As String
        Return md5(Encoding.UTF8.GetBytes(s))
    End Function

    ''' <summary>MD5 of b, 32 lower-case hex digits.</summary>
    Public Function md5(ByVal b As Byte()) As String
        Using h As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(h.ComputeHash(b)).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    ''' <summary>Selects the first w_Item whose Value equals value; otherwise leaves the selection.</summary>
    Public Sub SetCBBSelected(ByVal cbb As ToolStripComboBox, ByVal value As String)
        Dim i As Integer = FindItem(cbb.Items, value)
        If i >= 0 Then cbb.SelectedIndex = i
    End Sub

    ''' <summary>Selects the first w_Item whose Value equals value; otherwise leaves the selection.</summary>
    Public Sub SetCBBSelected(ByVal cbb As ComboBox, ByVal value As String)
        Dim i As Integer = FindItem(cbb.Items, value)
        If i >= 0 Then cbb.SelectedIndex = i
    End Sub

    Private Shared Function FindItem(ByVal items As IList, ByVal value As String) As Integer
        ' No value selects nothing, not the style list's blank "设计打印样式" entry.
        If String.IsNullOrEmpty(value) Then Return -1
        For i As Integer = 0 To items.Count - 1
            If DirectCast(items(i), w_Item).Value = value Then Return i
        Next
        Return -1
    End Function

    ''' <summary>GBK (code page 936), the printers' encoding.</summary>
    Friend Shared ReadOnly Gbk As Encoding = Encoding.GetEncoding(936)

    ''' <summary>
    ''' Byte width of s as PortWork sends it: chars below 0x100 one byte, others their GBK length
    ''' (2 for CJK).
    ''' </summary>
    Public Function GetStrLen(ByVal s As String) As Integer
        Return PortWork.ToBytes(s).Length
    End Function

    ''' <summary>The longest start of s whose GetStrLen is at most n, never splitting a character.</summary>
    Public Function GetStrByte(ByVal s As String, ByVal n As Integer) As String
        Dim i As Integer = 0
        While i < s.Length AndAlso GetStrLen(s.Substring(0, i + 1)) <= n
            i += 1
        End While
        Return s.Substring(0, i)
    End Function

    ''' <summary>Serial port names of this computer, sorted.</summary>
    Public Function GetComputerPort() As String()
        Dim names As String() = System.IO.Ports.SerialPort.GetPortNames()
        Array.Sort(names, StringComparer.Ordinal)
        Return names
    End Function

    ''' <summary>
    ''' Encrypts s with AES-256 (key = SHA-256 of key, random IV put before the cipher text) and
    ''' returns Base64. Reversible with the same key.
    ''' </summary>
    Public Function Encrypt(ByVal s As String, ByVal key As String) As String
        Dim plain As Byte() = Encoding.UTF8.GetBytes(s)
        Using sha As SHA256 = SHA256.Create(), alg As Aes = Aes.Create()
            alg.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(key))
            Using enc As ICryptoTransform = alg.CreateEncryptor()
                Dim cipher As Byte() = enc.TransformFinalBlock(plain, 0, plain.Length)
                Return Convert.ToBase64String(alg.IV.Concat(cipher).ToArray())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Asks for a file name and writes the grid's visible columns and rows as an Excel
    ''' (SpreadsheetML) workbook whose sheet is named after title.
    ''' </summary>
    Public Sub Out2Excel(ByVal dgv As DataGridView, ByVal owner As Form, ByVal title As String)
        Dim path As String
        Using dlg As New SaveFileDialog()
            dlg.Title = "导出到Excel"
            dlg.Filter = "Excel 文件(*.xls)|*.xls"
            dlg.FileName = title & ".xls"
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Exit Sub
            path = dlg.FileName
        End Using
        WriteExcel(dgv, path, title)
        MessageBox.Show(owner, "导出成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Writes the visible columns (in display order) and rows of dgv to path as a SpreadsheetML workbook.
    Private Shared Sub WriteExcel(ByVal dgv As DataGridView, ByVal path As String, ByVal title As String)
        Dim cols As List(Of DataGridViewColumn) = dgv.Columns.Cast(Of DataGridViewColumn)().
            Where(Function(c) c.Visible AndAlso Not TypeOf c Is DataGridViewImageColumn).
            OrderBy(Function(c) c.DisplayIndex).ToList()
        Const ss As String = "urn:schemas-microsoft-com:office:spreadsheet"
        Using w As Xml.XmlWriter = Xml.XmlWriter.Create(path)
            w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            w.WriteStartElement("", "Workbook", ss)
            w.WriteAttributeString("xmlns", "ss", Nothing, ss)
            w.WriteStartElement("", "Worksheet", ss)
            w.WriteAttributeString("ss", "Name", ss, title)
            w.WriteStartElement("", "Table", ss)
            w.WriteStartElement("", "Row", ss)
            For Each c As DataGridViewColumn In cols
                WriteCell(w, ss, "String", c.HeaderText)
            Next
            w.WriteEndElement()
            For Each r As DataGridViewRow In dgv.Rows
                If r.IsNewRow OrElse Not r.Visible Then Continue For
                w.WriteStartElement("", "Row", ss)
                For Each c As DataGridViewColumn In cols
                    Dim cell As DataGridViewCell = r.Cells(c.Index)
                    If TypeOf cell.Value Is Decimal OrElse TypeOf cell.Value Is Double OrElse TypeOf cell.Value Is Integer OrElse TypeOf cell.Value Is Long Then
                        WriteCell(w, ss, "Number", Convert.ToString(cell.Value, CultureInfo.InvariantCulture))
                    Else
                        WriteCell(w, ss, "String", Convert.ToString(cell.FormattedValue))
                    End If
                Next
                w.WriteEndElement()
            Next
            w.WriteEndDocument()
        End Using
    End Sub

    Private Shared Sub WriteCell(ByVal w As Xml.XmlWriter, ByVal ss As String, ByVal type As String, ByVal text As String)
        w.WriteStartElement("", "Cell", ss)
        w.WriteStartElement("", "Data", ss)
        w.WriteAttributeString("ss", "Type", ss, type)
        w.WriteString(text)
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub
End Class
