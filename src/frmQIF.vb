''' <summary>
''' Imports a QIF file through the user's choices: on load it applies the colour scheme, restores
''' the format settings saved in the registry and asks for a file. The first activation has the QIF
''' object prepare that file and previews its opening lines. Pressing Next checks the date, year and
''' delimiter settings, copies them into the QIF object and saves them. It then asks that object for
''' accounts one at a time, and the user creates a new account, picks an existing one or skips each
''' one. When no account remains, the main button becomes Close.
''' </summary>
Public Class frmQIF

    ' member variables
    Private CurrentFile As String = ""
    ''' <summary>
    ''' Account currently offered to the user; getNextAccount replaces it with whatever
    ''' FindNextAccount returns, Nothing once the file has no more accounts.
    ''' </summary>
    Private CurrentAccount As New Account
    Private CurrentLine As Integer
    Private cQIF As New QIF
    ''' <summary>
    ''' Activated fires every time the form regains focus, so this flag makes file preparation and
    ''' preview run only once; it is also set when the file dialog is cancelled.
    ''' </summary>
    Private ActivatedCodeAlreadyRun As Boolean = False
    Private Const NumLinesToDisplay As Integer = 150
    ''' <summary>
    ''' Shown as the date example for an unsupported field order; QIFFormatEntriesOK detects a bad
    ''' format by comparing the label text with this constant.
    ''' </summary>
    Private Const DateFormatErrorLine As String = "*** Invalid Format ***"
    ''' <summary>
    ''' Total transactions across all accounts when the form loaded. Import counts are measured from
    ''' it, so they are cumulative: with 500 at load, importing 40 then 10 reports 40 and then 50.
    ''' </summary>
    Private NumTransactions As Integer
    Private QIFImportFinished As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub frmQIF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        panelAccount.Visible = False

        With GlobalObj.MainApp
            BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
        End With
        ColourPanel(panelAccount)
        ' Both panels sit at the same position; toggling Visible decides which one the user sees.
        panelAccount.Left = 12
        panelAccount.Top = 12
        ColourPanel(panelFormat)
        panelFormat.Left = 12
        panelFormat.Top = 12

        panelCreateNew.BackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerFade)
        panelExisting.BackColor = panelCreateNew.BackColor
        panelSkip.BackColor = panelCreateNew.BackColor
        panelDateFormat.BackColor = panelCreateNew.BackColor
        panelYearFormat.BackColor = panelCreateNew.BackColor
        panelAccountDelimiter.BackColor = panelCreateNew.BackColor
        panelCategoryLine.BackColor = panelCreateNew.BackColor

        ' Restored before the file dialog so the format controls already hold saved values when
        ' the preview appears.
        UpdateDefaultsFromRegistry()
        If CurrentFile = "" Then
            CurrentFile = OpenQIF()
            ' If the user hit cancel
            '   close the window & do not proceed
            If CurrentFile = "" Then
                ' Prevents Activated, which can still fire while the form closes, from preparing
                ' an empty file name.
                ActivatedCodeAlreadyRun = True
                Me.Close()
            End If
        End If
        NumTransactions = GlobalObj.Accounts.TotalNumTransactions()
    End Sub

    Private Sub frmQIF_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ActivatedCodeAlreadyRun Then Return
        ' Buttons are disabled and the form repainted before PrepareFileForImport, which may take
        ' a while on a large file.
        Cursor = Cursors.WaitCursor
        btnOK.Visible = False
        btnCancel.Enabled = False
        Refresh()
        With cQIF
            .CurrentLineNum = 0
            .FileName = CurrentFile
            .PrepareFileForImport()
        End With
        DisplayFirstPartOfFile()
        btnOK.Visible = True
        ' btnOK_Click dispatches on this caption, so it must read exactly "Next".
        btnOK.Text = "Next"
        btnOK.Enabled = True
        btnCancel.Enabled = True
        Cursor = Cursors.Default
        ActivatedCodeAlreadyRun = True
    End Sub

    Private Sub SetupAccountPanel()
        panelAccount.Visible = True
        panelFormat.Visible = False
        btnCancel.Enabled = True

        ' The message is built before the title is de-duplicated. It offers 2 choices when there
        ' are no accounts, because the existing-account option is disabled then.
        lblMessage.Text = "Account '" & CurrentAccount.Title & "' found in QIF file. You now have " & CStr(IIf(GlobalObj.Accounts.Count = 0, "2", "3")) & " choices..."

        ' Make sure the account doesn't exist
        CurrentAccount.Title = GlobalObj.Accounts.ReturnNonDuplicateTitle(CurrentAccount.Title, -1)

        ' Show choices
        lblAccountChoice1.Text = "1. Input transactions into a new account called '" & CurrentAccount.Title & "' (can be renamed later) ..."

        lblAccountChoice2.Enabled = (GlobalObj.Accounts.Count > 0)
        comAccounts.Enabled = lblAccountChoice2.Enabled
        btnExistingAccount.Enabled = lblAccountChoice2.Enabled
        ' The list only appears with two or more accounts; with one, the label names that account
        ' and is widened to 448 to fill the space.
        comAccounts.Visible = (GlobalObj.Accounts.Count > 1)
        lblAccountChoice2.Width = IIf(comAccounts.Visible, 280, 448)
        Select Case GlobalObj.Accounts.Count
            Case 1
                lblAccountChoice2.Text = "2. Input transactions into existing account '" & GlobalObj.Accounts(0).Title & "'"
            Case Is > 1
                lblAccountChoice2.Text = "2. Input transactions into an existing account ..."
                With comAccounts
                    .Items.Clear()
                    ' Placeholder at index 0 shifts each account down one, so list index i+1
                    ' matches Accounts(i); btnExistingAccount_Click treats index 0 as no
                    ' selection.
                    .Items.Add("Select Account")
                    Dim iAccnts As Integer
                    For iAccnts = 0 To GlobalObj.Accounts.Count - 1
                        .Items.Add(GlobalObj.Accounts(iAccnts).Title)
                    Next iAccnts
                    .SelectedIndex = 0
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Returns the chosen path, or "" when the dialog is cancelled, which frmQIF_Load treats as a
    ''' signal to close.
    ''' </summary>
    Private Function OpenQIF() As String
        With OpenFileDialog1
            .Title = "Import QIF"
            .InitialDirectory = CurDir()
            .Filter = "QIF files (*.QIF)|*.QIF|All files (*.*)|*.*"
            .FilterIndex = 1
            .RestoreDirectory = True
            .CheckFileExists = True
            .Multiselect = False
            If .ShowDialog = DialogResult.OK Then
                Return .FileName
            End If
            Return ""
        End With
    End Function

#Region "Account Choice Options"

    Private Sub btnAccountCreateNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountCreateNew.Click
        ' see Text for choice 1 above (current account name)
        GlobalObj.Accounts.AddEditAccount(CurrentAccount)
        ' The account is added first because the QIF import locates its target account by title.
        ImportTransactions()
    End Sub

    Private Sub btnAccountSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccountSkip.Click
        ' Cleared before fetching the next account; getNextAccount then replaces it.
        CurrentAccount = Nothing
        If Not getNextAccount() Then
            SetUpFormForExit()
        End If
    End Sub

    Private Sub btnExistingAccount_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExistingAccount.Click
        ' With a single account the list is hidden, so that account is the one meant
        If GlobalObj.Accounts.Count = 1 Then
            CurrentAccount.Title = GlobalObj.Accounts(0).Title
            ImportTransactions()
            Return
        End If
        If comAccounts.SelectedIndex <= 0 Then
            MessageBox.Show("Please select which account you'd like to use!", "No Account Chosen", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' Only the title is changed, since ImportTransactions passes just the title to the QIF
        ' object.
        CurrentAccount.Title = comAccounts.Text
        ImportTransactions()
    End Sub

    ''' <summary>
    ''' Imports the pending transactions into the account named by CurrentAccount.Title, reports the
    ''' count as the current total minus the load-time total, then offers the next account.
    ''' </summary>
    Private Sub ImportTransactions()
        lblMessage.Text = "Please wait. Importing records (may take a few minutes) ..."
        lblMessage.Refresh()
        Me.Cursor = Cursors.WaitCursor
        cQIF.ImportTransactions(CurrentAccount.Title)
        Me.Cursor = Cursors.Default
        MessageBox.Show(CStr(GlobalObj.Accounts.TotalNumTransactions - NumTransactions) & " records were imported", "Success", MessageBoxButtons.OK, MessageBoxIcon.Information)
        lblMessage.Text = CStr(GlobalObj.Accounts.TotalNumTransactions - NumTransactions) & " records imported"
        lblMessage.Refresh()
        If Not getNextAccount() Then
            SetUpFormForExit()
        End If
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Select Case btnOK.Text
            Case "Next"
                If Not QIFFormatEntriesOK() Then Return
                With cQIF
                    ' Category combo index 0 means the payee line is used as the category;
                    ' SaveValuesToRegistry stores this as "P".
                    .UseQIFpayeeForCategory = comCategoryLine.SelectedIndex = 0
                    .AccountDelimiter = txtAccountDelimiter.Text
                    ' The 2-digit year pivot passed to the importer; Update2DigitText shows the
                    ' resulting century split.
                    .TwoDigitNumber = CInt(NumericUpDown1.Value)
                    .DateFormat = getQIFDateFormat()
                End With
                SaveValuesToRegistry()
                ' Both buttons are hidden while the account panel's own buttons drive the import.
                btnOK.Visible = False
                btnCancel.Visible = False
                If Not getNextAccount() Then
                    lblMessage.Text = "No accounts found!"
                    SetUpFormForExit()
                End If
            Case "Close"
                Me.Close()
        End Select
    End Sub

#Region " Screen validation & default values"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub comDateFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comDateFormat1.SelectedIndexChanged, comDateFormat2.SelectedIndexChanged, comDateFormat3.SelectedIndexChanged
        UpdateDateFormatExampleText()
    End Sub

    Private Sub UpdateDefaultsFromRegistry()
        Dim rv As New RegistryValues(GlobalObj.MainApp.Title, False)
        ' The saved format holds three digits, each a combo index: "102" selects 1, 0 and 2. It
        ' must be at least three characters long, and a non-digit becomes 0 through Val.
        comDateFormat1.SelectedIndex = CInt(Val(rv.QIFDateFormat.Substring(0, 1)))
        comDateFormat2.SelectedIndex = CInt(Val(rv.QIFDateFormat.Substring(1, 1)))
        comDateFormat3.SelectedIndex = CInt(Val(rv.QIFDateFormat.Substring(2, 1)))
        UpdateDateFormatExampleText()
        txtAccountDelimiter.Text = rv.QIFAccountDelimiter
        NumericUpDown1.Value = rv.QIFDate2Digit
        Update2DigitText()
        ' "P" maps to index 0 and any other value to index 1, the inverse of SaveValuesToRegistry.
        comCategoryLine.SelectedIndex = CInt(IIf(rv.QIFCategoryLine = "P", 0, 1))
    End Sub

    Private Sub SaveValuesToRegistry()
        Dim rv As New RegistryValues(GlobalObj.MainApp.Title, False)
        With rv
            .QIFDateFormat = getQIFDateFormat()
            .QIFAccountDelimiter = txtAccountDelimiter.Text
            .QIFDate2Digit = CInt(NumericUpDown1.Value)
            .QIFCategoryLine = CStr(IIf(comCategoryLine.SelectedIndex = 0, "P", "L"))
            .SaveAllValues()
        End With
    End Sub

    Private Function getQIFDateFormat() As String
        ' Joins the three combo indexes into the same three-digit string the registry stores;
        ' indexes 1, 0 and 2 give "102".
        Return Format(comDateFormat1.SelectedIndex, "") & Format(comDateFormat2.SelectedIndex, "") & Format(comDateFormat3.SelectedIndex, "")
    End Function

    Private Sub UpdateDateFormatExampleText()
        Dim s As String
        Dim DateFormatStr As String = Format(comDateFormat1.SelectedIndex, "") & Format(comDateFormat2.SelectedIndex, "") & Format(comDateFormat3.SelectedIndex, "")

        ' Only the six orderings that use each index once are accepted; a repeated field such as
        ' "001" falls through to the error line. The examples show index 0 as day, 1 as month and
        ' 2 as year.
        Select Case DateFormatStr
            Case "012"
                s = "i.e. 31/12/06, 31/12/2006, 31/12'06, 31/12'2006"
            Case "021"
                s = "i.e. 31/06/12, 31/2006/12"
            Case "120"
                s = "i.e. 12/06/31, 12/2006/31"
            Case "102"
                s = "i.e. 12/31/06, 12/31/2006, 12/31'06, 12/31'2006"
            Case "210"
                s = "i.e. 06/12/31, 2006/12/31"
            Case "201"
                s = "i.e. 06/31/12, 2006/31/12"
            Case Else
                s = DateFormatErrorLine
        End Select

        lblDateExample.Text = s
    End Sub

    ''' <summary>
    ''' With d = 30 the labels read "= 2000 to 2030" and "31 to 99 = 1931 to 1999".
    ''' </summary>
    Private Sub Update2DigitText()
        Dim d As Integer = CInt(NumericUpDown1.Value)
        lbl2Digit1.Text = "= 2000 to 20" & Format(d, "00")

        lbl2Digit2.Text = Format(d + 1, "00") & " to 99    = 19" & Format(d + 1, "00") & " to 1999"
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        Update2DigitText()
    End Sub

    Private Sub DisplayFirstPartOfFile()
        ' Math.Min shows every line of a file shorter than 150 lines. The QIF indexer is read from
        ' 1 upward.
        Dim LinesDisplayed As Integer = Math.Min(NumLinesToDisplay, cQIF.NumLines)
        lblImportStart.Text = "First " & CStr(LinesDisplayed) & " lines..."
        txtOutput.Text = ""
        Dim iCounter As Integer
        For iCounter = 1 To LinesDisplayed
            With txtOutput
                .Text &= CStr(cQIF(iCounter)) & ControlChars.CrLf
            End With
        Next iCounter
    End Sub

    Private Function QIFFormatEntriesOK() As Boolean
        ' check that the format is valid
        If lblDateExample.Text = DateFormatErrorLine Then
            MessageBox.Show("The Date Format is invalid. Please correct before proceeding!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' The delimiter must be exactly two characters, whatever they are.
        If txtAccountDelimiter.Text.Length <> 2 Then
            MessageBox.Show("The Account Delimiter must consist of 2 characters. Please correct before proceeding!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

#End Region

    ''' <summary>
    ''' Called after every account choice. It returns False when the file has no further accounts;
    ''' otherwise it shows the choice panel for the new account.
    ''' </summary>
    Private Function getNextAccount() As Boolean
        Cursor = Cursors.WaitCursor
        CurrentAccount = cQIF.FindNextAccount()
        Cursor = Cursors.Default
        If CurrentAccount Is Nothing Then Return False
        SetupAccountPanel()
        Return True
    End Function

    ''' <summary>
    ''' Ends the choice stage: the panels are disabled and the main button becomes "Close", which
    ''' btnOK_Click handles by closing the form.
    ''' </summary>
    Private Sub SetUpFormForExit()
        lblMessage.Enabled = False
        panelCreateNew.Enabled = False
        panelExisting.Enabled = False
        panelSkip.Enabled = False
        With btnOK
            .Visible = True
            .Enabled = True
            .Text = "Close"
        End With
    End Sub

End Class
