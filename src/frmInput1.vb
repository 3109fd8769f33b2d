' Manages one of four record lists (banks, categories, accounts or category groups) in a single
' maximized form. The FormType given to the constructor picks the edit panel, save button and
' snapshot class. The left list is bound to the matching GlobalObj collection, and selecting an
' entry fills the edit controls. Each user edit copies the controls into CurrentValues and marks
' changes pending. Saving builds an entity from CurrentValues, passes it to the collection's
' AddEdit method and rebinds the list on the returned ID. SuppressEvents, which most helpers save,
' set and restore, stops changes made by code from counting as edits, and ChangesToSave decides
' whether selecting, adding or closing first prompts to save.
Option Compare Text
Option Explicit On
Imports System.ComponentModel
Public Class frmInput1
    Inherits System.Windows.Forms.Form
#Region "Private member variables"
    ''' <summary>
    ''' Picks which kind of record the form edits. Every Select Case in the form branches on it, so
    ''' a new value needs a branch in each of them.
    ''' </summary>
    Enum FormType As Byte
        Banks = 1
        Accounts = 2
        Categories = 3
        CatGroups = 4
    End Enum
    ''' <summary>
    ''' Holds one of the four CurrentScreenValues_* objects, created in the constructor to match
    ''' CurrentFormType. It is typed Object, so members such as .Title and .BankID are resolved late
    ''' and must exist on whichever class was created.
    ''' </summary>
    Dim CurrentValues As Object
    ''' <summary>
    ''' Starts True, so control events raised while the designer builds the form and while Load runs
    ''' are ignored. Load sets it False once the controls are filled.
    ''' </summary>
    Private SuppressEvents As Boolean = True
    ''' <summary>
    ''' True once the user has edited the current entry and not yet saved. It is cleared by a
    ''' successful save, by ResetForm and by UpdateFormControls.
    ''' </summary>
    Private ChangesToSave As Boolean = False
    Private CurrentFormType As FormType
    ''' <summary>
    ''' The edit panel and save button shown for the current form type. Banks and categories share
    ''' the Type1 panel and button.
    ''' </summary>
    Private CurrentNicePanelEdit As PureComponents.NicePanel.NicePanel
    Private btnSaveChanges_Current As Windows.Forms.Button
    ''' <summary>
    ''' Lets the Paint handler run UpdateFormControls once only.
    ''' </summary>
    Private FormAlreadyPainted As Boolean = False
    ''' <summary>
    ''' Pixel gap between the entries panel and the edit panel, used on both sides of the edit
    ''' panel.
    ''' </summary>
    Private PanelGap As Integer = 10
    ''' <summary>
    ''' Snapshots of the edit controls, written by StoreCurrentValues and read by
    ''' SaveCurrentValuesToGlobalObj. The ID property holds the selected entry's ID, or 0 when
    ''' nothing is selected or an entry is being added.
    ''' </summary>
    Private Class CurrentScreenValues_Banks
        Public Property BankID As Integer
        Public Property Title As String
        Public Property Address1 As String
        Public Property Address2 As String
        Public Property Address3 As String
        Public Property Address4 As String
        Public Property PostCode As String
        Public Property Website As String
        Public Property Email As String
        Public Property Comments As String
        Public Property ContactNumArray As System.Array
    End Class
    Private Class CurrentScreenValues_Categories
        Public Property CategoryID As Integer
        Public Property Title As String
        Public Property QuickCategory As Boolean
        Public Property Address1 As String
        Public Property Address2 As String
        Public Property Address3 As String
        Public Property Address4 As String
        Public Property PostCode As String
        Public Property Website As String
        Public Property Email As String
        Public Property Comments As String
        Public Property ContactNumArray As System.Array
    End Class
    Private Class CurrentScreenValues_Accounts
        Public Property AccountID As Integer
        Public Property Title As String
        Public Property Abbreviation As String
        Public Property OpeningBalance As Decimal
        Public Property MinBalance As Decimal
        Public Property Comments As String
        Public Property CurrencyID As Integer
        Public Property Bank As String
        Public Property BankID As Integer
        Public Property AccountStatus As Byte
        Public Property AccountNumber As String
        Public Property SortCode As String
    End Class
    Private Class CurrentScreenValues_CatGroups
        Public Property CatGroupID As Integer
        Public Property Title As String
        Public Property Abbreviation As String
    End Class
#End Region

#Region "form set up and new entry creation"
    ''' <summary>
    ''' Hides all three edit panels and then shows only the one for aFormType. It also sets the
    ''' captions and creates the matching snapshot object, so CurrentValues and the save button are
    ''' set before Load runs.
    ''' </summary>
    Public Sub New(ByVal aFormType As FormType)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        CurrentFormType = aFormType
        Me.NicePanelEditAccount.Visible = False
        Me.NicePanelType1.Visible = False
        Me.NicePanelCatGroup.Visible = False
        Select Case CurrentFormType
            Case FormType.Banks
                Me.CurrentNicePanelEdit = Me.NicePanelType1
                Me.CurrentNicePanelEdit.Visible = True
                Me.btnSaveChanges_Current = Me.btnSaveChangesType1
                ' Writes the page caption on the MainForm default instance, not on this form.
                MainForm.lblCurrentPage.Text = "Manage Banks"
                CurrentValues = New CurrentScreenValues_Banks
                Me.NicePanelEntries.HeaderText = "Bank List"
                Me.CurrentNicePanelEdit.HeaderText = "Edit Bank"
                Me.NicePanelEditAccount.Visible = False
            Case FormType.Categories
                Me.CurrentNicePanelEdit = Me.NicePanelType1
                Me.CurrentNicePanelEdit.Visible = True
                Me.btnSaveChanges_Current = Me.btnSaveChangesType1
                MainForm.lblCurrentPage.Text = "Manage Categories"
                CurrentValues = New CurrentScreenValues_Categories
                Me.NicePanelEntries.HeaderText = "Category List"
                Me.CurrentNicePanelEdit.HeaderText = "Edit Category"
            Case FormType.Accounts
                Me.CurrentNicePanelEdit = Me.NicePanelEditAccount
                Me.CurrentNicePanelEdit.Visible = True
                Me.btnSaveChanges_Current = Me.btnSaveChangesAccount
                MainForm.lblCurrentPage.Text = "Manage Accounts"
                CurrentValues = New CurrentScreenValues_Accounts
                Me.NicePanelEntries.HeaderText = "Account List"
                Me.CurrentNicePanelEdit.HeaderText = "Edit Account"
            Case FormType.CatGroups
                Me.CurrentNicePanelEdit = Me.NicePanelCatGroup
                Me.CurrentNicePanelEdit.Visible = True
                Me.btnSaveChanges_Current = Me.btnSaveChangesCatGroup
                MainForm.lblCurrentPage.Text = "Manage Categroy Groups"
                CurrentValues = New CurrentScreenValues_CatGroups
                Me.NicePanelEntries.HeaderText = "Category Group List"
                Me.CurrentNicePanelEdit.HeaderText = "Edit Category Group"

        End Select

        ' Lays the entries panel down the left edge, 40 pixels shorter than the form. The edit
        ' panel sits to its right with PanelGap on each side. For example, a form 1000 wide with a
        ' 300-wide entries panel gives an edit panel at left 310 and 680 wide.
        Me.NicePanelEntries.Left = 0
        Me.NicePanelEntries.Top = 0
        Me.NicePanelEntries.Height = Me.Height - 40

        With Me.CurrentNicePanelEdit
            .Left = Me.NicePanelEntries.Left + Me.NicePanelEntries.Width + PanelGap
            .Width = Me.Width - Me.NicePanelEntries.Width - (PanelGap * 2)
            .Top = Me.NicePanelEntries.Top
            .Height = Me.NicePanelEntries.Height
        End With

    End Sub

    ''' <summary>
    ''' Runs with SuppressEvents True throughout. It colours the panels, clears the edit controls,
    ''' caps text lengths from the limits on a fresh entity object and binds the lookup lists the
    ''' panel needs. It then binds and selects the first entry; the controls are filled later, by
    ''' the first Paint.
    ''' </summary>
    Private Sub frmInput1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tBankList As Banks
        Dim tCategoryList As Categories
        Dim tcheckedListBox As CheckedListBox
        Dim tComboBox As ComboBox, tComboBox2 As ComboBox
        Dim tCategory As Category
        Dim tBank As Bank
        SuppressEvents = True
        ' Nothing is pending at start, so the save button begins disabled.
        btnSaveChanges_Current.Enabled = False
        ChangesToSave = False

        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            Call ColourPanel(Me.NicePanelEntries)
            Call ColourPanel(Me.CurrentNicePanelEdit)
            Me.ContactNumbers3.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.ContainerFade)
            Me.ContactNumbers3.PanelNumbers.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.ContainerFade)
        End With

        ' ResetForm runs before the lookup lists are bound. For category groups the checked list
        ' is still empty here, so its untick loop does nothing.
        Call ResetForm()

        ' The quick-category box sits on the shared Type1 panel, so it is hidden for banks.
        Me.chkQuickCategory.Visible = (Me.CurrentFormType = FormType.Categories)

        Select Case CurrentFormType
            Case FormType.Banks
                tBank = New Bank
                With tBank
                    ' Each MaxLength comes from the entity class's own limit, so the text boxes
                    ' cannot hold more than the entity is meant to store.
                    Me.txtNameType1.MaxLength = .MaximumTitleSize
                    Me.txtAddress1.MaxLength = .MaximumAddressSize
                    Me.txtAddress2.MaxLength = .MaximumAddressSize
                    Me.txtAddress3.MaxLength = .MaximumAddressSize
                    Me.txtAddress4.MaxLength = .MaximumAddressSize
                    Me.txtPostCode.MaxLength = .MaximumPostCodeSize
                    Me.txtWebsite.MaxLength = .MaximumWebsiteSize
                    Me.txtEmail.MaxLength = .MaximumEmailSize
                    Me.txtCommentsType1.MaxLength = .MaximumCommentSize
                End With
            Case FormType.Categories
                tCategory = New Category
                With tCategory
                    Me.txtNameType1.MaxLength = .MaximumTitleSize
                    Me.txtAddress1.MaxLength = .MaximumAddressSize
                    Me.txtAddress2.MaxLength = .MaximumAddressSize
                    Me.txtAddress3.MaxLength = .MaximumAddressSize
                    Me.txtAddress4.MaxLength = .MaximumAddressSize
                    Me.txtPostCode.MaxLength = .MaximumPostCodeSize
                    Me.txtWebsite.MaxLength = .MaximumWebsiteSize
                    Me.txtEmail.MaxLength = .MaximumEmailSize
                    Me.txtCommentsType1.MaxLength = .MaximumCommentSize
                End With
            Case FormType.Accounts
                Dim tAccountObj As Account
                tAccountObj = New Account
                With tAccountObj
                    Me.txtNameAccount.MaxLength = .MaximumTitleSize
                    Me.txtAbbreviationAccount.MaxLength = .MaximumAbbreviationSize
                    Me.txtCommentsAccount.MaxLength = .MaximumCommentSize
                    Me.txtAccountNum.MaxLength = .MaximumAccountNumberSize
                    Me.txtSortCode.MaxLength = .MaximumSortCodeSize
                End With
                'set up currency list
                tComboBox = comCurrency
                ' The currency combo is bound straight to GlobalObj.Currencies. FindCurrencyIndex
                ' therefore relies on the combo's positions matching that collection's positions.
                With tComboBox
                    .DisplayMember = "Title"
                    .ValueMember = "CurrencyID"
                    .DataSource = GlobalObj.Currencies
                End With
                'set up bankslist / need to copy so that we are not updating / adding to the actual global bank list!
                tBankList = ObjectCopy(GlobalObj.Banks)
                tComboBox2 = Me.comBank
                With tComboBox2
                    .DisplayMember = "Title"
                    .ValueMember = "BankID"
                    .DataSource = tBankList
                    .Text = ""
                    .SelectedIndex = -1
                    .SelectedIndex = -1 'when first loading the list sets to the first value, following setting as "" above,so 2 required
                End With
            Case FormType.CatGroups
                Dim tCategoryGroup As CatGroup
                tCategoryGroup = New CatGroup
                With tCategoryGroup
                    Me.txtNameCatGroup.MaxLength = .MaximumTitleSize
                    Me.txtAbbreviationCatGroup.MaxLength = .MaximumAbbreviationSize
                End With
                'set up catergory object for the list
                GlobalObj.Categories.Sort()
                tCategoryList = ObjectCopy(GlobalObj.Categories)
                tcheckedListBox = lstCategories
                With tcheckedListBox
                    .DisplayMember = "Title"
                    .ValueMember = "CategoryID"
                    .DataSource = tCategoryList
                End With
        End Select
        ' Binds the entries list and selects the first entry, or none if the list is empty.
        Call RefreshListBox(1)
        ' From here on control events count as user edits. The first Paint fills the controls from
        ' the selection.
        SuppressEvents = False
    End Sub

    Private Sub frmInput1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Under Mono the form can paint before Load, which ends with SuppressEvents False.
        If FormAlreadyPainted = False And SuppressEvents = False Then
            ' The flag is set first so this block runs once. Events are suppressed so that filling
            ' the controls does not mark the entry as changed.
            FormAlreadyPainted = True
            SuppressEvents = True
            UpdateFormControls()
            SuppressEvents = False
        End If
    End Sub

    ''' <summary>
    ''' Refuses a name that is already in use, passing -1 as the ID. It then lets any pending edits
    ''' be saved or dropped, fills an empty panel with only the new name and saves it at once as a
    ''' new entry. The list then selects the new entry and the controls are refilled from it.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        Select Case CurrentFormType
            Case FormType.Banks
                If GlobalObj.Banks.BankNameAlreadyTaken(Me.txtNewName.Text, -1) = True Then
                    MessageBox.Show("You can only create a bank with a new name, a bank called '" & Me.txtNewName.Text & "' already exists!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Case FormType.Categories
                If GlobalObj.Categories.CategoryNameAlreadyTaken(Me.txtNewName.Text, -1) = True Then
                    MessageBox.Show("You can only create a category with a new name, a category called '" & Me.txtNewName.Text & "' already exists!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Case FormType.Accounts
                If GlobalObj.Accounts.AccountNameAlreadyTaken(Me.txtNewName.Text, -1) = True Then
                    MessageBox.Show("You can only create an account with a new name, an account called '" & Me.txtNewName.Text & "' already exists!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Case FormType.CatGroups
                If GlobalObj.CatGroups.CatGroupNameAlreadyTaken(Me.txtNewName.Text, -1) = True Then
                    MessageBox.Show("You can only create a group with a new name, a group called '" & Me.txtNewName.Text & "' already exists!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

        End Select
        ' Suppressed from here so that clearing and filling the controls below does not mark
        ' changes or trigger the list's selection prompt.
        SuppressEvents = True

        ' If the user chose to save and the save was refused, the edits stay pending. Adding stops
        ' so the user can correct them.
        CheckForSaveChanges()
        If ChangesToSave Then
            SuppressEvents = False
            Exit Sub
        End If

        ' txtNewName is still filled at this point. For accounts, ResetForm takes the abbreviation
        ' from its first two characters, so "Savings" gives "Sa". Clearing txtNewName before this
        ' call would leave the abbreviation empty.
        ResetForm()

        Select Case CurrentFormType
            Case FormType.Banks, FormType.Categories
                Me.txtNameType1.Text = Me.txtNewName.Text
            Case FormType.Accounts
                Me.txtNameAccount.Text = Me.txtNewName.Text
            Case FormType.CatGroups
                Me.txtNameCatGroup.Text = Me.txtNewName.Text
        End Select

        ' Copies the cleared controls plus the new name into CurrentValues. For accounts this also
        ' picks up the default "0.00" balances and the unticked status.
        StoreCurrentValues()

        'reset current values to new entry requirement
        Select Case CurrentFormType
            ' StoreCurrentValues took the ID of whatever entry was selected. Setting it to 0 makes
            ' the save below create an entry rather than overwrite the selected one.
            Case FormType.Banks
                CType(CurrentValues, CurrentScreenValues_Banks).BankID = 0
            Case FormType.Categories
                CType(CurrentValues, CurrentScreenValues_Categories).CategoryID = 0
            Case FormType.Accounts
                CType(CurrentValues, CurrentScreenValues_Accounts).AccountID = 0
            Case FormType.CatGroups
                CType(CurrentValues, CurrentScreenValues_CatGroups).CatGroupID = 0
        End Select

        ' The name was already checked above. On success this rebinds the list with the new entry
        ' selected.
        SaveCurrentValuesToGlobalObj()
        ' Clearing the box disables btnAddNew through txtNewName_TextChanged.
        Me.txtNewName.Text = ""
        ' Refills the edit controls from the newly selected entry and clears the pending flag that
        ' ResetForm and the save left behind.
        UpdateFormControls()
        SuppressEvents = False
    End Sub

    Private Sub txtNewName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewName.TextChanged
        ' Adding needs a name, so the button is enabled only while the box has text.
        Me.btnAddNew.Enabled = Not (Me.txtNewName.Text = "")
    End Sub

#End Region

#Region "delete"
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim tNumTransactions As Integer
        Dim tAccountName As String
        Dim tMessage As String
        Dim tTitle As String
        Dim tDialogResult As DialogResult
        Dim tItemToDelete As Object


        ' Nothing to delete when no entry is selected.
        If lstEntries.SelectedIndex < 0 Then Exit Sub

        SuppressEvents = True

        Select Case CurrentFormType
            Case FormType.Banks
                ' SelectedValue is the entry's ID, formatted as text and passed to the
                ' collection's indexer to fetch the entry's title.
                tMessage = "Are you sure you want to delete bank '" & GlobalObj.Banks(Format(lstEntries.SelectedValue, "")).Title & "'?"
                tTitle = "Delete Bank?"
            Case FormType.Categories
                tMessage = "Are you sure you want to delete category '" & GlobalObj.Categories(Format(lstEntries.SelectedValue, "")).Title & "'?"
                tTitle = "Delete Category?"
            Case FormType.Accounts
                tNumTransactions = GlobalObj.Accounts(Format(lstEntries.SelectedValue, "")).TransactionCount
                tAccountName = GlobalObj.Accounts(Format(lstEntries.SelectedValue, "")).Title
                ' The account prompt names the number of linked transactions, which the removal
                ' also takes away. For example, 0 gives the plain question, 1 the singular wording
                ' and 7 the plural wording.
                Select Case tNumTransactions
                    Case 0
                        tMessage = "Are you sure you want to delete account '" & tAccountName & "'?"
                    Case 1
                        tMessage = "This account has 1 related transaction." & vbNewLine & vbNewLine & "Are you sure you want to delete account '" & tAccountName & "' and associated transaction?"
                    Case Else
                        tMessage = "This account has " & tNumTransactions & " related transaction(s)." & vbNewLine & vbNewLine & "Are you sure you want to delete account '" & tAccountName & "' and associated transactions?"
                End Select
                tTitle = "Delete Account?"
            Case FormType.CatGroups
                tMessage = "Are you sure you want to delete group '" & GlobalObj.CatGroups(Format(lstEntries.SelectedValue, "")).Title & "'?"
                tTitle = "Delete Category Group?"
        End Select
        tDialogResult = MessageBox.Show(tMessage, tTitle, MessageBoxButtons.YesNo)
        If tDialogResult = Windows.Forms.DialogResult.Yes Then

            ' The ID is captured as text before the selection is cleared, because clearing it
            ' empties SelectedValue.
            tItemToDelete = Format(lstEntries.SelectedValue, "")
            ' Clearing the selection while events are suppressed means no save prompt appears for
            ' the entry being deleted.
            lstEntries.SelectedIndex = -1

            Select Case Me.CurrentFormType
                Case FormType.Banks
                    GlobalObj.Banks.Remove(tItemToDelete)
                Case FormType.Categories
                    GlobalObj.Categories.Remove(tItemToDelete)
                Case FormType.Accounts
                    GlobalObj.Accounts.Remove(tItemToDelete)
                Case FormType.CatGroups
                    GlobalObj.CatGroups.Remove(tItemToDelete)
            End Select

            ' Any unsaved edits to the deleted entry are dropped. The list then rebinds with its
            ' first entry selected, and the controls refill from that entry.
            btnSaveChanges_Current.Enabled = False
            ChangesToSave = False
            RefreshListBox(1)
            UpdateFormControls()

        End If
        SuppressEvents = False

    End Sub
#End Region

#Region "save changes"
    ''' <summary>
    ''' Asks only when edits are pending. Either answer ends with the controls refilled from the
    ''' current selection, so "No" discards the edits; a refused save leaves them pending.
    ''' </summary>
    Private Sub CheckForSaveChanges()
        Dim tSuppress_Events As Boolean
        Dim tSelected As Object
        Dim tMessage As String
        ' The caller's suppression state is kept and restored on both exits, so callers that
        ' already suppress events stay suppressed.
        tSuppress_Events = SuppressEvents
        SuppressEvents = True
        If ChangesToSave = True Then
            tMessage = "You have made changes to the "
            Select Case CurrentFormType
                Case FormType.Banks
                    tMessage = tMessage & "bank"
                Case FormType.Categories
                    tMessage = tMessage & "category"
                Case FormType.Accounts
                    tMessage = tMessage & "account"
                Case FormType.CatGroups
                    tMessage = tMessage & "category group"
            End Select
            tMessage = tMessage & " - do you want to save these changes?"
            ' Selecting another entry has already moved lstEntries. This captures the entry the
            ' user moved to, because the save rebinds the list and selects the saved entry
            ' instead.
            If MessageBox.Show(tMessage, "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                tSelected = lstEntries.SelectedItem
                SaveCurrentValuesToGlobalObj()
                ' A refused save goes back to the edited entry with the edits, to be corrected.
                If ChangesToSave Then
                    ' ValueMember names the ID property, for example "BankID", and the snapshot
                    ' class has a property of the same name. CallByName therefore reads the edited
                    ' entry's ID and reselects it, and the unsaved edits stay in the controls.
                    lstEntries.SelectedValue = CallByName(CurrentValues, lstEntries.ValueMember, CallType.Get)
                    SuppressEvents = tSuppress_Events
                    Exit Sub
                End If
                ' The save re-sorts and rebinds the list and selects the saved entry. This puts the
                ' selection back on the entry the user chose, wherever it now stands; with none
                ' chosen, nothing is selected.
                lstEntries.SelectedIndex = If(tSelected Is Nothing, -1, lstEntries.Items.IndexOf(tSelected))
            End If
        End If
        ' Refills the controls from whatever is now selected. This is what discards the edits when
        ' the user answers "No".
        UpdateFormControls()
        SuppressEvents = tSuppress_Events
    End Sub
    ''' <summary>
    ''' Enables the edit controls only while an entry is selected, then fills them from that entry,
    ''' or clears them with ResetForm when nothing is selected. It ends with nothing pending, so any
    ''' caller that refills the controls also drops unsaved edits.
    ''' </summary>
    Private Sub UpdateFormControls()
        Dim tSuppress_Events As Boolean
        Dim tEntrySelected As Boolean
        Dim tEntry As Object
        Dim tEntryID As String
        Dim tArray(,) As String
        Dim i As Integer
        Dim tSelectedIndex As Integer
        Dim tAccount As Account
        Dim tCategoryGroup As CatGroup
        tSuppress_Events = SuppressEvents
        SuppressEvents = True
        ' The enable state is worked out once and used both for the individual controls and for
        ' the edit panel below.
        tEntrySelected = (lstEntries.SelectedIndex >= 0)
        Select Case Me.CurrentFormType
            Case FormType.Banks, FormType.Categories
                Me.txtNameType1.Enabled = tEntrySelected
                Me.txtAddress1.Enabled = tEntrySelected
                Me.txtAddress2.Enabled = tEntrySelected
                Me.txtAddress3.Enabled = tEntrySelected
                Me.txtAddress4.Enabled = tEntrySelected
                Me.txtPostCode.Enabled = tEntrySelected
                Me.txtWebsite.Enabled = tEntrySelected
                Me.txtEmail.Enabled = tEntrySelected
                Me.txtCommentsType1.Enabled = tEntrySelected
                Me.ContactNumbers3.Enabled = tEntrySelected
                Me.chkQuickCategory.Enabled = tEntrySelected
            Case FormType.Accounts
                Me.txtNameAccount.Enabled = tEntrySelected
                Me.comCurrency.Enabled = tEntrySelected
                Me.txtOpenBalance.Enabled = tEntrySelected
                Me.txtCommentsAccount.Enabled = tEntrySelected
                Me.chkAccountStatus.Enabled = tEntrySelected
                Me.txtMinBalance.Enabled = tEntrySelected
                Me.txtAbbreviationAccount.Enabled = tEntrySelected
                Me.txtAccountNum.Enabled = tEntrySelected
                Me.txtSortCode.Enabled = tEntrySelected
                Me.comBank.Enabled = tEntrySelected
            Case FormType.CatGroups
                Me.txtNameCatGroup.Enabled = tEntrySelected
                Me.txtAbbreviationCatGroup.Enabled = tEntrySelected
                Me.lstCategories.Enabled = tEntrySelected
        End Select
        Me.btnDelete.Enabled = tEntrySelected
        If lstEntries.SelectedIndex >= 0 Then
            Select Case CurrentFormType
                Case FormType.Banks
                    ' Bank and Category are read through the late-bound tEntry, so the shared
                    ' block below works for both types as long as they expose members with the
                    ' same names.
                    tEntry = CType(lstEntries.SelectedItem, Bank)
                Case FormType.Categories
                    tEntry = CType(lstEntries.SelectedItem, Category)
            End Select
            Select Case CurrentFormType
                Case FormType.Banks, FormType.Categories
                    With tEntry
                        txtNameType1.Text = .Title
                        txtAddress1.Text = .Address1
                        txtAddress2.Text = .Address2
                        txtAddress3.Text = .Address3
                        txtAddress4.Text = .Address4
                        txtPostCode.Text = .PostCode
                        txtWebsite.Text = .Website
                        txtEmail.Text = .Email
                        txtCommentsType1.Text = .Comment
                        If IsNothing(ContactNumbers3) = False Then
                            ' Builds a two-column grid with the contact type in column 0 and the
                            ' number in column 1. With three numbers the bounds are (2, 1). With
                            ' none the first bound is -1, giving an array with no rows, and the
                            ' loop does not run.
                            ReDim tArray(.NumContactNums - 1, 1)
                            For i = 0 To .NumContactNums - 1
                                tArray(i, 0) = .ContactType(i)
                                tArray(i, 1) = .ContactNum(i)
                            Next i
                            ContactNumbers3.ClearAndFillBox(tArray)
                        End If
                        If CurrentFormType = FormType.Categories Then
                            chkQuickCategory.Checked = .QuickCategory
                        End If
                    End With
                Case FormType.Accounts
                    tAccount = CType(lstEntries.SelectedItem, Account)
                    With tAccount
                        txtNameAccount.Text = .Title
                        ' FindCurrencyIndex returns -1 for an unknown currency ID, which leaves
                        ' the combo with no selection.
                        comCurrency.SelectedIndex = FindCurrencyIndex(.CurrencyID)
                        txtOpenBalance.Text = Format(.OpeningBalance, "0.00")
                        txtCommentsAccount.Text = .Comment
                        ' The box is ticked when the status is 0. StoreCurrentValues maps a ticked
                        ' box back to 0 and an unticked one to 1, so the round trip keeps the
                        ' value.
                        chkAccountStatus.Checked = (.AccountStatus = 0)
                        txtMinBalance.Text = Format(.MinBalance, "0.00")
                        txtAbbreviationAccount.Text = .Abbreviation
                        txtAccountNum.Text = .AccountNumber
                        txtSortCode.Text = .SortCode
                        ' The index is worked out before the combo is cleared. It relies on
                        ' comBank's copied list having the same order as GlobalObj.Banks.
                        tSelectedIndex = FindBankIndex(.BankID)
                        comBank.SelectedIndex = -1 'set to nothing in order to trigger an update when next selecting
                        comBank.SelectedIndex = tSelectedIndex
                    End With
                Case FormType.CatGroups
                    tCategoryGroup = CType(lstEntries.SelectedItem, CatGroup)
                    With tCategoryGroup
                        txtNameCatGroup.Text = .Title
                        txtAbbreviationCatGroup.Text = .Abbreviation
                        ' The group's ID, as text, looks up the stored group. Each category is
                        ' then ticked by position, which relies on lstCategories' copy being in
                        ' GlobalObj.Categories order.
                        tEntryID = Format(.CatGroupID, "")
                        For i = 0 To GlobalObj.Categories.Count - 1
                            lstCategories.SetItemChecked(i, GlobalObj.CatGroups(tEntryID).LinkExists(GlobalObj.Categories(i).CategoryID))
                        Next i
                    End With
            End Select
        Else
            Call ResetForm()
        End If
        ' Disabling the whole panel also blocks any control that was not switched off individually
        ' above.
        CurrentNicePanelEdit.Enabled = tEntrySelected
        btnSaveChanges_Current.Enabled = False
        ChangesToSave = False
        SuppressEvents = tSuppress_Events
    End Sub
    ''' <summary>
    ''' One handler serves all three save buttons. It does nothing unless an entry is selected.
    ''' </summary>
    Private Sub btnSaveChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveChangesType1.Click, btnSaveChangesAccount.Click, btnSaveChangesCatGroup.Click

        If lstEntries.SelectedIndex < 0 Then Exit Sub

        SuppressEvents = True
        SaveCurrentValuesToGlobalObj()
        SuppressEvents = False

    End Sub
    ''' <summary>
    ''' Rejects an empty or already-used name with a message, leaving ChangesToSave unchanged so
    ''' callers can tell the save was refused. Otherwise it builds the entity from CurrentValues,
    ''' passes it to the collection's AddEdit method and rebinds the list with the returned ID
    ''' selected.
    ''' </summary>
    Private Sub SaveCurrentValuesToGlobalObj()
        Dim tBank As Bank
        Dim tCategory As Category
        Dim tAccount As Account
        Dim tMessage As String
        Dim tNameAlreadyExists As Boolean
        Dim tCurrent As Object
        Dim tBankFound As Object
        Dim tBankID As Object
        Dim tCatGroup As CatGroup
        Dim tNewID As Integer
        Dim tSuppressEvents As Boolean
        ' The caller's suppression state is restored at the end, whichever way the save went.
        tSuppressEvents = SuppressEvents
        SuppressEvents = True
        tNameAlreadyExists = False

        tMessage = "Please enter a name for the "
        Select Case Me.CurrentFormType
            Case FormType.Banks
                tMessage = tMessage & "bank!"
            Case FormType.Categories
                tMessage = tMessage & "category!"
            Case FormType.Accounts
                tMessage = tMessage & "account!"
            Case FormType.CatGroups
                tMessage = tMessage & "category group!"
        End Select
        'check if title is already in use - error code
        tCurrent = CurrentValues
        With tCurrent
            ' An empty title reuses the flag so that it shows the "Please enter a name" message
            ' built above. A duplicate name replaces that message with the uniqueness one.
            If .Title = "" Then
                tNameAlreadyExists = True
            Else
                Select Case CurrentFormType
                    Case FormType.Banks
                        ' Passes the entry's own ID; btnAddNew passes -1 here instead.
                        tNameAlreadyExists = GlobalObj.Banks.BankNameAlreadyTaken(.Title, .BankID)
                    Case FormType.Categories
                        tNameAlreadyExists = GlobalObj.Categories.CategoryNameAlreadyTaken(.Title, .CategoryID)
                    Case FormType.Accounts
                        tNameAlreadyExists = GlobalObj.Accounts.AccountNameAlreadyTaken(.Title, .AccountID)
                    Case FormType.CatGroups
                        tNameAlreadyExists = GlobalObj.CatGroups.CatGroupNameAlreadyTaken(.Title, .CatGroupID)
                End Select
                If tNameAlreadyExists = True Then
                    tMessage = "This name is already in use, please specifiy a unique name before proceeding."
                End If
            End If

            If tNameAlreadyExists = True Then
                MessageBox.Show(tMessage, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                Select Case CurrentFormType
                    Case FormType.Banks
                        tBank = New Bank(.BankID, .Title, .Address1,
                                .Address2, .Address3, .Address4,
                                .PostCode, .Website, .Email,
                                .Comments, .ContactNumArray)
                        tNewID = GlobalObj.Banks.AddEditBank(tBank)
                    Case FormType.Categories
                        tCategory = New Category(.CategoryID, .Title, .QuickCategory,
                                .Address1,
                                .Address2, .Address3, .Address4,
                                .PostCode, .Website, .Email,
                                .Comments, .ContactNumArray)
                        tNewID = GlobalObj.Categories.AddEditCategory(tCategory)
                    Case FormType.Accounts
                        ' The bank is looked up by the title shown in the combo, not by its index.
                        ' If no bank matches, including when the combo is blank, the account gets
                        ' bank ID 0.
                        tBankFound = GlobalObj.Banks(Me.comBank.Text, False)
                        If tBankFound Is Nothing Then tBankID = 0 Else tBankID = CType(tBankFound, Bank).BankID
                        tAccount = New Account(.AccountID, .Title, .CurrencyID,
                                               .OpeningBalance, .Comments,
                                               .AccountStatus, .MinBalance,
                                               .Abbreviation, tBankID, .AccountNumber,
                                               .SortCode)
                        tNewID = GlobalObj.Accounts.AddEditAccount(tAccount)
                    Case FormType.CatGroups
                        ' Category ticks are read from the checked list at save time, not from
                        ' CurrentValues.
                        tCatGroup = New CatGroup(.CatGroupID, .Title,
                                                 .Abbreviation, ReturnCatLinkArray())
                        tNewID = GlobalObj.CatGroups.AddEditCatGroup(tCatGroup)

                End Select

                ' Nothing is pending after a successful save, so the button goes off and callers
                ' see ChangesToSave as False.
                btnSaveChanges_Current.Enabled = False
                ChangesToSave = False
                ' Passing the ID as text picks the String overload of RefreshListBox, which
                ' selects the saved entry after re-sorting.
                RefreshListBox(Format(tNewID, ""))
            End If
        End With
        SuppressEvents = tSuppressEvents
    End Sub
    ''' <summary>
    ''' Any change to an account control made while events are not suppressed counts as a user edit.
    ''' </summary>
    Private Sub Account_Controls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSortCode.TextChanged,
                    txtNameAccount.TextChanged, txtCommentsAccount.TextChanged, txtAbbreviationAccount.TextChanged, txtAccountNum.TextChanged, comBank.TextChanged,
                    comBank.SelectedIndexChanged, comCurrency.TextChanged, comCurrency.SelectedIndexChanged, txtOpenBalance.TextChanged, chkAccountStatus.CheckedChanged, txtMinBalance.TextChanged

        If SuppressEvents = True Then Exit Sub
        Call Controls_Changed()

    End Sub
    Private Sub Type1_Controls_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress1.TextChanged, txtAddress2.TextChanged, txtAddress3.TextChanged,
                        txtAddress4.TextChanged, txtPostCode.TextChanged, txtNameType1.TextChanged, txtCommentsType1.TextChanged, chkQuickCategory.CheckStateChanged,
                        txtWebsite.TextChanged, txtEmail.TextChanged

        If SuppressEvents = True Then Exit Sub
        Call Controls_Changed()

    End Sub
    ''' <summary>
    ''' Category ticks are not kept in CurrentValues; ReturnCatLinkArray reads them at save time.
    ''' Each tick, by mouse or key, marks the group as changed here.
    ''' </summary>
    Private Sub CatGroup_Controls_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameCatGroup.TextChanged, txtAbbreviationCatGroup.TextChanged, lstCategories.SelectedIndexChanged, lstCategories.ItemCheck
        If SuppressEvents = True Then Exit Sub
        Call Controls_Changed()
    End Sub
    ''' <summary>
    ''' Every user edit passes through here. It refreshes the whole snapshot, not just the changed
    ''' field, and marks the entry as pending.
    ''' </summary>
    Private Sub Controls_Changed()
        Call StoreCurrentValues()
        Me.btnSaveChanges_Current.Enabled = True
        ChangesToSave = True
    End Sub
    ''' <summary>
    ''' Copies the visible controls of the current panel into CurrentValues. The ID comes from the
    ''' selected entry, or is 0 when nothing is selected.
    ''' </summary>
    Private Sub StoreCurrentValues()
        Dim tAccount As CurrentScreenValues_Accounts
        Dim tCategory As CurrentScreenValues_Categories
        Dim tBank As CurrentScreenValues_Banks
        Dim tCatGroup As CurrentScreenValues_CatGroups
        Select Case CurrentFormType
            Case FormType.Banks
                ' The cast works only while CurrentValues was created for the same form type,
                ' which the constructor ensures.
                tBank = CType(CurrentValues, CurrentScreenValues_Banks)
                If Me.lstEntries.SelectedIndex < 0 Then
                    tBank.BankID = 0
                Else
                    tBank.BankID = CType(lstEntries.SelectedItem, Bank).BankID
                End If
                tBank.Title = txtNameType1.Text
                tBank.Address1 = txtAddress1.Text
                tBank.Address2 = txtAddress2.Text
                tBank.Address3 = txtAddress3.Text
                tBank.Address4 = txtAddress4.Text
                tBank.PostCode = txtPostCode.Text
                tBank.Website = txtWebsite.Text
                tBank.Email = txtEmail.Text
                tBank.Comments = txtCommentsType1.Text
                tBank.ContactNumArray = ContactNumbers3.getContactNumsArray()
            Case FormType.Categories
                tCategory = CType(CurrentValues, CurrentScreenValues_Categories)
                If Me.lstEntries.SelectedIndex < 0 Then
                    tCategory.CategoryID = 0
                Else
                    tCategory.CategoryID = CType(lstEntries.SelectedItem, Category).CategoryID
                End If
                tCategory.Title = txtNameType1.Text
                tCategory.Address1 = txtAddress1.Text
                tCategory.Address2 = txtAddress2.Text
                tCategory.Address3 = txtAddress3.Text
                tCategory.Address4 = txtAddress4.Text
                tCategory.PostCode = txtPostCode.Text
                tCategory.Website = txtWebsite.Text
                tCategory.Email = txtEmail.Text
                tCategory.Comments = txtCommentsType1.Text
                tCategory.ContactNumArray = ContactNumbers3.getContactNumsArray()
                tCategory.QuickCategory = chkQuickCategory.Checked
            Case FormType.Accounts
                tAccount = CType(CurrentValues, CurrentScreenValues_Accounts)
                If Me.lstEntries.SelectedIndex < 0 Then
                    tAccount.AccountID = 0
                Else
                    tAccount.AccountID = CType(lstEntries.SelectedItem, Account).AccountID
                End If
                If Me.comCurrency.SelectedIndex < 0 Then
                    tAccount.CurrencyID = 0
                Else
                    tAccount.CurrencyID = CType(comCurrency.SelectedItem, Currency).CurrencyID
                End If
                tAccount.Title = txtNameAccount.Text
                ' Val reads the leading number and ignores the rest, so "12.50" gives 12.5,
                ' "12abc" gives 12 and an empty or non-numeric box gives 0.
                tAccount.OpeningBalance = CDec(Val(txtOpenBalance.Text))
                tAccount.Comments = txtCommentsAccount.Text
                ' Ticked is stored as 0 and unticked as 1, the reverse of how UpdateFormControls
                ' sets the box.
                tAccount.AccountStatus = CType(IIf(chkAccountStatus.Checked = True, 0, 1), Byte)
                tAccount.MinBalance = CDec(Val(txtMinBalance.Text))
                tAccount.Abbreviation = txtAbbreviationAccount.Text
                tAccount.Bank = comBank.Text
                tAccount.AccountNumber = txtAccountNum.Text
                tAccount.SortCode = txtSortCode.Text
                tAccount.BankID = comBank.SelectedIndex

            Case FormType.CatGroups
                tCatGroup = CType(CurrentValues, CurrentScreenValues_CatGroups)
                If Me.lstEntries.SelectedIndex < 0 Then
                    tCatGroup.CatGroupID = 0
                Else
                    tCatGroup.CatGroupID = CType(lstEntries.SelectedItem, CatGroup).CatGroupID
                End If
                tCatGroup.Title = txtNameCatGroup.Text
                tCatGroup.Abbreviation = txtAbbreviationCatGroup.Text
        End Select
    End Sub
    Private Sub frm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Prompts only when something is pending. The form stays open only when a save is refused.
        If ChangesToSave = True Then CheckForSaveChanges()
        ' A refused save leaves ChangesToSave True, which cancels the close. "No" and a successful
        ' save both clear it, so the form closes.
        e.Cancel = ChangesToSave
    End Sub
    ''' <summary>
    ''' The contact-number control raises its own event. This handler marks the entry as pending in
    ''' the same way as Controls_Changed, holding suppression while it reads the grid.
    ''' </summary>
    Private Sub ContactNumbers3_DataChanged() Handles ContactNumbers3.DataChanged
        If Me.SuppressEvents = True Then Exit Sub
        ' Ends with SuppressEvents False rather than the earlier value. That value was already
        ' False, since the handler returns early when it is True.
        SuppressEvents = True
        StoreCurrentValues()
        Me.btnSaveChanges_Current.Enabled = True
        ChangesToSave = True
        SuppressEvents = False
    End Sub

#End Region

#Region "list"
    ''' <summary>
    ''' Rebinds the list and selects the entry whose ID matches aEntryId, or clears the selection if
    ''' no entry matches. It relies on list positions matching GlobalObj collection positions, which
    ''' holds because the Integer overload binds the list to that collection after sorting it.
    ''' </summary>
    Private Sub RefreshListBox(ByVal aEntryId As String)
        Dim tItemCount As Integer
        Dim tFoundID As Integer
        Dim tEntryID As Integer
        Dim tsuppress_events As Boolean
        tsuppress_events = SuppressEvents
        SuppressEvents = True
        tItemCount = 0
        ' Val turns the text into a number, and text that is not numeric gives 0.
        tEntryID = CInt(Val(aEntryId))
        ' Calls the Integer overload with 0, which rebinds and leaves nothing selected until a
        ' match is found.
        RefreshListBox(0)
        For c As Integer = 0 To Me.lstEntries.Items.Count - 1
            Select Case CurrentFormType
                Case FormType.Banks
                    tFoundID = GlobalObj.Banks(c).BankID
                Case FormType.Categories
                    tFoundID = GlobalObj.Categories(c).CategoryID
                Case FormType.Accounts
                    tFoundID = GlobalObj.Accounts(c).AccountID
                Case FormType.CatGroups
                    tFoundID = GlobalObj.CatGroups(c).CatGroupID
            End Select
            If tFoundID = tEntryID Then
                ' Stored as a 1-based position so that 0 can mean not found. A match at index 3
                ' stores 4 and selects index 3; no match stores 0 and selects -1.
                tItemCount = c + 1
                Exit For
            End If
        Next
        Me.lstEntries.SelectedIndex = Math.Min(Me.lstEntries.Items.Count, tItemCount) - 1
        SuppressEvents = tsuppress_events
    End Sub
    ''' <summary>
    ''' Clears and rebinds lstEntries to the freshly sorted global collection, then selects by a
    ''' 1-based number. With 5 items, 1 selects index 0 and 9 selects the last item; 0 or an empty
    ''' list gives -1, meaning no selection.
    ''' </summary>
    Private Sub RefreshListBox(Optional ByVal PreferredItemNumber As Integer = 1)
        Dim tSuppress_Events As Boolean
        tSuppress_Events = SuppressEvents
        SuppressEvents = True
        With lstEntries
            ' The data source is cleared first so that the list rebinds to the re-sorted
            ' collection.
            .DataSource = Nothing
            .DisplayMember = "Title"
            Select Case CurrentFormType
                Case FormType.Banks
                    GlobalObj.Banks.Sort()
                    .ValueMember = "BankID"
                    .DataSource = GlobalObj.Banks
                Case FormType.Categories
                    GlobalObj.Categories.Sort()
                    .ValueMember = "CategoryID"
                    .DataSource = GlobalObj.Categories
                Case FormType.Accounts
                    GlobalObj.Accounts.Sort()
                    .ValueMember = "AccountID"
                    .DataSource = GlobalObj.Accounts
                Case FormType.CatGroups
                    GlobalObj.CatGroups.Sort()
                    .ValueMember = "CatGroupID"
                    .DataSource = GlobalObj.CatGroups
            End Select

            .SelectedIndex = Math.Min(.Items.Count, PreferredItemNumber) - 1
        End With
        SuppressEvents = tSuppress_Events
    End Sub
    ''' <summary>
    ''' A user selection first resolves any pending edits, then refills the controls from the new
    ''' selection.
    ''' </summary>
    Private Sub lstEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEntries.SelectedIndexChanged
        If SuppressEvents = True Then Exit Sub
        CheckForSaveChanges()
    End Sub
#End Region
#Region "help functions"
    ''' <summary>
    ''' Clears the current panel's controls to their blank state and leaves nothing pending. It does
    ''' not change the list selection or CurrentValues.
    ''' </summary>
    Private Sub ResetForm()
        Dim tsuppress_events As Boolean
        tsuppress_events = SuppressEvents
        SuppressEvents = True
        Select Case CurrentFormType
            Case FormType.Banks, FormType.Categories
                Me.txtNameType1.Text = ""
                Me.txtAddress1.Text = ""
                Me.txtAddress2.Text = ""
                Me.txtAddress3.Text = ""
                Me.txtAddress4.Text = ""
                Me.txtPostCode.Text = ""
                Me.txtEmail.Text = ""
                Me.txtWebsite.Text = ""
                Me.txtCommentsType1.Text = ""
                Me.ContactNumbers3.ClearAllNumbers()
                Me.chkQuickCategory.Checked = False
            Case FormType.Accounts
                Me.txtNameAccount.Text = ""
                ' Account balances reset to "0.00" text, which Val reads back as 0.
                Me.txtOpenBalance.Text = "0.00"
                Me.txtCommentsAccount.Text = ""
                ' Unticked maps to status 1 when stored.
                Me.chkAccountStatus.Checked = False
                Me.txtMinBalance.Text = "0.00"
                ' Takes the first two characters of the pending new name, or an empty string when
                ' that box is empty.
                Me.txtAbbreviationAccount.Text = Microsoft.VisualBasic.Left(Me.txtNewName.Text, 2)
                Me.txtAccountNum.Text = ""
                Me.txtSortCode.Text = ""
                Me.comBank.SelectedIndex = -1
                ' Repeated for the same reason as the combo setup in Load, then the text is
                ' blanked so that no bank title is left showing.
                Me.comBank.SelectedIndex = -1
                Me.comBank.Text = ""

            Case FormType.CatGroups
                ' Unticking by code raises ItemCheck, which the caller's suppression keeps from
                ' marking the group as changed.
                For c As Integer = 0 To Me.lstCategories.Items.Count - 1
                    lstCategories.SetItemChecked(c, False)
                Next

                Me.txtNameCatGroup.Text = ""
                Me.txtAbbreviationCatGroup.Text = ""
        End Select
        Me.btnSaveChanges_Current.Enabled = False
        ChangesToSave = False
        SuppressEvents = tsuppress_events
    End Sub
    ''' <summary>
    ''' Returns the first position in GlobalObj.Currencies whose ID matches, or -1 if none matches.
    ''' Only as many positions as the combo holds are checked.
    ''' </summary>
    Private Function FindCurrencyIndex(ByVal aCurrencyID As Integer) As Integer
        Dim i As Integer
        For i = 0 To comCurrency.Items.Count - 1
            If GlobalObj.Currencies(i).CurrencyID = aCurrencyID Then
                Return i
            End If
        Next i
        Return -1
    End Function
    ''' <summary>
    ''' Same scan as FindCurrencyIndex, against GlobalObj.Banks and limited by the bank combo's item
    ''' count.
    ''' </summary>
    Private Function FindBankIndex(ByVal aBankID As Integer) As Integer
        Dim i As Integer
        For i = 0 To comBank.Items.Count - 1
            If GlobalObj.Banks(i).BankID = aBankID Then
                Return i
            End If
        Next i
        Return -1
    End Function
    ''' <summary>
    ''' Collects the CategoryID of every ticked item in list order. If items 1 and 3 of five are
    ''' ticked, j goes 0 then 1 and the array holds those two IDs.
    ''' </summary>
    Private Function ReturnCatLinkArray() As Array
        Dim tCatLinkIDs() As Integer
        Dim i As Integer
        Dim j As Integer
        ' Returns Nothing both for an empty list and when no category is ticked, since tCatLinkIDs
        ' is never dimensioned then.
        If lstCategories.Items.Count <= 0 Then
            Return Nothing
        End If
        j = -1
        For i = 0 To lstCategories.Items.Count - 1
            If lstCategories.GetItemChecked(i) = True Then
                j += 1
                ' The array grows by one slot for each tick, keeping the IDs already stored.
                ReDim Preserve tCatLinkIDs(j)
                tCatLinkIDs(j) = CType(Me.lstCategories.Items.Item(i), Category).CategoryID
            End If
        Next i
        Return tCatLinkIDs
    End Function
    ''' <summary>
    ''' Any resize that leaves the window not maximized is undone, so the fixed panel layout from
    ''' the constructor keeps the full screen.
    ''' </summary>
    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If

    End Sub

    Private Sub picWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picWebsite.Click
        Dim tAddress As String
        Dim tUri As Uri = Nothing
        Try
            tAddress = Me.txtWebsite.Text
            If tAddress.IndexOf("://") < 0 Then tAddress = "http://" & tAddress
            ' The scheme check turns away other schemes that contain "://", such as ftp, even when
            ' they parse as valid addresses.
            If Uri.TryCreate(tAddress, UriKind.Absolute, tUri) AndAlso (tUri.Scheme = Uri.UriSchemeHttp OrElse tUri.Scheme = Uri.UriSchemeHttps) Then
                System.Diagnostics.Process.Start(tUri.AbsoluteUri)
            Else
                MessageBox.Show("Sorry, unable to open this web page.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MessageBox.Show("Sorry, unable to open this web page.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the default mail handler on a mailto address built from the email box's text as
    ''' typed. Any failure to start it shows a message instead of throwing.
    ''' </summary>
    Private Sub picEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEmail.Click
        Try
            System.Diagnostics.Process.Start("mailto:" & Me.txtEmail.Text)
        Catch ex As Exception
            MessageBox.Show("Sorry, there is a problem starting this email process.", "Problem", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

#End Region

End Class
