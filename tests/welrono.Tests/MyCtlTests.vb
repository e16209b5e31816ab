Imports System.Windows.Forms
Imports MyCtl

''' <summary>The lookup box's filter, pick and clear rules, and the blank date box.</summary>
<Collection("ui")>
Public Class MyCtlTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets a fresh three-row table, form
    ''' and lookup.
    ''' </summary>
    Private ReadOnly _dv As DataView
    Private ReadOnly _frm As New Form
    Private ReadOnly _lcb As New Lcb_DataGridView
    Private ReadOnly _other As New TextBox
    ''' <summary>
    ''' Holds the last row the lookup handed out through GetDataEvent.
    ''' </summary>
    Private _picked As DataRowView

    Public Sub New()
        Dim t As New DataTable
        t.Columns.Add("d_no")
        t.Columns.Add("d_name")
        t.Rows.Add("01", "苹果")
        t.Rows.Add("02", "菠萝")
        t.Rows.Add("03", "50%果汁")
        _dv = t.DefaultView
        ' The lookup filters the very DataView it is bound to, so the tests read the filter result
        ' straight from _dv.Count.
        _lcb.HeaderStr = "编号#D_no#40#0#0,名称#d_name#80#0#0,"
        _lcb.Filters = {"d_no", "d_name"}
        _lcb.DataSource = _dv
        AddHandler _lcb.GetDataEvent, Sub(drv) _picked = drv
        ' A second control placed below the lookup, so a test can move focus away and trigger the
        ' lookup's leave handling.
        _other.Top = 40
        _frm.Controls.AddRange({_lcb, _other})
        _frm.Show()
        _lcb.Focus()
        ' Shows the form and pumps events so that the handles exist and the focus has landed
        ' before a test types.
        Pump(100)
    End Sub

    <Fact>
    Public Sub TypingFiltersSharedViewAndEnterPicksRow()
        _lcb.Value = Guid.Empty
        _lcb.Txt.Text = "果"
        ' "果" matches 苹果 and 50%果汁 but not 菠萝, which leaves 2 rows.
        Assert.Equal(2, _dv.Count)
        ' Down moves from the first filtered row to the second, so Enter picks row 03.
        Assert.True(_lcb.HandleKey(Keys.Down))
        Assert.True(_lcb.HandleKey(Keys.Enter))
        Assert.Equal("03", _picked("d_no"))
        Assert.False(_lcb.IsPopupVisible)
        ' The handlers set Text and Value; a code set neither filters nor clears Value.
        _lcb.Text = "苹果"
        Assert.Equal(Guid.Empty, _lcb.Value)
        ' The view still holds the two rows left by the typed "果", so setting Text from code did
        ' not filter again.
        Assert.Equal(2, _dv.Count)
        _frm.Dispose()
    End Sub

    <Fact>
    Public Sub LikeWildcardsAreLiteral()
        _lcb.Txt.Text = "50%"
        Assert.Equal(1, _dv.Count)
        ' An apostrophe and a bracket would break a RowFilter expression if they were not escaped;
        ' the expected result is no match and no exception.
        _lcb.Txt.Text = "'["
        Assert.Equal(0, _dv.Count)
        _frm.Dispose()
    End Sub

    <Fact>
    Public Sub LeavingClearsUnpickedTextUnlessAutoClearIsOff()
        _lcb.Value = "x"
        _lcb.Txt.Text = "菠"
        _other.Focus()
        ' The pump lets the leave handling run; without a pick, the text, the value and the view's
        ' filter are all cleared.
        Pump(100)
        Assert.Equal("", _lcb.Text)
        Assert.Null(_lcb.Value)
        Assert.Equal("", _dv.RowFilter)

        _lcb.IsAutoClear = False
        _lcb.Focus()
        _lcb.Txt.Text = "新供应商"
        _other.Focus()
        Pump(100)
        Assert.Equal("新供应商", _lcb.Text)
        _frm.Dispose()
    End Sub

    <Fact>
    Public Sub DateBoxCanBeBlank()
        Dim dt As New W_DateTime With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "yyyy-MM-dd"}
        _frm.Controls.Add(dt)
        Assert.Equal("", dt.Text)
        ' The time part is dropped from the display by the yyyy-MM-dd custom format, while Value
        ' keeps the date.
        dt.Text = "2026-12-01 00:00:00"
        Assert.Equal("2026-12-01", dt.Text)
        Assert.Equal(New Date(2026, 12, 1), dt.Value.Date)
        dt.Text = ""
        Assert.Equal("", dt.Text)
        _frm.Dispose()
    End Sub
End Class
