Imports TheMoneyProgram

''' <summary>
''' Drives the scheduled transactions page, its entry form and the calendar through their controls.
''' It checks grid rows against GlobalObj.RegularTransSeries and reopens the file to see what was
''' saved.
''' </summary>
Public Class RegularTests

    ''' <summary>
    ''' Row indexes here follow the grid's DataTable default view, which the listing test checks is
    ''' ordered by FutureDate.
    ''' </summary>
    Private Shared Function Rows(ByVal aPage As frmRegularTrans) As DataView
        Return CType(aPage.DataGrid1.DataSource, DataTable).DefaultView
    End Function

    ''' <summary>
    ''' Returns the first view row with this hidden comment, or -1 when there is none. Callers look
    ''' the row up afresh each time, because an edit can change a row's FutureDate and so its place
    ''' in the view.
    ''' </summary>
    Private Shared Function RowOf(ByVal aPage As frmRegularTrans, ByVal aComment As String) As Integer
        For i As Integer = 0 To Rows(aPage).Count - 1
            If Rows(aPage)(i)("Hidden_Comment") = aComment Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns Nothing when no series has the comment, which the delete check relies on.
    ''' </summary>
    Private Shared Function Series(ByVal aComment As String) As RegularTransSeries
        For Each lSeries As RegularTransSeries In GlobalObj.RegularTransSeries
            If lSeries.Comment = aComment Then Return lSeries
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Opens frmRegularEntry from the page's button, lets aSetup fill it in, and presses OK.
    ''' </summary>
    Private Shared Sub EnterSeries(ByVal aButton As Button, ByVal aSetup As Action(Of frmRegularEntry))
        ' aSetup fills the modal entry form and then OK is pressed. A validation message raised by
        ' OK would be shown while the form is still open.
        UI.WithModal(Sub() aButton.PerformClick(),
                     Sub(aForm)
                         aSetup(CType(aForm, frmRegularEntry))
                         CType(aForm, frmRegularEntry).btnOK.PerformClick()
                     End Sub)
    End Sub

    ''' <summary>
    ''' aEntry selects an item of comEntry by index. The default 0 makes occurrences go through the
    ''' enter dialog, while 1 makes them post without it, as the Salary series shows.
    ''' </summary>
    Private Shared Sub NewSeries(ByVal aPage As frmRegularTrans, ByVal aComment As String, ByVal aAccount As String, ByVal aCategory As String,
                                 ByVal aAmount As String, ByVal aStart As Date, ByVal aFrequency As String, Optional ByVal aEntry As Integer = 0)
        EnterSeries(aPage.btnNew, Sub(aEntryForm)
                                      UI.Pick(aEntryForm.comAccount, aAccount)
                                      UI.Pick(aEntryForm.comCategory, aCategory)
                                      UI.Pick(aEntryForm.comFrequency, aFrequency)
                                      UI.Pick(aEntryForm.comEntry, aEntryForm.comEntry.Items(aEntry))
                                      aEntryForm.txtAmount.Text = aAmount
                                      aEntryForm.txtComment.Text = aComment
                                      aEntryForm.dateStart.Value = aStart
                                  End Sub)
    End Sub

    ''' <summary>
    ''' In the entry form, makes an exception of occurrence aOccurrence with aAmount, moved to
    ''' aNewDate when one is given.
    ''' </summary>
    Private Shared Sub AddException(ByVal aForm As frmRegularEntry, ByVal aOccurrence As Integer, ByVal aAmount As String, Optional ByVal aNewDate As Date = Nothing)
        ' The steps must run in this order: view the exceptions, choose the occurrence, open it
        ' for editing, then set the values and add. When aNewDate is left at its default the
        ' occurrence keeps its date.
        aForm.btnViewException.PerformClick()
        aForm.comReplacedDate.SelectedIndex = aOccurrence
        aForm.btnCreateEditEx.PerformClick()
        If aNewDate <> Nothing Then aForm.dateEx.Value = aNewDate
        aForm.txtAmountEx.Text = aAmount
        aForm.btnAddException.PerformClick()
    End Sub

    <Fact>
    Public Sub ListsTheScheduledTransactionsComingDue()
        UI.Run(Sub()
            Dim lPage As frmRegularTrans = UI.OpenExampleWithPage("frmRegularTrans")
            Assert.Equal("Scheduled Transactions", MainForm.lblCurrentPage.Text)
            ' The grid holds exactly one row per series.
            Assert.Equal(GlobalObj.RegularTransSeries.Count, Rows(lPage).Count)
            For i As Integer = 0 To Rows(lPage).Count - 1
                Dim lSeries As RegularTransSeries = GlobalObj.RegularTransSeries(Format(Rows(lPage)(i)("Hidden_SeriesID")))
                ' FutureTransDate and the related values are only valid after this call, so it
                ' must come before the comparison.
                lSeries.CalculateFutureTransVars(False)
                Assert.Equal({lSeries.FutureTransDate.Date.ToString(), "Current Account", GlobalObj.Categories(Format(lSeries.CategoryID)).Title,
                              GlobalObj.Frequencies(Format(lSeries.FrequencyID)).FrequencyDesc, Format(lSeries.Amount, "0.00")},
                             {Rows(lPage)(i)("FutureDate").ToString(), Rows(lPage)(i)("Account"), Rows(lPage)(i)("Category"), Rows(lPage)(i)("Frequency"), Rows(lPage)(i)("Amount")})
                ' Consecutive rows never go backwards in FutureDate, which checks the view's
                ' ordering.
                If i > 0 Then Assert.True(Rows(lPage)(i - 1)("FutureDate") <= Rows(lPage)(i)("FutureDate"))
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub CreatesEditsAndDeletesSeries()
        UI.Run(Sub()
            Dim lPage As frmRegularTrans = UI.OpenExampleWithPage("frmRegularTrans")
            EnterSeries(lPage.btnNew, Sub(aForm)
                                          UI.Pick(aForm.comAccount, "Savings Account")
                                          UI.Pick(aForm.comCategory, "Wages")
                                          UI.Pick(aForm.comFrequency, "Weekly")
                                          aForm.txtAmount.Text = "250"
                                          ' Pressing the amount type button makes the amount
                                          ' positive, so the row shows 250.00. Series entered
                                          ' without it show negative amounts, such as -50.00 and
                                          ' -30.
                                          aForm.btnAmountType.PerformClick()
                                          aForm.txtComment.Text = "Lodger"
                                          aForm.dateStart.Value = Today.AddDays(3)
                                          aForm.radioPayments.Checked = True
                                          aForm.txtNumTrans.Text = "4"
                                      End Sub)
            ' No account is picked for this series, so the form's default account is used.
            EnterSeries(lPage.btnNew, Sub(aForm)
                                          UI.Pick(aForm.comCategory, "Car Tax")
                                          UI.Pick(aForm.comFrequency, "Yearly")
                                          aForm.txtAmount.Text = "165"
                                          aForm.txtComment.Text = "Road tax"
                                          aForm.radioEndDate.Checked = True
                                          aForm.dateEndDate.Value = Today.AddYears(3)
                                      End Sub)
            ' The example's six series plus the two just entered gives eight rows.
            Assert.Equal(8, Rows(lPage).Count)
            Assert.Equal({Today.AddDays(3).ToString(), "Savings Account", "Weekly", "250.00"},
                         {Rows(lPage)(RowOf(lPage, "Lodger"))("FutureDate").ToString(), Rows(lPage)(RowOf(lPage, "Lodger"))("Account"), Rows(lPage)(RowOf(lPage, "Lodger"))("Frequency"), Rows(lPage)(RowOf(lPage, "Lodger"))("Amount")})

            ' Ctrl-clicking the current row again leaves another row as the one ticked.
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Road tax"), 1)
            ' Ticks are set directly in the view, so the mouse-up handler sees Lodger ticked and
            ' Road tax not.
            Rows(lPage)(RowOf(lPage, "Lodger"))("Select") = True
            Rows(lPage)(RowOf(lPage, "Road tax"))("Select") = False
            Cursor.Position = lPage.DataGrid1.PointToScreen(New Point(5, 5))
            UI.Raise(lPage.DataGrid1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
            UI.WithModal(Sub() lPage.btnEdit.PerformClick(),
                         Sub(aForm)
                             Dim lEntry As frmRegularEntry = CType(aForm, frmRegularEntry)
                             lEntry.txtAmount.Text = "275"
                             lEntry.txtAmount.Focus()
                             ' Enter in the amount box confirms the form without OK. The reopened
                             ' data shows the 275 went to Lodger, the ticked row, not to the
                             ' clicked one.
                             UI.PressKey(lEntry.txtAmount, Keys.Enter)
                         End Sub)
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Road tax"), 1)
            ' UI.Answer presses the button, answers the confirmation with Yes and returns the text
            ' it showed.
            Assert.Equal({"Are you sure you want to delete this series of scheduled transactions?"}, UI.Answer(Sub() lPage.btnDelete.PerformClick(), DialogResult.Yes))

            UI.Reopen()
            ' Eight series minus the deleted Road tax leaves seven.
            Assert.Equal(7, GlobalObj.RegularTransSeries.Count)
            Assert.Null(Series("Road tax"))
            With Series("Lodger")
                Assert.Equal({"275", "4", CStr(Freq.Weekly), CStr(GlobalObj.Accounts("Savings Account", True).AccountID), CStr(GlobalObj.Categories("Wages", True).CategoryID), Today.AddDays(3).ToString()},
                             {.Amount.ToString(), .NumPayments.ToString(), .FrequencyID.ToString(), .AccountID.ToString(), .CategoryID.ToString(), .StartDate.ToString()})
                ' A limit of four payments yields exactly four future dates.
                Assert.Equal(4, .FutureDatesArray(False).Length)
            End With

            ' Two series that have ended go at the next save, and the others stay.
            GlobalObj.SuspendDatabaseDump = True
            For Each lComment As String In New String() {"Old rent", "Old loan"}
                ' Both series end in the past. If they stayed, the count would be nine, so seven
                ' after the dump shows both were dropped.
                GlobalObj.RegularTransSeries.AddEditTransSeries(New RegularTransSeries(0, 1, 1, #1/1/2020#, #6/1/2020#, #6/1/2020#, lComment, 0, Freq.Monthly, -5D, -1))
            Next
            GlobalObj.SuspendDatabaseDump = False
            Assert.True(GlobalObj.RegularTransSeries.DumpDataToDatabase(""))
            Assert.Equal(7, GlobalObj.RegularTransSeries.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub AddsChangesAndRemovesAnException()
        UI.Run(Sub()
            Dim lPage As frmRegularTrans = UI.OpenExampleWithPage("frmRegularTrans")
            Dim lStart As Date = Today.AddDays(1)
            ' Gym starts tomorrow, monthly, at 30, on the current account with no amount type
            ' pressed, so its amounts are negative.
            NewSeries(lPage, "Gym", "Current Account", "Child Care", "30", lStart, "Monthly")
            EnterSeries(lPage.btnNew, Sub(aForm)
                                          UI.Pick(aForm.comFrequency, "Monthly")
                                          aForm.txtAmount.Text = "12"
                                          aForm.txtComment.Text = "Swim"
                                          ' An exception can be added while the series is still
                                          ' being created.
                                          AddException(aForm, 0, "15")
                                      End Sub)
            ' Both edits put an exception on the first occurrence. The second replaces the first
            ' rather than adding one, so the count stays 1 and the row shows -50.00 two days after
            ' the start.
            For Each lAmount As String In New String() {"45", "50"}
                UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Gym"), 1)
                EnterSeries(lPage.btnEdit, Sub(aForm) AddException(aForm, 0, lAmount, lStart.AddDays(2)))
            Next
            Dim lRow As Integer = RowOf(lPage, "Gym")
            Assert.Equal({lStart.AddDays(2).ToString(), "-50.00"}, {Rows(lPage)(lRow)("FutureDate").ToString(), Rows(lPage)(lRow)("Amount")})
            Assert.Equal(1, Series("Gym").NumExceptions)

            UI.Reopen()
            ' Swim's exception, made before the series first existed, survives the save.
            Assert.Equal(1, Series("Swim").NumExceptions)
            lPage = UI.OpenPage("frmRegularTrans")
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Gym"), 1)
            EnterSeries(lPage.btnEdit, Sub(aForm) AddException(aForm, 1, "60"))
            Dim lIDs As New List(Of Integer)
            For i As Integer = 0 To Series("Gym").NumExceptions - 1
                lIDs.Add(Series("Gym")(i).RegularTransIndID)
            Next
            ' The exceptions on the first and second occurrences get different RegularTransIndID
            ' values.
            Assert.Equal(2, lIDs.Distinct().Count())

            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Gym"), 1)
            Dim lMessage As String = ""
            ' The delete prompt is a frmMessage; btnButton2 is the choice that deletes the single
            ' transaction rather than the series.
            UI.WithModal(Sub() lPage.btnDelete.PerformClick(),
                         Sub(aForm)
                             lMessage = CType(aForm, frmMessage).lblMessage.Text
                             CType(aForm, frmMessage).btnButton2.PerformClick()
                         End Sub)
            Assert.Equal("Do you want to delete the whole series or just this single scheduled transaction?", lMessage)

            UI.Reopen()
            With Series("Gym")
                ' Only the exception on the first occurrence is gone: the next date returns to the
                ' start at -30, and the 60 exception on the second occurrence remains.
                Assert.Equal(1, .NumExceptions)
                .CalculateFutureTransVars(False)
                Assert.Equal({lStart, -30D}, New Object() {.FutureTransDate.Date, .FutureAmount})
                .CalculateFutureTransVars(False, 2)
                Assert.Equal(-60D, .FutureAmount)
            End With

            lPage = CType(UI.OpenPage("frmRegularTrans"), frmRegularTrans)
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Gym"), 1)
            EnterSeries(lPage.btnEdit, Sub(aForm)
                                           aForm.btnViewException.PerformClick()
                                           aForm.comReplacedDate.SelectedIndex = 1
                                           aForm.btnCreateEditEx.PerformClick()
                                           ' Removing the only exception left takes the count to
                                           ' zero after the reopen.
                                           aForm.btnRemoveException.PerformClick()
                                       End Sub)
            UI.Reopen()
            Assert.Equal(0, Series("Gym").NumExceptions)
        End Sub)
    End Sub

    <Fact>
    Public Sub EntersTheTickedOccurrencesAndPostsAutomaticOnes()
        UI.Run(Sub()
            Dim lPage As frmRegularTrans = UI.OpenExampleWithPage("frmRegularTrans")
            Dim lDue As Date = Today.AddDays(-1)
            NewSeries(lPage, "Paper", "Savings Account", "Broadband", "2.5", lDue, "Daily")
            NewSeries(lPage, "Milk", "Savings Account", "Child Care", "4", lDue, "Weekly")
            ' Salary uses entry index 1 and starts two days back on a fortnightly cycle, so it is
            ' posted without a dialog.
            NewSeries(lPage, "Salary", "Investment Account", "Wages", "1000", Today.AddDays(-2), "Fortnightly", 1)

            lPage = CType(UI.OpenPage("frmRegularTrans", lDue), frmRegularTrans)
            Assert.True(lPage.btnEnter.Enabled)
            Dim lEntered As Integer = 0
            ' One frmTrans opens for each due occurrence that needs confirming. Only Paper and
            ' Milk do, which gives the count of two.
            UI.WithModal(Sub() lPage.btnEnter.PerformClick(),
                         Sub(aForm)
                             lEntered += 1
                             CType(aForm, frmTrans).btnEnter.PerformClick()
                         End Sub)
            Assert.Equal(2, lEntered)

            UI.Reopen()
            Dim lPosted As New List(Of String)
            For Each lAccount As String In New String() {"Savings Account", "Investment Account"}
                For Each lTransaction As Transaction In GlobalObj.Accounts(lAccount, True).Transactions
                    If lTransaction.Comment <> "" Then lPosted.Add(lTransaction.Comment & " " & lTransaction.EntryDate.ToShortDateString() & " " & lTransaction.Amount)
                Next
            Next
            lPosted.Sort()
            ' Each series posts one occurrence on its due date, negative since no amount type was
            ' pressed.
            Assert.Equal({"Milk " & lDue.ToShortDateString() & " -4", "Paper " & lDue.ToShortDateString() & " -2.5", "Salary " & Today.AddDays(-2).ToShortDateString() & " -1000"}, lPosted)
            Series("Paper").CalculateFutureTransVars(False)
            ' Daily Paper was entered for yesterday, so its next occurrence is today.
            Assert.Equal(Today, Series("Paper").FutureTransDate.Date)
        End Sub)
    End Sub

    <Fact>
    Public Sub TheCalendarShowsTheEntriesAndOpensADaysList()
        UI.Run(Sub()
            UI.OpenExample()
            Dim lDay As Date = Today.AddMonths(1)
            lDay = New Date(lDay.Year, lDay.Month, 5)
            ' A day that no example series falls on, in this month or the next.
            Do While lDay.DayOfWeek = DayOfWeek.Monday Or lDay.AddMonths(1).DayOfWeek = DayOfWeek.Monday
                lDay = lDay.AddDays(1)
            Loop
            ' Gas is monthly and Oil quarterly, both from lDay. That gives two entries on lDay and
            ' only Gas a month later.
            GlobalObj.RegularTransSeries.AddEditTransSeries(New RegularTransSeries(0, 1, 3, lDay, #1/1/3001#, Today, "Gas", 0, Freq.Monthly, -20D, -1))
            GlobalObj.RegularTransSeries.AddEditTransSeries(New RegularTransSeries(0, 2, 4, lDay, #1/1/3001#, Today, "Oil", 0, Freq.Quarterly, -70D, -1))
            Dim lCalendar As CalendarMonth = CType(UI.OpenPage("frmCalendar"), frmCalendar).CalendarMonth1
            Assert.Equal("Calendar", MainForm.lblCurrentPage.Text)
            Assert.Equal({Today.Month, 2, 1}, {lCalendar.DisplayMonth, lCalendar.NumberOfEntriesOnDate(lDay), lCalendar.NumberOfEntriesOnDate(lDay.AddMonths(1))})

            ' Counts the labels inside every day panel, to check that moving between months
            ' rebuilds them rather than adding more.
            Dim lLabels As Func(Of Integer) = Function() lCalendar.panelBack.Controls.Cast(Of Control)().Sum(Function(aPanel) aPanel.Controls.Count)
            UI.Raise(lCalendar.picNext, "OnClick", EventArgs.Empty)
            Assert.Equal(lDay.Month, lCalendar.DisplayMonth)
            Dim lLabelsShown As Integer = lLabels()
            UI.Raise(lCalendar.picPrev, "OnClick", EventArgs.Empty)
            ' One step forward, two back and two forward ends on the same month, so the label
            ' count must match the first visit.
            UI.Raise(lCalendar.picPrev, "OnClick", EventArgs.Empty)
            Assert.Equal(Today.AddMonths(-1).Month, lCalendar.DisplayMonth)
            UI.Raise(lCalendar.picNext, "OnClick", EventArgs.Empty)
            UI.Raise(lCalendar.picNext, "OnClick", EventArgs.Empty)
            Assert.Equal(lLabelsShown, lLabels())

            Dim lPanel As Control = Nothing
            For Each lControl As Control In lCalendar.panelBack.Controls
                ' Each day panel's Tag is an index into the calendar, and the panel for lDay is
                ' the one whose indexed date equals it.
                If lControl.Tag IsNot Nothing AndAlso lCalendar(CInt(lControl.Tag)) = lDay Then lPanel = lControl
            Next
            UI.Raise(lPanel, "OnDoubleClick", EventArgs.Empty)
            ' DoEvents lets the double-click open the scheduled page before the active child is
            ' read.
            Application.DoEvents()
            Dim lPage As frmRegularTrans = CType(MainForm.ActiveMdiChild, frmRegularTrans)
            Dim lTicked As New List(Of String)
            For i As Integer = 0 To Rows(lPage).Count - 1
                If Rows(lPage)(i)("Select") Then lTicked.Add(Rows(lPage)(i)("Hidden_Comment"))
            Next
            ' The day's series come ticked on the opened page, in view order.
            Assert.Equal({"Gas", "Oil"}, lTicked)
        End Sub)
    End Sub

    <Fact>
    Public Sub TheEntryFormAnswersMistakes()
        UI.Run(Sub()
            Dim lPage As frmRegularTrans = UI.OpenExampleWithPage("frmRegularTrans")
            Dim lMessages As New List(Of String)
            UI.WithModal(Sub() lPage.btnNew.PerformClick(),
                         Sub(aForm)
                             Dim lEntry As frmRegularEntry = CType(aForm, frmRegularEntry)
                             lEntry.txtAmount.Text = ""
                             ' Each OK press trips one check in turn: empty amount, empty payment
                             ' count, no account. A one-off series then refuses exceptions, giving
                             ' the four messages in this order.
                             lEntry.btnOK.PerformClick()
                             lEntry.txtAmount.Text = "10"
                             lEntry.radioPayments.Checked = True
                             lEntry.txtNumTrans.Text = ""
                             lEntry.btnOK.PerformClick()
                             lEntry.radioUnlimited.Checked = True
                             lEntry.comAccount.SelectedIndex = -1
                             lEntry.comAccount.SelectedIndex = -1
                             lEntry.btnOK.PerformClick()
                             UI.Pick(lEntry.comFrequency, "One-Off")
                             lEntry.btnViewException.PerformClick()
                             lEntry.btnCancel.PerformClick()
                         End Sub, lMessages)
            Assert.Equal({"Please enter a valid amount before proceeding!", "Please enter a valid number of entries!", "Please select an account!",
                          "Sorry, you can't create an exception for a one-off payment."}, lMessages)
            ' Cancel adds nothing, so the example's six rows remain.
            Assert.Equal(6, Rows(lPage).Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub EachFrequencyStepsFromTheStartDate()
        UI.Run(Sub()
            ' Every series starts on a 31st. Monthly and longer steps go back to the start day
            ' when the month allows: monthly gives the 28th of February and then the 31st of
            ' March, not the 28th. The week-based steps are fixed counts of days: seven, fourteen
            ' and twenty-eight.
            Dim lExpected As New Dictionary(Of Freq, Date()) From {
                {Freq.OneOff, {#1/31/2025#}},
                {Freq.Daily, {#1/31/2025#, #2/1/2025#, #2/2/2025#}},
                {Freq.Weekly, {#1/31/2025#, #2/7/2025#, #2/14/2025#}},
                {Freq.Fortnightly, {#1/31/2025#, #2/14/2025#, #2/28/2025#}},
                {Freq.FourWeekly, {#1/31/2025#, #2/28/2025#, #3/28/2025#}},
                {Freq.Monthly, {#1/31/2025#, #2/28/2025#, #3/31/2025#}},
                {Freq.Quarterly, {#1/31/2025#, #4/30/2025#, #7/31/2025#}},
                {Freq.HalfYearly, {#1/31/2025#, #7/31/2025#, #1/31/2026#}},
                {Freq.Yearly, {#1/31/2025#, #1/31/2026#, #1/31/2027#}}}
            For Each lFrequency As Freq In lExpected.Keys
                Dim lSeries As New RegularTransSeries(1, 1, 1, #1/31/2025#, #1/1/3001#, #1/1/999#, "", 0, lFrequency, -5D, -1)
                Dim lDates As New List(Of Date)
                ' FutureDatesArray(True, 2) returns the start date plus two more occurrences as
                ' strings.
                For Each lDate As String In lSeries.FutureDatesArray(True, 2)
                    lDates.Add(CDate(lDate))
                Next
                Assert.Equal(lExpected(lFrequency), lDates)
            Next
            Assert.Equal(1, New RegularTransSeries(1, 1, 1, Now, #1/1/3001#, #1/1/999#, "", 0, Freq.OneOff, -5D, -1).FutureDatesArray(True).Length)
            Dim lLimited As New RegularTransSeries(1, 1, 1, #1/31/2025#, #3/1/2025#, #1/1/999#, "", 0, Freq.Weekly, -5D, -1)
            ' Weekly from the 31st, with an end a month later, gives the 31st and four more weeks:
            ' five dates.
            Assert.Equal(5, lLimited.FutureDatesArray(True).Length)
            lLimited = New RegularTransSeries(1, 1, 1, #1/31/2025#, #1/1/3001#, #2/7/2025#, "", 2, Freq.Weekly, -5D, -1)
            ' With these arguments no dates remain. If treats a Nothing result as an empty array,
            ' so both outcomes give a length of 0.
            Assert.Equal(0, If(lLimited.FutureDatesArray(True), New String() {}).Length)
        End Sub)
    End Sub

End Class
