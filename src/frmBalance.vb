''' <summary>
''' Plots one account's projected daily balance between StartDate and EndDate. Load sets the range
''' to today plus three months. SetUpAccountCombo then binds the account selector, restores the
''' account saved in the registry and draws once. The period combo handler reshapes the shared dates
''' and redraws only when a day has changed. Each redraw in UpdateGraph saves the shown account back
''' to the registry.
''' </summary>
Public Class frmBalance

    Private StartDate As Date
    Private EndDate As Date
    ''' <summary>
    ''' Lets comAccounts_SelectedIndexChanged redraw; it is off while SetUpAccountCombo binds the
    ''' combo and restores the selection, and that method draws once itself.
    ''' </summary>
    Private AllowComboAutoChange As Boolean = True

    Private Sub frmBalance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
        End With
        MainForm.lblCurrentPage.Text = "Future Balance"
        StartDate = Now()
        EndDate = DateAdd(DateInterval.Month, 3, StartDate)
        ' This raises comTime_SelectedIndexChanged, but three months gives the same EndDate just
        ' set, so no redraw happens before the account combo exists.
        comTime.SelectedIndex = ePeriodType.ThreeMonths
        SetUpAccountCombo()
    End Sub

#Region "Set up account combo"
    Private Sub SetUpAccountCombo()
        AllowComboAutoChange = False
        comAccounts.Visible = False
        If GlobalObj.Accounts.Count > 1 Then
            With comAccounts
                .Visible = True
                .DisplayMember = "Title"
                .ValueMember = "AccountID"
                .DataSource = GlobalObj.Accounts
            End With

            Dim RegVals As New RegistryValues(GlobalObj.MainApp.Title, False)
            Dim I As Integer
            For I = 0 To comAccounts.Items.Count - 1
                If GlobalObj.Accounts.Item(I).AccountID = RegVals.CurrentAccountID Then
                    comAccounts.SelectedIndex = I
                End If
            Next

            UpdateGraph()
        Else
            ' With one account there is nothing to choose, so its title is shown in a label placed
            ' over the hidden combo.
            Dim lblAccount As New Label
            With lblAccount
                .Parent = Me
                .Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                .Left = comAccounts.Left
                .Top = comAccounts.Top
                .Text = GlobalObj.Accounts.Item(0).Title
                .Visible = True
            End With

            UpdateGraph()
        End If

        AllowComboAutoChange = True
    End Sub

    Private Sub comAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comAccounts.SelectedIndexChanged
        If AllowComboAutoChange = True Then UpdateGraph()
    End Sub

    ''' <summary>
    ''' Redraws the graph for the chosen account, then saves that account ID in the registry so the
    ''' next load reselects it.
    ''' </summary>
    Private Sub UpdateGraph()
        Me.Cursor = Cursors.WaitCursor

        Dim AccountID As Integer
        ' A single account needs no combo, so its ID is read directly.
        If GlobalObj.Accounts.Count > 1 Then
            AccountID = CInt(comAccounts.SelectedValue)
        Else
            AccountID = GlobalObj.Accounts.Item(0).AccountID
        End If

        ' Times are dropped with .Date so the range runs over whole days; the account is fetched
        ' by its ID as text.
        Dim BalanceArray() As Decimal = GlobalObj.Accounts.Item(Format(AccountID, "")).getBalanceArray(StartDate.Date, EndDate.Date)

        With MyZedLineGraph1
            .ClearAllValuesAndCurves()

            .MyGraphTitle = GlobalObj.Accounts.Item(Format(AccountID, "")).Title
            .MyXaxisTitle = ""
            .MyYaxisTitle = ""

            .MyXaxisGridColor = System.Drawing.Color.Red
            .MyYaxisGridColor = System.Drawing.Color.Green
            .MyGraphLineColor = System.Drawing.Color.White

            .MyIsShowPointValues = True

            .MyBackgroundFill( _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerBack), _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerFade), _
                90)

            .MyMainGraphFill( _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerBack), _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerFade), _
                90)

            .MyCurrentLineFill( _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Graph), _
                GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Graph), _
                90)

            Dim I As Integer
            For I = 0 To BalanceArray.GetUpperBound(0)
                .AddLineGraphValue(DateAdd(DateInterval.Day, I, StartDate), BalanceArray(I))
            Next

            .MyRedrawGraph()
        End With

        With New RegistryValues(GlobalObj.MainApp.Title, False)
            .CurrentAccountID = AccountID
            .SaveAllValues()
        End With

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Recomputes EndDate for a preset period or asks for a custom range, then redraws only if
    ''' either date's day changed.
    ''' </summary>
    Private Sub comTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comTime.SelectedIndexChanged
        ' Kept to restore the range after a cancelled custom range and to detect whether anything
        ' moved.
        Dim OldStartDate As Date = StartDate
        Dim OldEndDate As Date = EndDate
        Select Case comTime.SelectedIndex
            ' Presets count from StartDate, which after a custom range may not be today.
            Case ePeriodType.OneWeek
                EndDate = DateAdd(DateInterval.Day, 7, StartDate)
            Case ePeriodType.TwoWeeks
                EndDate = DateAdd(DateInterval.Day, 14, StartDate)
            Case ePeriodType.OneMonth
                EndDate = DateAdd(DateInterval.Month, 1, StartDate)
            Case ePeriodType.TwoMonths
                EndDate = DateAdd(DateInterval.Month, 2, StartDate)
            Case ePeriodType.ThreeMonths
                EndDate = DateAdd(DateInterval.Month, 3, StartDate)
            Case ePeriodType.SixMonths
                EndDate = DateAdd(DateInterval.Month, 6, StartDate)
            Case ePeriodType.OneYear
                EndDate = DateAdd(DateInterval.Year, 1, StartDate)
            ' Index 7 is the custom range; the dialog opens with the current dates filled in.
            Case 7
                Dim frmDR As New frmDateRange
                With frmDR
                    .Title = "Enter your range of dates..."
                    .AllowDateRangeType = eAllowDateRangeType.BetweenOnly
                    .FromDate = StartDate
                    .ToDate = EndDate
                    .ShowDialog()

                    If .DialogResult = Windows.Forms.DialogResult.OK Then
                        StartDate = .FromDate
                        EndDate = .ToDate
                    Else
                        StartDate = OldStartDate
                        EndDate = OldEndDate
                    End If
                    ' Realigns the combo with the dates now in force, whether new or restored.
                    ManuallySetTimeCombo()
                End With
                frmDR.Dispose()
        End Select

        ' Only the date parts are compared, so a change that leaves both days the same does not
        ' redraw.
        If StartDate.Date <> OldStartDate.Date Or EndDate.Date <> OldEndDate.Date Then UpdateGraph()
    End Sub

    ''' <summary>
    ''' Selects the entry that describes the dates: custom (7) when StartDate is not today,
    ''' otherwise the preset whose span ends on EndDate, so 10 Jan to 10 Feb gives OneMonth; with no
    ''' match the selection stays as it was.
    ''' </summary>
    Private Sub ManuallySetTimeCombo()
        AllowComboAutoChange = False
        If StartDate.Date <> Now.Date Then
            comTime.SelectedIndex = 7
        Else
            If DateAdd(DateInterval.Day, 7, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.OneWeek
            If DateAdd(DateInterval.Day, 14, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.TwoWeeks
            If DateAdd(DateInterval.Month, 1, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.OneMonth
            If DateAdd(DateInterval.Month, 2, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.TwoMonths
            If DateAdd(DateInterval.Month, 3, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.ThreeMonths
            If DateAdd(DateInterval.Month, 6, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.SixMonths
            If DateAdd(DateInterval.Year, 1, StartDate).Date = EndDate.Date Then comTime.SelectedIndex = ePeriodType.OneYear
        End If
        AllowComboAutoChange = True
    End Sub

    ''' <summary>
    ''' Keeps the form maximized by reverting any other window state.
    ''' </summary>
    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Maximized Then Me.WindowState = FormWindowState.Maximized
    End Sub

#End Region

End Class
