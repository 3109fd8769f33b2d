''' <summary>
''' Fills a month calendar with regular-transaction entries, loaded in batches of
''' NumMonthsToCalcForward months. Load shows the current month and loads the first batch from
''' today. Each UpdateEntryList call adds a batch and moves NextStartDateForEntries past it, and
''' MonthChanged loads another batch once the shown dates run past that point. Double-clicking a day
''' with entries opens the regular transactions form for that date.
''' </summary>
Public Class frmCalendar

    Private NextStartDateForEntries As Date
    Private EntriesEndDate As Date
    ''' <summary>
    ''' Batch length in months; set to 13 at load when the series has no daily frequencies.
    ''' </summary>
    Private NumMonthsToCalcForward As Integer = 3

    Private Sub frmCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            CalendarMonth1.BackColour = .SchemeColor(.CurrentColorScheme, MoneyColor.ContainerFade)
            CalendarMonth1.DayTitleBackColour = .SchemeColor(.CurrentColorScheme, MoneyColor.ContainerBack)
            CalendarMonth1.NonCurrentBackColour = .SchemeColor(.CurrentColorScheme, MoneyColor.HeaderButton)
            CalendarMonth1.TodayBackColour = System.Drawing.Color.White
        End With

        With CalendarMonth1
            .DisplayMonth = Month(Now())
            .DisplayYear = Year(Now())
        End With

        MainForm.lblCurrentPage.Text = "Calendar"

        If GlobalObj.RegularTransSeries.NumDailyFrequencies = 0 Then NumMonthsToCalcForward = 13

        NextStartDateForEntries = Now()
        EntriesEndDate = DateAdd(DateInterval.Month, NumMonthsToCalcForward, Now())
        UpdateEntryList()
    End Sub

    Private Sub CalendarMonth1_DayDoubleClicked(ByVal ClickedDate As System.DateTime) Handles CalendarMonth1.DayDoubleClicked
        If CalendarMonth1.NumberOfEntriesOnDate(ClickedDate) > 0 Then MainForm.OpenChildForm("frmRegularTrans", False, ClickedDate)
    End Sub

    Private Sub UpdateEntryList()
        Me.Cursor = Cursors.WaitCursor

        Dim CalArray As System.Array = GlobalObj.RegularTransSeries.getCalendarArray(NextStartDateForEntries, EntriesEndDate)
        Dim OptDotEnabled As Boolean
        With CalendarMonth1
            Dim I As Integer
            ' Row 0 of CalArray holds dates and row 1 the value passed with each; column 0 is
            ' skipped, and only the last entry is added with OptDotEnabled off.
            For I = 1 To CalArray.GetUpperBound(1)
                OptDotEnabled = Not (I = CalArray.GetUpperBound(1))
                .AddNewEntry(DateValue(CalArray(0, I)), CalArray(1, I), OptDotEnabled)
            Next
        End With

        ' The next batch begins the day after this one ends, so batches neither overlap nor skip a
        ' day.
        NextStartDateForEntries = DateAdd(DateInterval.Day, 1, EntriesEndDate)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub CalendarMonth1_MonthChanged(ByVal DisplayMonth As Integer, ByVal DisplayYear As Integer) Handles CalendarMonth1.MonthChanged
        ' Loads one more batch only when the calendar's date at index 42 lies beyond the loaded
        ' range.
        If CalendarMonth1(42).Date > NextStartDateForEntries.Date Then
            EntriesEndDate = DateAdd(DateInterval.Month, NumMonthsToCalcForward, NextStartDateForEntries)
            UpdateEntryList()
        End If
    End Sub

    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Maximized Then Me.WindowState = FormWindowState.Maximized
    End Sub

End Class
