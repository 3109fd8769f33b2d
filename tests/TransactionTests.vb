Imports TheMoneyProgram

Public Class TransactionTests

    Private Shared Function Grid(ByVal aPage As frmTrans) As DataTable
        ' The cast assumes the grid is bound straight to a DataTable. Any other binding throws
        ' here.
        Return CType(aPage.DataGrid1.DataSource, DataTable)
    End Function

    ''' <summary>
    ''' The grid row of the current account's transaction with this comment.
    ''' </summary>
    Private Shared Function RowOf(ByVal aPage As frmTrans, ByVal aComment As String) As Integer
        ' The account is found by the name in the panel header, so this follows whichever account
        ' is shown. The first transaction with the comment that has a grid row wins, and -1 means
        ' none was found.
        For Each lTransaction As Transaction In GlobalObj.Accounts(aPage.panelList.HeaderText, True).Transactions
            If lTransaction.Comment = aComment Then
                ' DefaultView is searched, not Rows, because its order is the order the grid shows
                ' and ClickCell uses.
                For i As Integer = 0 To Grid(aPage).DefaultView.Count - 1
                    If Grid(aPage).DefaultView(i)("Hidden_TransactionID") = lTransaction.TransactionID Then Return i
                Next
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Types into the category box, as a user does, leaving no item selected.
    ''' </summary>
    Private Shared Sub TypeCategory(ByVal aPage As frmTrans, ByVal aCategory As String)
        ' Set to -1 twice, since a single -1 does not always clear a ComboBox's selection. A
        ' leftover item would be saved in place of the typed text.
        aPage.comCategory.SelectedIndex = -1
        aPage.comCategory.SelectedIndex = -1
        aPage.comCategory.Text = aCategory
    End Sub

    ''' <summary>
    ''' Runs the whole entry path, New then fields then Enter. An empty aAmount makes Enter show a
    ''' message instead of saving.
    ''' </summary>
    Private Shared Sub EnterNew(ByVal aPage As frmTrans, ByVal aAmount As String, ByVal aCategory As String, Optional ByVal aComment As String = "")
        aPage.btnNew.PerformClick()
        aPage.txtAmount.Text = aAmount
        TypeCategory(aPage, aCategory)
        aPage.txtComment.Text = aComment
        aPage.btnEnter.PerformClick()
    End Sub

    <Fact>
    Public Sub ShowsAnAccountAndChangesTheAccountShown()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            Assert.Equal("Transactions", MainForm.lblCurrentPage.Text)
            ' The grid starts on the account named in the header, with one row per transaction.
            Assert.Equal(GlobalObj.Accounts(lPage.panelList.HeaderText, True).TransactionCount, Grid(lPage).Rows.Count)
            Assert.Equal("Deposit", Grid(lPage).Columns(3).ColumnName)

            For Each lTitle As String In New String() {"Savings Account", "Investment Account"}
                Dim lAccount As Account = GlobalObj.Accounts(lTitle, True)
                lPage.comAccounts.SelectedValue = lAccount.AccountID
                lPage.btnView.PerformClick()
                Assert.Equal(lTitle, lPage.panelList.HeaderText)
                Assert.Equal(lAccount.TransactionCount, Grid(lPage).Rows.Count)
                ' A fresh RegistryValues reads back what View stored, so the shown account is
                ' saved as the current one.
                Assert.Equal(lAccount.AccountID, New RegistryValues(GlobalObj.MainApp.Title, False).CurrentAccountID)
                UI.ClickCell(lPage.DataGrid1, 0, 1)
                ' The first grid row must hold the account's first transaction, so the view's
                ' order follows the account's list.
                Assert.Equal(lAccount.Transactions(0).TransactionID, Grid(lPage).DefaultView(0)("Hidden_TransactionID"))
            Next

            ' Opening the page again starts on the account viewed last.
            Assert.Equal("Investment Account", CType(UI.OpenPage("frmTrans"), frmTrans).panelList.HeaderText)
            Dim lAccounts As frmInput1 = UI.OpenPage("Accounts")
            lAccounts.txtNewName.Text = "Travel Account"
            lAccounts.btnAddNew.PerformClick()
            Assert.Equal("Travel Account", lAccounts.lstEntries.Text)
            lPage = UI.OpenPage("frmTrans")
            UI.Pick(lPage.comAccounts, "Travel Account")
            lPage.btnView.PerformClick()
            Assert.Equal(0, Grid(lPage).Rows.Count)
            ' With an empty grid, leaving, Tab, Right and a mouse-up over the grid must not throw
            ' or start an edit: the Enter button stays hidden.
            UI.Raise(lPage.DataGrid1, "OnLeave", EventArgs.Empty)
            lPage.DataGrid1.Focus()
            UI.PressKey(lPage.DataGrid1, Keys.Tab)
            UI.PressKey(lPage.DataGrid1, Keys.Right)
            UI.Raise(lPage.DataGrid1, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 50, 30, 0))
            Assert.False(lPage.btnEnter.Visible)
            ' Entry still works on the empty account and adds its first row.
            EnterNew(lPage, "12", "Wages", "First entry")
            Assert.Equal(1, Grid(lPage).Rows.Count)
        End Sub)
    End Sub

    <Fact>
    Public Sub AddsTransactionsAndCreatesATypedCategory()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            ' Only the name is kept, because Reopen loads new account objects.
            Dim lAccount As String = lPage.panelList.HeaderText
            Dim lCount As Integer = Grid(lPage).Rows.Count
            lPage.btnNew.PerformClick()
            lPage.EntryDate.Value = #3/25/2026#
            lPage.txtAmount.Text = "12.34"
            ' The typed name matches no existing item, and the saved transaction is later found
            ' under a category of that name.
            TypeCategory(lPage, "Holiday Fund")
            lPage.txtComment.Text = "Deposit for the trip"
            lPage.txtNumber.Text = "000123"
            lPage.btnEnter.PerformClick()
            EnterNew(lPage, "20", "Wages")
            ' The third entry skips TypeCategory, so it is entered with no category at all.
            lPage.btnNew.PerformClick()
            lPage.txtAmount.Text = "7"
            lPage.txtComment.Text = "No category"
            lPage.btnEnter.PerformClick()
            Assert.Equal(lCount + 3, Grid(lPage).Rows.Count)

            ' Reopen closes the page and answers No to its prompt, then loads the file again, so
            ' the checks below see only what Enter saved.
            UI.Reopen()
            Dim lCategory As Category = GlobalObj.Categories("Holiday Fund", True)
            Dim lAdded As Transaction = Nothing
            For Each lTransaction As Transaction In GlobalObj.Accounts(lAccount, True).Transactions
                ' Keeps the last transaction in the new category. Only the one entered here is
                ' expected to have it.
                If lTransaction.CategoryID = lCategory.CategoryID Then lAdded = lTransaction
            Next
            Assert.Equal(#3/25/2026#, lAdded.EntryDate)
            ' The typed 12.34 is stored as -12.34.
            Assert.Equal(-12.34D, lAdded.Amount)
            Assert.Equal("Deposit for the trip", lAdded.Comment)
            Assert.Equal("000123", lAdded.ChequeNumber)
            ' The entry without a category is stored with CategoryID 0, and exactly once.
            Assert.Single(GlobalObj.Accounts(lAccount, True).Transactions.Cast(Of Transaction)(), Function(aTransaction) aTransaction.Comment = "No category" And aTransaction.CategoryID = 0)
        End Sub)
    End Sub

    <Fact>
    Public Sub AnEmptyAmountIsNotSaved()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            Dim lCount As Integer = Grid(lPage).Rows.Count
            ' Enter with an empty amount shows one message and adds no row. Cancel then ends the
            ' unfinished entry.
            Dim lMessages As List(Of String) = UI.Answer(Sub() EnterNew(lPage, "", "Wages"), DialogResult.OK)
            Assert.Equal({"Please enter an amount before saving."}, lMessages)
            Assert.Equal(lCount, Grid(lPage).Rows.Count)
            lPage.btnCancelEdit.PerformClick()
        End Sub)
    End Sub

    <Fact>
    Public Sub EditsClearsAndDeletesTransactions()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            Dim lAccount As String = lPage.panelList.HeaderText
            EnterNew(lPage, "30", "Wages", "first")
            EnterNew(lPage, "40", "Wages", "second")
            ' The row is looked up again before each click because the grid's order can change
            ' after an entry. The first click selects the row and the second opens it for editing,
            ' which shows the Enter button.
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "second"), 2)
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "second"), 2)
            Assert.True(lPage.btnEnter.Visible)
            lPage.txtAmount.Text = "45.50"
            lPage.btnEnter.PerformClick()

            ' A click in column 0 toggles the status of the row, checked through TransStatus.
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "first"), 0)
            Assert.True(Grid(lPage).DefaultView(RowOf(lPage, "first"))("TransStatus"))
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "second"), 2)
            ' The amount entered as 45.50 shows in the Withdrawal column, the same as the stored
            ' negative amounts.
            Assert.Equal("45.50", Grid(lPage).DefaultView(RowOf(lPage, "second"))("Withdrawal"))
            lPage.DataGrid1.Focus()
            ' With the "second" row current, Delete asks for confirmation, which is answered Yes.
            Dim lMessages As List(Of String) = UI.Answer(Sub() UI.PressKey(lPage.DataGrid1, Keys.Delete), DialogResult.Yes)
            Assert.Equal({"Are you sure you want to delete this record?"}, lMessages)

            UI.Reopen()
            Dim lComments As New List(Of String)
            For Each lTransaction As Transaction In GlobalObj.Accounts(lAccount, True).Transactions
                If lTransaction.Comment <> "" Then lComments.Add(lTransaction.Comment & " " & lTransaction.Amount & " " & lTransaction.TransStatus)
            Next
            ' Only transactions with a comment are listed, so every other transaction in the
            ' account must have an empty comment. The status prints as 1 after the toggle.
            Assert.Equal({"first -30 1"}, lComments)
        End Sub)
    End Sub

    <Fact>
    Public Sub ABanknoteEntersItsAmountAndTheQuickCategory()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            lPage.btnNew.PerformClick()
            ' A banknote click fills in its amount and the Cash Withdrawal category. A second note
            ' replaces the amount and does not add to it.
            UI.Raise(lPage.picNote50, "OnClick", EventArgs.Empty)
            Assert.Equal("50.00", lPage.txtAmount.Text)
            Assert.Equal("Cash Withdrawal", lPage.comCategory.Text)
            UI.Raise(lPage.picNote200, "OnClick", EventArgs.Empty)
            Assert.Equal("200.00", lPage.txtAmount.Text)
            lPage.btnCancelEdit.PerformClick()
        End Sub)
    End Sub

    <Fact>
    Public Sub ATransferMakesTheMatchingTransactionInTheOtherAccount()
        UI.Run(Sub()
            UI.OpenExample()
            ' The current account is saved before the page opens, so the page starts on Savings
            ' Account.
            With New RegistryValues(GlobalObj.MainApp.Title, False)
                .CurrentAccountID = GlobalObj.Accounts("Savings Account", True).AccountID
                .SaveAllValues()
            End With
            Dim lPage As frmTrans = UI.OpenPage("frmTrans")
            lPage.btnNew.PerformClick()
            lPage.chkTransfer.Checked = True
            Assert.Equal("Savings Account", lPage.comFrom.Text)
            Assert.False(lPage.btnView.Enabled)
            ' Sets both lists to one index. This assumes comFrom and comTo list the same accounts
            ' in the same order.
            lPage.comFrom.SelectedIndex = lPage.comTo.SelectedIndex
            lPage.txtAmount.Text = "100"
            Dim lMessages As List(Of String) = UI.Answer(Sub() lPage.btnEnter.PerformClick(), DialogResult.OK)
            Assert.Equal({"You cannot transfer from and to the same account!"}, lMessages)

            ' The transfer box and amount are set again before the second, valid attempt.
            lPage.chkTransfer.Checked = True
            lPage.txtAmount.Text = "100"
            UI.Pick(lPage.comFrom, "Current Account")
            UI.Pick(lPage.comTo, "Savings Account")
            lPage.txtComment.Text = "To savings"
            lPage.btnEnter.PerformClick()

            UI.Reopen()
            Dim lFrom As Transaction = Nothing, lTo As Transaction = Nothing
            For Each lTransaction As Transaction In GlobalObj.Accounts("Current Account", True).Transactions
                If lTransaction.Comment = "To savings" Then lFrom = lTransaction
            Next
            For Each lTransaction As Transaction In GlobalObj.Accounts("Savings Account", True).Transactions
                If lTransaction.Comment = "To savings" Then lTo = lTransaction
            Next
            Assert.Equal(-100D, lFrom.Amount)
            Assert.Equal(100D, lTo.Amount)
            ' Each side of the transfer holds the other side's ID, linking the pair both ways.
            Assert.Equal(lTo.TransactionID, lFrom.TransferTransID)
            Assert.Equal(lFrom.TransactionID, lTo.TransferTransID)
            Assert.Equal(GlobalObj.Accounts("Savings Account", True).AccountID, lFrom.TransferAccountID)
            For Each lLayout As TransBrowseLayoutEnum In New TransBrowseLayoutEnum() {TransBrowseLayoutEnum.ShowDepWith, TransBrowseLayoutEnum.ShowNet}
                ' Both grid layouts must carry the hidden transfer IDs for the withdrawal side's
                ' row.
                Dim lRows As DataView = GlobalObj.Accounts("Current Account", True).CreateTransListDataSource(lLayout).DefaultView
                lRows.RowFilter = "Hidden_TransactionID = " & lFrom.TransactionID
                Assert.Equal({lTo.TransactionID, lFrom.TransferAccountID}, {CInt(lRows(0)("Hidden_TransferTransID")), CInt(lRows(0)("Hidden_TransferAccountID"))})
            Next
        End Sub)
    End Sub

    ''' <summary>
    ''' Clicks a cell of the split grid, and in the category column chooses aCategory from its list.
    ''' </summary>
    Private Shared Sub EnterSplitCell(ByVal aSplit As frmSplit, ByVal aRow As Integer, ByVal aColumn As Integer, Optional ByVal aCategory As String = "")
        UI.ClickCell(aSplit.DataGrid1, aRow, aColumn)
        If aCategory = "" Then Return
        ' The category column edits through a ComboBox placed inside the grid, and the first one
        ' found is used. Setting SelectedIndex from code does not raise SelectionChangeCommitted,
        ' so the method is called directly, as a user's choice would raise it.
        Dim lCombo As ComboBox = aSplit.DataGrid1.Controls.OfType(Of ComboBox)().First()
        UI.Pick(lCombo, aCategory)
        UI.Raise(lCombo, "OnSelectionChangeCommitted", EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub SplitsATransactionAmongCategories()
        UI.Run(Sub()
            Dim lPage As frmTrans = UI.OpenExampleWithPage("frmTrans")
            Dim lAccount As String = lPage.panelList.HeaderText
            Dim lEntered As New List(Of String)
            Dim lMessages As New List(Of String)
            Dim lSplit As frmSplit = Nothing
            Dim lButtonsSideBySide As Boolean
            lPage.btnNew.PerformClick()
            lPage.EntryDate.Value = #12/10/2026#
            lPage.txtComment.Text = "Split three ways"
            lPage.txtAmount.Text = "100"
            ' The same handler receives frmSplit and each message box it opens, every window once.
            UI.WithModal(Sub() lPage.btnSplit.PerformClick(),
                         Sub(aForm)
                             If TypeOf aForm Is frmMessage Then
                                 Dim lMessage As frmMessage = CType(aForm, frmMessage)
                                 lMessages.Add(lMessage.lblMessage.Text)
                                 ' True only when the three buttons sit left to right with gaps
                                 ' between them.
                                 lButtonsSideBySide = lMessage.btnButton1.Right < lMessage.btnButton2.Left And lMessage.btnButton2.Right < lMessage.btnButton3.Left
                                 ' The first message, about the total, is answered with button 3,
                                 ' and OK on the split is pressed again once it has closed. The
                                 ' second message, about the added split, is answered with button
                                 ' 2.
                                 If lMessages.Count = 1 Then
                                     lMessage.btnButton3.PerformClick()
                                     UI.Later(AddressOf lSplit.btnOK.PerformClick)
                                 Else
                                     lMessage.btnButton2.PerformClick()
                                 End If
                                 Return
                             End If
                             lSplit = CType(aForm, frmSplit)
                             ' Column style 2 is the amount. Text typed into its TextBox is taken
                             ' in when another cell is clicked.
                             Dim lAmount As DataGridTextBoxColumn = lSplit.DataGrid1.TableStyles(0).GridColumnStyles(2)
                             Dim lRows As DataView = CType(lSplit.DataGrid1.DataSource, DataTable).DefaultView
                             lSplit.DataGrid1.Focus()
                             EnterSplitCell(lSplit, 0, 0, "Wages")
                             EnterSplitCell(lSplit, 0, 2)
                             ' The first split starts with the whole amount, -100. After -60 is
                             ' typed, the second split starts with the rest, -40. With -30 typed,
                             ' the total is -90.00, so OK adds a split of -100 - (-90) = -10.
                             lEntered.Add(lRows(0)("Amount"))
                             lAmount.TextBox.Text = "-60"
                             EnterSplitCell(lSplit, 1, 0, "Car Tax")
                             lEntered.Add(lRows(1)("Amount"))
                             EnterSplitCell(lSplit, 1, 2)
                             lAmount.TextBox.Text = "-30"
                             EnterSplitCell(lSplit, 1, 1)
                             lEntered.Add(lSplit.lblTotalAmount.Text)
                             lSplit.btnOK.PerformClick()
                         End Sub)
            Assert.Equal({"-100", "-40", "Total: -90.00"}, lEntered)
            Assert.Equal(2, lMessages.Count)
            Assert.True(lButtonsSideBySide)
            Assert.Contains("automatically adding a new uncategorised split entry with amount -10.00", lMessages(1))
            lPage.btnEnter.PerformClick()

            UI.Reopen()
            lPage = UI.OpenPage("frmTrans")
            ' Two clicks open the saved split transaction for editing.
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Split three ways"), 2)
            UI.ClickCell(lPage.DataGrid1, RowOf(lPage, "Split three ways"), 2)
            lMessages.Clear()
            ' Changing the first split to -50 leaves the total unequal to the amount, so one
            ' message shows. Button 3 and then Cancel discard the change, and the saved splits
            ' stay at -60, -30 and -10.
            UI.WithModal(Sub() lPage.btnSplit.PerformClick(),
                         Sub(aForm)
                             If TypeOf aForm Is frmMessage Then
                                 lMessages.Add(CType(aForm, frmMessage).lblMessage.Text)
                                 CType(aForm, frmMessage).btnButton3.PerformClick()
                                 UI.Later(AddressOf lSplit.btnCancel.PerformClick)
                                 Return
                             End If
                             lSplit = CType(aForm, frmSplit)
                             lSplit.DataGrid1.Focus()
                             EnterSplitCell(lSplit, 0, 2)
                             CType(lSplit.DataGrid1.TableStyles(0).GridColumnStyles(2), DataGridTextBoxColumn).TextBox.Text = "-50"
                             EnterSplitCell(lSplit, 0, 1)
                             lSplit.btnOK.PerformClick()
                         End Sub)
            Assert.Equal(1, lMessages.Count)
            lPage.txtNumber.Text = "7"
            lPage.btnEnter.PerformClick()

            UI.Reopen()
            Dim lSplits As New List(Of String)
            For Each lTransaction As Transaction In GlobalObj.Accounts(lAccount, True).Transactions
                If lTransaction.Comment = "Split three ways" Then
                    Assert.Equal(#12/10/2026#, lTransaction.EntryDate)
                    Assert.Equal("7", lTransaction.ChequeNumber)
                    ' A split transaction carries CategoryID -1 and keeps its full amount, while
                    ' its parts hold the categories.
                    Assert.Equal(-1, lTransaction.CategoryID)
                    Assert.Equal(-100D, lTransaction.Amount)
                    For i As Integer = 0 To lTransaction.SplitCount - 1
                        lSplits.Add(lTransaction.Split(i).CategoryID & " " & lTransaction.Split(i).Amount)
                    Next
                End If
            Next
            ' The splits keep their entry order, and the added one has category 0.
            Assert.Equal({GlobalObj.Categories("Wages", True).CategoryID & " -60", GlobalObj.Categories("Car Tax", True).CategoryID & " -30", "0 -10"}, lSplits)
        End Sub)
    End Sub

    <Fact>
    Public Sub EntersOneTransactionAsADialog()
        UI.Run(Sub()
            UI.OpenExample()
            Dim lAccount As Account = GlobalObj.Accounts("Savings Account", True)
            Dim lTransaction As New Transaction(lAccount.AccountID, 0, Today, 25D, "From the dialog", "", 0, 0, GlobalObj.Categories("Wages", True).CategoryID, 0)
            Dim lResult As DialogResult
            Dim lMessages As New List(Of String)
            ' The constructor given an account and a transaction opens the form as a dialog for
            ' that one entry. Its result is kept to check that Enter closes it with OK.
            UI.WithModal(Sub() lResult = New frmTrans(lAccount.AccountID, lTransaction).ShowDialog(),
                         Sub(aForm)
                             ' Enter with an empty amount shows one message, answered OK. With the
                             ' amount restored, Enter saves and closes the dialog.
                             CType(aForm, frmTrans).txtAmount.Text = ""
                             CType(aForm, frmTrans).btnEnter.PerformClick()
                             CType(aForm, frmTrans).txtAmount.Text = "25"
                             CType(aForm, frmTrans).btnEnter.PerformClick()
                         End Sub, lMessages)
            Assert.Equal({"Please enter an amount before saving."}, lMessages)
            Assert.Equal(DialogResult.OK, lResult)

            UI.Reopen()
            Dim lFound As Integer = 0
            For Each lSaved As Transaction In GlobalObj.Accounts("Savings Account", True).Transactions
                ' The two Enter presses must save the transaction exactly once.
                If lSaved.Comment = "From the dialog" AndAlso lSaved.Amount = 25D Then lFound += 1
            Next
            Assert.Equal(1, lFound)
        End Sub)
    End Sub

End Class
