Imports System.Globalization
Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text
Imports MyCtl

''' <summary>
''' General helpers: machine code, MD5, combo selection, GBK widths, ports, encryption, Excel export.
''' </summary>
Public Class Main
    Private Shared _machine As String

    ''' <summary>This machine's code (same as GetMachine).</summary>
    Public ReadOnly Property P_machine As String
        Get
            Return GetMachine()
        End Get
    End Property

    ''' <summary>
    ''' This machine's code: an upper-case hex hash of stable machine facts (the OS machine id,
    ''' else the MAC addresses, else the host name).
    ''' </summary>
    Public Function GetMachine() As String
        If _machine Is Nothing Then
            Dim facts As String = ReadMachineId()
            If facts = "" Then facts = ReadMacs()
            If facts = "" Then facts = Environment.MachineName
            _machine = md5("welrono-machine:" & facts).ToUpperInvariant()
        End If
        Return _machine
    End Function

    Private Shared Function ReadMachineId() As String
        For Each f As String In New String() {"/etc/machine-id", "/var/lib/dbus/machine-id"}
            Try
                If File.Exists(f) Then
                    Dim s As String = File.ReadAllText(f).Trim()
                    If s <> "" Then Return s
                End If
            Catch
            End Try
        Next
        Return ""
    End Function

    Private Shared Function ReadMacs() As String
        Dim macs As New List(Of String)
        Try
            For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                If ni.NetworkInterfaceType = NetworkInterfaceType.Loopback Then Continue For
                Dim mac As String = ni.GetPhysicalAddress().ToString()
                If mac <> "" AndAlso mac.Trim("0"c) <> "" AndAlso Not macs.Contains(mac) Then macs.Add(mac)
            Next
        Catch
        End Try
        macs.Sort(StringComparer.Ordinal)
        Return String.Join(",", macs.ToArray())
    End Function

    ''' <summary>MD5 of the UTF-8 bytes of s, 32 lower-case hex digits.</summary>
    Public Function md5(ByVal s As String) As String
        Return md5(Encoding.UTF8.GetBytes(If(s, "")))
    End Function

    ''' <summary>MD5 of b, 32 lower-case hex digits.</summary>
    Public Function md5(ByVal b As Byte()) As String
        Using h As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            Dim sb As New StringBuilder(32)
            For Each x As Byte In h.ComputeHash(b)
                sb.Append(x.ToString("x2"))
            Next
            Return sb.ToString()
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
            Dim it As Object = items(i)
            Dim v As String
            If TypeOf it Is w_Item Then
                v = DirectCast(it, w_Item).Value
            Else
                v = Convert.ToString(it)
            End If
            If v = value Then Return i
        Next
        Return -1
    End Function

    Private Shared _gbk As Encoding
    Private Shared _gbkTried As Boolean

    ''' <summary>GBK (code page 936), or Nothing when the runtime lacks it.</summary>
    Friend Shared ReadOnly Property Gbk As Encoding
        Get
            If Not _gbkTried Then
                Try
                    _gbk = Encoding.GetEncoding(936)
                Catch
                    _gbk = Nothing
                End Try
                _gbkTried = True
            End If
            Return _gbk
        End Get
    End Property

    ''' <summary>
    ''' Printed width of one char: chars below 0x100 are one byte (PortWork sends them raw),
    ''' others their GBK length (2 for CJK).
    ''' </summary>
    Friend Shared Function CharWidth(ByVal c As Char) As Integer
        Dim code As Integer = AscW(c)
        If code < &H100 Then Return 1
        Dim enc As Encoding = Gbk
        If enc IsNot Nothing Then Return enc.GetByteCount(New Char() {c})
        ' Without GBK: treat East Asian wide ranges as 2.
        If (code >= &H1100 AndAlso code <= &H115F) OrElse (code >= &H2E80 AndAlso code <= &HA4CF) OrElse
           (code >= &HAC00 AndAlso code <= &HD7A3) OrElse (code >= &HF900 AndAlso code <= &HFAFF) OrElse
           (code >= &HFE30 AndAlso code <= &HFE4F) OrElse (code >= &HFF00 AndAlso code <= &HFF60) OrElse
           (code >= &HFFE0 AndAlso code <= &HFFE6) OrElse (code >= &H2000 AndAlso code <= &H26FF) Then Return 2
        Return 1
    End Function

    ''' <summary>Byte width of s in GBK (CJK 2, ASCII 1).</summary>
    Public Function GetStrLen(ByVal s As String) As Integer
        If s Is Nothing Then Return 0
        Dim n As Integer = 0
        For Each c As Char In s
            n += CharWidth(c)
        Next
        Return n
    End Function

    ''' <summary>The longest start of s whose GBK width is at most n, never splitting a character.</summary>
    Public Function GetStrByte(ByVal s As String, ByVal n As Integer) As String
        If s Is Nothing Then Return ""
        Dim w As Integer = 0
        Dim i As Integer = 0
        While i < s.Length
            Dim cnt As Integer = If(Char.IsHighSurrogate(s(i)) AndAlso i + 1 < s.Length AndAlso Char.IsLowSurrogate(s(i + 1)), 2, 1)
            Dim cw As Integer = 0
            For k As Integer = i To i + cnt - 1
                cw += CharWidth(s(k))
            Next
            If w + cw > n Then Exit While
            w += cw
            i += cnt
        End While
        Return s.Substring(0, i)
    End Function

    ''' <summary>Serial port names of this computer, sorted.</summary>
    Public Function GetComputerPort() As String()
        Dim names As String() = System.IO.Ports.SerialPort.GetPortNames()
        If names Is Nothing Then Return New String() {}
        Array.Sort(names, StringComparer.Ordinal)
        Return names
    End Function

    ''' <summary>
    ''' Encrypts s with AES-256 (key = SHA-256 of key, random IV put before the cipher text) and
    ''' returns Base64. Reversible with the same key.
    ''' </summary>
    Public Function Encrypt(ByVal s As String, ByVal key As String) As String
        Dim plain As Byte() = Encoding.UTF8.GetBytes(If(s, ""))
        Using sha As SHA256 = SHA256.Create(), alg As Aes = Aes.Create()
            alg.Key = sha.ComputeHash(Encoding.UTF8.GetBytes(If(key, "")))
            alg.GenerateIV()
            alg.Mode = CipherMode.CBC
            alg.Padding = PaddingMode.PKCS7
            Using enc As ICryptoTransform = alg.CreateEncryptor()
                Dim cipher As Byte() = enc.TransformFinalBlock(plain, 0, plain.Length)
                Dim all(alg.IV.Length + cipher.Length - 1) As Byte
                Buffer.BlockCopy(alg.IV, 0, all, 0, alg.IV.Length)
                Buffer.BlockCopy(cipher, 0, all, alg.IV.Length, cipher.Length)
                Return Convert.ToBase64String(all)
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
            dlg.DefaultExt = "xls"
            dlg.AddExtension = True
            dlg.OverwritePrompt = True
            dlg.FileName = SafeFileName(title) & ".xls"
            If dlg.ShowDialog(owner) <> DialogResult.OK Then Exit Sub
            path = dlg.FileName
        End Using
        WriteExcel(dgv, path, title)
        MessageBox.Show(owner, "导出成功！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Writes the visible columns and rows of dgv to path as a SpreadsheetML workbook.
    Private Shared Sub WriteExcel(ByVal dgv As DataGridView, ByVal path As String, ByVal title As String)
        Dim cols As New List(Of DataGridViewColumn)
        For Each c As DataGridViewColumn In dgv.Columns
            If c.Visible AndAlso Not TypeOf c Is DataGridViewImageColumn Then cols.Add(c)
        Next
        cols.Sort(Function(a, b) a.DisplayIndex.CompareTo(b.DisplayIndex))

        Dim settings As New Xml.XmlWriterSettings()
        settings.Indent = True
        settings.Encoding = New UTF8Encoding(False)
        Const ss As String = "urn:schemas-microsoft-com:office:spreadsheet"
        Using w As Xml.XmlWriter = Xml.XmlWriter.Create(path, settings)
            w.WriteStartDocument()
            w.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
            w.WriteStartElement("", "Workbook", ss)
            w.WriteAttributeString("xmlns", "ss", Nothing, ss)
            w.WriteStartElement("", "Styles", ss)
            w.WriteStartElement("", "Style", ss)
            w.WriteAttributeString("ss", "ID", ss, "h")
            w.WriteStartElement("", "Font", ss)
            w.WriteAttributeString("ss", "Bold", ss, "1")
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteStartElement("", "Worksheet", ss)
            w.WriteAttributeString("ss", "Name", ss, SheetName(title))
            w.WriteStartElement("", "Table", ss)
            For Each c As DataGridViewColumn In cols
                w.WriteStartElement("", "Column", ss)
                w.WriteAttributeString("ss", "Width", ss, (Math.Max(c.Width, 20) * 0.75).ToString("0.##", CultureInfo.InvariantCulture))
                w.WriteEndElement()
            Next
            w.WriteStartElement("", "Row", ss)
            For Each c As DataGridViewColumn In cols
                WriteCell(w, ss, c.HeaderText, "h")
            Next
            w.WriteEndElement()
            For Each r As DataGridViewRow In dgv.Rows
                If r.IsNewRow OrElse Not r.Visible Then Continue For
                w.WriteStartElement("", "Row", ss)
                For Each c As DataGridViewColumn In cols
                    Dim cell As DataGridViewCell = r.Cells(c.Index)
                    Dim v As Object = cell.Value
                    If v Is Nothing OrElse IsDBNull(v) Then
                        WriteCell(w, ss, "", Nothing)
                    ElseIf TypeOf v Is Boolean Then
                        WriteTypedCell(w, ss, "Boolean", If(CBool(v), "1", "0"))
                    ElseIf TypeOf v Is Byte OrElse TypeOf v Is Short OrElse TypeOf v Is Integer OrElse TypeOf v Is Long OrElse
                           TypeOf v Is Single OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal Then
                        WriteTypedCell(w, ss, "Number", Convert.ToString(v, CultureInfo.InvariantCulture))
                    Else
                        Dim fv As Object = Nothing
                        Try
                            fv = cell.FormattedValue
                        Catch
                        End Try
                        WriteCell(w, ss, If(TypeOf fv Is String, CStr(fv), Convert.ToString(v)), Nothing)
                    End If
                Next
                w.WriteEndElement()
            Next
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndElement()
            w.WriteEndDocument()
        End Using
    End Sub

    Private Shared Sub WriteCell(ByVal w As Xml.XmlWriter, ByVal ss As String, ByVal text As String, ByVal style As String)
        w.WriteStartElement("", "Cell", ss)
        If style IsNot Nothing Then w.WriteAttributeString("ss", "StyleID", ss, style)
        w.WriteStartElement("", "Data", ss)
        w.WriteAttributeString("ss", "Type", ss, "String")
        w.WriteString(CleanXml(text))
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub

    Private Shared Sub WriteTypedCell(ByVal w As Xml.XmlWriter, ByVal ss As String, ByVal type As String, ByVal text As String)
        w.WriteStartElement("", "Cell", ss)
        w.WriteStartElement("", "Data", ss)
        w.WriteAttributeString("ss", "Type", ss, type)
        w.WriteString(text)
        w.WriteEndElement()
        w.WriteEndElement()
    End Sub

    ' Drops characters XML cannot hold.
    Private Shared Function CleanXml(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Dim sb As New StringBuilder(s.Length)
        For Each c As Char In s
            If c = vbTab OrElse c = vbCr OrElse c = vbLf OrElse AscW(c) >= &H20 Then sb.Append(c)
        Next
        Return sb.ToString()
    End Function

    Private Shared Function SheetName(ByVal title As String) As String
        Dim s As String = If(title, "")
        For Each c As Char In "[]:*?/\"
            s = s.Replace(c, "_"c)
        Next
        s = s.Trim()
        If s = "" Then s = "Sheet1"
        If s.Length > 31 Then s = s.Substring(0, 31)
        Return s
    End Function

    Private Shared Function SafeFileName(ByVal title As String) As String
        Dim s As String = If(title, "")
        For Each c As Char In Path.GetInvalidFileNameChars()
            s = s.Replace(c, "_"c)
        Next
        s = s.Replace("\", "_")
        If s.Trim() = "" Then s = "export"
        Return s
    End Function
End Class
