Imports System.Drawing.Printing
Imports TheMoneyProgram

Public Class ReportTests

    ''' <summary>
    ''' The balances drawn by the future balance graph's latest curve.
    ''' </summary>
    Private Shared Function Drawn(ByVal aPage As frmBalance) As List(Of Decimal)
        ' Takes the last curve in the pane's list as the latest one drawn. Each point's Y is
        ' turned into a Decimal so the list can be compared item by item with the Decimal balances
        ' from Expected. With no curve drawn, Count - 1 is -1 and the indexer throws, which fails
        ' the test.
        Dim lCurves As ZedGraph.CurveList = aPage.MyZedLineGraph1.zg.GraphPane.CurveList
        Dim lPoints As ZedGraph.IPointList = lCurves(lCurves.Count - 1).Points
        Dim lValues As New List(Of Decimal)
        For i As Integer = 0 To lPoints.Count - 1
            lValues.Add(CDec(lPoints(i).Y))
        Next
        Return lValues
    End Function

    ''' <summary>
    ''' Gives one balance per day from aFrom to aTo, both days included. For a week, (aTo -
    ''' aFrom).Days is 7, so the loop runs 0 to 7 and yields 8 values, one for each point the graph
    ''' draws.
    ''' </summary>
    Private Shared Function Expected(ByVal aAccount As String, ByVal aFrom As Date, ByVal aTo As Date) As List(Of Decimal)
        Dim lValues As New List(Of Decimal)
        For i As Integer = 0 To (aTo - aFrom).Days
            lValues.Add(GlobalObj.Accounts(aAccount, True).BalanceOnDate(aFrom.AddDays(i)))
        Next
        Return lValues
    End Function

    ''' <summary>
    ''' IndexOf gives -1 for a title not in the list, and SetItemChecked then throws, so a misspelt
    ''' title fails the test at once instead of leaving the item unticked.
    ''' </summary>
    Private Shared Sub Tick(ByVal aPage As frmReports, ByVal ParamArray aTitles() As String)
        For Each lTitle As String In aTitles
            aPage.lstList.SetItemChecked(aPage.lstList.Items.IndexOf(lTitle), True)
        Next
    End Sub

    <Fact>
    Public Sub DrawsTheFutureBalanceOfTheAccountAndPeriodChosen()
        UI.Run(Sub()
            UI.OpenExample()
            ' Adds a weekly series of 100 so the week ahead holds a payment that the graph must
            ' show as a rise.
            GlobalObj.RegularTransSeries.AddEditTransSeries(New RegularTransSeries(0, 2, 22, Today.AddDays(2), #1/1/3001#, Today, "Pay", 0, Freq.Weekly, 100D, -1))
            Dim lPage As frmBalance = CType(UI.OpenPage("frmBalance"), frmBalance)
            Assert.Equal("Future Balance", MainForm.lblCurrentPage.Text)

            UI.Pick(lPage.comAccounts, "Savings Account")
            ' The expected list spans Today to Today+7, so index 0 is the one-week period. Index 2
            ' below is checked against a month, and index 7 opens the date range dialog.
            lPage.comTime.SelectedIndex = 0
            Assert.Equal(Expected("Savings Account", Today, Today.AddDays(7)), Drawn(lPage))
            ' The last point less the first is exactly 100, so exactly one payment of the series
            ' falls inside the week shown.
            Assert.Equal(100D, Drawn(lPage)(7) - Drawn(lPage)(0))

            UI.Pick(lPage.comAccounts, "Current Account")
            lPage.comTime.SelectedIndex = 2
            Assert.Equal(Expected("Current Account", Today, Today.AddMonths(1)), Drawn(lPage))

            Dim lMessages As New List(Of String)
            Dim lRange As frmDateRange = Nothing
            ' The first pass, from day 20, ends with Cancel. The second, from day 5, ends with OK.
            ' Each pass first tries day 20 to day 10.
            For Each lFrom As Integer In New Integer() {20, 5}
                UI.WithModal(Sub() lPage.comTime.SelectedIndex = 7,
                             Sub(aForm)
                                 lRange = CType(aForm, frmDateRange)
                                 ' A 'from' date after the 'to' date makes OK raise a message box.
                                 ' The three-argument WithModal answers it with OK and records its
                                 ' text, and the dialog stays open for the next step.
                                 lRange.DateTimePickerFrom.Value = Today.AddDays(20)
                                 lRange.DateTimePickerTo.Value = Today.AddDays(10)
                                 lRange.btnOK.PerformClick()
                                 lRange.DateTimePickerFrom.Value = Today.AddDays(lFrom)
                                 If lFrom > 10 Then lRange.btnCancel.PerformClick() Else lRange.btnOK.PerformClick()
                             End Sub, lMessages)
                ' The dialog must be disposed after both Cancel and a valid OK.
                Assert.True(lRange.IsDisposed)
                ' After Cancel the graph must still show the month chosen before.
                If lFrom > 10 Then Assert.Equal(Expected("Current Account", Today, Today.AddMonths(1)), Drawn(lPage))
            Next
            ' One invalid-range message per pass gives two. The valid OK in the second pass adds
            ' none.
            Assert.Equal(2, lMessages.Count)
            Assert.Equal("Invalid Date Range - the 'from' date is after the 'to' date!", lMessages(0))
            ' The accepted range, day 5 to day 10, gives 6 points.
            Assert.Equal(Expected("Current Account", Today.AddDays(5), Today.AddDays(10)), Drawn(lPage))
        End Sub)
    End Sub

    <Fact>
    Public Sub OffersItsKindsOfDateRange()
        UI.Run(Sub()
            Dim lResults As New List(Of String)
            For Each lKind As String In New String() {"From", "Up To", "Between", "Last", "All Dates"}
                ' A fresh dialog for each kind, allowing every kind, with fixed from and to dates.
                ' The results below show how each kind rewrites them.
                Dim lRange As New frmDateRange With {.Title = "Range", .AllowDateRangeType = eAllowDateRangeType.All, .FromDate = #3/1/2026#, .ToDate = #3/31/2026#}
                UI.WithModal(Sub() lRange.ShowDialog(),
                             Sub(aForm)
                                 UI.Pick(lRange.comDateRangeType, lKind)
                                 Dim lShown As Control() = New Control() {lRange.lblTitle, lRange.comDateRangeType, lRange.DateTimePickerFrom, lRange.lblTo,
                                                                          lRange.DateTimePickerTo, lRange.comPeriod}.Where(Function(aControl) aControl.Visible).ToArray()
                                 For Each lControl As Control In lShown
                                     ' Assert.Single passes only when the control overlaps nothing
                                     ' but itself, so no two visible controls may overlap in any
                                     ' kind's layout.
                                     Assert.Single(lShown, Function(aOther) aOther.Bounds.IntersectsWith(lControl.Bounds))
                                 Next
                                 ' For "Last", the expected result shows that index 1 yields a
                                 ' span ending today and starting 14 days earlier.
                                 lRange.comPeriod.SelectedIndex = 1
                                 lRange.btnOK.PerformClick()
                             End Sub)
                lResults.Add(lRange.DialogResult.ToString() & " " & lRange.FromDate.ToShortDateString() & " " & lRange.ToDate.ToShortDateString())
            Next
            ' The literal dates assume a day-first short date format in the current culture.
            ' "From" keeps the from date with a far-future end, "Up To" keeps the to date with a
            ' far-past start, "Between" keeps both, and "All Dates" uses both bounds.
            Assert.Equal({"OK 01/03/2026 01/01/4000", "OK 01/01/1800 31/03/2026", "OK 01/03/2026 31/03/2026",
                          "OK " & Today.AddDays(-14).ToShortDateString() & " " & Today.ToShortDateString(), "OK 01/01/1800 01/01/4000"}, lResults)
        End Sub)
    End Sub

    <Fact>
    Public Sub DrawsPieChartsByCategoryAndByAccount()
        UI.Run(Sub()
            Dim lPage As frmReports = CType(UI.OpenExampleWithPage("frmReports"), frmReports)
            ' With nothing ticked, the draw button only shows a message, and the chart must stay
            ' hidden.
            Assert.Equal({"Please select at least one item from the list."}, UI.Answer(Sub() lPage.btnDrawGraph.PerformClick(), DialogResult.OK))
            Assert.False(lPage.MyZedPieChart1.Visible)

            Tick(lPage, "Car Tax", "Telephone", "Wages")
            lPage.btnDrawGraph.PerformClick()
            Dim lSlices As New List(Of String)
            ' Each curve of a pie pane is a PieItem. The slices must come out in the same order as
            ' the titles listed below.
            For Each lSlice As ZedGraph.PieItem In lPage.MyZedPieChart1.zg.GraphPane.CurveList
                lSlices.Add(lSlice.Label.Text & " " & Format(lSlice.Value, "0.00"))
            Next
            Dim lExpected As New List(Of String)
            For Each lTitle As String In New String() {"Car Tax", "Telephone", "Wages"}
                ' Both sides are formatted to two decimals, so the Double slice value need not
                ' equal the Decimal total exactly. Math.Abs compares the withdrawal total as a
                ' magnitude.
                lExpected.Add(lTitle & " " & Format(Math.Abs(GlobalObj.Accounts.getCategoryTotal(GlobalObj.Categories(lTitle, True).CategoryID, TransType.WithdrawalsOnly)), "0.00"))
            Next
            Assert.Equal(lExpected, lSlices)
            Assert.Equal("Categories", lPage.MyZedPieChart1.MyGraphTitle)

            ' Index 2 switches the list to accounts, the same index used before ticking an account
            ' below. With deposits chosen, Select All ticks every entry.
            lPage.comList.SelectedIndex = 2
            lPage.radioDeposits.Checked = True
            lPage.btnSelectAll.PerformClick()
            lPage.btnDrawGraph.PerformClick()
            Dim lTotal As Decimal = 0
            For Each lSlice As ZedGraph.PieItem In lPage.MyZedPieChart1.zg.GraphPane.CurveList
                lTotal += CDec(lSlice.Value)
            Next
            ' The slices together must add up to the deposits of all accounts, and three slices
            ' are expected.
            Assert.Equal(GlobalObj.Accounts.getTotalAmount(TransType.DepositsOnly), lTotal)
            Assert.Equal(3, lPage.MyZedPieChart1.zg.GraphPane.CurveList.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub WritesAReportAndPrintsItPageByPage()
        UI.Run(Sub()
            Dim lPage As frmReports = CType(UI.OpenExampleWithPage("frmReports"), frmReports)
            UI.Raise(lPage.NicePanelPrinterTitle, "OnClick", EventArgs.Empty)
            Assert.Equal({"Please select at least one item from the list."}, UI.Answer(Sub() lPage.btnUpdateReport.PerformClick(), DialogResult.OK))
            Tick(lPage, "Cash Withdrawal", "Wages")
            lPage.btnUpdateReport.PerformClick()

            Dim lTotals As New List(Of String)
            For Each lLine As String In lPage.rtbOutput.Lines
                ' A total line ends with its amount in the last tab field that is not blank.
                ' Trailing empty fields are skipped and spaces trimmed.
                If lLine.StartsWith("Total") Then lTotals.Add(lLine.Split(ControlChars.Tab).Last(Function(aPart) aPart.Trim() <> "").Trim())
            Next
            Dim lExpected As New List(Of String)
            For Each lTitle As String In New String() {"Cash Withdrawal", "Wages"}
                Dim lTotal As Decimal = 0
                ' The expected total is summed from the category's item list and formatted the way
                ' the report writes amounts.
                For Each lItem As CategoryListItem In GlobalObj.Accounts.getCategoryList(GlobalObj.Categories(lTitle, True).CategoryID)
                    lTotal += lItem.Amount
                Next
                lExpected.Add(Format(lTotal, "0.00"))
            Next
            Assert.Equal(lExpected, lTotals)
            Assert.Contains("Cash Withdrawal", lPage.rtbOutput.Lines(0))

            lPage.comList.SelectedIndex = 2
            Tick(lPage, "Savings Account")
            lPage.btnUpdateReport.PerformClick()
            ' Rebuilt on each call from the current report text. It keeps the first tab field of
            ' each line that parses as a date.
            Dim lDatesShown As Func(Of List(Of Date)) = Function() lPage.rtbOutput.Lines.Select(Function(aLine) aLine.Split(ControlChars.Tab)(0)).Where(Function(aText) IsDate(aText)).Select(Function(aText) CDate(aText)).ToList()
            Dim lDates As List(Of Date) = lDatesShown()
            ' There must be one dated line per transaction of the account, and the next assertion
            ' needs them in ascending order.
            Assert.Equal(GlobalObj.Accounts("Savings Account", True).TransactionCount, lDates.Count)
            Assert.Equal(lDates.OrderBy(Function(aDate) aDate), lDates)

            Dim lPages As New List(Of Boolean)
            ' Records the HasMorePages value each printed page ends with.
            AddHandler lPage.PrintDocument1.PrintPage, Sub(aSender, aPrint) lPages.Add(aPrint.HasMorePages)
            ' The printer button opens a modal window. Its close is put off with Later, so the
            ' window has fully shown before it is closed.
            UI.WithModal(Sub() lPage.btnPrinter.PerformClick(), Sub(aForm) UI.Later(AddressOf aForm.Close))
            Assert.InRange(lPages.Count, 2, 20)
            ' IndexOf finds the first False. It must be the last page, so every earlier page asked
            ' for more.
            Assert.Equal(lPages.Count - 1, lPages.IndexOf(False))

            Dim lRange As frmDateRange = Nothing
            UI.WithModal(Sub() lPage.btnNewDateRange.PerformClick(),
                         Sub(aForm)
                             lRange = CType(aForm, frmDateRange)
                             UI.Pick(lRange.comDateRangeType, "Up To")
                             ' Picks the middle date shown: with 9 dates, index 9 \ 2 = 4.
                             lRange.DateTimePickerTo.Value = lDates(lDates.Count \ 2)
                             lRange.btnOK.PerformClick()
                         End Sub)
            Assert.True(lRange.IsDisposed)
            ' Only the dates up to and including that day stay, in the same order.
            Assert.Equal(lDates.Where(Function(aDate) aDate <= lDates(lDates.Count \ 2)), lDatesShown())
        End Sub)
    End Sub

End Class
