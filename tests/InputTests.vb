Imports TheMoneyProgram

''' <summary>
''' Each test opens the example file on one input page, edits it only through the page's controls,
''' then calls UI.Reopen. The asserts after UI.Reopen check GlobalObj rather than the page.
''' </summary>
Public Class InputTests

    ''' <summary>
    ''' A duplicate name makes this call show a message, which the tests catch by wrapping AddEntry
    ''' in UI.Answer.
    ''' </summary>
    Private Shared Sub AddEntry(ByVal aPage As frmInput1, ByVal aName As String)
        aPage.txtNewName.Text = aName
        aPage.btnAddNew.PerformClick()
    End Sub

    Private Shared Sub SelectEntry(ByVal aPage As frmInput1, ByVal aName As String)
        ' FindStringExact returns -1 when no item matches. Setting SelectedIndex to -1 clears the
        ' selection, so a misspelt name fails a later assert rather than this line.
        aPage.lstEntries.SelectedIndex = aPage.lstEntries.FindStringExact(aName)
    End Sub

    Private Shared Function DeleteEntry(ByVal aPage As frmInput1, ByVal aName As String) As String
        SelectEntry(aPage, aName)
        ' The delete confirmation is answered Yes. (0) takes the first text UI.Answer returns,
        ' which the tests compare with the expected confirmation.
        Return UI.Answer(Sub() aPage.btnDelete.PerformClick(), DialogResult.Yes)(0)
    End Function

    ''' <summary>
    ''' The search is by exact title, and the first match is returned. Nothing comes back when no
    ''' group has the title.
    ''' </summary>
    Private Shared Function Group(ByVal aTitle As String) As CatGroup
        For Each lGroup As CatGroup In GlobalObj.CatGroups
            If lGroup.Title = aTitle Then Return lGroup
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The type is chosen and the number typed between Add and Update, in the order the page's
    ''' buttons are clicked.
    ''' </summary>
    Private Shared Sub AddNumber(ByVal aNumbers As ContactNumbers, ByVal aType As RadioButton, ByVal aNumber As String)
        aNumbers.btnNumberAdd.PerformClick()
        aType.Checked = True
        aNumbers.txtNumber.Text = aNumber
        aNumbers.btnNumberUpdate.PerformClick()
    End Sub

    <Fact>
    Public Sub ManagesBanksWithTheirPhoneNumbers()
        UI.Run(Sub()
            Dim lPage As frmInput1 = UI.OpenExampleWithPage("Banks")
            Assert.Equal("Manage Banks", MainForm.lblCurrentPage.Text)
            Assert.Equal(3, lPage.lstEntries.Items.Count)
            Assert.Equal("Bank of America", lPage.txtNameType1.Text)

            AddEntry(lPage, "Northern Bank")
            lPage.txtAddress1.Text = "1 High Street"
            lPage.txtPostCode.Text = "BT1 1AA"
            lPage.txtEmail.Text = "help@northernbank.example"
            lPage.txtCommentsType1.Text = "Branch in town"
            AddNumber(lPage.ContactNumbers3, lPage.ContactNumbers3.radioWork, "028 9000 0001")
            AddNumber(lPage.ContactNumbers3, lPage.ContactNumbers3.radioMobile, "07700 900123")
            lPage.txtWebsite.Text = "ftp://files.northernbank.example"
            ' A PictureBox has no PerformClick, so its OnClick is raised through UI.Raise by name.
            ' An ftp address must bring up the "unable to open" message, answered OK.
            Assert.Equal({"Sorry, unable to open this web page."}, UI.Answer(Sub() UI.Raise(lPage.picWebsite, "OnClick", EventArgs.Empty), DialogResult.OK))
            lPage.txtWebsite.Text = "www.northernbank.example"
            lPage.btnSaveChangesType1.PerformClick()
            AddEntry(lPage, "Southern Bank")
            ' Northern Bank was saved just above, so adding it again must be refused with this
            ' exact text.
            Assert.Equal({"You can only create a bank with a new name, a bank called 'Northern Bank' already exists!"},
                         UI.Answer(Sub() AddEntry(lPage, "Northern Bank"), DialogResult.OK))

            SelectEntry(lPage, "Southern Bank")
            lPage.txtNameType1.Text = "Northern Bank"
            lPage.txtAddress1.Text = "2 Low Street"
            ' Southern Bank has been renamed to an existing name and changed, then another entry
            ' is clicked. The save prompt is answered Yes and the duplicate-name message OK.
            Assert.Equal({"You have made changes to the bank - do you want to save these changes?", "This name is already in use, please specifiy a unique name before proceeding."},
                         UI.Answer(Sub() SelectEntry(lPage, "Bank of England"), DialogResult.Yes, DialogResult.OK))
            ' The refused save must keep the page on Southern Bank with its unsaved address still
            ' in the box.
            Assert.Equal({"Southern Bank", "2 Low Street"}, {lPage.lstEntries.Text, lPage.txtAddress1.Text})
            ' Restoring the old name lets the save go through.
            lPage.txtNameType1.Text = "Southern Bank"
            lPage.btnSaveChangesType1.PerformClick()
            Assert.Equal("2 Low Street", GlobalObj.Banks("Southern Bank", True).Address1)

            SelectEntry(lPage, "Northern Bank")
            lPage.txtAddress2.Text = "Belfast"
            ' Opening the Banks page again while Northern Bank has an unsaved address must ask to
            ' save. Yes keeps Belfast, which the reopened file shows.
            Assert.Equal({"You have made changes to the bank - do you want to save these changes?"},
                         UI.Answer(Sub() MainForm.OpenChildForm("Banks", False, Now), DialogResult.Yes))
            ' The page is read again from ActiveMdiChild, so the deletes below act on the page now
            ' shown.
            lPage = CType(MainForm.ActiveMdiChild, frmInput1)
            Assert.Equal("Are you sure you want to delete bank 'Southern Bank'?", DeleteEntry(lPage, "Southern Bank"))
            DeleteEntry(lPage, "Bank of England")

            UI.Reopen()
            Dim lBank As Bank = GlobalObj.Banks("Northern Bank", True)
            ' The example has 3 banks, 2 were added and 2 deleted, so 3 + 2 - 2 = 3 remain.
            Assert.Equal(3, GlobalObj.Banks.Count)
            Assert.Equal(0, GlobalObj.Accounts("Current Account", True).BankID)
            Assert.Equal({"1 High Street", "Belfast", "BT1 1AA", "www.northernbank.example", "help@northernbank.example", "Branch in town"},
                         {lBank.Address1, lBank.Address2, lBank.PostCode, lBank.Website, lBank.Email, lBank.Comment})
            ' lBank(i) gives the number's type as text. The types must match the radio buttons
            ' used, Work then Mobile, in the order the numbers were added.
            Assert.Equal({"Work 028 9000 0001", "Mobile 07700 900123"}, {lBank(0) & " " & lBank.ContactNum(0), lBank(1) & " " & lBank.ContactNum(1)})
        End Sub)
    End Sub

    <Fact>
    Public Sub ManagesCategories()
        UI.Run(Sub()
            Dim lPage As frmInput1 = UI.OpenExampleWithPage("Categories")
            Assert.Equal(23, lPage.lstEntries.Items.Count)
            AddEntry(lPage, "Garden")
            lPage.chkQuickCategory.Checked = True
            lPage.txtAddress1.Text = "Garden Centre Road"
            lPage.btnSaveChangesType1.PerformClick()
            AddEntry(lPage, "Hobbies")
            ' The duplicate check ignores case: 'garden' is refused because Garden exists, and the
            ' message quotes the name as typed.
            Assert.Equal({"You can only create a category with a new name, a category called 'garden' already exists!"},
                         UI.Answer(Sub() AddEntry(lPage, "garden"), DialogResult.OK))
            ' Renamed to sort before the entry clicked next, and saved at the prompt.
            SelectEntry(lPage, "Hobbies")
            lPage.txtNameType1.Text = "Games and Hobbies"
            UI.Answer(Sub() SelectEntry(lPage, "Garden"), DialogResult.Yes)
            ' "Games and Hobbies" sorts before "Garden", so the save shifts Garden down one place.
            ' The selection must still land on Garden, not on whatever now sits at Garden's old
            ' index.
            Assert.Equal({"Garden", "Garden"}, {lPage.lstEntries.Text, lPage.txtNameType1.Text})
            ' Telephone's ID is kept before the delete, so the reopened data can be searched for
            ' transactions and series still pointing at it.
            Dim lTelephoneID As Integer = GlobalObj.Categories("Telephone", True).CategoryID
            Assert.Equal("Are you sure you want to delete category 'Telephone'?", DeleteEntry(lPage, "Telephone"))

            UI.Reopen()
            For Each lAccount As Account In GlobalObj.Accounts
                Assert.DoesNotContain(lAccount.Transactions.Cast(Of Transaction)(), Function(aTransaction) aTransaction.CategoryID = lTelephoneID)
            Next
            Assert.DoesNotContain(GlobalObj.RegularTransSeries.Cast(Of RegularTransSeries)(), Function(aSeries) aSeries.CategoryID = lTelephoneID)
            ' The example has 23 categories, Garden and the renamed Hobbies were added, and
            ' Telephone was deleted, so 23 + 2 - 1 = 24.
            Assert.Equal(24, GlobalObj.Categories.Count)
            ' Ticking chkQuickCategory on Garden must make it the category that getQuickCategoryID
            ' returns.
            Assert.Equal(GlobalObj.Categories("Garden", True).CategoryID, GlobalObj.Categories.getQuickCategoryID)
            Assert.Equal("Garden Centre Road", GlobalObj.Categories("Garden", True).Address1)
            Assert.NotNull(GlobalObj.Categories("Games and Hobbies", True))
            Assert.Null(GlobalObj.Categories("Telephone", True))
        End Sub)
    End Sub

    <Fact>
    Public Sub ManagesAccountsAndWarnsBeforeDeletingTransactions()
        UI.Run(Sub()
            Dim lPage As frmInput1 = UI.OpenExampleWithPage("Accounts")
            ' The count is read before the delete because the confirmation text quotes it.
            Dim lCurrentCount As Integer = GlobalObj.Accounts("Current Account", True).TransactionCount
            AddEntry(lPage, "Holiday Account")
            UI.Pick(lPage.comCurrency, "US Dollar")
            lPage.txtOpenBalance.Text = "150.25"
            lPage.txtMinBalance.Text = "-50"
            lPage.chkAccountStatus.Checked = True
            lPage.txtAbbreviationAccount.Text = "HOL"
            UI.Pick(lPage.comBank, "Bank of England")
            lPage.txtAccountNum.Text = "12345678"
            lPage.txtSortCode.Text = "11-22-33"
            lPage.btnSaveChangesAccount.PerformClick()
            AddEntry(lPage, "Spare Account")
            Assert.Equal({"You can only create an account with a new name, an account called 'Holiday Account' already exists!"},
                         UI.Answer(Sub() AddEntry(lPage, "Holiday Account"), DialogResult.OK))
            SelectEntry(lPage, "Spare Account")
            lPage.txtCommentsAccount.Text = "Kept for later"
            lPage.btnSaveChangesAccount.PerformClick()
            Dim lSavingsCount As Integer = GlobalObj.Accounts("Savings Account", True).TransactionCount
            SelectEntry(lPage, "Savings Account")
            lPage.txtMinBalance.Text = "-20"
            lPage.btnSaveChangesAccount.PerformClick()
            ' Saving only a new minimum balance must leave Savings Account's transactions
            ' untouched.
            Assert.Equal(lSavingsCount, GlobalObj.Accounts("Savings Account", True).TransactionCount)
            ' The message has two vbNewLine breaks between the count line and the question.
            Assert.Equal("This account has " & lCurrentCount & " related transaction(s)." & vbNewLine & vbNewLine &
                         "Are you sure you want to delete account 'Current Account' and associated transactions?", DeleteEntry(lPage, "Current Account"))

            UI.Reopen()
            ' The example has 3 accounts, Holiday and Spare were added, and Current Account was
            ' deleted, so 3 + 2 - 1 = 4.
            Assert.Equal(4, GlobalObj.Accounts.Count)
            Assert.Null(GlobalObj.Accounts("Current Account", True))
            With GlobalObj.Accounts("Holiday Account", True)
                ' All values are compared as strings in one assert. "US Dollar" is expected to
                ' save as CurrencyID 3, and the ticked status box as AccountStatus 0.
                Assert.Equal({"3", "150.25", "-50", "0", "HOL", GlobalObj.Banks("Bank of England", True).BankID.ToString(), "12345678", "11-22-33"},
                             {.CurrencyID.ToString(), .OpeningBalance.ToString(), .MinBalance.ToString(), .AccountStatus.ToString(), .Abbreviation, .BankID.ToString(), .AccountNumber, .SortCode})
            End With
            Assert.Equal("Kept for later", GlobalObj.Accounts("Spare Account", True).Comment)
            ' The two new accounts have no transactions, so with Current Account gone every
            ' transaction left belongs to Savings or Investment.
            Assert.Equal(GlobalObj.Accounts.TotalNumTransactions, GlobalObj.Accounts("Savings Account", True).TransactionCount + GlobalObj.Accounts("Investment Account", True).TransactionCount)
        End Sub)
    End Sub

    <Fact>
    Public Sub ManagesCategoryGroups()
        UI.Run(Sub()
            Dim lPage As frmInput1 = UI.OpenExampleWithPage("CatGroups")
            Assert.Equal(8, lPage.lstEntries.Items.Count)
            AddEntry(lPage, "Utilities")
            lPage.txtAbbreviationCatGroup.Text = "UTL"
            ' Each title is found, selected and ticked, so Telephone and Broadband become
            ' Utilities' 2 links.
            For Each lTitle As String In New String() {"Telephone", "Broadband"}
                Dim i As Integer = lPage.lstCategories.FindStringExact(lTitle)
                lPage.lstCategories.SelectedIndex = i
                lPage.lstCategories.SetItemChecked(i, True)
            Next
            lPage.btnSaveChangesCatGroup.PerformClick()
            AddEntry(lPage, "Spare")
            Assert.Equal({"You can only create a group with a new name, a group called 'Utilities' already exists!"},
                         UI.Answer(Sub() AddEntry(lPage, "Utilities"), DialogResult.OK))
            SelectEntry(lPage, "Car")
            lPage.txtNameCatGroup.Text = "Motoring"
            Dim lTelephone As Integer = lPage.lstCategories.FindStringExact("Telephone")
            ' Telephone is only selected here, not ticked, before Car is saved as Motoring.
            lPage.lstCategories.SelectedIndex = lTelephone
            lPage.btnSaveChangesCatGroup.PerformClick()
            ' Ticking the category already selected.
            lPage.lstCategories.SetItemChecked(lTelephone, True)
            ' The selected index does not change, so this checks that the tick by itself enables
            ' saving.
            Assert.True(lPage.btnSaveChangesCatGroup.Enabled)
            lPage.btnSaveChangesCatGroup.PerformClick()
            Assert.Equal("Are you sure you want to delete group 'Spare'?", DeleteEntry(lPage, "Spare"))

            UI.Reopen()
            ' The example has 8 groups, Utilities and Spare were added, and Spare was deleted, so
            ' 8 + 2 - 1 = 9.
            Assert.Equal(9, GlobalObj.CatGroups.Count)
            Dim lUtilities As CatGroup = Group("Utilities")
            Assert.Equal("UTL", lUtilities.Abbreviation)
            Assert.Equal(2, lUtilities.NumLinks)
            Assert.True(lUtilities.LinkExists(GlobalObj.Categories("Broadband", True).CategoryID))
            ' Motoring's count is read after both of its saves, the rename and the later Telephone
            ' tick.
            Assert.Equal(5, Group("Motoring").NumLinks)
        End Sub)
    End Sub

End Class
