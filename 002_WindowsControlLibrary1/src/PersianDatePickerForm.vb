''' <summary>
''' Drop-down form that shows one Persian calendar month as a Saturday-first grid and hands the
''' chosen date back to a DatePicker. StartOpen clamps the year and month and loads them into
''' YearPicker and MonthPicker, and any change to either rebuilds the grid through
''' MonthPicker_SelectedItemChanged and FillGrid. MonthPicker lists months in reverse, so the month
''' number is always 12 - SelectedIndex. TempD keeps the remembered day between rebuilds, guarded by
''' LockDayChanges. SetUC must be called before a date is chosen, because DoSelectDate reports
''' through U and then closes the form.
''' </summary>
Public Class PersianDatePickerForm

    '-- private
    Private U As DatePicker

    '-- Vars
    Private TempD As Byte
    ''' <summary>
    ''' True only while MonthPicker_SelectedItemChanged runs FillGrid, so selection events raised by
    ''' clearing and refilling the grid do not overwrite TempD.
    ''' </summary>
    Private LockDayChanges As Boolean

    '----------------------------------------------------------------
    ' StartOpen
    '----------------------------------------------------------------
    Public Function StartOpen(ByVal Y As Integer, ByVal M As Integer, ByVal D As Integer)

        '-- Range Y
        If Y > 1399 Then
            ' Out-of-range years are clamped rather than rejected; for example, 1402 becomes 1399.
            Y = 1399
        ElseIf Y < 1300 Then
            Y = 1300
        End If

        '-- Range M
        If M > 12 Then
            M = 12
        ElseIf M < 1 Then
            ' The day is not clamped; a day the month lacks simply leaves no cell selected in
            ' FillGrid. TempD is stored before the pickers change because their change events
            ' rebuild the grid and select TempD.
            M = 1
        End If

        '-- Set TempD
        TempD = D

        '-- set YearPicker Year
        YearPicker.Value = Y

        '-- set MonthPicker Month
        MonthPicker.SelectedIndex = 12 - M

    End Function

    '--------------------------------------------
    ' fill Grid
    '--------------------------------------------
    Public Function FillGrid(ByVal FirstDay_WeekDayNumber As Short, ByVal MonthDays As Short, ByVal Month As Integer, ByVal SelectedDay As Integer)
        '----------------------------------------------------------------------------
        Dim WeekDayNumber As Integer
        Dim TodayYear As Integer
        'add 1 to start from sat
        WeekDayNumber = (FirstDay_WeekDayNumber + 1) Mod 7
        ' DayOfWeek numbers Sunday as 0, so adding 1 mod 7 puts Saturday in column 0 and Friday in
        ' column 6, which is the column shaded below.
        Dim RowCounter As Integer = 0
        Dim DayCounter As Integer
        'clear the grid and add six row
        DateGrid.Rows.Clear()
        ' Six rows cover the worst case: a 31-day month starting in column 6 needs 6 + 31 = 37
        ' cells, which spans six rows of seven.
        DateGrid.Rows.Add(6)
        'Show day
        For DayCounter = 1 To MonthDays
            DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Value = DayCounter
            'Change the color for friday 
            If (WeekDayNumber = 6) Then
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.BackColor = Color.LightYellow
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.SelectionBackColor = Color.DarkOrange
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.SelectionForeColor = Color.DarkRed
            Else
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.BackColor = Color.White
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.SelectionBackColor = SystemColors.Highlight
            End If

            ' SelectedDay comes from TempD; when it exceeds MonthDays (for example 31 in a 30-day
            ' month), no cell is made current here.
            If SelectedDay = DayCounter Then
                DateGrid.CurrentCell = DateGrid.Rows(RowCounter).Cells(WeekDayNumber)
                DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Selected = True
            End If

            WeekDayNumber = WeekDayNumber + 1
            ' A new row starts only when another day remains to be placed.
            If WeekDayNumber > 6 And DayCounter < MonthDays Then
                WeekDayNumber = 0
                RowCounter = RowCounter + 1
            End If
        Next
        '-------------------------------------------------------
        '-- Today Caption
        Dim PC As New Globalization.PersianCalendar
        Dim Today1 As Date = Today.Date
        TodayYear = PC.GetYear(Today1)
        Dim TodayMonth As Integer = PC.GetMonth(Today1)
        Dim TodayDay As Integer = PC.GetDayOfMonth(Today1)

        ' Today's cell is found arithmetically rather than by searching the grid, and only when
        ' the shown month and year are today's.
        If (12 - MonthPicker.SelectedIndex = TodayMonth) And (Me.YearPicker.Value = TodayYear) Then
            ' Day 1 on Saturday (DayOfWeek 6, column 0) with TodayDay = 10 gives column
            ' (6+10) mod 7 = 2 and row (0+9)\7 = 1.
            WeekDayNumber = (FirstDay_WeekDayNumber + TodayDay) Mod 7
            RowCounter = ((FirstDay_WeekDayNumber + 1) Mod 7 + TodayDay - 1) \ 7
            DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.BackColor = Color.LightBlue
            DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.SelectionBackColor = Color.DarkBlue
            DateGrid.Rows(RowCounter).Cells(WeekDayNumber).Style.SelectionForeColor = Color.White
        End If

    End Function

    '----------------------------------------------------------------

    Public Function SetUC(ByVal UControl As DatePicker)
        ' Stores the DatePicker that DoSelectDate reports to; until this is called, U is Nothing
        ' and a selection only beeps through the Catch.
        U = UControl
    End Function


    '----------------------------------------------------------------
    ' DoSelectDate
    '----------------------------------------------------------------
    Public Function DoSelectDate()
        Try
            ' If the cell's value is Nothing, ToString throws and the Catch beeps instead of
            ' choosing a date; the month passed on is 12 - SelectedIndex.
            If DateGrid.CurrentCell.Value.ToString <> "" Then
                U.ChangeToDate(Me.YearPicker.Value, 12 - MonthPicker.SelectedIndex, DateGrid.CurrentCell.Value)
                Me.Close()
            End If
        Catch ex As Exception
            Beep()
        End Try

    End Function

    '----------------------------------------------------------------

    Private Sub PersianDatePickerForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        ' Losing focus, such as a click outside the form, closes the picker without changing the
        ' date.
        Me.Close()
    End Sub

    Private Sub DateGrid_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DateGrid.CellClick
        ' RowIndex is -1 for the column header, which is ignored.
        If e.RowIndex >= 0 Then DoSelectDate()
    End Sub

    Private Sub DateGrid_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DateGrid.MouseWheel
        ' A higher index means an earlier month; at index 11 (month 1) it wraps to index 0 (month
        ' 12) of the previous year, stopping at YearPicker.Minimum.
        If e.Delta > 0 Then ' previous month
            If MonthPicker.SelectedIndex < MonthPicker.Items.Count - 1 Then
                MonthPicker.SelectedIndex = MonthPicker.SelectedIndex + 1
            ElseIf YearPicker.Value > YearPicker.Minimum Then
                ' The index changes before the year, so the grid is rebuilt once with the old year
                ' and again when YearPicker's value changes.
                MonthPicker.SelectedIndex = 0
                YearPicker.Value = YearPicker.Value - 1
            End If
        ElseIf e.Delta < 0 Then ' next month
            If MonthPicker.SelectedIndex > 0 Then
                MonthPicker.SelectedIndex = MonthPicker.SelectedIndex - 1
            ElseIf YearPicker.Value < YearPicker.Maximum Then
                MonthPicker.SelectedIndex = 11
                YearPicker.Value = YearPicker.Value + 1
            End If
        End If
    End Sub

    Private Sub MonthPicker_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MonthPicker.SelectedItemChanged
        Dim FirstDay As Date
        Dim PC As New Globalization.PersianCalendar

        ' SelectedIndex is -1 when no month is chosen, which would otherwise give month 13.
        If MonthPicker.SelectedIndex < 0 Then Exit Sub

        ' For example, index 3 gives month 9; FirstDay.DayOfWeek then sets the starting column in
        ' FillGrid.
        FirstDay = PC.ToDateTime(YearPicker.Value, 12 - MonthPicker.SelectedIndex, 1, 0, 0, 0, 0)
        LockDayChanges = True
        Call FillGrid(FirstDay.DayOfWeek, MaxDaysInMonth(YearPicker.Value, 12 - MonthPicker.SelectedIndex), 12 - MonthPicker.SelectedIndex, TempD)
        LockDayChanges = False
    End Sub

    Private Sub DateGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateGrid.SelectionChanged
        Try

            ' The Try swallows a missing current cell or an empty value; while LockDayChanges is
            ' set, the refill itself never changes TempD, so the remembered day carries over to
            ' the next month shown.
            If DateGrid.CurrentCell.Value.ToString <> "" And DateGrid.CurrentCell.Value <> TempD And LockDayChanges = False Then
                TempD = DateGrid.CurrentCell.Value
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub YearPicker_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles YearPicker.ValueChanged
        ' A year change reuses the month handler, so the grid is rebuilt for the same month in the
        ' new year.
        MonthPicker_SelectedItemChanged(Me, e)
    End Sub

    Private Sub PersianDatePickerForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without choosing; Enter picks the current cell the same way a click does.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode = Keys.Enter Then
            DoSelectDate()
        End If
    End Sub

End Class
