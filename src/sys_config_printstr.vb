Option Explicit On
Imports Db.Sqlite3.CPubSys
Imports System.Data.SQLite

Public Class sys_config_printstr
    Dim sqlstr As String
    ''' <summary>
    ''' Current editing state as a CActionOfDoc value; it is written only through the Action setter,
    ''' and T_Save reads it to decide between updating and adding.
    ''' </summary>
    Private _action As Integer
    ''' <summary>
    ''' Sorted view over the key table; T_Save computes the next free key from its underlying table.
    ''' </summary>
    Private _dvkey As DataView
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Cbb_key.DisplayMember = "d_name"
        Cbb_key.ValueMember = "d_no"
        ' Display and value members are set before BindDataKey assigns the data source, so the
        ' combo shows d_name and returns d_no from the start.
        BindDataKey()

        Cbb_1.DisplayMember = "d_name"
        Cbb_1.ValueMember = "d_no"

        Cbb_2.DisplayMember = "d_name"
        Cbb_2.ValueMember = "d_no"

        Cbb_3.DisplayMember = "d_name"
        Cbb_3.ValueMember = "d_no"
        BindDataFields()

    End Sub

    Public Property P_key() As Integer
        Get
            ' No selection reads as 0, the same key as the placeholder row, so every caller treats
            ' 0 as "no format chosen".
            If Me.Cbb_key.SelectedValue Is Nothing Then Return 0
            Return CInt(Me.Cbb_key.SelectedValue)
        End Get
        Set(ByVal value As Integer)
            ' d_no is Int16; Mono's combo matches the value with Equals, which an Integer never passes.
            Cbb_key.SelectedValue = CShort(value)
        End Set
    End Property
    Public Property P_str1() As String
        Get
            Return Txt_1.Text
        End Get
        Set(ByVal value As String)
            Txt_1.Text = value
        End Set
    End Property
    Public Property P_str2() As String
        Get
            Return Txt_2.Text
        End Get
        Set(ByVal value As String)
            Txt_2.Text = value
        End Set
    End Property
    Public Property p_str3() As String
        Get
            Return Txt_3.Text
        End Get
        Set(ByVal value As String)
            Txt_3.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The display text of the field combo is returned, not its d_no, because this name is what
    ''' goes into the inserted token.
    ''' </summary>
    Public ReadOnly Property P_field1() As String
        Get
            Return Cbb_1.Text
        End Get
    End Property
    Public ReadOnly Property P_field2() As String
        Get
            Return Cbb_2.Text
        End Get
    End Property
    Public ReadOnly Property P_field3() As String
        Get
            Return Cbb_3.Text
        End Get
    End Property

    Public ReadOnly Property P_len1() As Integer
        Get
            Return Nud_1.Value
        End Get
    End Property
    Public ReadOnly Property P_len2() As Integer
        Get
            Return Nud_2.Value
        End Get
    End Property
    Public ReadOnly Property P_len3() As Integer
        Get
            Return Nud_3.Value
        End Get
    End Property
    ''' <summary>
    ''' Loads the selected format into the three text boxes; if the key is missing, or the split
    ''' does not give exactly three parts, the boxes keep their previous text.
    ''' </summary>
    Private Sub BindData()
        Try
            Dim str As String
            If P_SaleParam.P_fPrint.ContainsKey(P_key) Then
                str = P_SaleParam.P_fPrint(P_key)
                Dim s() As String
                s = str.Split(CSaleParam._fgstr)
                If s.Length = 3 Then
                    P_str1 = s(0)
                    P_str2 = s(1)
                    p_str3 = s(2)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("加载打印格式出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub BindDataKey()
        Dim dt As New DataTable
        ' Int16 matches the CShort conversion in the P_key setter, so setting a key can find its
        ' row.
        dt.Columns.Add("d_no", Type.GetType("System.Int16"))
        dt.Columns.Add("d_name")
        Dim dr As DataRow
        dr = dt.NewRow()
        ' Placeholder row with key 0 is always present, so Compute("max(d_no)") in T_Save has a
        ' value even when no format exists.
        dr("d_no") = 0
        dr("d_name") = "请选择格式"
        dt.Rows.Add(dr)
        ' Keys are read as strings and converted with CInt, so each stored key must be numeric
        ' text.
        For Each k As String In P_SaleParam.P_fPrint.Keys
            dr = dt.NewRow()
            dr("d_no") = CInt(k)
            dr("d_name") = "格式" & k
            dt.Rows.Add(dr)
        Next
        _dvkey = dt.DefaultView
        ' Sorting by d_no puts the placeholder first and orders the formats by number, not by
        ' dictionary order.
        _dvkey.Sort = "d_no"
        Me.Cbb_key.DataSource = _dvkey
    End Sub

    Private Sub BindDataFields()
        Dim ds As DataSet

        Try

            sqlstr = "select d_no,d_name from V_Sale_Print_field1 where d_enable=1 order by d_sort"
            ' Each call adds a named table to ds, so Tables(0) is field1 and Tables(1) is field2
            ' in the order of these queries.
            ds = MyDB.GetDataset(sqlstr, "field1", ds, Nothing)

            sqlstr = "select d_no,d_name from V_Sale_Print_field2 where d_enable=1 order by d_sort"
            ds = MyDB.GetDataset(sqlstr, "field2", ds, Nothing)

            Me.Cbb_1.DataSource = ds.Tables(0).DefaultView
            Me.Cbb_2.DataSource = ds.Tables(1).DefaultView
            ' The third line offers the same field list as the first; only the second line uses
            ' field2.
            Me.Cbb_3.DataSource = ds.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show("加载字段出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "按钮"
    Public Property Action() As Integer
        Get
            Return _action
        End Get
        Set(ByVal value As Integer)
            ' The controls are reconfigured only when the state actually changes; setting the same
            ' state again does nothing.
            If value <> _action Then
                Select Case value
                    Case CActionOfDoc.ActionAdd
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        Me.GroupBox1.Enabled = True
                        ' The format selector is locked while editing, so changing the selection
                        ' cannot reload the text boxes in the middle of an edit.
                        Cbb_key.Enabled = False
                    Case CActionOfDoc.ActionEdit
                        Tadd.Enabled = False
                        Tedit.Enabled = False
                        Tdel.Enabled = False
                        Tsave.Enabled = True
                        Tcancel.Enabled = True
                        Me.GroupBox1.Enabled = True
                        Cbb_key.Enabled = False
                    Case CActionOfDoc.ActionReady
                        Tadd.Enabled = True
                        Tedit.Enabled = True
                        Tdel.Enabled = True
                        Tsave.Enabled = False
                        Tcancel.Enabled = False
                        Me.GroupBox1.Enabled = False
                        Cbb_key.Enabled = True
                End Select
                _action = value
            End If

        End Set
    End Property
#End Region
    Private Function ReplaceStr(ByVal str As String) As String
        Dim sb As String
        sb = str.Replace(CSaleParam._fgstr, "(正)")
        sb = sb.Replace("*", "＊")
        sb = sb.Replace("[", "［")
        sb = sb.Replace("]", "］")
        Return sb

    End Function
    Protected Overrides Sub SetToolStripVisible()
        MyBase.SetToolStripVisible()
        W_ToolStrip1.Visible = True
        Tadd.Visible = True
        Tedit.Visible = True
        Tsave.Visible = True
        Tdel.Visible = True
        Tcancel.Visible = True
        W_ToolStripSeparator1.Visible = True
        Texit.Visible = True
    End Sub
    Protected Overrides Sub T_Add()
        MyBase.T_Add()
        ' The text boxes are not cleared, so a new format starts as a copy of the lines currently
        ' shown.
        Cbb_key.Text = ""
        Action = CActionOfDoc.ActionAdd
    End Sub
    Protected Overrides Sub T_Edit()
        MyBase.T_Edit()
        ' Editing is refused while the placeholder, key 0, is selected.
        If Cbb_key.SelectedValue <> 0 Then
            Action = CActionOfDoc.ActionEdit
        End If
    End Sub
    Protected Overrides Sub T_Del()
        MyBase.T_Del()
        If P_key = 0 Then Exit Sub
        ' The default format, P_fPrintKey, is never removed, so the setting always points at an
        ' existing entry.
        If P_key = P_SaleParam.P_fPrintKey Then
            MessageBox.Show("默认格式不允许删除！", "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If MessageBox.Show("确定要删除格式【" & Cbb_key.Text & "】？", "提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            P_SaleParam.P_fPrint.Remove(P_key)
            P_SaleParam.SaveSetup()
            ' The key list is rebuilt from the dictionary and the default format is reselected,
            ' which reloads its lines through SelectedIndexChanged.
            BindDataKey()
            P_key = P_SaleParam.P_fPrintKey
        End If
    End Sub
    Protected Overrides Sub T_Save()
        MyBase.T_Save()
        Dim maxid As Integer
        Try
            If _action = CActionOfDoc.ActionEdit Then

                If P_SaleParam.P_fPrint.ContainsKey(P_key) Then
                    ' Lines are stored joined by the separator; BindData later splits on that same
                    ' separator and expects three parts.
                    P_SaleParam.P_fPrint.Item(P_key) = P_str1 & CSaleParam._fgstr & P_str2 & CSaleParam._fgstr & p_str3
                    P_SaleParam.SaveSetup()
                End If
            ElseIf _action = CActionOfDoc.ActionAdd Then
                ' The next key is one above the largest listed key; for keys 0, 1, 2 and 5 it
                ' gives 6, and with only the placeholder it gives 1.
                maxid = _dvkey.Table.Compute("max(d_no)", "") + 1
                P_SaleParam.P_fPrint.Add(maxid, P_str1 & CSaleParam._fgstr & P_str2 & CSaleParam._fgstr & p_str3)
                P_SaleParam.SaveSetup()
                BindDataKey()
                ' Selecting the new key after the rebind shows the saved format and raises
                ' SelectedIndexChanged.
                P_key = maxid
            End If
            ' Reached only when saving did not throw; on an error the form stays in add or edit
            ' mode so the user can retry.
            Me.Action = CActionOfDoc.ActionReady

        Catch ex As Exception
            MessageBox.Show("保存设置出错：" & ex.Message, "提示", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Protected Overrides Sub T_Cancel()
        MyBase.T_Cancel()
        Me.Action = CActionOfDoc.ActionReady
        ' Reloading from P_SaleParam discards any unsaved text in the three boxes.
        BindData()

    End Sub
#Region "界面事件"
    Private Sub Cbb_key_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbb_key.SelectedIndexChanged
        BindData()
        ' Setting the default is offered only for a real format that is not already the default.
        If P_SaleParam.P_fPrintKey = P_key Or P_key = 0 Then
            Me.LinkLabel1.Enabled = False
        Else
            Me.LinkLabel1.Enabled = True
        End If
    End Sub


    Private Sub sys_config_printstr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Opens on the default format, and the selection change fills the text boxes.
        P_key = P_SaleParam.P_fPrintKey
        Action = CActionOfDoc.ActionReady
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' The token replaces any selected text: with "abcd", the cursor at 2, field Name and
        ' length 10, the text becomes "ab[Name*10]cd" and the new token is selected.
        Dim Kstart As Integer = Txt_1.SelectionStart
        Dim Kend As Integer = Me.Txt_1.SelectionStart + Me.Txt_1.SelectionLength

        Dim node1 As String
        Dim node2 As String
        Dim node As String
        node1 = Me.Txt_1.Text.Substring(0, Kstart)
        node2 = Me.Txt_1.Text.Substring(Kend)
        node = "[" & P_field1 & "*" & P_len1 & "]"
        Me.Txt_1.Text = node1 + node + node2

        Txt_1.Focus()
        Txt_1.Select(Kstart, node.Length) '设置选中
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Same insertion as for line one, using the second field list and its length.
        Dim Kstart As Integer = Txt_2.SelectionStart
        Dim Kend As Integer = Txt_2.SelectionStart + Txt_2.SelectionLength

        Dim node1 As String
        Dim node2 As String
        Dim node As String
        node1 = Txt_2.Text.Substring(0, Kstart)
        node2 = Txt_2.Text.Substring(Kend)
        node = "[" & P_field2 & "*" & P_len2 & "]"
        Txt_2.Text = node1 + node + node2

        Txt_2.Focus()
        Txt_2.Select(Kstart, node.Length) '设置选中
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Same insertion as for line one, using the third field combo and its length.
        Dim Kstart As Integer = Txt_3.SelectionStart
        Dim Kend As Integer = Txt_3.SelectionStart + Txt_3.SelectionLength

        Dim node1 As String
        Dim node2 As String
        Dim node As String
        node1 = Txt_3.Text.Substring(0, Kstart)
        node2 = Txt_3.Text.Substring(Kend)
        node = "[" & P_field3 & "*" & P_len3 & "]"
        Txt_3.Text = node1 + node + node2
        Txt_3.Focus()
        Txt_3.Select(Kstart, node.Length) '设置选中
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If P_key = 0 Then Exit Sub
        ' Makes the selected format the default and saves it; the link is disabled because that
        ' format is now the default.
        P_SaleParam.P_fPrintKey = P_key
        P_SaleParam.SaveSetup()
        LinkLabel1.Enabled = False
    End Sub

    Private Sub Txt_1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Txt_1.KeyDown, Txt_2.KeyDown, Txt_3.KeyDown
        ' Ctrl+V is swallowed, so pasted text cannot bring in brackets or asterisks that the key
        ' filter would block.
        If e.Control And e.KeyCode = Keys.V Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub Txt_1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_1.KeyPress, Txt_3.KeyPress, Txt_2.KeyPress
        Dim ss As String = ""
        ' The character's bytes in the default encoding are joined as decimal digits; Ctrl+V
        ' yields byte 22, giving "22", while a two-byte character yields a longer number that
        ' never equals 22.
        Dim aa As Byte() = System.Text.Encoding.Default.GetBytes(e.KeyChar)
        For i As Integer = 0 To aa.Length - 1
            ss = ss & aa(i)
        Next
        ' Brackets and asterisks are reserved for the [field*length] tokens, so they are blocked
        ' as typed characters.
        If CDbl(ss) = 22 Or e.KeyChar = "[" Or e.KeyChar = "]" Or e.KeyChar = "*" Then
            e.Handled = True
        Else
            e.Handled = False
        End If

    End Sub
#End Region

#Region "接口"

#End Region

End Class
