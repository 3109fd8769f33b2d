' Builds reports over the shared accounts, categories and category groups, either as a pie chart
' or as tab-aligned text in a rich text box that can be previewed and printed. The combo picks a
' list type, which refills the checked list; the checked titles are then mapped back to the global
' collections by position and fed to DrawGraph or RunReport. Every report builder reads the same
' mStartDate/mEndDate range, which the date-range dialog replaces before re-running whichever
' report type is current. Two header panels act as tabs that set CurrentReportType, and
' UpdatePanelStatus then shows and sizes the matching content panel inside panelMain, which the
' Load handler must first create and lay out.
Imports PureComponents.NicePanel

Public Class frmReports

    ''' <summary>
    ''' Gap in pixels between the two header panels, which Load places side by side along the top of
    ''' panelMain.
    ''' </summary>
    Private Const SpaceBetweenPanels As Integer = 8

    ''' <summary>
    ''' The member values are compared with, and assigned from, comList.SelectedIndex, so their
    ''' order must match the order of the combo's items.
    ''' </summary>
    Private Enum ListType
        Category
        CatGroups
        Accounts
    End Enum

    ''' <summary>
    ''' Decides which content panel is visible and which report a new date range regenerates; the
    ''' shown code only ever assigns PieCharts and Printer.
    ''' </summary>
    Private Enum ReportType
        None
        PieCharts
        Printer
    End Enum

    ''' <summary>
    ''' Title is the default line type, so calling a line formatter without this argument yields the
    ''' column header row.
    ''' </summary>
    Private Enum TextReportLineType As Byte
        Title = 0
        Normal
        Total
    End Enum

    ''' <summary>
    ''' Container created in code to the right of NicePanel1; it holds both content panels and both
    ''' header panels and is anchored on all sides so it stretches with the form.
    ''' </summary>
    Private panelMain As New Panel
    ''' <summary>
    ''' Held as a Byte but always compared with ReportType members.
    ''' </summary>
    Private CurrentReportType As Byte
    ''' <summary>
    ''' These far-past and far-future defaults serve as open ends of the range; UpdateDateText
    ''' detects them to show "All Dates", "Up to" or "From".
    ''' </summary>
    Private mStartDate As DateTime = DateSerial(1800, 1, 1)
    Private mEndDate As DateTime = DateSerial(4000, 1, 1)

    ''' <summary>
    ''' Setting StartDate or EndDate refreshes neither the label nor the report; only
    ''' btnNewDateRange_Click does both.
    ''' </summary>
    Public Property StartDate() As DateTime
        Get
            Return mStartDate
        End Get
        Set(ByVal Value As DateTime)
            mStartDate = Value
        End Set
    End Property

    Public Property EndDate() As DateTime
        Get
            Return mEndDate
        End Get
        Set(ByVal Value As DateTime)
            mEndDate = Value
        End Set
    End Property


    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' panelMain starts 10 pixels right of NicePanel1 and stops 12 pixels short of the form's
        ' right edge; with a form width of 1000 and NicePanel1 ending at 200, Left is 210 and
        ' Width is 778.
        With panelMain
            .Parent = Me
            .Left = NicePanel1.Left + NicePanel1.Width + 10
            .Top = NicePanel1.Top - 3
            .Width = Me.Width - .Left - 12
            .Height = NicePanel1.Height + 4
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        End With


        ' Only Left is set for the content panels here; their Top, Width and Height come from
        ' UpdatePanelStatus, depending on the report type.
        With NicePanelPieCharts
            .Parent = panelMain
            .Left = 0
        End With

        With NicePanelPieChartsTitle
            .Parent = panelMain
            .Left = 0
            .Top = 0
        End With

        With NicePanelPrinter
            .Parent = panelMain
            .Left = 0
        End With


        With NicePanelPrinterTitle
            .Parent = panelMain
            ' The printer header starts right after the pie-chart header plus SpaceBetweenPanels,
            ' so the pie-chart header's width must be final before this line runs.
            .Left = NicePanelPieChartsTitle.Left + NicePanelPieChartsTitle.Width + SpaceBetweenPanels
            .Top = 0
        End With

        'Setup colours for the panels
        Dim appColours As MainApp = GlobalObj.MainApp
        ' Each colour comes from indexing MainApp with the current scheme and a colour role, so
        ' the form follows whatever scheme is active when it loads.
        Me.BackColor = appColours(appColours.CurrentColorScheme, MoneyColor.MainBackground)
        ColourPanel(NicePanel1)

        'Colour the pie charts panel
        ColourPanel(NicePanelPieCharts)

        NicePanelPieCharts.Style.ContainerStyle.BaseColor = appColours(appColours.CurrentColorScheme, MoneyColor.Transparent)
        NicePanelPieCharts.Style.ContainerStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPieCharts.Style.ContainerStyle.ForeColor = System.Drawing.Color.Black

        ' Update the panel header style.
        ColourPanel(NicePanelPieChartsTitle)

        NicePanelPieChartsTitle.Style.HeaderStyle.BackColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPieChartsTitle.Style.HeaderStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPieChartsTitle.Style.ContainerStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPieChartsTitle.Style.HeaderStyle.ForeColor = Color.Black


        'Colour the printer panel
        ColourPanel(NicePanelPrinter)

        NicePanelPrinter.Style.ContainerStyle.BaseColor = appColours(appColours.CurrentColorScheme, MoneyColor.Transparent)
        NicePanelPrinter.Style.ContainerStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPrinter.Style.ContainerStyle.ForeColor = System.Drawing.Color.Black


        ' Update the panel header style.
        ColourPanel(NicePanelPrinterTitle)

        NicePanelPrinterTitle.Style.HeaderStyle.BackColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPrinterTitle.Style.HeaderStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPrinterTitle.Style.ContainerStyle.FadeColor = appColours(appColours.CurrentColorScheme, MoneyColor.ContainerBack)
        NicePanelPrinterTitle.Style.HeaderStyle.ForeColor = Color.Black
        appColours = Nothing

        ' NicePanel1 moves to the form origin only after panelMain has been placed relative to its
        ' old position, so panelMain keeps that earlier offset.
        NicePanel1.Top = 0
        NicePanel1.Left = 0


        ' Lines the date-range button and its label up with the header row.
        btnNewDateRange.Top = NicePanelPrinterTitle.Top
        lblDateRange.Top = btnNewDateRange.Top
        UpdateDateText()

        MainForm.lblCurrentPage.Text = "Reports"
        ' The pie-chart view is shown first; UpdatePanelStatus must follow so the matching panel
        ' gets its size and visibility.
        CurrentReportType = ReportType.PieCharts

        UpdatePanelStatus()

        ' When the index actually changes, setting it raises SelectedIndexChanged, which stores
        ' the list type and fills lstList through UpdateList.
        comList.SelectedIndex = CurrentListType
        rtbOutput.Text = ""

        ' The chart stays hidden until DrawGraph first makes it visible.
        MyZedPieChart1.Visible = False
    End Sub

    ''' <summary>
    ''' Class-level list type, written by the combo handler and read by UpdateList.
    ''' </summary>
    Dim CurrentListType As Byte = ListType.Category
    ''' <summary>
    ''' Rebuilds the checked list from the global collection for the current list type, in
    ''' collection order, so an item's position equals its index in that collection; DrawGraph and
    ''' the Write*Lines methods depend on this through IndexOf. Any value other than Category or
    ''' CatGroups falls through to accounts.
    ''' </summary>
    Private Sub UpdateList()
        Dim lp As Integer

        ' Clearing the list also drops every check, so switching list type starts with nothing
        ' selected.
        lstList.Items.Clear()

        Select Case CurrentListType
            Case ListType.Category
                With lstList
                    For lp = 0 To GlobalObj.Categories.Count - 1
                        lstList.Items.Add(GlobalObj.Categories(lp).Title, False)
                    Next
                End With

            Case ListType.CatGroups
                With lstList
                    For lp = 0 To GlobalObj.CatGroups.Count - 1
                        lstList.Items.Add(GlobalObj.CatGroups(lp).Title, False)
                    Next
                End With

            Case Else
                With lstList
                    For lp = 0 To GlobalObj.Accounts.Count - 1
                        lstList.Items.Add(GlobalObj.Accounts(lp).Title, False)
                    Next
                End With
        End Select
    End Sub

    Private Sub ComList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comList.SelectedIndexChanged
        CurrentListType = comList.SelectedIndex
        UpdateList()
    End Sub

    ''' <summary>
    ''' One handler serves both buttons: items are checked only when the sender is the button named
    ''' btnSelectAll, and unchecked otherwise.
    ''' </summary>
    Private Sub btnSelectAllAndNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click, btnSelectAll.Click
        Dim lp As Integer
        For lp = 0 To lstList.Items.Count - 1
            lstList.SetItemChecked(lp, CType(sender, System.Windows.Forms.Button).Name = "btnSelectAll")
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show(NicePanel1.Style.ContainerStyle.FillStyle)
    End Sub

    Private Sub btnDrawGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawGraph.Click
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Gives up when nothing is checked; the warning can be turned off so a redraw after a date
    ''' change stays silent. Otherwise it sums each checked item over the date range into
    ''' PieChartValues, caps and styles the slices, then replaces the chart's slices and redraws.
    ''' </summary>
    Private Sub DrawGraph(Optional ByVal WarnIfNotEnoughCheckedItems As Boolean = True)
        If Not AtLeastOneCheckedItem(WarnIfNotEnoughCheckedItems) Then Exit Sub

        MyZedPieChart1.Visible = True
        Dim lp As Integer
        ' The radio buttons limit every total to withdrawals or to deposits.
        Dim ChartTransType As Byte = IIf(radioWithdrawals.Checked, TransType.WithdrawalsOnly, TransType.DepositsOnly)

        Dim TotalSlices As Integer
        Dim lst As Object
        Dim PieValue As PieChartValues = New PieChartValues()
        Dim GraphTitle As String = ""

        With PieValue
            ' displays -ve values as +ve.
            .WithdrawalsOnly = True

            ' Each checked title is turned back into its position in the list, which is also its
            ' index in the matching global collection; GraphTitle ends up naming the last list
            ' type matched.
            For Each lst In lstList.CheckedItems
                Select Case comList.SelectedIndex
                    Case ListType.Category
                        .AddSliceValue( _
                            GlobalObj.Accounts.getCategoryTotal( _
                                GlobalObj.Categories(lstList.Items.IndexOf(lst)).CategoryID, _
                                ChartTransType, _
                                mStartDate, _
                                mEndDate), _
                            GlobalObj.Categories(lstList.Items.IndexOf(lst)).Title)
                        GraphTitle = "Categories"
                    Case ListType.CatGroups
                        .AddSliceValue( _
                            GlobalObj.Accounts.getCatGroupTotal( _
                                GlobalObj.CatGroups(lstList.Items.IndexOf(lst)).CatGroupID, _
                                ChartTransType, _
                                mStartDate, _
                                mEndDate), _
                            GlobalObj.CatGroups(lstList.Items.IndexOf(lst)).Title)
                        GraphTitle = "Category Groups"
                    Case ListType.Accounts
                        GraphTitle = "Accounts"
                        .AddSliceValue( _
                            GlobalObj.Accounts(lstList.Items.IndexOf(lst)).getTotalAmount( _
                                ChartTransType, _
                                mStartDate, _
                                mEndDate), _
                            GlobalObj.Accounts(lstList.Items.IndexOf(lst)).Title)

                End Select
            Next

            ' At most eight slices are drawn, and eight slice styles are added to match that cap.
            .MaxNumSlices = 8

            .AddSliceStyle(Color.Navy, Color.White, 45, 0)
            .AddSliceStyle(Color.LimeGreen, Color.White, 45, 0)
            .AddSliceStyle(Color.SandyBrown, Color.White, 45, 0)
            .AddSliceStyle(Color.Red, Color.White, 45, 0)
            .AddSliceStyle(Color.Blue, Color.White, 45, 0)
            .AddSliceStyle(Color.Purple, Color.White, 45, 0)
            .AddSliceStyle(Color.Green, Color.White, 45, 0)
            .AddSliceStyle(Color.Yellow, Color.White, 45, 0)

            ' Read after the cap is set, and used below as the upper bound of a loop that starts
            ' at 1.
            TotalSlices = .NumOuputSlices
        End With


        With MyZedPieChart1
            .MyGraphTitle = GraphTitle
            .zg.GraphPane.Title.FontSpec.IsItalic = True
            .zg.GraphPane.Title.FontSpec.Size = 24
            .zg.GraphPane.Title.FontSpec.Family = "Times"


            .MyIsShowPointValues = True

            .MyBackgroundFill( _
                GlobalObj.MainApp(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerBack), _
                GlobalObj.MainApp(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerFade), _
                90)

            ' Existing slices are removed first, so each draw replaces the previous chart instead
            ' of adding to it.
            .MyRemovePieSlices()

            For lp = 1 To TotalSlices
                .MyAddPieSlice(PieValue.getPieSlice(lp))
            Next
            .MyRedrawChart()
        End With
    End Sub

    Private Sub btnUpdateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateReport.Click
        RunReport()
    End Sub

    ''' <summary>
    ''' Shares the same empty-selection check as DrawGraph, then chooses the text writer from the
    ''' combo index; each writer clears rtbOutput before it writes.
    ''' </summary>
    Private Sub RunReport(Optional ByVal WarnIfNotEnoughCheckedItems As Boolean = True)
        If Not AtLeastOneCheckedItem(WarnIfNotEnoughCheckedItems) Then Exit Sub
        Select Case comList.SelectedIndex
            Case ListType.Category
                WriteCategoryLines()
            Case ListType.CatGroups
                WriteCategoryGroupLines()
            Case ListType.Accounts

                WriteAccountLines()
        End Select
    End Sub

    ''' <summary>
    ''' For each checked category it writes an 18-point title, a header row, every entry in the date
    ''' range in sorted order and then a total row. The account column width comes from the longest
    ''' account title so the tab-separated columns line up.
    ''' </summary>
    Private Sub WriteCategoryLines()
        Dim catList As CategoryList
        Dim sb As New FillRichTextBox
        Dim lst As Object
        Dim lCatID As Integer
        Dim lp As Integer
        Dim LongestAccountTitle As Integer
        Dim TotalAmount As Decimal

        rtbOutput.Text = ""
        LongestAccountTitle = GlobalObj.Accounts.getLongestAccountTitle()
        With sb
            .CurrentRichTextBox = rtbOutput
            For Each lst In lstList.CheckedItems
                ' An integer argument looks the category up by its position; the title lookup
                ' below passes the ID formatted as a string instead, which uses a different
                ' indexer overload.
                lCatID = GlobalObj.Categories(lstList.Items.IndexOf(lst)).CategoryID
                catList = GlobalObj.Accounts.getCategoryList( _
                                        lCatID, _
                                        mStartDate, _
                                        mEndDate)

                ' ascending
                catList.Sort()

                .SetCurrentFontSize(18)
                .SetCurrentFontStyle(True, False, True)
                .AddText(GlobalObj.Categories(Format(lCatID)).Title, True)

                .SetCurrentFontSize(12)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, True, False)
                .AddText(CategoryLine(Nothing, LongestAccountTitle), True)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, False, False)

                ' Reset for each category so each total covers only that category's rows.
                TotalAmount = 0

                For lp = 0 To catList.Count - 1
                    .AddText(CategoryLine(catList(lp), LongestAccountTitle, TextReportLineType.Normal), True)
                    TotalAmount += catList(lp).Amount
                Next
                .SetCurrentFontStyle(True, True, False)
                .AddText(CategoryLine(Nothing, LongestAccountTitle, TextReportLineType.Total, TotalAmount), True)
                .AddNewLines(2)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds one tab-terminated row from fixed-width columns: date 10 characters, account longest
    ''' title plus 1, and amount 10 right-aligned. If the longest title is 7, the account column is
    ''' 8; an amount of 12.5 becomes "12.50" padded on the left to "     12.50". aCatListItem is
    ''' used only for Normal rows and can be Nothing for Title and Total rows.
    ''' </summary>
    Private Function CategoryLine(ByVal aCatListItem As CategoryListItem, _
        ByVal aLongestAccountTitle As Integer, Optional ByVal aLineType As TextReportLineType = TextReportLineType.Title, Optional ByVal aTotalAmount As Decimal = 0) As String

        Dim aAccountTitleLen As Integer
        Dim aNumericLen As Integer

        aAccountTitleLen = aLongestAccountTitle + 1
        aNumericLen = 10

        Select Case aLineType
            Case TextReportLineType.Title

                CategoryLine = PaddedText("Date", aNumericLen)
                CategoryLine += PaddedText("Account", aAccountTitleLen)
                CategoryLine += PaddedText("Amount", aNumericLen, False)
            Case TextReportLineType.Normal

                CategoryLine = PaddedText(aCatListItem.EntryDate.ToShortDateString(), aNumericLen)
                CategoryLine += PaddedText(GlobalObj.Accounts(Format(aCatListItem.AccountID)).Title, aAccountTitleLen)
                CategoryLine += PaddedText(Format(aCatListItem.Amount, "0.00"), aNumericLen, False)
            Case TextReportLineType.Total
                CategoryLine = PaddedText("Total", aNumericLen)
                CategoryLine += PaddedText("", aAccountTitleLen)
                CategoryLine += PaddedText(Format(aTotalAmount, "0.00"), aNumericLen, False)
        End Select
    End Function

    ''' <summary>
    ''' Works like WriteCategoryLines but over category groups, and adds a category column sized to
    ''' the longest category title.
    ''' </summary>
    Private Sub WriteCategoryGroupLines()
        Dim catGroupList As CategoryGroupList
        Dim sb As New FillRichTextBox
        Dim lst As Object
        Dim lCatGroupID As Integer
        Dim lp As Integer
        Dim LongestAccountTitle As Integer
        Dim TotalAmount As Decimal
        Dim LongestCategoryTitle As Integer

        rtbOutput.Text = ""
        LongestAccountTitle = GlobalObj.Accounts.getLongestAccountTitle()
        LongestCategoryTitle = GlobalObj.Categories.getLongestCategoryTitle()
        With sb
            .CurrentRichTextBox = rtbOutput
            For Each lst In lstList.CheckedItems
                lCatGroupID = GlobalObj.CatGroups(lstList.Items.IndexOf(lst)).CatGroupID
                catGroupList = GlobalObj.Accounts.getCategoryGroupList( _
                                        lCatGroupID, _
                                        mStartDate, _
                                        mEndDate)

                ' ascending
                catGroupList.Sort()

                .SetCurrentFontSize(18)
                .SetCurrentFontStyle(True, False, True)
                .AddText(GlobalObj.CatGroups(Format(lCatGroupID)).Title, True)

                .SetCurrentFontSize(12)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, True, False)
                .AddText(CategoryGroupLine(Nothing, LongestAccountTitle, LongestCategoryTitle), True)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, False, False)

                TotalAmount = 0

                For lp = 0 To catGroupList.Count - 1
                    .AddText(CategoryGroupLine(catGroupList(lp), LongestAccountTitle, LongestCategoryTitle, TextReportLineType.Normal), True)
                    TotalAmount += catGroupList(lp).Amount
                Next
                .SetCurrentFontStyle(True, True, False)
                .AddText(CategoryGroupLine(Nothing, LongestAccountTitle, LongestCategoryTitle, TextReportLineType.Total, TotalAmount), True)
                .AddNewLines(2)
            Next
        End With

    End Sub

    Private Function CategoryGroupLine(ByVal aCatGroupListItem As CategoryGroupListItem, _
        ByVal aLongestAccountTitle As Integer, _
        ByVal aLongestCategoryTitle As Integer, _
        Optional ByVal aLineType As TextReportLineType = TextReportLineType.Title, Optional ByVal aTotalAmount As Decimal = 0) As String

        Dim aAccountTitleLen As Integer
        Dim aCategoryTitleLen As Integer
        Dim aNumericLen As Integer

        aAccountTitleLen = aLongestAccountTitle + 1
        aCategoryTitleLen = aLongestCategoryTitle + 1
        aNumericLen = 10

        Select Case aLineType
            Case TextReportLineType.Title

                CategoryGroupLine = PaddedText("Date", aNumericLen)
                CategoryGroupLine += PaddedText("Account", aAccountTitleLen)
                CategoryGroupLine += PaddedText("Category", aCategoryTitleLen)
                CategoryGroupLine += PaddedText("Amount", aNumericLen, False)
            Case TextReportLineType.Normal
                CategoryGroupLine = PaddedText(aCatGroupListItem.EntryDate.ToShortDateString(), aNumericLen)
                CategoryGroupLine += PaddedText(GlobalObj.Accounts(Format(aCatGroupListItem.AccountID)).Title, aAccountTitleLen)

                ' A negative category ID is shown as "* Multiple *", zero as "None", and a
                ' positive ID is looked up for its title.
                Select Case aCatGroupListItem.CategoryID
                    Case Is < 0
                        CategoryGroupLine += PaddedText("* Multiple *", aCategoryTitleLen)
                    Case 0
                        CategoryGroupLine += PaddedText("None", aCategoryTitleLen)
                    Case Is > 0
                        CategoryGroupLine += PaddedText(GlobalObj.Categories(Format(aCatGroupListItem.CategoryID)).Title, aCategoryTitleLen)
                End Select
                ' The amount column is added only when the category ID is zero or positive.
                If aCatGroupListItem.CategoryID >= 0 Then
                    CategoryGroupLine += PaddedText(Format(aCatGroupListItem.Amount, "0.00"), aNumericLen, False)
                End If

            Case TextReportLineType.Total
                CategoryGroupLine = PaddedText("Total", aNumericLen)
                CategoryGroupLine += PaddedText("", aAccountTitleLen)
                CategoryGroupLine += PaddedText("", aCategoryTitleLen)
                CategoryGroupLine += PaddedText(Format(aTotalAmount, "0.00"), aNumericLen, False)
        End Select
    End Function


    ''' <summary>
    ''' For each checked account it writes a title, a header row and the opening balance, then walks
    ''' all sorted transactions to keep a running balance. Only transactions inside the date range
    ''' are printed, so the first printed balance already includes earlier ones: with an opening
    ''' balance of 100, a -20 before the start date and a +50 inside the range, the single printed
    ''' row shows 130.
    ''' </summary>
    Private Sub WriteAccountLines()
        Dim sb As New FillRichTextBox
        Dim lst As Object
        Dim lAccountID As Integer
        Dim lp As Integer
        Dim LongestCategoryTitle As Integer
        Dim TotalAmount As Decimal
        Dim aAccount As Account

        rtbOutput.Text = ""
        LongestCategoryTitle = GlobalObj.Categories.getLongestCategoryTitle()
        With sb
            .CurrentRichTextBox = rtbOutput
            For Each lst In lstList.CheckedItems

                lAccountID = GlobalObj.Accounts(lstList.Items.IndexOf(lst)).AccountID
                .SetCurrentFontSize(18)
                .SetCurrentFontStyle(True, False, True)
                .AddText(GlobalObj.Accounts(Format(lAccountID)).Title, True)

                .SetCurrentFontSize(12)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, True, False)
                .AddText(AccountLine(Nothing, LongestCategoryTitle), True)
                .AddNewLines(1)
                .SetCurrentFontStyle(False, False, False)

                ' The running balance starts from the opening balance, which is printed as a
                ' Total-type row containing only the balance column.
                TotalAmount = GlobalObj.Accounts(Format(lAccountID)).OpeningBalance
                .AddText(AccountLine(Nothing, LongestCategoryTitle, TextReportLineType.Total, TotalAmount), True)
                aAccount = GlobalObj.Accounts(Format(lAccountID))
                ' Sorting comes before the loop so the running balance builds up in the list's
                ' sorted order.
                aAccount.Transactions.Sort()
                For lp = 0 To aAccount.TransactionCount - 1
                    TotalAmount += aAccount.Transactions(lp).Amount
                    If aAccount(lp).EntryDate >= mStartDate And aAccount(lp).EntryDate <= mEndDate Then
                        sb.AddText(AccountLine(aAccount.Transactions(lp), LongestCategoryTitle, TextReportLineType.Normal, TotalAmount), True)
                    End If
                Next
                aAccount = Nothing

                .AddNewLines(2)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Builds a row with date, category, amount and balance columns; the Total type leaves the
    ''' first three columns blank and fills only the balance, while aTrans is used only for Normal
    ''' rows.
    ''' </summary>
    Private Function AccountLine(ByVal aTrans As Transaction, _
        ByVal aLongestCategoryTitle As Integer, _
        Optional ByVal aLineType As TextReportLineType = TextReportLineType.Title, Optional ByVal aTotalAmount As Decimal = 0) As String

        Dim aNumericLen As Integer
        Dim aCategoryTitleLen As Integer

        aNumericLen = 10
        aCategoryTitleLen = aLongestCategoryTitle + 1

        Select Case aLineType
            Case TextReportLineType.Title
                AccountLine = PaddedText("Date", aNumericLen)
                AccountLine += PaddedText("Category", aCategoryTitleLen)
                AccountLine += PaddedText("Amount", aNumericLen, False)
                AccountLine += PaddedText("Balance", aNumericLen, False)
            Case TextReportLineType.Normal
                AccountLine = PaddedText(aTrans.EntryDate.ToShortDateString(), aNumericLen)

                Select Case aTrans.CategoryID
                    Case Is < 0
                        AccountLine += PaddedText("* Multiple *", aCategoryTitleLen)
                    Case 0
                        AccountLine += PaddedText("None", aCategoryTitleLen)
                    Case Is > 0
                        AccountLine += PaddedText(GlobalObj.Categories(Format(aTrans.CategoryID)).Title, aCategoryTitleLen)
                End Select
                AccountLine += PaddedText(Format(aTrans.Amount, "0.00"), aNumericLen, False)
                AccountLine += PaddedText(Format(aTotalAmount, "0.00"), aNumericLen, False)
            Case TextReportLineType.Total
                AccountLine = PaddedText("", aNumericLen)
                AccountLine += PaddedText("", aCategoryTitleLen)
                AccountLine += PaddedText("", aNumericLen, False)
                AccountLine += PaddedText(Format(aTotalAmount, "0.00"), aNumericLen, False)
        End Select
    End Function

#Region "Printer code optained from http://msdn2.microsoft.com/en-us/library/ms229095.aspx"

#Region "print page setup printerdialogue doc copied from"
    ' NOTE: The code to create a new instance of PrintDocument, PageSetupDialog, PrintDialog, and PrintPreviewDialog are 
    ' found in the .Designer.vb file. 

    Private m_nFirstCharOnPage As Integer
    ''' <summary>
    ''' Resets the start position so that each print job begins at the start of the text.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        ' Start at the beginning of the text
        m_nFirstCharOnPage = 0


    End Sub

    ''' <summary>
    ''' FormatRange lays out as much text as fits on the page and returns the index of the first
    ''' character that did not fit; the print engine keeps raising this event while HasMorePages is
    ''' True.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
      Handles PrintDocument1.PrintPage

        ' Print the page and store the position of the first unprinted character. 
        m_nFirstCharOnPage = rtbOutput.FormatRange( _
         False, e, m_nFirstCharOnPage, rtbOutput.TextLength)

        ' If the text box has leftover characters to be printed, print the 
        ' next page. 
        If m_nFirstCharOnPage < rtbOutput.TextLength Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub
    ''' <summary>
    ''' Called once after the last page so the cached layout from FormatRange is released.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, _
      ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint

        ' Clean up cached information.
        rtbOutput.FormatRangeDone()

    End Sub
#End Region
#End Region

    ''' <summary>
    ''' Shared by both header panels; the sender's Name chooses the report type, and then the layout
    ''' is refreshed.
    ''' </summary>
    Private Sub NicePanelTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NicePanelPieChartsTitle.Click, NicePanelPrinterTitle.Click
        Select Case CType(sender, PureComponents.NicePanel.NicePanel).Name
            Case "NicePanelPieChartsTitle"
                CurrentReportType = ReportType.PieCharts
            Case "NicePanelPrinterTitle"
                CurrentReportType = ReportType.Printer
        End Select
        UpdatePanelStatus()
    End Sub

    ''' <summary>
    ''' Hides the other content panel and places the chosen one 28 pixels below the header row, as
    ''' wide as panelMain and ending 5 pixels above its bottom; with panelMain 600 high, the panel
    ''' is 567 high. The selected header grows to 100 pixels while the other shrinks to 24.
    ''' </summary>
    Private Sub UpdatePanelStatus()
        Select Case CurrentReportType
            Case ReportType.PieCharts
                NicePanelPrinter.Visible = False
                With NicePanelPieCharts
                    .Visible = True
                    .Top = NicePanelPieChartsTitle.Top + 28
                    .Width = panelMain.Width
                    .Height = panelMain.Height - 5 - .Top
                End With

                NicePanelPieChartsTitle.Height = 100
                NicePanelPrinterTitle.Height = 24

            Case ReportType.Printer
                NicePanelPieCharts.Visible = False

                With NicePanelPrinter
                    .Visible = True
                    .Top = NicePanelPieChartsTitle.Top + 28
                    .Width = panelMain.Width
                    .Height = panelMain.Height - 5 - .Top
                End With
                NicePanelPieChartsTitle.Height = 24
                NicePanelPrinterTitle.Height = 100
        End Select
    End Sub

    ''' <summary>
    ''' Pads the text to the given width, left-aligned by default or right-aligned when aPadRight is
    ''' False, and appends a tab unless aAddTab is False. Text longer than the width is left at full
    ''' length, which pushes the later columns of that row to the right.
    ''' </summary>
    Private Function PaddedText(ByVal aText As String, _
        ByVal aPadLength As Integer, _
        Optional ByVal aPadRight As Boolean = True, _
        Optional ByVal aPadChar As String = " ", _
        Optional ByVal aAddTab As Boolean = True) As String

        Dim aTab As String = IIf(aAddTab, ControlChars.Tab, "")

        If aPadRight Then
            PaddedText = aText.PadRight(aPadLength, CType(aPadChar, Char)) & aTab
        Else
            PaddedText = aText.PadLeft(aPadLength, CType(aPadChar, Char)) & aTab
        End If
    End Function

    ''' <summary>
    ''' Returns False when nothing in lstList is checked, showing a message box only when asked to;
    ''' both report paths call it first.
    ''' </summary>
    Private Function AtLeastOneCheckedItem(Optional ByVal WarnIfNotEnoughCheckedItems As Boolean = True) As Boolean
        If lstList.CheckedItems.Count = 0 Then
            If WarnIfNotEnoughCheckedItems Then
                MessageBox.Show("Please select at least one item from the list.", "No Items", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Prints only when the preview dialog returns OK; any exception from the dialog or the
    ''' printing is shown to the user as a message instead of being raised.
    ''' </summary>
    Private Sub btnPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinter.Click

        Try
            If PrintPreviewDialog1.ShowDialog() = DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Compares each end of the range with its sentinel to choose one of four label forms: all
    ''' dates, open start, open end, or an explicit start and end.
    ''' </summary>
    Private Sub UpdateDateText()
        If mStartDate <= #1/1/1800# And mEndDate >= #1/1/3000# Then
            lblDateRange.Text = "All Dates"
        ElseIf mStartDate <= #1/1/1800# Then
            lblDateRange.Text = "Up to " & mEndDate.ToShortDateString()
        ElseIf mEndDate >= #1/1/3000# Then
            lblDateRange.Text = "From " & mStartDate.ToShortDateString()
        Else
            lblDateRange.Text = mStartDate.ToShortDateString() & " to " & mEndDate.ToShortDateString()
        End If
    End Sub

    ''' <summary>
    ''' When the dialog returns OK, the new range is stored, the label is refreshed and the current
    ''' report is rebuilt with warnings turned off, so an empty selection silently does nothing. The
    ''' dialog is disposed whatever the result.
    ''' </summary>
    Private Sub btnNewDateRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewDateRange.Click
        Dim frmDR As New frmDateRange
        With frmDR
            .Title = "Limit output to ..."
            .AllowDateRangeType = eAllowDateRangeType.All
            .FromDate = mStartDate
            .ToDate = mEndDate
            .ShowDialog()
            If .DialogResult = Windows.Forms.DialogResult.OK Then
                mStartDate = .FromDate
                mEndDate = .ToDate

                UpdateDateText()
                If CurrentReportType = ReportType.PieCharts Then
                    DrawGraph(False)
                Else
                    RunReport(False)
                End If
            End If
        End With
        frmDR.Dispose()
    End Sub

    ''' <summary>
    ''' Keeps the form maximized: any resize that leaves it in another window state sets it straight
    ''' back to maximized.
    ''' </summary>
    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
End Class
