Option Compare Text
Option Explicit On

''' <summary>
''' CalendarMonth contains a panel for Navigation at the top (panelnav)
''' and then for the daytitle (panelDayTitle panel arrays)
''' Then the day close which is in panelDaysArray with a labelDayNumber
''' Dynamically adding a label for each diary entry which will be setup on the panelDaysArray for each day.
''' </summary>
Public Class CalendarMonth

    Public Event MonthChanged(ByVal DisplayMonth As Integer, ByVal DisplayYear As Integer)
    Public Event DayClicked(ByVal ClickedDate As Date)
    Public Event DayDoubleClicked(ByVal ClickedDate As Date)

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        CreateControls()
        ResizePanels()
        UpdateCalendarDetails()
        UpdateColours()
    End Sub

#Region " Controls - Setup and Tracking"

    Dim panelNav As Panel
    Dim panelDayTitle(7) As Panel
    ''' <summary>
    ''' Row and column 0 are never filled; the grid uses rows 1 to 6 and columns 1 to 7.
    ''' </summary>
    Dim panelDayArray(6, 7) As Panel 'Grid of Controls 6 down 7 across
    Dim labelCurrentMonthYear As Label
    Dim labelDayTitle(7) As Label
    Dim labelDayNumber(6, 7) As Label
    Dim PanelDate(6, 7) As Date 'Grid same as panelDayArray and labelDayNumber

    Dim mLineWidth As Integer = 1
    Dim mDisplayMonth As Integer = 1
    Dim mDisplayYear As Integer = 2006

    'Colours
    Dim mBackColour As Color = Color.White
    Dim mForeColour As Color = Color.Black
    Dim mNonCurrentBackColour As Color = Color.LightGray
    Dim mTodayBackColour As Color = Color.LightSalmon
    Dim mDayTitleBackColour As Color = Color.White

    Dim mFirstDayOfWeek As Day = Day.Monday

#End Region

#Region " Entries for each day are handled here"

    'Use the collectionbase to handle the entries
    Private Class DiaryEntry
        'Will hold information about each diary Entry
        'EntryText (ie the text)
        'EntryDate (date that the text e.g. 1 Jan 2006 - with this we can easily work out the day of week
        'and then the week of month which will be the panelArray number)
        'The number of Entries need to be tracked also so that we know which
        'position that we will display the label entry

        Private mEntryText As String
        Private mEntryDate As Date
        Private mPanelEntryNum As Integer

        Public Sub New(ByVal aEntries As DiaryEntries, ByVal aEntryDate As Date, ByVal aEntryText As String)
            mEntryDate = aEntryDate
            mEntryText = aEntryText
            ' Counted before this entry is added to the collection, so the first entry on a date
            ' gets 1.
            mPanelEntryNum = aEntries.NumEntriesOnDate(aEntryDate) + 1
        End Sub

        Public ReadOnly Property EntryText() As String
            Get
                Return mEntryText
            End Get
        End Property

        Public ReadOnly Property EntryDate() As Date
            Get
                Return mEntryDate
            End Get
        End Property

        Public ReadOnly Property PanelEntryNum() As Integer
            Get
                Return mPanelEntryNum
            End Get
        End Property

    End Class

    Private Class DiaryEntries : Inherits System.Collections.CollectionBase
        'This class just handles the collection of all the entries
        Public Sub Add(ByVal aDiaryEntry As DiaryEntry)
            List.Add(aDiaryEntry)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message box rather than throwing.
            If index > Count - 1 Or index < 0 Then
                MsgBox("Can't add this item")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As DiaryEntry
            Get
                Return CType(List.Item(index), DiaryEntry)
            End Get
        End Property

        Public Function NumEntriesOnDate(ByVal aDate As Date) As Integer
            'This Function Scans all entries looking for EntryDate - Date ignoring time
            'If it Finds it, it increases the count
            Dim i, iCount As Integer
            Dim EntryDate As Date

            iCount = 0
            For i = 0 To List.Count - 1
                EntryDate = CType(List(i), DiaryEntry).EntryDate
                ' Compares only the date part, so entries at different times on one day count
                ' together.
                If EntryDate.Date = aDate.Date Then iCount += 1
            Next
            Return iCount
        End Function
    End Class

    Dim mEntries As New DiaryEntries
    Dim labelEntry() As Label 'No default Number just ReDimpreserve when we add another.
    'This will hold the Entries Dynamically

#End Region

    Private Sub CreateControls()
        Dim i, iRow, iCol, iPanelNum As Integer

        'Navigation panel with the month and year
        panelNav = New Panel
        panelNav.Parent = Me.panelBack

        labelCurrentMonthYear = New Label
        With labelCurrentMonthYear
            .Parent = panelNav
            .Text = "xxxxxxxxxxxxx xxx"
            .Font = New Font("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            .TextAlign = ContentAlignment.MiddleCenter
            .Left = 0
            .Top = 0
            .ForeColor = Color.Black
        End With

        ' The month label spans the whole nav width and was added first. BringToFront keeps the
        ' arrows above it.
        Me.picPrev.Parent = panelNav
        Me.picPrev.BringToFront()
        Me.picNext.Parent = panelNav
        Me.picNext.BringToFront()

        'Day titles
        For i = 1 To 7
            panelDayTitle(i) = New Panel
            With panelDayTitle(i)
                .Parent = Me.panelBack
            End With
            labelDayTitle(i) = New Label
            With labelDayTitle(i)
                .Parent = panelDayTitle(i)
                .Text = "Day " & i
                .Left = 0
                .TextAlign = ContentAlignment.MiddleCenter
                .ForeColor = Color.Black
                .Font = New Font("Arial Narrow", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            End With
        Next

        'Day panels - each panel and label is tagged with its panel number (1 to 42)
        iPanelNum = 0
        For iRow = 1 To 6
            For iCol = 1 To 7
                iPanelNum += 1
                panelDayArray(iRow, iCol) = New Panel
                With panelDayArray(iRow, iCol)
                    .Parent = Me.panelBack
                    .Tag = iPanelNum
                    ' The day number label covers part of the panel, so both carry the same
                    ' handlers and Tag for a click anywhere in the cell to be reported.
                    AddHandler .DoubleClick, AddressOf PanelDayDoubleClickHandler
                    AddHandler .Click, AddressOf PanelDayClickHandler
                End With
                labelDayNumber(iRow, iCol) = New Label
                With labelDayNumber(iRow, iCol)
                    .Parent = panelDayArray(iRow, iCol)
                    .Font = New Font("Arial Narrow", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                    .TextAlign = ContentAlignment.TopLeft
                    .Text = "x"
                    .Left = 0
                    .Top = 0
                    .Tag = iPanelNum
                    .AutoSize = True
                    AddHandler .Click, AddressOf PanelDayClickHandler
                    AddHandler .DoubleClick, AddressOf PanelDayDoubleClickHandler
                End With
            Next
        Next
    End Sub

    Private Sub UpdateColours()
        Try
            Me.panelNav.BackColor = mDayTitleBackColour
            Dim iCtr As Integer
            For iCtr = 1 To 7
                panelDayTitle(iCtr).BackColor = mDayTitleBackColour
            Next
            ' The mLineWidth gaps between panels let panelBack show through, so ForeColour is the
            ' colour of the grid lines.
            Me.panelBack.BackColor = mForeColour
        Catch
        End Try
    End Sub

    Private Sub ResizePanels()
        Dim iWidth, iHeight As Integer
        Dim iExtraWidth, iExtraHeight As Integer
        Dim i, j As Integer

        'Take into account any extra width and height from having some panels larger than others

        Try
            ' CInt rounds to nearest, so the extra width and height can be negative as well as
            ' positive, and the last column and row take up the difference. Example: panelBack 752
            ' x 432 with lines of 1 gives widths of 106 with 2 extra, and heights of CInt(388 / 6)
            ' = 65 with -2 extra.
            iWidth = CInt((Me.panelBack.Width - (8 * mLineWidth)) / 7)
            ' 15 and 20 are the day title and navigation heights set below. The 9 line gaps are 3
            ' above row 1, 5 between rows and 1 below row 6.
            iHeight = CInt((Me.panelBack.Height - 15 - 20 - (9 * mLineWidth)) / 6)

            iExtraWidth = Me.panelBack.Width - (iWidth * 7) - (mLineWidth * 8)
            iExtraHeight = Me.panelBack.Height - 15 - 20 - (iHeight * 6) - (mLineWidth * 9)

            'Control Panels Sizes
            With Me.panelNav
                .Left = mLineWidth
                .Top = mLineWidth
                .Width = Me.panelBack.Width - (mLineWidth * 2)
                .Height = 20
            End With

            Me.labelCurrentMonthYear.Width = Me.panelNav.Width

            With Me.picPrev
                .Left = 15
                .Top = CInt(Me.panelNav.Height / 2 - .Height / 2 + 2)
            End With

            With Me.picNext
                .Left = Me.panelNav.Width - 15 - .Width
                .Top = Me.picPrev.Top
            End With

            For i = 1 To 7
                With Me.panelDayTitle(i)
                    .Height = 15
                    .Width = iWidth
                    ' Each column is preceded by one line gap, so column i starts at i gaps plus i
                    ' - 1 widths.
                    .Left = (iWidth * (i - 1)) + (mLineWidth * (i))
                    .Top = (mLineWidth * 2) + 20
                    If i = 7 Then .Width += iExtraWidth
                End With
                With Me.labelDayTitle(i)
                    'Ignore the resize of the label
                    .Width = iWidth
                    ' Centres the label using its current height before forcing it to 15.
                    .Top = CInt(15 / 2 - .Height / 2)
                    .Height = 15
                End With
            Next

            For j = 1 To 6
                For i = 1 To 7
                    With Me.panelDayArray(j, i)
                        .Width = iWidth
                        If i = 7 Then .Width += iExtraWidth
                        .Left = Me.panelDayTitle(i).Left
                        .Height = iHeight
                        ' Row 1 starts after three line gaps plus the 20-high navigation and
                        ' 15-high title panels.
                        .Top = CInt((iHeight * (j - 1)) + (mLineWidth * (j + 2)) + 15 + 20)
                        If j = 6 Then .Height += iExtraHeight
                    End With

                Next
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub CalendarMonth_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizePanels()
    End Sub

    Private Sub UpdateCalendarDetails()
        ' UpdateDayNumbers must run first. It fills PanelDate, which UpdateEntryText uses as the
        ' origin for placing entries and the click handlers use to report dates.
        UpdateDayNumbers()
        UpdateDaysOfWeek()
        UpdateMonthYearText()
        UpdateEntryText()
    End Sub

    Private Sub UpdateMonthYearText()
        Try
            Me.labelCurrentMonthYear.Text = MonthName(mDisplayMonth) & " " & CStr(mDisplayYear)
        Catch
        End Try
    End Sub

    Private Sub UpdateDayNumbers()
        Dim iRow, iCol As Integer
        Dim BackColour As Color
        Dim ForeColour As Color
        Dim iStartDayNumber, iCurrentDayNumber As Integer
        Dim iDisplayMonth, iDisplayYear As Integer
        Dim LastDayNumberOfPrevMonth As Integer
        Dim LastDayNumberOfDisplayMonth As Integer
        Dim WeekdayNum As Integer

        'Setup Start Date
        iDisplayMonth = mDisplayMonth - 1
        If iDisplayMonth = 0 Then iDisplayMonth = 12
        If mDisplayMonth = 1 Then iDisplayYear = mDisplayYear - 1 Else iDisplayYear = mDisplayYear

        LastDayNumberOfPrevMonth = Date.DaysInMonth(iDisplayYear, iDisplayMonth)
        LastDayNumberOfDisplayMonth = Date.DaysInMonth(mDisplayYear, mDisplayMonth)

        WeekdayNum = CInt(Weekday(DateSerial(mDisplayYear, mDisplayMonth, 1), Microsoft.VisualBasic.FirstDayOfWeek.Sunday))

        ' Weekday above counts Sunday as 1 to Saturday as 7, while Day counts Monday as 0 to
        ' Sunday as 6, so this gives the grid column (1 to 7) of the 1st of the month. Example
        ' with Monday first: a Wednesday gives 4 - 0 - 1 = 3. With Sunday first (6), a Sunday
        ' gives 1 - 6 - 1 = -6, plus 7 = 1.
        iStartDayNumber = WeekdayNum - (mFirstDayOfWeek) - 1
        ' A single +7 only brings the result into 1 to 7 when mFirstDayOfWeek is Monday through
        ' Sunday.
        If iStartDayNumber <= 0 Then iStartDayNumber += 7

        If iStartDayNumber = 1 Then
            iStartDayNumber = 1
        Else
            ' Turns the column into the previous-month day shown in the top-left cell. Example:
            ' the 1st in column 3 after a 31-day month gives 31 - 3 + 2 = 30, so the row starts
            ' 30, 31, 1.
            iStartDayNumber = LastDayNumberOfPrevMonth - iStartDayNumber + 2
        End If

        ForeColour = Color.Black
        BackColour = Me.mBackColour

        iCurrentDayNumber = iStartDayNumber
        iDisplayYear = mDisplayYear
        iDisplayMonth = mDisplayMonth

        ' The top-left cell is in the previous month unless the 1st falls in column 1, so start
        ' grey and one month back. January steps back to December of the prior year.
        If iCurrentDayNumber > 1 Then
            ForeColour = Color.DarkGray
            BackColour = Me.mNonCurrentBackColour
            iDisplayMonth -= 1
            If iDisplayMonth = 0 Then iDisplayMonth = 12 : iDisplayYear -= 1
        End If


        Try
            'Setup each dayarray panel with the color and Daynumber
            For iRow = 1 To 6
                For iCol = 1 To 7
                    labelDayNumber(iRow, iCol).ForeColor = ForeColour
                    labelDayNumber(iRow, iCol).Text = Format(iCurrentDayNumber, "")

                    PanelDate(iRow, iCol) = DateSerial(iDisplayYear, iDisplayMonth, iCurrentDayNumber)

                    ' Today is read from the clock only when the grid is rebuilt, so the highlight
                    ' does not move at midnight on its own.
                    If PanelDate(iRow, iCol).Date = Now.Date Then
                        panelDayArray(iRow, iCol).BackColor = Me.mTodayBackColour
                    Else
                        panelDayArray(iRow, iCol).BackColor = BackColour
                    End If

                    iCurrentDayNumber += 1
                    ' The 1st always lands in row 1, so the previous month can only run out there.
                    ' From row 3 on, the display month (at least 28 days) is the one that can run
                    ' out, and the count then restarts in the following month.
                    If iRow <= 2 Then
                        If iCurrentDayNumber > LastDayNumberOfPrevMonth Then
                            iCurrentDayNumber = 1 'Reset
                            ForeColour = Color.Black
                            BackColour = Me.mBackColour
                            iDisplayMonth = Me.mDisplayMonth
                            iDisplayYear = mDisplayYear
                        End If
                    Else
                        If iCurrentDayNumber > LastDayNumberOfDisplayMonth Then
                            iCurrentDayNumber = 1 'Reset
                            ForeColour = Color.DarkGray
                            BackColour = Me.mNonCurrentBackColour
                            iDisplayMonth = iDisplayMonth + 1
                            If iDisplayMonth = 13 Then iDisplayMonth = 1 : iDisplayYear += 1
                        End If
                    End If
                Next
            Next
        Catch
        End Try

    End Sub

    Private Sub UpdateDaysOfWeek()
        Dim i As Integer
        Dim iDay As Day
        Try
            iDay = mFirstDayOfWeek
            For i = 1 To 7
                ' Day runs Monday = 0 to Sunday = 6, so stepping past Sunday gives 7, which is
                ' wrapped back to Monday.
                If iDay < Day.Monday Then iDay = Day.Sunday
                If iDay > Day.Sunday Then iDay = Day.Monday
                ' ToString gives the enum name, not a name from the current culture.
                labelDayTitle(i).Text = iDay.ToString
                iDay += 1 'Increment the day of the week by 1
            Next
        Catch
        End Try
    End Sub

    Private Sub UpdateEntryText()
        Dim iCol, iRow, iCtr As Integer
        Dim iCount, iDayNum As Integer
        Dim iEntryDate As Date

        'Update Entries
        'Create a label for each entry
        Try
            For iCtr = 1 To labelEntry.GetUpperBound(0)
                ' Labels from the last update are disposed, which takes them off their day panels;
                ' new ones are made below. On the first call labelEntry is Nothing and the Try
                ' absorbs the error.
                labelEntry(iCtr).Dispose()
            Next
        Catch
        End Try

        ReDim Preserve labelEntry(0) 'Entries() start from 0 labelEntry() start from 1 The 0 item is dismissed.

        'Loop through each of the entries adding in the label for each Entry and setting the text based on text in collection
        iEntryDate = Me.PanelDate(1, 1) 'Get the first day of the month which is displayed
        iCount = 0
        For iCtr = 0 To mEntries.Count - 1
            ' Counts days from the top-left cell, so 1 to 42 is the cell number in the same order
            ' as the panel Tags. Example: 10 days after PanelDate(1, 1) gives 11, which is row 2,
            ' column 4.
            iDayNum = CInt(DateDiff(DateInterval.Day, iEntryDate.Date, mEntries(iCtr).EntryDate.Date, Microsoft.VisualBasic.FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) + 1)

            'Make sure that the DayNumber is between 1 and 42 then calculate the iRow and iCol
            If iDayNum >= 1 And iDayNum <= 42 Then
                iRow = CInt(Int((iDayNum - 1) / 7) + 1)
                iCol = iDayNum - ((iRow - 1) * 7) ' This should return 1 to 7

                'Do Adding The label for each Entry
                Try
                    iCount += 1
                    ReDim Preserve labelEntry(iCount)
                    If IsNothing(labelEntry(iCount)) Then labelEntry(iCount) = New Label
                    With Me.labelEntry(iCount)
                        .Parent = panelDayArray(iRow, iCol)
                        .Font = New Font("Arial Narrow", 8, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
                        .Text = Me.mEntries(iCtr).EntryText
                        .Left = 0
                        ' PanelEntryNum is fixed when the entry is added, so entries stack in the
                        ' order they were added for that date. The first sits at 13 under the day
                        ' number and each next one 12 lower, e.g. the third at 37.
                        .Top = 13 + ((Me.mEntries(iCtr).PanelEntryNum - 1) * 12)
                        .AutoSize = True
                        ' Same 1 to 42 numbering as the day panel Tags, so a click on an entry
                        ' reports the date of its cell.
                        .Tag = iDayNum 'Uses Tag to track if we are in between buttons or not
                    End With

                    labelEntry(iCount).BringToFront()
                    AddHandler labelEntry(iCount).Click, AddressOf PanelDayClickHandler
                    AddHandler labelEntry(iCount).DoubleClick, AddressOf PanelDayDoubleClickHandler
                Catch
                End Try
            End If
        Next


    End Sub

    Private Sub picPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPrev.Click
        mDisplayMonth -= 1
        If mDisplayMonth = 0 Then mDisplayMonth = 12 : mDisplayYear -= 1
        UpdateCalendarDetails()
        ' Raised after the grid is rebuilt, so handlers already see the new month's dates and can
        ' add entries for it.
        RaiseEvent MonthChanged(Me.mDisplayMonth, Me.mDisplayYear)
    End Sub

    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        mDisplayMonth += 1
        If mDisplayMonth = 13 Then mDisplayMonth = 1 : mDisplayYear += 1
        UpdateCalendarDetails()
        RaiseEvent MonthChanged(Me.mDisplayMonth, Me.mDisplayYear)
    End Sub

    Public Sub PanelDayDoubleClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        'This catches the DoubleClick event that inherits the panel
        Dim iPanelNumber As Integer = CInt(Val(sender.Tag))
        If iPanelNumber >= 1 And iPanelNumber <= 42 Then
            RaiseEvent DayDoubleClicked(getPanelDate(iPanelNumber))
        End If
    End Sub

    Public Sub PanelDayClickHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        'This catches the Click event of the Panel (Day) which inherits the label also.

        Dim iPanelNumber As Integer = CInt(Val(sender.Tag))
        If iPanelNumber >= 1 And iPanelNumber <= 42 Then
            RaiseEvent DayClicked(getPanelDate(iPanelNumber))
        End If
    End Sub

    Private Function getPanelDate(ByVal PanelNumber As Integer) As Date
        'PanelNumber must be 1 to 42

        Dim iRow, iCol As Integer
        iRow = CInt((Int((PanelNumber - 1) / 7) + 1))
        iCol = CInt(PanelNumber - ((iRow - 1) * 7))
        Return PanelDate(iRow, iCol)

    End Function

#Region " For Adding Entries for each day "
    Public Sub AddNewEntry(ByVal aEntryDate As Date, ByVal aEntryText As String, Optional ByVal DelayCalendarUpdate As Boolean = False)
        'aEntryDate - is the physical date.  The Calendar will then calculate which
        'month and day and work out where to add the entries onto the panelarray
        'aEntryDate - datetime of the entry
        'aEntryText - The text to be displayed for that entry 
        'If somebody adds 10 text items quickly for 1 Feb 2006, This will Add that text the month has been
        'loaded for the 1 Feb.  We will need to add the labels to the panelaray for that day

        Dim aDiaryEntry As DiaryEntry = New DiaryEntry(mEntries, aEntryDate, aEntryText)
        mEntries.Add(aDiaryEntry)

        ' Pass True when adding many entries. The labels are then built once by the next
        ' UpdateEntryText call, such as the final AddNewEntry without the flag.
        If Not DelayCalendarUpdate Then UpdateEntryText()

    End Sub

    Public Sub ClearAllEntries()
        mEntries.Clear()
        UpdateEntryText()
    End Sub

    Public Function NumberOfEntriesOnDate(ByVal aDate As Date) As Integer
        Return mEntries.NumEntriesOnDate(aDate)
    End Function

#End Region

#Region " Controls and Properities of Calendar Month "
    Public Property LineWidth() As Integer
        Get
            Return mLineWidth
        End Get
        Set(ByVal Value As Integer)
            ' Only applied on the next ResizePanels call, which runs on Resize.
            mLineWidth = Value
        End Set
    End Property

    Public Property DisplayMonth() As Integer
        Get
            Return mDisplayMonth
        End Get
        Set(ByVal Value As Integer)
            ' Must be 1 to 12, since Date.DaysInMonth in UpdateDayNumbers runs outside its Try and
            ' throws otherwise. Setting month and year separately redraws twice.
            mDisplayMonth = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Public Property DisplayYear() As Integer
        Get
            Return mDisplayYear
        End Get
        Set(ByVal Value As Integer)
            mDisplayYear = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Public Property BackColour() As Color
        Get
            Return mBackColour
        End Get
        Set(ByVal Value As Color)
            mBackColour = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Public Property ForeColour() As Color
        Get
            Return mForeColour
        End Get
        Set(ByVal Value As Color)
            mForeColour = Value
            UpdateColours()
        End Set
    End Property

    Public Property DayTitleBackColour() As Color
        Get
            Return mDayTitleBackColour
        End Get
        Set(ByVal Value As Color)
            mDayTitleBackColour = Value
            UpdateColours()
        End Set
    End Property

    Public Property FirstDayOfWeek() As Day
        Get
            Return mFirstDayOfWeek
        End Get
        Set(ByVal Value As Day)
            mFirstDayOfWeek = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Public Property NonCurrentBackColour() As Color
        Get
            Return mNonCurrentBackColour
        End Get
        Set(ByVal Value As Color)
            mNonCurrentBackColour = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Public Property TodayBackColour() As Color
        Get
            Return mTodayBackColour
        End Get
        Set(ByVal Value As Color)
            mTodayBackColour = Value
            UpdateCalendarDetails()
        End Set
    End Property

    Default Public ReadOnly Property DateOfPanel(ByVal aPanelNumber As Integer) As Date
        Get
            Return getPanelDate(aPanelNumber)
        End Get
    End Property

#End Region

End Class
