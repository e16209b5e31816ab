Imports System.Data.SQLite

' Grid headers, search rows, trees and combo boxes filled from the database.
Partial Public Class SqliteDb

#Region "Grid headers"
    ''' <summary>
    ''' The display layout of table in module mdlId from v_usr_display, in d_sort order: entries
    ''' "no*caption*type*width*display*edit*frozen" joined by "#", or "" when there is none. A NULL
    ''' part is left out, so DgvHeader then rejects the string.
    ''' </summary>
    Public Shared Function GetHeaderStr(ByVal mdlId As String, ByVal table As String) As String
        Dim str1 As String = ""
        Using dr As SQLiteDataReader = ExecReader("select * from v_usr_display where d_mdlid=@d_mdlid and d_table=@d_table order by d_sort", New SQLiteParameter() {New SQLiteParameter("@d_mdlid", mdlId), New SQLiteParameter("@d_table", table)})
            While dr.Read
                If str1 <> "" Then str1 &= "#"
                If Not IsDBNull(dr("d_no")) Then str1 &= dr("d_no").ToString & "*"
                If Not IsDBNull(dr("d_name")) Then str1 &= dr("d_name").ToString & "*"
                If Not IsDBNull(dr("d_type")) Then str1 &= dr("d_type").ToString & "*"
                If Not IsDBNull(dr("d_width")) Then str1 &= dr("d_width").ToString & "*"
                If Not IsDBNull(dr("d_display")) Then str1 &= Convert.ToInt32(dr("d_display")) & "*"
                If Not IsDBNull(dr("d_edit")) Then str1 &= Convert.ToInt32(dr("d_edit")) & "*"
                If Not IsDBNull(dr("d_immobility")) Then str1 &= Convert.ToInt32(dr("d_immobility"))
            End While
        End Using
        Return str1
    End Function

    ''' <summary>
    ''' Rebuilds the columns of dgv from headstr (see GetHeaderStr). Type 0 text, 1 check box,
    ''' 2 image (zoom), 3 button, 4 lookup (MyCtl.w_CbbColumn); other types and hidden entries are
    ''' skipped. Throws "格式错误！" when an entry has not 7 parts or parts 2-5 are not numbers.
    ''' </summary>
    Public Shared Sub DgvHeader(ByVal headstr As String, ByVal dgv As DataGridView)
        Dim col As DataGridViewColumn
        Dim arr() As String = headstr.Split("#"c)
        With dgv
            ' Set before clearing too: Mono's grid regenerates bound columns while it is on.
            .AutoGenerateColumns = False
            ' Mono's grid leaves the current cell on clearing and fails reading its gone row.
            .CurrentCell = Nothing
            .Columns.Clear()
            For i As Integer = 0 To arr.Length - 1
                Dim cola() As String = arr(i).Split("*"c)
                If cola.Length <> 7 Then Throw New Exception("格式错误！")
                For k As Integer = 2 To 5
                    If Not IsNumeric(cola(k)) Then Throw New Exception("格式错误！")
                Next
                col = Nothing
                If cola(4) = "1" Then
                    Select Case cola(2)
                        Case "0"
                            col = New DataGridViewTextBoxColumn
                            col.ReadOnly = (cola(5) <> "1")
                        Case "1"
                            col = New DataGridViewCheckBoxColumn
                            col.ReadOnly = (cola(5) <> "1")
                            col.SortMode = DataGridViewColumnSortMode.Automatic
                        Case "2"
                            ' Image columns ignore the edit flag.
                            col = New DataGridViewImageColumn
                            CType(col, DataGridViewImageColumn).ImageLayout = DataGridViewImageCellLayout.Zoom
                        Case "3"
                            col = New DataGridViewButtonColumn
                            col.ReadOnly = (cola(5) <> "1")
                        Case "4"
                            col = New MyCtl.w_CbbColumn
                            col.ReadOnly = (cola(5) <> "1")
                    End Select
                End If
                If col IsNot Nothing Then
                    col.DataPropertyName = cola(0)
                    col.HeaderText = cola(1)
                    col.Width = CInt(cola(3))
                    col.Frozen = (cola(6) = "1")
                    col.Name = cola(0)
                    .Columns.Add(col)
                End If
            Next
        End With
    End Sub
#End Region

#Region "Search rows"
    ''' <summary>
    ''' The search conditions of a search view (e.g. V_Search_Buy_In) in d_sort order, as an
    ''' editable view that rows can be added to.
    ''' </summary>
    Public Shared Function IniSearchDv(ByVal viewName As String) As DataView
        Return GetDataset("select * from " & viewName & " order by d_sort", viewName).Tables(0).DefaultView
    End Function
#End Region

#Region "Tree and combo"
    ''' <summary>
    ''' Adds the rows of dv under root as MyCtl.W_TreeNode: a row's parentField names its
    ''' parent's valueField; rows whose parent is root.Value (or NULL/"" when root.Value is "")
    ''' are top level. Sorted by sortField. Text = ("[" last noLen chars of the value "]" when
    ''' showNo) &amp; textField; Value and Name = valueField; Tag = sortField.
    ''' </summary>
    Public Shared Sub BindTvn(ByVal root As MyCtl.W_TreeNode, ByVal dv As DataView, ByVal textField As String, ByVal valueField As String, ByVal parentField As String, ByVal sortField As String, ByVal noLen As Integer, ByVal showNo As Boolean)
        Dim children As New Dictionary(Of String, List(Of DataRowView))
        For Each drv As DataRowView In New DataView(dv.Table, dv.RowFilter, sortField, dv.RowStateFilter)
            Dim parent As String = drv(parentField).ToString()
            If Not children.ContainsKey(parent) Then children(parent) = New List(Of DataRowView)
            children(parent).Add(drv)
        Next
        AddNodes(root, root.Value, children, textField, valueField, sortField, noLen, showNo)
    End Sub

    Private Shared Sub AddNodes(ByVal node As TreeNode, ByVal key As String, ByVal children As Dictionary(Of String, List(Of DataRowView)), ByVal textField As String, ByVal valueField As String, ByVal sortField As String, ByVal noLen As Integer, ByVal showNo As Boolean)
        If Not children.ContainsKey(key) Then Return
        For Each drv As DataRowView In children(key)
            Dim value As String = drv(valueField).ToString()
            Dim child As New MyCtl.W_TreeNode
            If showNo Then child.Text = "[" & value.Substring(Math.Max(0, value.Length - noLen)) & "]"
            child.Text &= drv(textField).ToString()
            child.Value = value
            child.Name = value
            child.Tag = drv(sortField)
            node.Nodes.Add(child)
            AddNodes(child, value, children, textField, valueField, sortField, noLen, showNo)
        Next
    End Sub

    ''' <summary>Fills cbb from sql with the given display and value columns.</summary>
    Public Shared Sub BindCbb(ByVal displayMember As String, ByVal valueMember As String, ByVal sql As String, ByVal cbb As ComboBox)
        Dim dv As DataView = GetDataset(sql).Tables(0).DefaultView
        cbb.DataSource = Nothing
        cbb.DisplayMember = displayMember
        cbb.ValueMember = valueMember
        cbb.DataSource = dv
    End Sub
#End Region

End Class
