''' <summary>
''' Dialog for choosing a date range. The caller passes the range in and reads it back through
''' FromDate and ToDate, and an open end is stored as the sentinel MinDate or MaxDate. The caller
''' sets Title, AllowDateRangeType and the dates before showing the dialog. Load turns the incoming
''' dates into one of the range types (From, Up To, Between, Last, All Dates), and
''' UpdateDynamicControlPositions shows only the controls that type needs. On an OK close, Closing
''' turns the visible choice back into a from/to pair and cancels the close if the pair is reversed;
''' any other close keeps the dates as they came in.
''' </summary>
Public Class frmDateRange

    Private mTitle As String
    Private mFromDate As Date
    Private mToDate As Date
    Private mDateRangeType As eDateRangeType
    Private mAllowDateRangeType As eAllowDateRangeType
    Private mPeriod As ePeriodType

    ''' <summary>
    ''' Slot positions recorded by InitialPositionOfControls for the All layouts.
    ''' UpdateDynamicControlPositions puts the active picker or the period combo in the first slot,
    ''' and puts the 'to' picker in the second slot only for Between.
    ''' </summary>
    Private DateCombo1Pos As Point
    Private DateCombo2Pos As Point

    ''' <summary>
    ''' Set True only by the OK button. Closing computes, validates and stores dates only while it
    ''' is True.
    ''' </summary>
    Private OKButtonClosing As Boolean

    ''' <summary>
    ''' These captions are both the combo items and the text that Load, Closing and
    ''' UpdateDynamicControlPositions compare against, so renaming one changes every one of those
    ''' comparisons.
    ''' </summary>
    Private Const LastText As String = "Last"
    Private Const FromText As String = "From"
    Private Const ToText As String = "Up To"
    Private Const BetweenText As String = "Between"
    Private Const AllDatesText As String = "All Dates"


    ''' <summary>
    ''' Item list built in Load for the All and AllExceptLast modes. getcomDateRangeTypeSelectIndex
    ''' searches it, so it must be filled before any lookup.
    ''' </summary>
    Private mComboDateRangeType() As String

    ''' <summary>
    ''' Sentinels for open ends: a from date at or before MinDate means no lower bound, and a to
    ''' date at or after MaxDate means no upper bound. Closing writes exactly these values back for
    ''' From, Up To and All Dates.
    ''' </summary>
    Private MinDate As Date = #1/1/1800#
    Private MaxDate As Date = #1/1/4000#

    ''' <summary>
    ''' Maps the stored dates onto a range-type choice. Each assignment to
    ''' comDateRangeType.SelectedIndex raises SelectedIndexChanged, which lays out the controls for
    ''' that type.
    ''' </summary>
    Private Sub frmDateRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Initialized As Boolean = False

        lblTitle.Text = mTitle
        DateTimePickerFrom.Value = mFromDate
        DateTimePickerTo.Value = mToDate
        InitialPositionOfControls()
        ' Six months stays selected when no exact period length matches below.
        comPeriod.SelectedIndex = ePeriodType.SixMonths

        ' All offers five choices and AllExceptLast offers four, so the same caption can sit at a
        ' different combo index depending on the mode. Later code therefore looks indexes up by
        ' caption instead of using fixed positions.
        If mAllowDateRangeType = eAllowDateRangeType.All Then
            ReDim mComboDateRangeType(4)
            mComboDateRangeType(0) = FromText
            mComboDateRangeType(1) = ToText
            mComboDateRangeType(2) = BetweenText
            mComboDateRangeType(3) = LastText
            mComboDateRangeType(4) = AllDatesText
        End If

        If mAllowDateRangeType = eAllowDateRangeType.AllExceptLast Then
            ReDim mComboDateRangeType(3)
            mComboDateRangeType(0) = FromText
            mComboDateRangeType(1) = ToText
            mComboDateRangeType(2) = BetweenText
            mComboDateRangeType(3) = AllDatesText
        End If

        If (mAllowDateRangeType = eAllowDateRangeType.All) Or (mAllowDateRangeType = eAllowDateRangeType.AllExceptLast) Then

            With comDateRangeType
                .Items.Clear()
                Dim I As Integer
                For I = 0 To mComboDateRangeType.GetUpperBound(0)
                    .Items.Add(mComboDateRangeType(I))
                Next
            End With

            ' Both ends open is shown as All Dates. The pickers are still seeded with the month
            ' ending today, so switching to another type shows real dates; for example, on 15
            ' March they show 15 February to 15 March.
            If (mFromDate <= MinDate) And (mToDate >= MaxDate) Then


                mFromDate = DateAdd(DateInterval.Month, -1, Now).Date
                mToDate = Now.Date

                DateTimePickerFrom.Value = mFromDate
                DateTimePickerTo.Value = mToDate

                If (mAllowDateRangeType = eAllowDateRangeType.All) Or (mAllowDateRangeType = eAllowDateRangeType.AllExceptLast) Then
                    comDateRangeType.SelectedIndex = getcomDateRangeTypeSelectIndex(AllDatesText)
                    Initialized = True
                End If

            End If

            ' Otherwise the open end decides the type: no lower bound gives Up To, no upper bound
            ' gives From, and two real dates give Between. The hidden picker is copied from the
            ' visible one so that both hold a real date.
            If Initialized = False Then

                If mFromDate <= MinDate Then
                    comDateRangeType.SelectedIndex = getcomDateRangeTypeSelectIndex(ToText)
                    DateTimePickerTo.Value = mToDate
                    DateTimePickerFrom.Value = DateTimePickerTo.Value
                ElseIf mToDate >= MaxDate Then
                    comDateRangeType.SelectedIndex = getcomDateRangeTypeSelectIndex(FromText)
                    DateTimePickerFrom.Value = mFromDate
                    DateTimePickerTo.Value = DateTimePickerFrom.Value
                Else
                    comDateRangeType.SelectedIndex = getcomDateRangeTypeSelectIndex(BetweenText)
                    DateTimePickerFrom.Value = mFromDate
                    DateTimePickerTo.Value = mToDate
                End If

                ' In All mode, a range whose length exactly matches a fixed period is shown as
                ' Last instead; for example, 1 January to 1 April matches three months. Only exact
                ' equality counts, including the time of day. Pressing OK with Last selected
                ' recomputes the range so it ends today, so an older range shown this way comes
                ' back as the matching period ending today.
                If mAllowDateRangeType = eAllowDateRangeType.All Then
                    Dim lastinitialized As Boolean = False

                    If DateAdd(DateInterval.Day, 7, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.OneWeek
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Day, 2 * 7, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.TwoWeeks
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Month, 1, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.OneMonth
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Month, 2, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.TwoMonths
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Month, 3, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.ThreeMonths
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Month, 6, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.SixMonths
                        lastinitialized = True
                    End If

                    If DateAdd(DateInterval.Year, 1, mFromDate) = mToDate Then
                        comPeriod.SelectedIndex = ePeriodType.OneYear
                        lastinitialized = True
                    End If

                    If lastinitialized Then
                        comDateRangeType.SelectedIndex = getcomDateRangeTypeSelectIndex(LastText)
                    End If

                End If
            End If
        End If

    End Sub

    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mTitle = Value
        End Set
    End Property

    ''' <summary>
    ''' After an OK close this holds the accepted start, which is MinDate for an open start. Setting
    ''' it also moves the 'from' picker immediately.
    ''' </summary>
    Public Property FromDate() As Date
        Get
            Return mFromDate
        End Get
        Set(ByVal Value As Date)
            mFromDate = Value
            DateTimePickerFrom.Value = mFromDate
        End Set
    End Property

    ''' <summary>
    ''' After an OK close this holds the accepted end, which is MaxDate for an open end. Setting it
    ''' also moves the 'to' picker immediately.
    ''' </summary>
    Public Property ToDate() As Date
        Get
            Return mToDate
        End Get
        Set(ByVal Value As Date)
            mToDate = Value
            DateTimePickerTo.Value = mToDate
        End Set
    End Property

    Public Property DateRangeType() As eDateRangeType
        Get
            Return mDateRangeType
        End Get
        Set(ByVal Value As eDateRangeType)
            mDateRangeType = Value
        End Set
    End Property

    Public Property Period() As ePeriodType
        Get
            Return mPeriod
        End Get
        Set(ByVal Value As ePeriodType)
            mPeriod = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because Load and InitialPositionOfControls read it to
    ''' build the combo and the layout.
    ''' </summary>
    Public Property AllowDateRangeType() As eAllowDateRangeType
        Get
            Return mAllowDateRangeType
        End Get
        Set(ByVal Value As eAllowDateRangeType)
            mAllowDateRangeType = Value
        End Set
    End Property

    ''' <summary>
    ''' The flag tells Closing whether to validate. Any other close leaves the stored dates
    ''' untouched. The result is set here, not on the button: Mono closes a dialog the moment its
    ''' result is set, which for the button's result came before this flag.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OKButtonClosing = True
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OKButtonClosing = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close, but only an OK close computes a range. A reversed pair shows a warning
    ''' and sets e.Cancel so the user can correct it. Otherwise the pair replaces mFromDate and
    ''' mToDate.
    ''' </summary>
    Private Sub frmDateRange_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim FromDate As Date
        Dim ToDate As Date

        If OKButtonClosing Then

            If (mAllowDateRangeType = eAllowDateRangeType.All) Or (mAllowDateRangeType = eAllowDateRangeType.AllExceptLast) Then

                Select Case comDateRangeType.Text
                    Case LastText
                        ' comPeriod's index is compared against ePeriodType values, so the combo
                        ' items must follow the enum's order. .Date drops the time, so each Last
                        ' range runs from midnight to today's midnight. Month steps from a day the
                        ' target month lacks are clamped by DateAdd; for example, one month back
                        ' from 31 March gives the last day of February.
                        Select Case comPeriod.SelectedIndex
                            Case ePeriodType.OneWeek
                                FromDate = DateAdd(DateInterval.Day, -1 * 7, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.TwoWeeks
                                FromDate = DateAdd(DateInterval.Day, -2 * 7, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.OneMonth
                                FromDate = DateAdd(DateInterval.Month, -1, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.TwoMonths
                                FromDate = DateAdd(DateInterval.Month, -2, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.ThreeMonths
                                FromDate = DateAdd(DateInterval.Month, -3, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.SixMonths
                                FromDate = DateAdd(DateInterval.Month, -6, Now).Date
                                ToDate = Now.Date
                            Case ePeriodType.OneYear
                                FromDate = DateAdd(DateInterval.Year, -1, Now).Date
                                ToDate = Now.Date
                        End Select
                    ' From and Up To pair one picker with a sentinel, so they can fail the order
                    ' check below only if a picker lies outside 1800 to 4000.
                    Case FromText
                        FromDate = DateTimePickerFrom.Value
                        ToDate = MaxDate
                    Case ToText
                        FromDate = MinDate
                        ToDate = DateTimePickerTo.Value
                    Case BetweenText
                        FromDate = DateTimePickerFrom.Value
                        ToDate = DateTimePickerTo.Value
                    Case AllDatesText
                        FromDate = MinDate
                        ToDate = MaxDate
                End Select

            Else

                ' Any mode other than All and AllExceptLast, including BetweenOnly, takes both
                ' pickers as they stand.
                FromDate = DateTimePickerFrom.Value
                ToDate = DateTimePickerTo.Value

            End If

            If FromDate > ToDate Then

                MessageBox.Show("Invalid Date Range - the 'from' date is after the 'to' date!", "Invalid Dates", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Cancel = True

            Else

                mFromDate = FromDate
                mToDate = ToDate

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sizes the form and places the fixed controls for the mode, then positions the buttons. For
    ''' BetweenOnly the pickers are stacked vertically and are not moved by this code again. For the
    ''' All modes only the two slot positions are recorded here, for UpdateDynamicControlPositions
    ''' to use.
    ''' </summary>
    Private Sub InitialPositionOfControls()
        Select Case mAllowDateRangeType
            Case eAllowDateRangeType.BetweenOnly
                comDateRangeType.Visible = False
                comPeriod.Visible = False
                Me.Size = New Size(248, 212)
                lblTo.Location = New Point(106, 80)
                DateTimePickerFrom.Location = New Point(73, 52)
                DateTimePickerTo.Location = New Point(73, 104)

            Case eAllowDateRangeType.All, eAllowDateRangeType.AllExceptLast
                comDateRangeType.Visible = True
                Me.Size = New Size(374, 174)
                comDateRangeType.Location = New Point(8, 56)
                lblTo.Location = New Point(232, 56)
                DateCombo1Pos = New Point(124, 56)
                DateCombo2Pos = New Point(260, 56)

        End Select

        lblTitle.Width = Me.Width
        ' Buttons sit their own height plus 45 pixels above the form's bottom edge, and the width
        ' is split into three equal gaps. For example, width 374 with 75-wide buttons gives
        ' OK.Left = (374 - 150) / 3 ≈ 74.7, which becomes 75 when assigned as an Integer, and
        ' Cancel.Left = 374 - 75 - 75 = 224.
        btnOK.Top = Me.Height - btnOK.Height - 45
        btnCancel.Top = btnOK.Top
        btnOK.Left = (Me.Width - btnOK.Width * 2) / 3
        btnCancel.Left = Me.Width - btnOK.Left - btnOK.Width

        UpdateDynamicControlPositions()

    End Sub

    ''' <summary>
    ''' Relays out the controls whenever the type changes, including when Load sets SelectedIndex.
    ''' </summary>
    Private Sub comDateRangeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comDateRangeType.SelectedIndexChanged
        UpdateDynamicControlPositions()
    End Sub

    ''' <summary>
    ''' Shows only the controls the selected type needs and moves them into the recorded slots. Text
    ''' that matches no caption leaves visibility and positions unchanged.
    ''' </summary>
    Private Sub UpdateDynamicControlPositions()
        Select Case comDateRangeType.Text
            Case LastText
                comPeriod.Location = DateCombo1Pos
                comPeriod.Visible = True
                DateTimePickerFrom.Visible = False
                DateTimePickerTo.Visible = False
                lblTo.Visible = False
            Case FromText
                DateTimePickerFrom.Location = DateCombo1Pos
                DateTimePickerFrom.Visible = True
                DateTimePickerTo.Visible = False
                lblTo.Visible = False
                comPeriod.Visible = False
            Case ToText
                DateTimePickerTo.Location = DateCombo1Pos
                DateTimePickerTo.Visible = True
                DateTimePickerFrom.Visible = False
                lblTo.Visible = False
                comPeriod.Visible = False
            Case BetweenText
                DateTimePickerFrom.Location = DateCombo1Pos
                DateTimePickerTo.Location = DateCombo2Pos
                DateTimePickerTo.Visible = True
                DateTimePickerFrom.Visible = True
                lblTo.Visible = True
                comPeriod.Visible = False
            Case AllDatesText
                DateTimePickerTo.Visible = False
                DateTimePickerFrom.Visible = False
                lblTo.Visible = False
                comPeriod.Visible = False
        End Select
    End Sub


    ''' <summary>
    ''' Case-insensitive search of the item array that returns the caption's combo index, or -1 when
    ''' the caption is absent, such as LastText under AllExceptLast. Assigning -1 to SelectedIndex
    ''' clears the combo's selection.
    ''' </summary>
    Private Function getcomDateRangeTypeSelectIndex(ByVal aText As String)
        Dim I As Integer

        For I = 0 To mComboDateRangeType.GetUpperBound(0)
            If mComboDateRangeType(I).ToUpper = aText.ToUpper Then
                Return I
            End If
        Next

        Return -1
    End Function

End Class
