Imports TheMoneyProgram

Public Class QIFTests

    ''' <summary>
    ''' Types the file's path into the open file dialog and presses Open.
    ''' </summary>
    Private Shared Sub ChooseFile(ByVal aDialog As Form, ByVal aPath As String)
        ' The path has to be in the dialog's editable file name box before Open is pressed, so the
        ' two loops run in this order.
        For Each lControl As Control In aDialog.Controls
            If TypeOf lControl Is ComboBox AndAlso CType(lControl, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then lControl.Text = aPath
        Next
        For Each lControl As Control In aDialog.Controls
            If lControl.Text = "Open" Then CType(lControl, Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Builds one line per transaction in the fixed week the imported records use, joining date,
    ''' amount, category title, cheque number, comment and status with single spaces. An empty piece
    ''' still keeps its separators, so an entry with a category but no cheque or comment and status
    ''' 0 ends "Car Tax   0". An entry with no category ends "-5   Bus fare 0", because the ?.
    ''' lookup gives Nothing there.
    ''' </summary>
    Private Shared Function Added(ByVal aAccount As String) As List(Of String)
        Dim lAdded As New List(Of String)
        For Each lTransaction As Transaction In GlobalObj.Accounts(aAccount, True).Transactions
            ' Only entries inside this week are compared, so other transactions already in the
            ' account don't take part.
            If lTransaction.EntryDate.Year = 2026 AndAlso lTransaction.EntryDate.Month = 1 AndAlso lTransaction.EntryDate.Day >= 5 AndAlso lTransaction.EntryDate.Day <= 11 Then
                lAdded.Add(String.Join(" ", lTransaction.EntryDate.ToShortDateString(), lTransaction.Amount, GlobalObj.Categories(Format(lTransaction.CategoryID))?.Title,
                                       lTransaction.ChequeNumber, lTransaction.Comment, lTransaction.TransStatus))
            End If
        Next
        ' Sorted so the comparison doesn't depend on the order the account stores its
        ' transactions.
        lAdded.Sort()
        Return lAdded
    End Function

    ''' <summary>
    ''' Imports aFile from the File menu: aSteps works the import dialog once it has read the file,
    ''' and each message box is answered with OK and its text added to aMessages.
    ''' </summary>
    Private Shared Sub Import(ByVal aFile As String, ByVal aSteps As Action(Of frmQIF), ByVal aMessages As List(Of String))
        UI.WithModal(Sub() MainForm.mnuImportQIF.PerformClick(),
                     Sub(aForm)
                         ' Any modal form other than the import dialog is treated as the open file
                         ' dialog and just gets the path chosen.
                         If TypeOf aForm IsNot frmQIF Then
                             ChooseFile(aForm, aFile)
                             Return
                         End If
                         UI.Later(Sub()
                                      ' Xvfb has no window manager to activate the dialog.
                                      UI.Raise(aForm, "OnActivated", EventArgs.Empty)
                                      ' aSteps runs only after the activation event, so whatever
                                      ' the form sets up on activation is in place when the steps
                                      ' click its buttons.
                                      aSteps(CType(aForm, frmQIF))
                                  End Sub)
                     End Sub, aMessages)
    End Sub

    <Fact>
    Public Sub ImportsAQIFFileIntoANewAndAnExistingAccount()
        UI.Run(Sub()
            UI.OpenExample()
            ' The two-digit year cutoff is written to the registry before the import, and the
            ' check after the import expects it to still be 30.
            With New RegistryValues(GlobalObj.MainApp.Title, False)
                .QIFDate2Digit = 30
                .SaveAllValues()
            End With
            Dim lMessages As New List(Of String)
            Dim lPreview As String = ""
            Dim lFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", "import.qif")
            ' Each OK press here tests one rule, in order: three identical date formats are
            ' rejected, then a one-character delimiter is rejected, then the first account is
            ' created new. After that, the first combo entry is refused as an account before
            ' Current Account is picked. This order produces the five messages asserted below.
            Import(lFile, Sub(lImport)
                              lPreview = lImport.lblImportStart.Text
                              For Each lFormat As ComboBox In New ComboBox() {lImport.comDateFormat1, lImport.comDateFormat2, lImport.comDateFormat3}
                                  lFormat.SelectedIndex = 0
                              Next
                              lImport.btnOK.PerformClick()
                              lImport.comDateFormat2.SelectedIndex = 1
                              lImport.comDateFormat3.SelectedIndex = 2
                              lImport.txtAccountDelimiter.Text = "["
                              lImport.btnOK.PerformClick()
                              lImport.txtAccountDelimiter.Text = "[]"
                              lImport.comCategoryLine.SelectedIndex = 1
                              lImport.btnOK.PerformClick()
                              lImport.btnAccountCreateNew.PerformClick()
                              lImport.comAccounts.SelectedIndex = 0
                              lImport.btnExistingAccount.PerformClick()
                              UI.Pick(lImport.comAccounts, "Current Account")
                              lImport.btnExistingAccount.PerformClick()
                              lImport.btnOK.PerformClick()
                          End Sub, lMessages)
            Assert.Equal({"The Date Format is invalid. Please correct before proceeding!", "The Account Delimiter must consist of 2 characters. Please correct before proceeding!",
                          "2 records were imported", "Please select which account you'd like to use!", "5 records were imported"}, lMessages)
            ' The preview label gives the file's full line count, so for this file the preview
            ' covers every line.
            Assert.Equal("First " & File.ReadAllLines(lFile).Length & " lines...", lPreview)
            With New RegistryValues(GlobalObj.MainApp.Title, False)
                ' The saved date format is the three chosen indexes run together: 0, 1 and 2 give
                ' "012". Category line index 1 is stored as "L".
                Assert.Equal({"012", "[]", "30", "L"}, {.QIFDateFormat, .QIFAccountDelimiter, .QIFDate2Digit.ToString(), .QIFCategoryLine})
            End With

            ' Reopening checks that the imported records and the new account were saved, not only
            ' held in memory.
            UI.Reopen()
            Assert.Equal(100D, GlobalObj.Accounts("Holiday Savings", True).OpeningBalance)
            Assert.Equal({"05/01/2026 -25.5 Dining Out 101 Lunch with Sam 1", "07/01/2026 -12 Car Tax   0"}, Added("Holiday Savings"))
            Assert.Equal({"10/01/2026 2000 Wages   0", "10/01/2026 -5   Bus fare 0", "11/01/2026 -40 Gifts 102 Flowers 0"}, Added("Current Account"))
        End Sub)
    End Sub

    <Fact>
    Public Sub ImportsAFileWithoutPayeesWhenPayeesAreTheCategories()
        UI.Run(Sub()
            UI.OpenExample()
            Dim lFile As String = FileTests.NewFileName(".qif")
            ' Two records are written, the second with a memo but no payee. Only one is reported
            ' as imported.
            File.WriteAllLines(lFile, {"!Type:Bank", "D01/01/2026", "T0.00", "L[Current Account]", "^", "D12/01/2026", "T-3.00", "MBus fare", "^"})
            Dim lMessages As New List(Of String)
            Import(lFile, Sub(lImport)
                              Dim lFormats As ComboBox() = {lImport.comDateFormat1, lImport.comDateFormat2, lImport.comDateFormat3}
                              For i As Integer = 0 To 2
                                  lFormats(i).SelectedIndex = i
                              Next
                              ' Category line index 0 is the setting the test name calls payees as
                              ' categories.
                              lImport.comCategoryLine.SelectedIndex = 0
                              lImport.btnOK.PerformClick()
                              UI.Pick(lImport.comAccounts, "Current Account")
                              lImport.btnExistingAccount.PerformClick()
                              lImport.btnOK.PerformClick()
                          End Sub, lMessages)
            Assert.Equal({"1 records were imported"}, lMessages)
        End Sub)
    End Sub

End Class
