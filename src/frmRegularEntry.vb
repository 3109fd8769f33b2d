' Edits one scheduled transaction series and its per-date exceptions in a dialog whose two panels
' share the same bounds, so only one is shown at a time. The constructor loads the object that
' ObjectCopy returns for the stored series, or keeps a new empty one. The form works on that
' object, and only the OK button hands it to GlobalObj.RegularTransSeries.AddEditTransSeries. Load
' binds the combos to global lists and then pushes the series into the controls, with DelayEvents
' raised so that the change handlers ignore the programmatic changes. The exception panel lists
' upcoming occurrence dates in comReplacedDate, index-aligned with CurrentExceptionDatesArray, and
' marks dates that already have an exception with " (*)". Frequency and start date cannot be
' changed while exceptions exist.
Partial Public Class frmRegularEntry
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps the sign of an amount to an image index on the amount buttons; the constructor sets
    ''' Withdrawal to 0 and Deposit to 1, and the image index later decides the sign of the saved
    ''' amount.
    ''' </summary>
    Private Structure AmountImage_Structure
        Public Withdrawal As Byte
        Public Deposit As Byte

        ''' <summary>
        ''' Only a positive amount gives Deposit: 12.50 gives 1, while -12.50 and 0 both give 0
        ''' (Withdrawal).
        ''' </summary>
        Public Function getImageIndex(ByVal aAmount As Decimal) As Byte
            Return CByte(IIf(aAmount > 0, Deposit, Withdrawal))
        End Function
        ''' <summary>
        ''' Any current value other than Withdrawal, not just Deposit, toggles to Withdrawal.
        ''' </summary>
        Public Function ToggleImageIndex(ByVal aCurrentIndexValue As Object) As Byte
            Return CByte(IIf(aCurrentIndexValue = Withdrawal, Deposit, Withdrawal))
        End Function
    End Structure

    ''' <summary>
    ''' Holds the series end condition together with the controls that show it; the constructor must
    ''' assign the control fields before SetRadioButtonsAndValues is called.
    ''' </summary>
    Private Structure RepeatVars_Structure
        Dim NumPayments As Integer
        Dim EndDate As Date

        Dim Control_radioUnlimited As RadioButton
        Dim Control_radioPayments As RadioButton
        Dim Control_radioEndDate As RadioButton
        Dim Control_dateEndDate As DateTimePicker

        Dim Control_NumPayments As TextBox

        ''' <summary>
        ''' Only a positive count limits the series; both 0 and the -99 marker from
        ''' UpdateTransSeriesObject count as no limit here.
        ''' </summary>
        Function isNumPayments() As Boolean
            Return (NumPayments > 0)
        End Function
        ''' <summary>
        ''' Any year of 3000 or later means no end date, which matches the 1/1/3001 value produced
        ''' by getCurrentEndDate.
        ''' </summary>
        Function isEndDate() As Boolean
            If IsNothing(EndDate) Then Return False
            Return (EndDate.Year < 3000)
        End Function
        Function isUnlimited() As Boolean
            Return (Not isEndDate() And Not isNumPayments())
        End Function
        ''' <summary>
        ''' Checks the radio button for each condition and shows only the matching input box; the
        ''' text of a box whose condition is false is blanked.
        ''' </summary>
        Sub SetRadioButtonsAndValues()
            Control_radioUnlimited.Checked = isUnlimited()
            Control_radioPayments.Checked = isNumPayments()
            Control_radioEndDate.Checked = isEndDate()

            Control_dateEndDate.Visible = isEndDate()
            Control_NumPayments.Visible = isNumPayments()

            Control_dateEndDate.Text = CStr(IIf(isEndDate(), EndDate.ToShortDateString, ""))
            Control_NumPayments.Text = CStr(IIf(isNumPayments(), NumPayments, ""))
        End Sub
    End Structure

    ''' <summary>
    ''' True when the Cancel button closed the form, decided by the clicked button's Name.
    ''' </summary>
    Private CancelClicked As Boolean
    ''' <summary>
    ''' Starts as a new, empty series and is replaced in the constructor when a positive series ID
    ''' is passed; every edit on the form goes to this object.
    ''' </summary>
    Private TransSeries As New RegularTransSeries
    ''' <summary>
    ''' Set only by SaveDataToGlobalObj.
    ''' </summary>
    Private DetailsChanged As Boolean = False
    ''' <summary>
    ''' When 0 or more, FillFutureDatesCombo reselects the date replaced by the exception at this
    ''' position; -1 leaves the first date selected.
    ''' </summary>
    Private ExceptionCurrentIndexNum As Integer = -1
    ''' <summary>
    ''' When true and exceptions exist, OKToSave asks the user to confirm before the series is
    ''' saved; UpdateTransSeriesObject(True) resets it.
    ''' </summary>
    Private SeriesChanged_ExceptionProblem As Boolean = False
    ''' <summary>
    ''' While true, the change handlers and UpdateTransSeriesObject return early, so setting
    ''' controls in code does not feed back into TransSeries.
    ''' </summary>
    Private DelayEvents As Boolean = False
    ''' <summary>
    ''' Filled by FillFutureDatesCombo; element i is the date shown by comReplacedDate item i, and
    ''' several methods rely on that alignment.
    ''' </summary>
    Private CurrentExceptionDatesArray As System.Array

    Private AmountImage As New AmountImage_Structure
    Private RepeatVars As New RepeatVars_Structure

    ''' <summary>
    ''' A series ID of 0 or less opens a blank series; a positive ID looks up the stored series by
    ''' the ID formatted as a string key.
    ''' </summary>
    Public Sub New(ByVal aCurrentRegularTransSeriesID As Integer)
        MyBase.New()
        InitializeComponent()
        If aCurrentRegularTransSeriesID > 0 Then
            TransSeries = CType(ObjectCopy(GlobalObj.RegularTransSeries.Item(Format(aCurrentRegularTransSeriesID))), RegularTransSeries)
        End If
        With RepeatVars
            .Control_dateEndDate = Me.dateEndDate
            .Control_NumPayments = Me.txtNumTrans
            .Control_radioEndDate = Me.radioEndDate
            .Control_radioPayments = Me.radioPayments
            .Control_radioUnlimited = Me.radioUnlimited
        End With
        With AmountImage
            .Withdrawal = 0
            .Deposit = 1
        End With
        With panelSeries
            .Size = New Size(528, 328)
            .Location = New Point(12, 32)
        End With
        ' Giving the exception panel the series panel's size and location lets the code swap views
        ' by toggling Visible alone.
        panelException.Size = panelSeries.Size
        panelException.Location = panelSeries.Location
        panelException.Visible = False
    End Sub

#Region " Load Events "
    ' Form Load Event
    Private Sub frmRegularEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Binding DataSource and setting SelectedIndex below raise change events; this flag keeps
        ' their handlers from acting until loading finishes.
        DelayEvents = True
        Dim tmpTransSeries As New RegularTransSeries
        btnProgrammerInfo.Visible = GlobalObj.MainApp.ProgrammerMode
        ' The comment length limit comes from a fresh RegularTransSeries instance.
        txtComment.MaxLength = tmpTransSeries.MaximumCommentSize
        btnAmountType.ImageIndex = CInt(AmountImage.Withdrawal)
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
        End With

        ColourPanel(panelSeries)
        ColourPanel(panelException)
        With comCategory
            .DisplayMember = "Title"
            .ValueMember = "CategoryID"
            .DataSource = GlobalObj.Categories
            .Text = ""
            ' Set to -1 twice so that the data-bound combo ends with no category selected.
            .SelectedIndex = -1
            .SelectedIndex = -1
        End With
        ' Binding comCategoryEx to GlobalObj.Categories itself would let it share comCategory's
        ' currency manager, so the two selections would move together; here it is bound to the
        ' result of ObjectCopy instead.
        Dim tmpCategories As Categories = CType(ObjectCopy(GlobalObj.Categories), Categories)
        With comCategoryEx
            .DisplayMember = "Title"
            .ValueMember = "CategoryID"
            .DataSource = tmpCategories
            .Text = ""
            .SelectedIndex = -1
            .SelectedIndex = -1
        End With
        With comAccount
            .DisplayMember = "Title"
            .ValueMember = "AccountID"
            .DataSource = GlobalObj.Accounts
            .SelectedIndex = 0
        End With
        Dim tmpAccounts As Accounts = GlobalObj.Accounts.getAccountsOnlyObj
        With comAccountEx
            .DisplayMember = "Title"
            .ValueMember = "AccountID"
            .DataSource = tmpAccounts
            .SelectedIndex = 0
        End With
        With comFrequency
            .DisplayMember = "FrequencyDesc"
            .ValueMember = "FrequencyID"
            .DataSource = GlobalObj.Frequencies
            ' Assumes frequency ID n sits at index n-1; LoadSeriesControlsWithData sets the index
            ' again by searching for the ID.
            .SelectedIndex = (TransSeries.FrequencyID - 1)
        End With
        'update form
        UpdateTabExceptionTabText()
        ' Order matters: the controls are filled from the series first, then the limit boxes are
        ' shown or hidden, then the date list is built from the series frequency and start date.
        LoadSeriesControlsWithData()
        UpdateLimitedOptions()
        FillFutureDatesCombo()
        UpdateTransSeriesObject(True)
        txtAmount.Focus()
        DelayEvents = False
    End Sub
#End Region ' Form Load Events

#Region " Other Events "
    ''' <summary>
    ''' One handler serves all three end-condition radio buttons.
    ''' </summary>
    Private Sub radioRepeat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radioUnlimited.CheckedChanged, radioPayments.CheckedChanged, radioEndDate.CheckedChanged
        UpdateLimitedOptions()
    End Sub
    ''' <summary>
    ''' The Delete key clears the category of whichever combo has focus, found by comparing the
    ''' sender's Name.
    ''' </summary>
    Private Sub comCat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles comCategoryEx.KeyDown, comCategory.KeyDown
        If e.KeyCode = Keys.Delete Then
            Dim tmpCombo As ComboBox = CType(IIf(DirectCast(sender, ComboBox).Name = "comCategory", Me.comCategory, Me.comCategoryEx), ComboBox)
            tmpCombo.SelectedIndex = -1
            tmpCombo.SelectedIndex = -1
        End If
    End Sub
    Private Sub btnAmountType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAmountType.Click
        ' The image index is also the sign flag: the Withdrawal index makes the amount negative
        ' when it is saved.
        btnAmountType.ImageIndex = CInt(AmountImage.ToggleImageIndex(btnAmountType.ImageIndex))
    End Sub
    Private Sub btnAmountTypeEx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAmountTypeEx.Click
        btnAmountTypeEx.ImageIndex = CInt(AmountImage.ToggleImageIndex(btnAmountTypeEx.ImageIndex))
    End Sub
    ''' <summary>
    ''' Picking a date reloads the exception fields for it, relabels Create/Edit and leaves input
    ''' mode, so the inputs stay locked until Create/Edit is clicked.
    ''' </summary>
    Private Sub comReplacedDate_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comReplacedDate.SelectedIndexChanged
        LoadExceptionControlsWithData()
        UpdateExceptionControls()
        SwitchExceptionInputControls(False)
    End Sub
    Private Sub btnRemoveException_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemoveException.Click
        ' Removes by the exception ID of the selected date as a string key, then rebuilds the
        ' labels so the date loses its " (*)" mark.
        TransSeries.ExceptionsCollection.Remove(Format(ExceptionIDofCurrentlySelectedDate()))
        UpdateExceptionDateText()
        SwitchExceptionInputControls(False)
    End Sub
    ''' <summary>
    ''' OK validates, copies the controls into TransSeries, checks the account and saves; Cancel
    ''' closes without saving, so edits to TransSeries are dropped.
    ''' </summary>
    Private Sub btnOKCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click, btnCancel.Click
        CancelClicked = (CType(sender, Button).Name = "btnCancel")
        If Not (CancelClicked) Then
            If Not OKToSave() Then Exit Sub
            UpdateTransSeriesObject(False)
            ' CInt of a missing SelectedValue gives 0, so 0 here means no account was picked.
            If TransSeries.AccountID = 0 Then
                MessageBox.Show("Please select an account!", "No Account", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            GlobalObj.RegularTransSeries.AddEditTransSeries(TransSeries)
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub
    Private Sub btnCreateEditEx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCreateEditEx.Click
        SwitchExceptionInputControls(True)
    End Sub
    ''' <summary>
    ''' While exceptions exist, the old index is restored under DelayEvents so the re-raised event
    ''' returns at the guard. Otherwise the new frequency, the current end date and the date list
    ''' are updated, and the repeat options are enabled for any entry but the first.
    ''' </summary>
    Private Sub comFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comFrequency.SelectedIndexChanged
        If DelayEvents Then Exit Sub
        If TransSeries.NumExceptions > 0 Then
            DelayEvents = True
            MessageBox.Show("Sorry, you can't change the frequency AND have existing exceptions - please delete the existing exceptions first.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            comFrequency.SelectedIndex = getFrequencyControlIndex(TransSeries.FrequencyID)
            DelayEvents = False
        Else
            TransSeries.FrequencyID = CType(comFrequency.SelectedValue, Byte)
            TransSeries.EndDate = getCurrentEndDate()
            FillFutureDatesCombo()
            panelRepeat.Enabled = (comFrequency.SelectedIndex > 0)
        End If
    End Sub
    Private Sub btnAddException_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddException.Click
        ' Passes the selected date's exception ID (0 for a new one), the series ID, the new date,
        ' the replaced date, the account, category and comment, and the signed amount. For
        ' example, "25" with the Withdrawal image gives -25; Val reads only the leading number, so
        ' "12abc" gives 12.
        TransSeries.ExceptionsCollection.AddEditException(ExceptionIDofCurrentlySelectedDate(), TransSeries.RegularTransSeriesID, DateValue(dateEx.Text), CurrentlySelectedDate(), CInt(comAccountEx.SelectedValue), CInt(comCategoryEx.SelectedValue), txtCommentEx.Text, CDec(Val(txtAmountEx.Text) * IIf(btnAmountTypeEx.ImageIndex = AmountImage.Withdrawal, -1, 1)))
        UpdateExceptionDateText()
        SwitchExceptionInputControls(False)
    End Sub
    Private Sub btnCancelException_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancelException.Click
        ' Discards unsaved exception edits by reloading the fields from the stored exception or
        ' from the series values.
        LoadExceptionControlsWithData()
        SwitchExceptionInputControls(False)
    End Sub
    ''' <summary>
    ''' Builds a text dump of the series and each exception for frmProgrammer; the button is shown
    ''' only in programmer mode.
    ''' </summary>
    Private Sub btnProgrammerInfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProgrammerInfo.Click
        Dim mystring As String = ""
        With TransSeries
            mystring &= "RegularTransSeriesId = " & .RegularTransSeriesID
            mystring &= vbNewLine
            mystring &= "AccountID = " & .AccountID
            mystring &= vbNewLine
            mystring &= "CategoryID = " & .CategoryID
            mystring &= vbNewLine
            mystring &= "Amount = " & .Amount
            mystring &= vbNewLine
            mystring &= "AutoEntryDays = " & .AutoEntryDays
            mystring &= vbNewLine
            mystring &= "EndDate = " & .EndDate
            mystring &= vbNewLine
            mystring &= "StartDate = " & .StartDate
            mystring &= vbNewLine
            mystring &= "FrequencyID = " & .FrequencyID
            mystring &= vbNewLine
            mystring &= "Comment = " & .Comment
            mystring &= vbNewLine
            mystring &= "LastCalcDate = " & .LastCalcDate
            mystring &= vbNewLine
            Dim v As Integer
            Dim tmpException As RegularTransInd
            For v = 0 To .NumExceptions - 1
                ' Exceptions are read by position here, but by the formatted ID key elsewhere.
                tmpException = .ExceptionsCollection.Item(v)
                mystring &= "     RegularTransSeriesID = " & tmpException.RegularTransSeriesID
                mystring &= vbNewLine
                mystring &= "     RegularTransIndID = " & tmpException.RegularTransIndID
                mystring &= vbNewLine
                mystring &= "     AccountID = " & tmpException.AccountID
                mystring &= vbNewLine
                mystring &= "     CategoryID = " & tmpException.CategoryID
                mystring &= vbNewLine
                mystring &= "     Amount = " & tmpException.Amount
                mystring &= vbNewLine
                mystring &= "     Comment = " & tmpException.Comment
                mystring &= vbNewLine
                mystring &= "     NewDate = " & tmpException.NewDate
                mystring &= vbNewLine
                mystring &= "     ReplacedDate = " & tmpException.ReplacedDate
                mystring &= vbNewLine
                tmpException = Nothing
                mystring &= vbNewLine
            Next
        End With
        Dim tmp As New frmProgrammer(mystring)
        tmp.Show()
    End Sub
    ''' <summary>
    ''' Handles ValueChanged despite the name. The flag is raised before the value is restored, so
    ''' the restore does not re-enter this handler.
    ''' </summary>
    Private Sub dateStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dateStart.ValueChanged
        If DelayEvents Then Exit Sub
        DelayEvents = True
        If TransSeries.NumExceptions > 0 Then
            dateStart.Value = TransSeries.StartDate
            dateStart.Refresh()
            MessageBox.Show("Sorry, you can't change the date AND have existing exceptions - please delete the existing exceptions first.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            ' Only the date part is kept, so the time of day on the picker never shifts the
            ' occurrence dates.
            TransSeries.StartDate = dateStart.Value.Date
            FillFutureDatesCombo()
        End If
        DelayEvents = False
    End Sub
    ''' <summary>
    ''' The count box and the end-date picker overlay each other, so only the one for the checked
    ''' option is visible.
    ''' </summary>
    Private Sub UpdateLimitedOptions()
        ' change enabled, prefer to be invisible if disabled if the controls overlay
        txtNumTrans.Visible = radioPayments.Checked
        dateEndDate.Visible = radioEndDate.Checked
        If txtNumTrans.Visible Then
            txtNumTrans.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Copies every series control into TransSeries; it does nothing while DelayEvents is set.
    ''' </summary>
    Private Sub UpdateTransSeriesObject(ByVal ResetSeriesChangeExceptionProblemToFalse As Boolean)
        If DelayEvents Then Exit Sub
        With TransSeries
            .AccountID = CInt(comAccount.SelectedValue)
            .CategoryID = CInt(comCategory.SelectedValue)
            .StartDate = DateValue(dateStart.Text)
            .EndDate = getCurrentEndDate()
            .Comment = txtComment.Text
            ' 0 when the Payments option is not chosen; -99 when it is chosen but the count is
            ' blank or zero, which OKToSave rejects. For example, "12" gives 12 and "" gives -99.
            .NumPayments = CInt(IIf(radioPayments.Checked, IIf(Val(txtNumTrans.Text) = 0, -99, Val(txtNumTrans.Text)), 0))
            .FrequencyID = CByte(comFrequency.SelectedValue)
            .Amount = CDec(Val(txtAmount.Text) * IIf(btnAmountType.ImageIndex = AmountImage.Withdrawal, -1, 1))
            ' The first comEntry item maps to -1; LoadSeriesControlsWithData adds the 1 back.
            .AutoEntryDays = comEntry.SelectedIndex - 1
        End With
        If ResetSeriesChangeExceptionProblemToFalse Then
            SeriesChanged_ExceptionProblem = False
        End If
    End Sub
    ''' <summary>
    ''' Pushes TransSeries into the controls; an ID that is not found gives index -1 and leaves that
    ''' combo empty, except the account combo, which falls back to the first entry.
    ''' </summary>
    Private Sub LoadSeriesControlsWithData()
        With TransSeries
            dateStart.Value = .StartDate
            comCategory.SelectedIndex = getCategoryControlIndex(.CategoryID)
            comAccount.SelectedIndex = getAccountControlIndex(.AccountID)
            comFrequency.SelectedIndex = getFrequencyControlIndex(.FrequencyID)
            ' Shows the absolute value with two decimals; the sign is carried by the button image.
            txtAmount.Text = Format(Math.Abs(.Amount), "0.00")
            btnAmountType.ImageIndex = CInt(AmountImage.getImageIndex(.Amount))
            txtComment.Text = .Comment
            RepeatVars.EndDate = .EndDate
            RepeatVars.NumPayments = .NumPayments
            RepeatVars.SetRadioButtonsAndValues()
            comEntry.SelectedIndex = .AutoEntryDays + 1
            ' Repeat options apply only to frequencies above one-off.
            panelRepeat.Enabled = (.FrequencyID > Freq.OneOff)
        End With
        If comAccount.SelectedIndex < 0 Then comAccount.SelectedIndex = 0
    End Sub
    Private Sub LoadExceptionControlsWithData()
        Dim tmpExceptionID As Integer = ExceptionIDofCurrentlySelectedDate()
        ' An ID of 0 means the date has no exception yet, so the fields start from the values now
        ' on the series controls rather than from the stored series.
        If tmpExceptionID = 0 Then
            'load details from series data as starting point for an exception
            With TransSeries
                dateEx.Value = CurrentlySelectedDate()
                comCategoryEx.SelectedIndex = comCategory.SelectedIndex
                comAccountEx.SelectedIndex = comAccount.SelectedIndex
                ' Val then Format normalises the text, so "12.5" becomes "12.50".
                txtAmountEx.Text = Format(Val(Me.txtAmount.Text), "0.00")
                btnAmountTypeEx.ImageIndex = btnAmountType.ImageIndex
                txtCommentEx.Text = txtComment.Text
            End With
        Else
            With TransSeries.ExceptionsCollection.Item(Format(tmpExceptionID))
                dateEx.Value = .NewDate
                comCategoryEx.SelectedIndex = getCategoryControlIndex(.CategoryID)
                comAccountEx.SelectedIndex = getAccountControlIndex(.AccountID)
                txtAmountEx.Text = Format(Math.Abs(.Amount), "0.00")
                btnAmountTypeEx.ImageIndex = CInt(AmountImage.getImageIndex(.Amount))
                txtCommentEx.Text = .Comment
            End With
        End If
    End Sub
    ''' <summary>
    ''' When saving the series, the returned ID is stored so that later saves edit that series
    ''' instead of adding another one; the date list is rebuilt only for recurring frequencies.
    ''' </summary>
    Private Sub SaveDataToGlobalObj(ByVal SaveSeriesData As Boolean)
        Me.Cursor = Cursors.WaitCursor
        If SaveSeriesData Then TransSeries.RegularTransSeriesID = GlobalObj.RegularTransSeries.AddEditTransSeries(TransSeries)
        DetailsChanged = True
        UpdateTabExceptionTabText()
        If (SaveSeriesData And TransSeries.FrequencyID > Freq.OneOff) Then FillFutureDatesCombo()
        Me.Cursor = Cursors.Default
    End Sub
    Private Function OKToSave() As Boolean
        'checks before saving
        If Val(txtAmount.Text) = 0 Then
            MessageBox.Show("Please enter a valid amount before proceeding!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        If panelSeries.Visible Then
            UpdateTransSeriesObject(False)
            ' A negative count can only be the -99 marker for a Payments choice with no valid
            ' number.
            If TransSeries.NumPayments < 0 Then
                MessageBox.Show("Please enter a valid number of entries!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If SeriesChanged_ExceptionProblem Then
                If TransSeries.NumExceptions > 0 Then
                    If MessageBox.Show("You are changing values that affects the exceptions already entered. If you continue the exceptions will be deleted." & ControlChars.NewLine & ControlChars.NewLine & "Do you want to save and delete existing exceptions?", "Save", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Return (False)
                End If
            End If
        End If
        Return (True)
    End Function
    ''' <summary>
    ''' Rebuilds the date list from TransSeries.FutureDatesArray(True, 40) and tries to reselect the
    ''' previous exception's replaced date by comparing short date strings; the placeholder never
    ''' matches a real date, so the default is index 0.
    ''' </summary>
    Private Sub FillFutureDatesCombo()
        'this is to keep track of the original dates
        Dim tmpSelectedDate As String = "XX/XX/XXXX"
        Dim tmpSelectedIndex As Integer = 0
        Dim v As Integer
        If ExceptionCurrentIndexNum >= 0 Then tmpSelectedDate = TransSeries.ExceptionsCollection.Item(ExceptionCurrentIndexNum).ReplacedDate.ToShortDateString
        'add default without exception asterix
        tmpSelectedIndex = 0
        comReplacedDate.Items.Clear()
        CurrentExceptionDatesArray = TransSeries.FutureDatesArray(True, 40)
        ' When no dates come back, the combo stays empty and nothing is selected.
        If Not IsNothing(CurrentExceptionDatesArray) Then
            For v = 0 To CurrentExceptionDatesArray.GetUpperBound(0)
                comReplacedDate.Items.Add(CurrentExceptionDatesArray(v))
                If CDate(CurrentExceptionDatesArray(v)).ToShortDateString = tmpSelectedDate Then
                    tmpSelectedIndex = v
                End If
            Next
            ' Setting SelectedIndex raises comReplacedDate_SelectedIndexChanged, which loads the
            ' exception fields for the chosen date.
            comReplacedDate.SelectedIndex = tmpSelectedIndex
            UpdateExceptionDateText()
        End If
    End Sub
    ''' <summary>
    ''' Works in two passes: every item is first reset to its plain short date, then each
    ''' exception's ReplacedDate is matched by day against every listed date and the match gets "
    ''' (*)" appended, so removed exceptions lose their mark.
    ''' </summary>
    Private Sub UpdateExceptionDateText()
        Dim tmpExceptionDate As Date
        Dim tmpOriginalDate As Date
        Dim v As Integer
        Dim w As Integer

        For v = 0 To comReplacedDate.Items.Count - 1
            ' Indexes the array by combo position, which holds because FillFutureDatesCombo adds
            ' one item per array element.
            comReplacedDate.Items(v) = CDate(CurrentExceptionDatesArray(v)).ToShortDateString
        Next
        For v = 0 To TransSeries.NumExceptions - 1
            For w = 0 To CurrentExceptionDatesArray.GetUpperBound(0)
                tmpExceptionDate = TransSeries.ExceptionsCollection.Item(v).ReplacedDate
                tmpOriginalDate = CDate(CurrentExceptionDatesArray(w))
                If tmpExceptionDate.Date = tmpOriginalDate.Date Then
                    comReplacedDate.Items(w) = CDate(CurrentExceptionDatesArray(w)).ToShortDateString & " (*)"
                End If
            Next
        Next
        UpdateTabExceptionTabText()
    End Sub
    Private Sub UpdateExceptionControls()
        ' A positive ID means the selected date already has an exception, so the buttons read Edit
        ' and Update Exception.
        Dim tmpItemIsBeingEdited As Boolean = ExceptionIDofCurrentlySelectedDate() > 0
        btnCreateEditEx.Text = CStr(IIf(tmpItemIsBeingEdited, "Edit", "Create"))
        btnAddException.Text = CStr(IIf(tmpItemIsBeingEdited, "Update Exception", "Add Exception"))
    End Sub
    ''' <summary>
    ''' Input mode enables the exception fields and the Add/Remove/Cancel buttons, and locks date
    ''' browsing, OK, Cancel and Edit Series, so the dialog cannot close or change dates mid-edit.
    ''' </summary>
    Private Sub SwitchExceptionInputControls(ByVal SwitchOnInputMode As Boolean)
        panelOptionsEx.Enabled = SwitchOnInputMode
        btnCreateEditEx.Enabled = Not (SwitchOnInputMode)
        lblReplace.Enabled = Not (SwitchOnInputMode)
        btnRemoveException.Enabled = SwitchOnInputMode
        btnAddException.Enabled = SwitchOnInputMode
        btnCancelException.Enabled = SwitchOnInputMode
        btnOK.Enabled = Not (SwitchOnInputMode)
        btnCancel.Enabled = Not (SwitchOnInputMode)
        btnEditSeries.Enabled = Not (SwitchOnInputMode)
        comReplacedDate.Enabled = Not (SwitchOnInputMode)
        UpdateExceptionControls()
    End Sub
    Private Sub ChangeFromSeriesToException()
        'check for one-off payment
        If comFrequency.SelectedValue = Freq.OneOff Then
            MessageBox.Show("Sorry, you can't create an exception for a one-off payment.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            panelSeries.Visible = False
            panelException.Visible = True
            FillFutureDatesCombo()
            SwitchExceptionInputControls(False)
        End If
    End Sub
    Private Sub UpdateTabExceptionTabText()
        Dim ExtraText As String
        Dim tmpExceptions As Integer = TransSeries.NumExceptions
        ' A count of zero or less reads as no exceptions; exactly 1 uses the singular form.
        If tmpExceptions <= 0 Then
            ExtraText = " (No Exceptions)"
        ElseIf tmpExceptions = 1 Then
            ExtraText = " (1 Exception)"
        Else
            ExtraText = " (" & TransSeries.NumExceptions & " Exceptions)"
        End If
        lblTitle.Text = "Scheduled Transaction" & ExtraText
    End Sub
    Private Function ExceptionIDofCurrentlySelectedDate() As Integer
        ' Looks up the exception replacing the selected date, passing 0 as the second argument; a
        ' result of 0 is treated everywhere as no exception.
        Return (TransSeries.ExceptionIDOfReplacedDate(CurrentlySelectedDate(), 0))
    End Function
    Private Function CurrentlySelectedDate() As Date
        ' Reads the array at the combo's selected index, so it needs a selection and the array
        ' filled by FillFutureDatesCombo.
        Return (CDate(CurrentExceptionDatesArray(comReplacedDate.SelectedIndex)).Date)
    End Function
    ''' <summary>
    ''' Linear search over the bound Category items; -1 when the ID is absent, which clears the
    ''' selection when assigned.
    ''' </summary>
    Private Function getCategoryControlIndex(ByVal aCategoryID As Integer) As Integer
        Dim v As Integer
        For v = 0 To comCategory.Items.Count - 1
            If CType(comCategory.Items(v), Category).CategoryID = aCategoryID Then
                Return (v)
            End If
        Next
        Return (-1)
    End Function
    ''' <summary>
    ''' Same search over the account combo, returning -1 when the ID is absent.
    ''' </summary>
    Private Function getAccountControlIndex(ByVal aAccountID As Integer) As Integer
        Dim v As Integer
        For v = 0 To comAccount.Items.Count - 1
            If CType(comAccount.Items(v), Account).AccountID = aAccountID Then
                Return (v)
            End If
        Next
        Return (-1)
    End Function
    ''' <summary>
    ''' Same search over the frequency combo; the frequency handler uses it to restore the stored
    ''' frequency.
    ''' </summary>
    Private Function getFrequencyControlIndex(ByVal aFrequencyID As Integer) As Integer
        Dim v As Integer
        For v = 0 To comFrequency.Items.Count - 1
            If CType(comFrequency.Items(v), Frequency).FrequencyID = aFrequencyID Then
                Return (v)
            End If
        Next
        Return (-1)
    End Function
    ''' <summary>
    ''' 1/1/3001 stands for no end date, used when the picker is blank or the End Date option is not
    ''' checked; the value reads as day 1, month 1 in either date order, and isEndDate treats year
    ''' 3000 or later as no end.
    ''' </summary>
    Private Function getCurrentEndDate() As Date
        If dateEndDate.Text = "" Then Return (DateValue("1/1/3001"))
        Return (CDate(IIf(radioEndDate.Checked, DateValue(dateEndDate.Text), DateValue("1/1/3001"))))
    End Function
#End Region ' Other Events

    Private Sub btnViewException_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewException.Click
        ' Refused for one-off series; otherwise the view switches to the exception panel with a
        ' freshly built date list.
        Me.ChangeFromSeriesToException()
    End Sub
    Private Sub btnEditSeries_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEditSeries.Click
        ' Only swaps the panels back; no data is reloaded or saved.
        panelSeries.Visible = True
        panelException.Visible = False
    End Sub
End Class
