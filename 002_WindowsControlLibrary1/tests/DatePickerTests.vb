Imports System.Globalization
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test puts a DatePicker on a form, as a host does, and works it through its box, its
' drop-down button and the month grid that this opens.
Public Class DatePickerTests
    Implements IDisposable

    Private ReadOnly host As New Form
    Private ReadOnly picker As New DatePicker

    Public Sub New()
        host.Controls.Add(picker)
        host.Controls.Add(New TextBox With {.Name = "Other", .Top = 40})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each grid In Application.OpenForms.OfType(Of PersianDatePickerForm).ToList()
            grid.Close()
        Next
        host.Dispose()
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Return CType(parent.Controls.Find(name, True).Single(), T)
    End Function

    ' Calls a control's protected On... method, as the window system does for a key or the mouse.
    Private Shared Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    ' Shows the host with the control at the given date and opens the grid with the drop-down button.
    Private Function OpenGrid(ByVal startDate As String) As PersianDatePickerForm
        picker.VDate = startDate
        host.Show()
        Find(Of Button)(picker, "BDown").PerformClick()
        Return Application.OpenForms.OfType(Of PersianDatePickerForm).Single()
    End Function

    Private Shared Function Cell(ByVal grid As PersianDatePickerForm, ByVal row As Integer, ByVal column As Integer) As DataGridViewCell
        Return Find(Of DataGridView)(grid, "DateGrid").Rows(row).Cells(column)
    End Function

    <Fact>
    Public Sub Load_ShowsTodayUnderYearRules()
        ' Each control on the form sets today's date at Load; a text that fails to parse leaves
        ' that to Load as well.
        Dim second As New DatePicker With {.Top = 80}
        host.Controls.Add(second)
        picker.VDate = "no date"
        host.Show()
        Dim calendar As New PersianCalendar
        Dim year = Math.Min(calendar.GetYear(Today), 1400)
        Dim month = calendar.GetMonth(Today)
        Dim day = Math.Min(calendar.GetDayOfMonth(Today), calendar.GetDaysInMonth(year, month))
        Assert.Equal(String.Format("{0}/{1:00}/{2:00}", year, month, day), Find(Of TextBox)(picker, "TDate").Text)
        Assert.Equal(Find(Of TextBox)(picker, "TDate").Text, Find(Of TextBox)(second, "TDate").Text)
    End Sub

    <Fact>
    Public Sub LeavingBox_RewritesTypedDate_OrKeepsDateWithoutSlashes()
        picker.VDate = "1390/1/1"
        host.Show()
        Dim box = Find(Of TextBox)(picker, "TDate")
        box.Text = "1399/7/5"
        Raise(box, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("1399/07/05", box.Text)
        box.Text = "13991230"
        Raise(box, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("1399/07/05", picker.VDate)
    End Sub

    <Fact>
    Public Sub VDate_ClampsYearMonthAndDay()
        picker.VDate = "99/0/0"
        Assert.Equal("1399/01/01", picker.VDate)
        picker.VDate = "1500/13/31"
        Assert.Equal("1400/12/29", picker.VDate)
        picker.VDate = "1200/7/31"
        Assert.Equal("1301/07/30", picker.VDate)
        picker.VDate = "1399/12/31"
        Assert.Equal("1399/12/30", picker.VDate)
    End Sub

    <Fact>
    Public Sub HostProperties_SetAndClampTheDate()
        ' Before Load and any date, the control holds the least date its rules give.
        picker.VMonth = 12
        Assert.Equal("1301/12/01", picker.VDate)
        picker.VDate = "1399/12/30"
        picker.VYear = 1400
        Assert.Equal("1400/12/29", Find(Of TextBox)(picker, "TDate").Text)
        picker.VYear = 50
        picker.VMonth = 13
        picker.VDay = 0
        Assert.Equal("1350/12/01", picker.VDate)
        picker.VYear = 1000
        picker.VMonth = 0
        picker.VDay = 40
        Assert.Equal({1301, 1, 31}, {picker.VYear, picker.VMonth, picker.VDay})
        picker.VYear = 2000
        Assert.Equal(1400, picker.VYear)
    End Sub

    <Fact>
    Public Sub DropDown_ShowsMonthUnderWeekdays()
        Dim grid = OpenGrid("1399/12/15")
        ' Esfand 1399 begins on a Friday, the last column, and has 30 days.
        Assert.Equal(1, Cell(grid, 0, 6).Value)
        Assert.Equal(Color.LightYellow, Cell(grid, 0, 6).Style.BackColor)
        Assert.Equal(2, Cell(grid, 1, 0).Value)
        Assert.Equal(30, Cell(grid, 5, 0).Value)
        Assert.Null(Cell(grid, 5, 1).Value)

        ' Enter in the box opens it too.
        grid.Close()
        Raise(Find(Of TextBox)(picker, "TDate"), "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
        Assert.Single(Application.OpenForms.OfType(Of PersianDatePickerForm))
    End Sub

    <Fact>
    Public Sub GridPickersAndWheel_ChangeMonthAcrossYears()
        Dim grid = OpenGrid("1399/1/10")
        Dim days = Find(Of DataGridView)(grid, "DateGrid")
        Find(Of NumericUpDown)(grid, "YearPicker").Value = 1398
        ' Farvardin 1398 begins on a Thursday.
        Assert.Equal(1, Cell(grid, 0, 5).Value)
        Raise(days, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
        Assert.Equal({1397D, 0D}, {Find(Of NumericUpDown)(grid, "YearPicker").Value, Find(Of DomainUpDown)(grid, "MonthPicker").SelectedIndex})
        Raise(days, "OnMouseWheel", New MouseEventArgs(MouseButtons.None, 0, 0, 0, -120))
        Assert.Equal({1398D, 11D}, {Find(Of NumericUpDown)(grid, "YearPicker").Value, Find(Of DomainUpDown)(grid, "MonthPicker").SelectedIndex})
        Find(Of DomainUpDown)(grid, "MonthPicker").SelectedIndex = 5
        ' Mehr 1398 begins on a Monday.
        Assert.Equal(1, Cell(grid, 0, 2).Value)

        Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(grid.IsDisposed)
        grid = OpenGrid("1399/1/10")
        Raise(grid, "OnDeactivate", EventArgs.Empty)
        Assert.True(grid.IsDisposed)
        Assert.Equal("1399/01/10", picker.VDate)
    End Sub

    <Fact>
    Public Sub ClickingDay_WritesDateAndCloses_BlankCellBeeps()
        Dim grid = OpenGrid("1399/12/15")
        Dim days = Find(Of DataGridView)(grid, "DateGrid")
        days.CurrentCell = Cell(grid, 0, 0)
        Raise(days, "OnCellClick", New DataGridViewCellEventArgs(0, 0))
        Assert.False(grid.IsDisposed)
        days.CurrentCell = Cell(grid, 1, 0)
        Raise(days, "OnCellClick", New DataGridViewCellEventArgs(0, 1))
        Assert.True(grid.IsDisposed)
        Assert.Equal("1399/12/02", Find(Of TextBox)(picker, "TDate").Text)

        ' Enter picks the current day as well, which is the control's day when the grid opens.
        grid = OpenGrid("1399/9/24")
        Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Assert.Equal("1399/09/24", picker.VDate)
    End Sub

End Class
