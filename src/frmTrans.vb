' Shows one account's transactions in a grid with an edit panel beneath it, or, when built with a
' Transaction, shows only the edit panel as a dialog for that one transaction. The grid row picked
' by the user is loaded into mTransObj, and its fields fill the controls. Enter copies the
' controls back into mTransObj, saves it through the account collection in GlobalObj and reloads
' the grid. Display switches the controls between view, edit and new modes and lays out the
' banknote pictures. ChangesToSave is set by edits to the detail controls and decides whether
' leaving a row or the form first asks to save. Transfers are saved as two linked transactions,
' one in each account, with opposite amounts.
Imports TheMoneyProgram.KnowDotNet.KDNGrid

Public Class frmTrans

#Region " Types, Enums, Structures "
    ''' <summary>
    ''' Maps an amount's sign to an image index of btnAmountType and back; New sets Withdrawal to 0
    ''' and Deposit to 1.
    ''' </summary>
    Private Structure AmountImage_Structure
        Dim Withdrawal As Byte
        Dim Deposit As Byte
        ''' <summary>
        ''' A positive amount shows the Deposit image; zero and negative amounts show Withdrawal.
        ''' </summary>
        Public Function getImageIndex(ByVal aAmount As Decimal) As Byte
            If aAmount > 0 Then
                Return Deposit
            Else
                Return Withdrawal
            End If
        End Function
        ''' <summary>
        ''' Any index other than Withdrawal flips to Withdrawal, so an unexpected index falls back
        ''' to a withdrawal.
        ''' </summary>
        Public Function ToggleImageIndex(ByVal aCurrentIndexValue As Object) As Byte
            If aCurrentIndexValue = Withdrawal Then
                Return Deposit
            Else
                Return Withdrawal
            End If
        End Function
        ''' <summary>
        ''' Follows the same sign rule as getImageIndex: 12.50 gives "Deposit", while 0 and -12.50
        ''' give "Withdrawal".
        ''' </summary>
        Public Function getAmountEndText(ByVal aAmount As Decimal) As String
            If aAmount > 0 Then
                Return "Deposit"
            Else
                Return "Withdrawal"
            End If
        End Function
    End Structure
    ''' <summary>
    ''' Holds the form's display state and sets the visibility, read-only state and layout of the
    ''' controls from it. It is a field of the form, so its members change that one copy, and frm
    ''' must be set (New does so) before any member touches controls.
    ''' </summary>
    Private Structure Display_Structure
        Dim frm As frmTrans
        Dim isTransOnlyWindow As Boolean
        Private isViewMode As Boolean
        Private CurrentNumDisplayNotes As Integer
        Private mIsTransfer As Boolean
        ''' <summary>
        ''' Setting it lays out the controls at once, so chkTransfer's handler only needs to assign
        ''' it.
        ''' </summary>
        Public Property isTransfer() As Boolean
            Get
                Return mIsTransfer
            End Get
            Set(ByVal Value As Boolean)
                mIsTransfer = Value
                SetupControlsForCurrentView()
                PositionNotes(True)
            End Set
        End Property
        ''' <summary>
        ''' Readies the panel for a new transaction by clearing the text fields and category and
        ''' dropping the transfer layout; the caller sets the date and amount type afterwards.
        ''' </summary>
        Public Sub NewMode()
            isViewMode = False
            mIsTransfer = False
            ResetValues()
            SetupControlsForCurrentView()
            PositionNotes(True)
        End Sub
        ''' <summary>
        ''' Keeps the transfer flag and the field values, and only unlocks the controls.
        ''' </summary>
        Public Sub EditMode()
            isViewMode = False
            SetupControlsForCurrentView()
            PositionNotes(True)
        End Sub
        Public Sub ViewMode()
            isViewMode = True
            SetupControlsForCurrentView()
            PositionNotes(True)
        End Sub
        ''' <summary>
        ''' Selects the row whose hidden transaction ID equals aTransactionID, makes it current and
        ''' unselects all the others; when no row matches, none stays selected. Val turns the cell
        ''' into a number before comparing.
        ''' </summary>
        Public Sub PositionGrid(ByVal aTransactionID As Integer)
            Dim i As Integer
            For i = 0 To CType(frm.DataGrid1.DataSource, DataTable).Rows.Count - 1
                If Val(CType(frm.DataGrid1.DataSource, DataTable).Rows(i).Item("Hidden_TransactionID")) = aTransactionID Then
                    Call frm.DataGrid1.Select(i)
                    frm.DataGrid1.CurrentRowIndex = i
                Else
                    Call frm.DataGrid1.UnSelect(i)
                End If
            Next
        End Sub
        ''' <summary>
        ''' Route used by the form's Resize handler; without an argument, the notes are redrawn only
        ''' when the number that fits has changed.
        ''' </summary>
        Public Sub UpdateNotesPosition(Optional ByVal aHideNotes As Boolean = False)
            PositionNotes(aHideNotes)
        End Sub
        Public Sub ResetValues()
            With frm
                .txtAmount.Text = ""
                .txtComment.Text = ""
                .txtNumber.Text = ""
                ' Twice, as in Load: the bound combo keeps its first item after the first.
                .comCategory.SelectedIndex = -1
                .comCategory.SelectedIndex = -1
            End With
        End Sub
        ''' <summary>
        ''' Works in two layers: the first part depends on the window kind, the second on view
        ''' versus edit. In view mode the text boxes turn read-only with a flat border, and
        ''' read-only text boxes stand in for the date, the category and the transfer combos. For
        ''' example, view mode with a transfer shows txtFromView and txtToView and hides comFrom and
        ''' comTo.
        ''' </summary>
        Private Sub SetupControlsForCurrentView()
            With frm
                If isTransOnlyWindow Then
                    'Transaction details only
                    .MinimumSize = New Size(10, 10)
                    ' The single-transaction dialog is cut down to the options panel, moved to the
                    ' top, plus 42 pixels.
                    .Height = .panelOptions.Height + 42
                    .panelOptions.Top = 0
                    .FormBorderStyle = FormBorderStyle.FixedDialog
                    .MinimizeBox = False
                    .MaximizeBox = False
                    .StartPosition = FormStartPosition.CenterParent
                    .DataGrid1.Visible = False
                    .comAccounts.Visible = False
                    .btnView.Visible = False
                    .btnNew.Visible = False
                    .chkTransfer.Visible = False
                    .comFrom.Visible = False
                    .txtFromView.Visible = False
                    .comTo.Visible = False
                    .txtToView.Visible = False
                    .lblTransferFrom.Enabled = False
                    .lblTransferTo.Enabled = False
                    .lblTransferFrom.Visible = False
                    .lblTransferTo.Visible = False
                Else
                    .chkTransfer.Enabled = Not isViewMode
                    .comFrom.Visible = Not isViewMode And mIsTransfer
                    .txtFromView.Visible = isViewMode And mIsTransfer
                    .comTo.Visible = Not isViewMode And mIsTransfer
                    .txtToView.Visible = isViewMode And mIsTransfer
                    .btnSplit.Enabled = Not isViewMode
                    .btnCancelEdit.Visible = Not isViewMode
                    .panelOptions.Enabled = Not isViewMode
                    .lblTransferFrom.Enabled = Not isViewMode And mIsTransfer
                    .lblTransferTo.Enabled = Not isViewMode And mIsTransfer
                    .lblTransferFrom.Visible = mIsTransfer
                    .lblTransferTo.Visible = mIsTransfer
                End If
                .EntryDate.Visible = Not isViewMode
                .txtDateView.Visible = isViewMode
                .txtAmount.ReadOnly = isViewMode
                .txtAmount.BorderStyle = IIf(isViewMode, BorderStyle.FixedSingle, BorderStyle.Fixed3D)
                .txtComment.ReadOnly = isViewMode
                .txtComment.BorderStyle = IIf(isViewMode, BorderStyle.FixedSingle, BorderStyle.Fixed3D)
                .txtNumber.ReadOnly = isViewMode
                .txtNumber.BorderStyle = IIf(isViewMode, BorderStyle.FixedSingle, BorderStyle.Fixed3D)
                .txtCategoryView.Visible = isViewMode
                .comCategory.Visible = Not isViewMode
                .btnAmountType.Enabled = Not isViewMode
                .lblDate.Enabled = Not isViewMode
                .lblNumber.Enabled = Not isViewMode
                .lblComment.Enabled = Not isViewMode
                .lblAmount.Enabled = Not isViewMode
                .lblCategory.Enabled = Not isViewMode
                ' The same button reads Edit in view mode and Cancel while editing;
                ' btnCancelEdit_Click branches on this text.
                .btnCancelEdit.Text = IIf(isViewMode, "Edit", "Cancel")
                .btnEnter.Visible = Not isViewMode
            End With
        End Sub
        ''' <summary>
        ''' Shows as many of the 15 note pictures as fit in the form width. Note.PicIDToDisplay
        ''' chooses which ones, and Note.NoteLeftCoord places them from left to right. The work is
        ''' skipped when the count that fits is unchanged, unless ForceRedraw is set.
        ''' </summary>
        Private Sub PositionNotes(Optional ByVal ForceRedraw As Boolean = False)
            ' Form Resize can fire inside InitializeComponent, before New sets frm and fills
            ' PicNotes, so the call returns quietly then.
            If IsNothing(frm) Then Exit Sub
            If IsNothing(frm.PicNotes(1)) Then Exit Sub
            Dim Note As Note
            Dim i As Integer
            ' The notes are hidden for transfers, in view mode and in the dialog window.
            If mIsTransfer Or isViewMode Or isTransOnlyWindow Then
                For i = 1 To 15
                    frm.PicNotes(i).Visible = False
                Next
                Exit Sub
            End If
            Note = New Note()
            Dim iNumberCanBeDisplayed As Integer = Note.NumberOfNotesThatCanBeDisplayed(frm.Width)
            ' Example: the form widens so that 8 notes fit instead of 6. All 15 are hidden, then 8
            ' are shown at Top 88, and CurrentNumDisplayNotes becomes 8.
            If CurrentNumDisplayNotes <> iNumberCanBeDisplayed Or ForceRedraw Then
                'not yet done. Wipe out the chocolate, and rebuild.
                For i = 1 To 15
                    frm.PicNotes(i).Visible = False
                Next
                Dim picNote As PictureBox
                For i = 1 To iNumberCanBeDisplayed
                    picNote = frm.PicNotes(Note.PicIDToDisplay(GlobalObj.Notes, i, iNumberCanBeDisplayed))
                    With picNote
                        .Visible = True
                        .Top = 88
                        .Left = Note.NoteLeftCoord(i)
                    End With
                Next
                ' Remembered so that the next resize can skip the rebuild.
                CurrentNumDisplayNotes = iNumberCanBeDisplayed
            End If
        End Sub
    End Structure

#End Region

#Region " Properties "

    ''' <summary>
    ''' The split dialog opened from btnSplit; its ValueUpdated event replaces mTransObj.
    ''' </summary>
    Private WithEvents childSplit As frmSplit
    ''' <summary>
    ''' Passed to CreateTransListDataSource to choose the table layout.
    ''' </summary>
    Private CurrentTableStyle As Integer = 1
    ''' <summary>
    ''' The account whose transactions are in the grid. It is turned into a string key with
    ''' Format(..., "") for GlobalObj.Accounts lookups.
    ''' </summary>
    Private mCurrentAccountID As Object
    ''' <summary>
    ''' True when New got a Transaction; the form is then a dialog for that transaction alone, with
    ''' no grid.
    ''' </summary>
    Private mDisplayTransOnly As Boolean
    ''' <summary>
    ''' The transaction being shown or edited. The controls are filled from it and written back to
    ''' it before saving.
    ''' </summary>
    Private mTransObj As Transaction
    ''' <summary>
    ''' Note pictures by slot 1 to 15, filled in New; slot 0 is left empty, and every loop starts at
    ''' 1.
    ''' </summary>
    Private PicNotes(0 To 15) As System.Windows.Forms.PictureBox
    Private TransStatusChanged(1, 0) As Integer 'aTransID, aTransStatus
    ''' <summary>
    ''' Width reserved for the grid's scroll bar when ResizeDataGridColumns sizes the columns.
    ''' </summary>
    Private Const SCROLLWIDTH As Integer = 17
    ''' <summary>
    ''' Index into the grid's DefaultView of the row loaded into mTransObj. A value of -1 means no
    ''' row, which UpdateTransObjFromCurrentlySelectedRow treats as nothing to load.
    ''' </summary>
    Private CurrentlySelectedRow As Integer = -1
    ''' <summary>
    ''' Cleared while a grid click is asking to save, so SaveCurrentTrans doesn't move the selection
    ''' back to the saved row over the row just clicked.
    ''' </summary>
    Private SelectLastRowOK As Boolean = True
    ''' <summary>
    ''' True when New got account 0, so that Load picks the account last viewed from the registry;
    ''' false keeps the account New was given.
    ''' </summary>
    Private UseRegistryDefaultAccount As Boolean = True
    ''' <summary>
    ''' Set by edits to the detail fields. When true, leaving the row, switching account or closing
    ''' asks to save, and Enter is enabled.
    ''' </summary>
    Private ChangesToSave As Boolean = False
    ''' <summary>
    ''' Account IDs in the same order as the items of comFrom and comTo, so a combo index maps
    ''' straight to an account ID; rebuilt by FillComboWithAccounts.
    ''' </summary>
    Private comboAccountID(0) As Integer
    ''' <summary>
    ''' Date given to the next new transaction: today at first, then the date of the last new
    ''' transaction saved.
    ''' </summary>
    Private NextNewDate As Date = Now.Date
    Private SplitValues(2, 0) As String

    Private Const SplitValue_Category As Integer = 0
    Private Const SplitValue_Comment As Integer = 1
    Private Const SplitValue_Amount As Integer = 2

#End Region

#Region " Form Methods "
    Private AmountImage As AmountImage_Structure
    Private Display As Display_Structure
    ''' <summary>
    ''' An aCurrentAccountID of 0 means no account was asked for, so the first account is used until
    ''' Load looks in the registry. When aTransObj is given, the form becomes a dialog for that
    ''' transaction.
    ''' </summary>
    Public Sub New(ByVal aCurrentAccountID As Integer, Optional ByVal aTransObj As Transaction = Nothing)
        ' This call is required by the Windows Form Designer.
        Call InitializeComponent()
        ' Display holds frm so that its layout code can reach the controls; it must be set before
        ' Load calls any Display mode.
        Display.frm = Me
        If aCurrentAccountID = 0 Then
            mCurrentAccountID = GlobalObj.Accounts(0).AccountID
        Else
            mCurrentAccountID = aCurrentAccountID
            UseRegistryDefaultAccount = False
        End If
        mDisplayTransOnly = Not IsNothing(aTransObj)
        Display.isTransOnlyWindow = mDisplayTransOnly
        mTransObj = aTransObj
        If mDisplayTransOnly Then
            Me.WindowState = FormWindowState.Normal
            Me.ControlBox = True
        End If
        ' The slot order follows the note values from 10 to 500. PositionNotes indexes this array
        ' by the slot number that Note.PicIDToDisplay returns.
        PicNotes(1) = picNote10
        PicNotes(2) = picNote20
        PicNotes(3) = picNote30
        PicNotes(4) = picNote40
        PicNotes(5) = picNote50
        PicNotes(6) = picNote60
        PicNotes(7) = picNote70
        PicNotes(8) = picNote80
        PicNotes(9) = picNote90
        PicNotes(10) = picNote100
        PicNotes(11) = picNote150
        PicNotes(12) = picNote200
        PicNotes(13) = picNote300
        PicNotes(14) = picNote400
        PicNotes(15) = picNote500
        ' These are the image indexes btnAmountType shows: 0 for a withdrawal and 1 for a deposit.
        AmountImage.Withdrawal = 0
        AmountImage.Deposit = 1
    End Sub
    Private Sub frmTrans_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The button that lists mTransObj's fields appears only in programmer mode.
        btnTransInfoProgrammer.Visible = GlobalObj.MainApp.ProgrammerMode
        With GlobalObj.MainApp
            Me.BackColor = .SchemeColor(.CurrentColorScheme, MoneyColor.MainBackground)
            Call ColourPanel(panelList)
            panelList.Style.ContainerStyle.BaseColor = .SchemeColor(.CurrentColorScheme, MoneyColor.Transparent)
            Call ColourPanel(panelOptions)
            panelOptions.Style.ContainerStyle.BaseColor = .SchemeColor(.CurrentColorScheme, MoneyColor.Transparent)
        End With
        ' An account asked for by New is kept.
        If mDisplayTransOnly = False And UseRegistryDefaultAccount Then
            mCurrentAccountID = GlobalObj.Accounts(0).AccountID
        End If
        ' Accounts and categories are sorted before the combos are bound to them, which fixes the
        ' order of their items.
        GlobalObj.Accounts.Sort()
        GlobalObj.Categories.Sort()
        ' Account lookups use the ID formatted as a string key.
        GlobalObj.Accounts(Format(mCurrentAccountID, "")).Transactions.Sort()

        MainForm.lblCurrentPage.Text = "Transactions"

        ' A throwaway Transaction supplies the field length limits, so the text boxes can't take
        ' values longer than the object allows.
        With New Transaction
            txtNumber.MaxLength = .MaximumChequeNumberSize
            txtComment.MaxLength = .MaximumCommentSize
        End With
        ' The dialog opens ready for editing; the full window opens in view mode on the selected
        ' row.
        If mDisplayTransOnly Then
            Display.EditMode()
        Else
            Display.ViewMode()
            With comAccounts
                ' With only one account there is nothing to switch to, so the account combo and
                ' the View button stay hidden.
                .Visible = (GlobalObj.Accounts.Count > 1)
                btnView.Visible = .Visible
                If .Visible = True Then
                    .DisplayMember = "Title"
                    .ValueMember = "AccountID"
                    .DataSource = GlobalObj.Accounts
                    .SelectedIndex = 0
                    .SelectedIndex = 0
                End If
            End With
        End If

        ' Bound to the categories with a blank start, so a new transaction has no category until
        ' one is picked or typed.
        With comCategory
            .DisplayMember = "Title"
            .ValueMember = "CategoryID"
            .DataSource = GlobalObj.Categories
            .Text = ""
            .SelectedIndex = -1
            .SelectedIndex = -1
        End With

        If mDisplayTransOnly = False Then
            ' A transfer needs at least two accounts.
            chkTransfer.Visible = (GlobalObj.Accounts.Count > 1)
        End If

        ' Must run before the registry lookup below. It fills comboAccountID, which
        ' getAccountControlIndex searches, and comAccounts is bound to the same sorted account
        ' list, so an index found there also fits comAccounts.
        Call SetUpTransferAccountCombos()

        If comAccounts.Visible And UseRegistryDefaultAccount = True Then
            Dim RegistryValues As RegistryValues = New RegistryValues(GlobalObj.MainApp.Title, False)
            ' When the saved account no longer exists, the index is -1 and the combo keeps the
            ' first account.
            Dim AcctIDX As Integer = getAccountControlIndex(RegistryValues.CurrentAccountID)
            If AcctIDX >= 0 Then
                comAccounts.SelectedIndex = AcctIDX
            End If
            mCurrentAccountID = comAccounts.SelectedValue
            ' As after View: the transfer combos and the View button follow the account shown.
            Call UpdateViewButton()
            Call SetUpTransferAccountCombos()
        End If
        ' The list window loads the grid and its last row; the dialog shows the transaction it was
        ' given.
        If mDisplayTransOnly = False Then
            ChangeAccount()
            ResizeDataGridColumns(DataGrid1, SCROLLWIDTH)
        Else
            UpdateFieldsFromObject()
        End If

    End Sub

#End Region

#Region " General Events "
    ''' <summary>
    ''' After SaveCurrentTrans, the fields are filled again from mTransObj, so they show the
    ''' transaction as it now stands. In the dialog, the save has already set DialogResult to OK.
    ''' </summary>
    Private Sub btnEnter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnter.Click
        Me.Cursor = Cursors.WaitCursor
        Call SaveCurrentTrans()
        Call UpdateFieldsFromObject()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' In the dialog the button only closes the form; frmTrans_Closing then asks about unsaved
    ''' changes.
    ''' </summary>
    Private Sub btnCancelEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelEdit.Click
        If mDisplayTransOnly Then
            Me.Close()
            Exit Sub
        End If
        ' "Edit" means view mode: the selected row is reloaded and unlocked with no pending
        ' changes. Otherwise the button is Cancel, and reloading the row drops the edits and,
        ' through UpdateFieldsFromObject, the pending-changes flag before going back to view mode.
        If btnCancelEdit.Text = "Edit" Then
            UpdateTransObjFromCurrentlySelectedRow()
            ChangesMade(False)
            Display.EditMode()
        Else
            UpdateTransObjFromCurrentlySelectedRow()
            Display.ViewMode()
        End If
    End Sub
    Private Sub DataGrid1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGrid1.Resize
        Call ResizeDataGridColumns(DataGrid1, SCROLLWIDTH)
    End Sub
    ''' <summary>
    ''' The View button is enabled only while the combo shows an account other than the one in the
    ''' grid.
    ''' </summary>
    Private Sub comAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comAccounts.SelectedIndexChanged
        Call UpdateViewButton()
    End Sub
    ''' <summary>
    ''' Switches the grid to the account chosen in comAccounts after offering to save the current
    ''' edit. It then rebuilds the transfer combos so that From defaults to the new account, and
    ''' stores the account in the registry for the next start.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If OKtoExitOrChangeTrans() = False Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        mCurrentAccountID = comAccounts.SelectedValue
        Call ChangeAccount()
        Call UpdateViewButton()
        Call SetUpTransferAccountCombos()
        With New RegistryValues(GlobalObj.MainApp.Title, False)
            .CurrentAccountID = mCurrentAccountID
            .SaveAllValues()
        End With
        ChangesMade(False)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' The notes are laid out again only when the number that fits has changed.
    ''' </summary>
    Private Sub frmTrans_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Display.UpdateNotesPosition()
    End Sub
    ''' <summary>
    ''' Each note's Tag holds its value, and clicking a note puts that value in the amount box; for
    ''' example, a Tag of "20" gives "20.00". The sign stays as btnAmountType shows it.
    ''' </summary>
    Private Sub NoteClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNote10.Click, picNote20.Click, picNote30.Click, picNote40.Click, picNote50.Click, picNote60.Click, picNote70.Click, picNote80.Click, picNote90.Click, picNote100.Click, picNote150.Click, picNote200.Click, picNote300.Click, picNote400.Click, picNote500.Click
        If IsNothing(PicNotes(1)) Then Exit Sub
        ' A split transaction's amount is the sum of its splits, so a single value can't be
        ' entered.
        If mTransObj.SplitCount = 0 Then
            txtAmount.Text = Format(Val(CType(sender, PictureBox).Tag), "0.00")
            'I think that if you clicked a note, you would want to update the category with the Quick Entry Category (if it exists)
            If GlobalObj.Categories.getQuickCategoryID >= 0 Then
                ' A result of -1 from getCategoryControlIndex leaves the combo blank.
                comCategory.SelectedIndex = getCategoryControlIndex(GlobalObj.Categories.getQuickCategoryID)
            End If
        Else : MessageBox.Show("Sorry, a single amount can't be entered for a split transaction", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Setting isTransfer lays out the transfer controls and notes again. Filling the fields from
    ''' an object also lands here, which is why UpdateFieldsFromObject clears the change flag last.
    ''' </summary>
    Private Sub chkTransfer_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransfer.CheckedChanged
        Display.isTransfer = chkTransfer.Checked
        ChangesMade(True)
    End Sub
    ''' <summary>
    ''' Flips between withdrawal and deposit. The amount text stays positive, and the sign is
    ''' applied when saving.
    ''' </summary>
    Private Sub btnAmountType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAmountType.Click
        btnAmountType.ImageIndex = AmountImage.ToggleImageIndex(btnAmountType.ImageIndex)
        ChangesMade(True)
    End Sub
    ''' <summary>
    ''' A click on a row first offers to save the current edit; choosing Cancel reselects the
    ''' previous row and ignores the click.
    ''' </summary>
    Private Sub DataGrid1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGrid1.MouseUp
        SelectLastRowOK = False
        If OKtoExitOrChangeTrans() = False Then
            DataGrid1.Select(CurrentlySelectedRow)
            Exit Sub
        End If
        SelectLastRowOK = True

        Dim GridColumnName As String = Nothing
        Dim Value As Object = Nothing
        ' Returns the clicked row index, or -1 when no row was hit, and fills in the clicked
        ' column's name and value.
        Dim i As Integer = CGrid.GetClickedCellAndRow(CType(DataGrid1.DataSource, DataTable), DataGrid1, GridColumnName, Value, False)
        If i > -1 Then DataGrid1.Select(i)
        ' A second click on the row already selected opens it for editing; a first click only
        ' shows it.
        Dim SelectHasntChanged As Boolean = (CurrentlySelectedRow = i) And i > -1
        CurrentlySelectedRow = i
        ' A click on the status checkbox flips it at once and writes it to both the database
        ' record and the cached transaction, without going through Enter. Example: a ticked row
        ' (True) becomes False and is stored as 0.
        If UCase(GridColumnName) = "TRANSSTATUS" Then
            'TransStatus has been clicked
            Dim valTransStatusON As Boolean = Not CType(DataGrid1.DataSource, DataTable).DefaultView(i)("TransStatus")
            Dim TransStatus As Byte = IIf(valTransStatusON, 1, 0)
            Dim aTransID As Integer = CType(CType(DataGrid1.DataSource, DataTable).DefaultView.Item(CurrentlySelectedRow).Item("Hidden_TransactionID"), Integer)

            CType(DataGrid1.DataSource, DataTable).DefaultView.Item(i)("TransStatus") = valTransStatusON
            With GlobalObj.Accounts(Format(mCurrentAccountID, ""))
                .Transactions.UpdateTransStatusDatabaseRecord(mCurrentAccountID, aTransID, TransStatus, "")
                .Transactions(Format(aTransID, "")).TransStatus = TransStatus
            End With
        End If


        ' The row is reloaded after the status change, so mTransObj carries the new status.
        Call UpdateTransObjFromCurrentlySelectedRow()
        If SelectHasntChanged And GridColumnName <> "TransStatus" Then
            Display.EditMode()
        Else
            Display.ViewMode()
        End If
        ' Loading a row counts as no change.
        ChangesMade(False)

    End Sub
    ''' <summary>
    ''' Reached from ProcessCmdKey rather than through a Handles clause. Delete removes the selected
    ''' row after a confirmation, which warns when the row is one side of a transfer.
    ''' </summary>
    Private Sub DataGrid1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim RowIsSelected As Boolean = False
        ' IsSelected can throw when CurrentlySelectedRow is -1 or past the last row; the row then
        ' counts as not selected.
        Try : RowIsSelected = DataGrid1.IsSelected(CurrentlySelectedRow)
        Catch : End Try
        If e.KeyCode = Keys.Delete Then
            'The little buggar has done an oopsy. He pressed delete in our grid.
            If RowIsSelected Then
                ' A transfer's hidden linked transaction ID is positive, while 0 marks an ordinary
                ' row.
                Dim LinkedTransaction As Boolean = CType(DataGrid1.DataSource, DataTable).DefaultView(CurrentlySelectedRow)("Hidden_TransferTransID") > 0
                Dim Message As String
                If LinkedTransaction Then
                    Message = "This record has a linked transaction via a previous transfer request." & _
                              vbNewLine & vbNewLine & _
                              "Are you sure you want to delete transactions from both accounts?"
                Else : Message = "Are you sure you want to delete this record?"
                End If

                If MessageBox.Show(Message, "Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    GlobalObj.Accounts(Format(mCurrentAccountID, "")).RemoveTransaction(Format(CType(DataGrid1.DataSource, DataTable).DefaultView(CurrentlySelectedRow)("Hidden_TransactionID"), ""))
                    ' The grid is rebuilt from the account and the fields are cleared, since
                    ' mTransObj still refers to the deleted transaction.
                    LoadGrid()
                    Display.ResetValues()
                    Call Display.ViewMode()
                    ChangesMade(False)
                End If
            Else
                'No row has been selected for deletion. Give him a kick up the jipper...
                Call MessageBox.Show("Please select a row before trying to delete a record.", "No Selection", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Delete in the grid goes to DataGrid1_KeyUp from here: Mono's grid would remove the selected
    ''' rows itself although it is read-only, and its cell editor, not the grid, gets the key up.
    ''' An account with no rows keeps all keys from the grid, which fails moving its cell there.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If Not DataGrid1.ContainsFocus Then Return MyBase.ProcessCmdKey(msg, keyData)
        If keyData <> Keys.Delete Then Return MyBase.ProcessCmdKey(msg, keyData) OrElse CType(DataGrid1.DataSource, DataTable).DefaultView.Count = 0
        ' Returning True marks Delete as handled, so the grid doesn't receive it as well.
        DataGrid1_KeyUp(DataGrid1, New KeyEventArgs(keyData))
        Return True
    End Function
    ''' <summary>
    ''' Starts a blank withdrawal in the current account, dated NextNewDate. mTransObj becomes a
    ''' fresh Transaction, which SaveCurrentTrans adds as new while its TransactionID is 0.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Call Display.NewMode()
        mTransObj = New Transaction
        mTransObj.AccountID = mCurrentAccountID
        mTransObj.EntryDate = NextNewDate
        EntryDate.Value = mTransObj.EntryDate
        ' Setting EntryDate.Value above fires the change handler, so the flag is cleared after it.
        ChangesMade(False)
        UpdateSplitButton(False)
        txtAmountView.Visible = False
        txtAmount.Visible = True
        chkTransfer.Checked = False
        btnAmountType.ImageIndex = AmountImage.Withdrawal
    End Sub

    ''' <summary>
    ''' Choosing Cancel in the save prompt keeps the form open.
    ''' </summary>
    Private Sub frmTrans_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If OKtoExitOrChangeTrans() = False Then e.Cancel = True
    End Sub


#End Region

#Region " Transaction Detail Events "

    ''' <summary>
    ''' Opens the split dialog on mTransObj after copying every typed field into it. The returned
    ''' object either has no splits and goes back to a single amount, or has splits whose total
    ''' becomes the amount, with category -1 marking a split.
    ''' </summary>
    Private Sub btnSplit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSplit.Click
        Dim amount As Decimal = Val(txtAmount.Text)
        ' The amount box is always positive, and the withdrawal image makes the amount negative;
        ' for example, 45 typed as a withdrawal becomes -45.
        If btnAmountType.ImageIndex = AmountImage.Withdrawal Then amount = amount * -1
        mTransObj.Amount = amount
        ' UpdateFieldsFromObject fills every field from mTransObj after the split, so what was
        ' typed before it goes there too.
        mTransObj.EntryDate = DateValue(EntryDate.Value)
        mTransObj.ChequeNumber = txtNumber.Text
        mTransObj.Comment = txtComment.Text
        childSplit = New frmSplit(mTransObj)
        AddHandler childSplit.ValueUpdated, AddressOf childSplitValueUpdated
        Select Case childSplit.ShowDialog
            Case DialogResult.Cancel
                'Nothing needs to change
            Case Else
                If mTransObj.SplitCount = 0 Then
                    ' With no splits left, the amount typed before the dialog is restored, and a
                    ' split-marker category (-1) becomes 0, meaning none.
                    mTransObj.Amount = amount
                    If mTransObj.CategoryID < 0 Then mTransObj.CategoryID = 0
                    UpdateSplitButton(False)
                Else
                    ' Example: splits of -30 and -20 give -50, shown as "50.00" with the
                    ' withdrawal image.
                    mTransObj.Amount = mTransObj.SplitTotalAmount
                    mTransObj.CategoryID = -1
                    UpdateSplitButton(True)
                End If
                txtAmount.Text = Format(Math.Abs(mTransObj.Amount), "0.00")
                btnAmountType.ImageIndex = AmountImage.getImageIndex(mTransObj.Amount)
                UpdateFieldsFromObject()
                ChangesMade(True)
        End Select
    End Sub
    ''' <summary>
    ''' The split dialog sends back its transaction, which replaces mTransObj. btnSplit_Click reads
    ''' SplitCount and SplitTotalAmount from this object once the dialog closes.
    ''' </summary>
    Private Sub childSplitValueUpdated(ByVal sender As Object, ByVal e As ValueUpdatedEventArgs) Handles childSplit.ValueUpdated
        mTransObj = e.NewValue
    End Sub

    ''' <summary>
    ''' Any detail edit marks unsaved changes. Code that fills the fields also triggers this, so
    ''' those callers clear the flag afterwards.
    ''' </summary>
    Private Sub TransDetails_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntryDate.ValueChanged, comFrom.SelectedIndexChanged, comTo.SelectedIndexChanged, txtNumber.TextChanged, txtComment.TextChanged, comCategory.SelectedIndexChanged, txtAmount.TextChanged
        ChangesMade(True)
    End Sub

    ''' <summary>
    ''' The list window is kept maximised; only the dialog keeps another window state.
    ''' </summary>
    Private Sub form_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        If Not mDisplayTransOnly Then
            If Me.WindowState <> FormWindowState.Maximized Then Me.WindowState = FormWindowState.Maximized
        End If
    End Sub
#End Region

#Region " General Methods "
    ''' <summary>
    ''' Rebuilds the grid from the current account. The data table comes from the account, the
    ''' columns are styled here, and the last row is selected and set current; ChangeAccount then
    ''' loads that row into the panel.
    ''' </summary>
    Private Sub LoadGrid()
        GlobalObj.Accounts(Format(mCurrentAccountID, "")).Transactions.Sort()
        Dim aGridColumnStyle As DataGridColumnStyle
        Dim aDataTable As DataTable = GlobalObj.Accounts(Format(mCurrentAccountID, "")).CreateTransListDataSource(CurrentTableStyle)
        Dim aDataView As DataView = aDataTable.DefaultView
        ' Mono's grid keeps the row numbers selected in the table it showed before.
        If Not IsNothing(DataGrid1.DataSource) Then Call UnselectAllDataGridRows()
        DataGrid1.DataSource = aDataView

        Dim aTableStyle As DataGridTableStyle = CGrid.GetTableStyle(aDataTable)

        ' The status column shows a checkbox; DataGrid1_MouseUp recognises clicks on it by the
        ' name TRANSSTATUS.
        aGridColumnStyle = New CGridCheckBoxStyle("TRANSSTATUS", 60, HorizontalAlignment.Center, False, "Checked?", "", False, True, False, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("ENTRYDATE", 80, HorizontalAlignment.Center, True, "Date", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("Category", 80, HorizontalAlignment.Left, True, "Category", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("DEPOSIT", 80, HorizontalAlignment.Right, True, "Deposit", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("WITHDRAWAL", 80, HorizontalAlignment.Right, True, "Withdrawal", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("BALANCE", 80, HorizontalAlignment.Right, True, "Balance", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        ' The three hidden columns have a width of 0. They stay in the data so that row clicks,
        ' deletes and PositionGrid can read the transaction and transfer IDs.
        aGridColumnStyle = New CGridTextBoxStyle("Hidden_TransactionID", 0, HorizontalAlignment.Right, True, "", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("Hidden_TransferTransID", 0, HorizontalAlignment.Right, True, "", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)
        aGridColumnStyle = New CGridTextBoxStyle("Hidden_TransferAccountID", 0, HorizontalAlignment.Right, True, "", String.Empty, "")
        Call CGrid.AddColumn(aTableStyle, aGridColumnStyle)

        With aTableStyle
            .AlternatingBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid1)
            .BackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.Grid2)
            .HeaderBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.ContainerBack)
            .SelectionBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedBack)
            .SelectionForeColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.GridSelectedFore)
            .RowHeadersVisible = False
            .AllowSorting = False
            ' This second HeaderBackColor assignment replaces the one above, so the headers use
            ' the HeaderFade colour.
            .HeaderBackColor = GlobalObj.MainApp.SchemeColor(GlobalObj.MainApp.CurrentColorScheme, MoneyColor.HeaderFade)
            .HeaderForeColor = Color.White
        End With
        Call CGrid.SetGridStyle(DataGrid1, aDataTable, aTableStyle)
        Call CGrid.DisableAddNew(DataGrid1, Me)
        DataGrid1.CaptionVisible = False

        ' The last row is selected after a load. An empty table gives -1, so nothing is selected
        ' and no row is loaded.
        CurrentlySelectedRow = aDataTable.Rows.Count - 1
        Call UnselectAllDataGridRows()
        If CurrentlySelectedRow >= 0 Then
            DataGrid1.CurrentRowIndex = CurrentlySelectedRow
            DataGrid1.Select(CurrentlySelectedRow)
        End If
        ChangesMade(False)
    End Sub
    ''' <summary>
    ''' Shows mCurrentAccountID's title and loads its transactions, with the last row in the panel,
    ''' in view mode.
    ''' </summary>
    Private Sub ChangeAccount()
        With GlobalObj.Accounts(Format(mCurrentAccountID, ""))
            panelList.HeaderText = .Title
        End With
        LoadGrid()
        UpdateTransObjFromCurrentlySelectedRow()
        Display.ViewMode()

    End Sub
    Private Sub UpdateViewButton()
        ' SelectedValue is compared as an account ID; equality means the grid already shows that
        ' account.
        btnView.Enabled = IIf(comAccounts.SelectedValue = mCurrentAccountID, False, True)
    End Sub
    ''' <summary>
    ''' Returns the CategoryID to store. A split gives -1, and a picked item gives its ID. Typed
    ''' text gives the ID of an existing category with that title, or else a new category made from
    ''' the text. Example: a typed title not in the list is added through AddEditCategory, and the
    ''' combo is rebound so the title appears. An empty combo gives 0.
    ''' </summary>
    Private Function SaveCategoryAndReturnCategoryID() As Integer
        Dim Category As Category
        Dim CategoryID As Integer
        If mTransObj.SplitCount > 0 Then Return -1
        If comCategory.SelectedIndex >= 0 Then Return comCategory.SelectedValue
        If comCategory.Text <> "" Then
            Category = New Category
            CategoryID = Category.getCategoryIDFromCategoriesObj(GlobalObj.Categories, comCategory.Text)
            If CategoryID >= 0 Then Return CategoryID
            Category = New Category(0, comCategory.Text, False, "", "", "", "", "", "", "", "", Nothing)
            CategoryID = GlobalObj.Categories.AddEditCategory(Category)
            comCategory.DataSource = GlobalObj.Categories
            comCategory.Refresh()
            Return CategoryID
        End If
        Return 0 'means "no selection"
    End Function
    ''' <summary>
    ''' Loads the transaction of the selected grid row from the account collection into mTransObj
    ''' and the fields; with -1, nothing changes.
    ''' </summary>
    Private Sub UpdateTransObjFromCurrentlySelectedRow()
        If CurrentlySelectedRow < 0 Then Exit Sub
        Dim aTransactionID As Integer
        aTransactionID = CType(DataGrid1.DataSource, DataTable).DefaultView.Item(CurrentlySelectedRow).Item("Hidden_TransactionID")
        mTransObj = GlobalObj.Accounts(Format(mCurrentAccountID, ""))(Format(aTransactionID, ""))
        UpdateFieldsFromObject()
    End Sub
#End Region

#Region " Transaction Detail Methods "
    ''' <summary>
    ''' Fills every control from mTransObj and ends with no pending changes, undoing the flag that
    ''' the assignments set through the change handlers. CategoryID picks the category display:
    ''' below 0 is a split with the category combo hidden, 0 is no category, and above 0 is that
    ''' category.
    ''' </summary>
    Private Sub UpdateFieldsFromObject()
        Dim iCategoryID As Integer
        With mTransObj
            EntryDate.Value = .EntryDate
            txtDateView.Text = .EntryDate.ToShortDateString
            ' The box holds the absolute value, and the image holds the sign: -12.5 gives "12.50",
            ' the withdrawal image and a view text of " 12.50 (Withdrawal)".
            txtAmount.Text = Format(Math.Abs(.Amount), "0.00")
            btnAmountType.ImageIndex = AmountImage.getImageIndex(.Amount)
            txtAmountView.Text = " " & txtAmount.Text & " (" & AmountImage.getAmountEndText(.Amount) & ")"
            txtNumber.Text = .ChequeNumber
            iCategoryID = .CategoryID
            If iCategoryID < 0 Then 'Split
                comCategory.Visible = False
                txtCategoryView.Text = "** Multiple Split **"
                UpdateSplitButton(True)
            ElseIf iCategoryID = 0 Then 'NOT Split
                comCategory.Visible = True
                comCategory.SelectedIndex = getCategoryControlIndex(.CategoryID)
                txtCategoryView.Text = ""
                UpdateSplitButton(False)
            Else
                comCategory.SelectedIndex = getCategoryControlIndex(.CategoryID)
                txtCategoryView.Text = comCategory.Text
                UpdateSplitButton(False)
            End If
            ' A split's amount can't be typed, so the read-only amount view replaces the box and
            ' the sign button. It widens to 170 to fill their space.
            txtAmountView.Visible = (.CategoryID < 0) 'true if mTransObj is split, false if not
            txtAmount.Visible = Not txtAmountView.Visible

            btnAmountType.Visible = Not txtAmountView.Visible
            If btnAmountType.Visible Then
                txtAmountView.Width = 80
            Else
                txtAmountView.Width = 170
            End If

            txtComment.Text = .Comment
            ' A positive TransferTransID marks a transfer: From shows the transaction's own
            ' account, and To shows the linked account.
            If .TransferTransID > 0 Then
                chkTransfer.Checked = True
                comFrom.SelectedIndex = getAccountControlIndex(.AccountID)
                txtFromView.Text = comFrom.Text
                comTo.SelectedIndex = getAccountControlIndex(mTransObj.TransferAccountID)
                txtToView.Text = comTo.Text
            Else
                chkTransfer.Checked = False
            End If
        End With
        ChangesMade(False)
    End Sub
    ''' <summary>
    ''' Copies the fields into mTransObj. A transfer is booked to the From account, the sign comes
    ''' from btnAmountType, and a split keeps its split total whatever the amount box says.
    ''' </summary>
    Private Sub UpdateObjectFromFields()
        Dim IsNew As Boolean
        Dim aNewAccountID As Integer
        Dim aAmount As Decimal
        Dim aIsTransfer As Boolean
        aIsTransfer = chkTransfer.Checked
        IsNew = (mTransObj.TransactionID = 0)
        If aIsTransfer Then
            aNewAccountID = comboAccountID(comFrom.SelectedIndex)
        Else : aNewAccountID = mCurrentAccountID
        End If
        aAmount = Val(txtAmount.Text)
        If btnAmountType.ImageIndex = AmountImage.Withdrawal Then aAmount = aAmount * -1
        If mTransObj.SplitCount > 0 Then aAmount = mTransObj.SplitTotalAmount
        With mTransObj
            .AccountID = aNewAccountID
            .EntryDate = DateValue(EntryDate.Value)
            .Amount = aAmount
            .Comment = txtComment.Text
            .ChequeNumber = txtNumber.Text
            ' May add a new category when the typed text matches none.
            .CategoryID = SaveCategoryAndReturnCategoryID()
        End With
    End Sub
    ''' <summary>
    ''' In the dialog, Enter stays enabled even with no changes.
    ''' </summary>
    Private Sub ChangesMade(ByVal ChangesMade As Boolean)
        Me.ChangesToSave = ChangesMade
        btnEnter.Enabled = ChangesToSave Or mDisplayTransOnly

    End Sub
    ''' <summary>
    ''' Yes saves and No discards, and both allow the move; Cancel, or closing the prompt, returns
    ''' False so the caller stays put.
    ''' </summary>
    Private Function OKtoExitOrChangeTrans() As Boolean
        If ChangesToSave = False Then Return True
        Select Case MessageBox.Show("Do you want to save changes to transaction?", "Save Changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Case Windows.Forms.DialogResult.Yes
                Call SaveCurrentTrans()
                Return True
            Case Windows.Forms.DialogResult.No
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Validates, writes the fields into mTransObj and saves it through its account. A transfer is
    ''' always saved as fresh: any old pair is removed and the From side is added. The To side is
    ''' then added with the amount and splits negated, linked to the From side, and the From side is
    ''' saved again with the link. Example: 100 as a withdrawal from A to B gives -100 in A and +100
    ''' in B.
    ''' </summary>
    Private Sub SaveCurrentTrans()
        Dim IsTransfer As Boolean
        Dim IsNew As Boolean
        Dim i As Integer
        Dim AccountIDFrom, AccountIDTo As Integer
        Dim NewTransID As Integer
        Dim RelatedTransID As Integer
        If OKtoSaveTrans() = False Then Exit Sub
        IsTransfer = chkTransfer.Checked
        IsNew = (mTransObj.TransactionID = 0)
        ' Remembered so the next New starts on the same date.
        If IsNew Then NextNewDate = DateValue(EntryDate.Value)

        'WE CHECK BOTH mTransObj.TransferAccountID AND mTransObj.TransferTransID; because in SaveCurrentTrans, we're allowed to wipe out transfer by clearing
        'the "Transfer" tickbox or to wipe it out by setting to a different transfer account OR different transaction to link to. (probably not able to do this
        'from the UI though right now)

        If IsTransfer = False And (mTransObj.TransferAccountID > 0 Or mTransObj.TransferTransID > 0) Then
            ' Unticking Transfer removes the linked transaction from the other account. The link
            ' fields are cleared so the save below stores an ordinary transaction.
            GlobalObj.Accounts(Format(mTransObj.TransferAccountID, "")).Transactions.Remove(Format(mTransObj.TransferTransID, ""))
            mTransObj.TransferAccountID = 0
            mTransObj.TransferTransID = 0
        End If
        UpdateObjectFromFields()
        If IsTransfer Then
            AccountIDFrom = comboAccountID(comFrom.SelectedIndex)
            AccountIDTo = comboAccountID(comTo.SelectedIndex)
            ' An edited transfer is replaced rather than updated, so the old transaction and its
            ' counterpart are removed first. The counterpart's removal is wrapped in Try because
            ' it may already be gone.
            If IsNew = False Then
                GlobalObj.Accounts(Format(mCurrentAccountID, "")).Transactions.Remove(Format(mTransObj.TransactionID, ""))
                Try
                    GlobalObj.Accounts(Format(mTransObj.TransferAccountID, "")).Transactions.Remove(Format(mTransObj.TransferTransID, ""))
                Catch : End Try
            End If
            ' A TransactionID of 0 makes AddEditTransaction add it as new in the From account.
            mTransObj.TransactionID = 0
            mTransObj.AccountID = AccountIDFrom
        End If

        ' The transaction is saved first so that its new ID can be stored in the linked
        ' transaction.
        NewTransID = GlobalObj.Accounts(Format(mTransObj.AccountID, "")).AddEditTransaction(mTransObj)
        mTransObj.TransactionID = NewTransID

        If IsTransfer Then
            Dim RelatedTransaction As New Transaction
            RelatedTransaction.TransactionID = 0
            RelatedTransaction.AccountID = AccountIDTo
            RelatedTransaction.EntryDate = mTransObj.EntryDate
            RelatedTransaction.Comment = mTransObj.Comment
            RelatedTransaction.TransStatus = 0
            RelatedTransaction.CategoryID = mTransObj.CategoryID
            RelatedTransaction.ChequeNumber = mTransObj.ChequeNumber
            RelatedTransaction.Amount = mTransObj.Amount * -1
            RelatedTransaction.TransferAccountID = AccountIDFrom
            RelatedTransaction.TransferTransID = mTransObj.TransactionID

            For i = 0 To mTransObj.SplitCount - 1
                RelatedTransaction.AddSplit(mTransObj.Split(i).CategoryID, mTransObj.Split(i).Amount * -1, mTransObj.Split(i).Comment)
            Next
            RelatedTransID = GlobalObj.Accounts(Format(AccountIDTo, "")).AddEditTransaction(RelatedTransaction)
            mTransObj.TransferTransID = RelatedTransID
            mTransObj.TransferAccountID = AccountIDTo
            ' Saved a second time so that the From side stores the To side's IDs as well; each
            ' side now points at the other.
            GlobalObj.Accounts(Format(AccountIDFrom, "")).AddEditTransaction(mTransObj)
        End If
        ' A single-transaction dialog closes after saving, with OK and no save prompt, and does not
        ' reload the grid.
        If mDisplayTransOnly Then
            ChangesToSave = False
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If
        ' In the list window: reload, clear the panel, reselect the saved row unless a grid click
        ' is waiting, and return to view mode.
        LoadGrid()

        Display.ResetValues()
        If SelectLastRowOK Then Display.PositionGrid(mTransObj.TransactionID)
        Display.ViewMode()
        ChangesToSave = False

    End Sub
    ''' <summary>
    ''' Blocks an empty amount, and a transfer whose From and To show the same account. Both combos
    ''' list the same accounts in the same order, so equal indexes mean the same account.
    ''' </summary>
    Private Function OKtoSaveTrans() As Boolean
        Dim aIsTransfer As Boolean
        aIsTransfer = chkTransfer.Checked
        If txtAmount.Text = "" Then
            MessageBox.Show("Please enter an amount before saving.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        If aIsTransfer Then
            If comFrom.SelectedIndex = comTo.SelectedIndex Then
                MessageBox.Show("You cannot transfer from and to the same account!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Without a split the button is a small "S" to the right of the category combo. With a split
    ''' it covers the combo's area and reads "Split Categories...", since the combo is hidden then.
    ''' </summary>
    Private Function UpdateSplitButton(ByVal SplitOn As Boolean) As Object
        Dim NewButtonHeight As Integer = 20
        Dim NewButtonWidth As Integer = 16
        Dim NewButtonLeft As Integer = comCategory.Left + comCategory.Width + 10
        Dim NewButtonTop As Integer = comCategory.Top
        Dim NewButtonCaption As String = "S"
        If SplitOn Then
            NewButtonHeight = comCategory.Height
            NewButtonWidth = comCategory.Width
            NewButtonLeft = comCategory.Left
            NewButtonTop = comCategory.Top
            NewButtonCaption = "Split Categories..."
        End If
        With btnSplit
            .Text = NewButtonCaption
            .Left = NewButtonLeft
            .Top = NewButtonTop
            .Width = NewButtonWidth
            .Height = NewButtonHeight
        End With
    End Function
    ''' <summary>
    ''' Linear search of the bound category items; it returns -1 when the ID isn't found, which
    ''' clears the combo's selection when assigned.
    ''' </summary>
    Private Function getCategoryControlIndex(ByVal aCategoryID As Integer) As Integer
        Dim i As Integer
        For i = 0 To comCategory.Items.Count - 1
            If CType(comCategory.Items(i), Category).CategoryID = aCategoryID Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Looks up comboAccountID, so the result is an index for comFrom and comTo; -1 when the ID
    ''' isn't found.
    ''' </summary>
    Private Function getAccountControlIndex(ByVal aAccountID As Integer) As Integer
        Dim i As Integer
        For i = 0 To comboAccountID.GetUpperBound(0)
            If comboAccountID(i) = aAccountID Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Gives To a default other than the current account. With accounts 5 and 7 and current account
    ''' 5, it returns 1; with only one account, it returns -1.
    ''' </summary>
    Private Function getFirstAccountControlIndexExcept(ByVal aExceptionAccountID As Integer) As Integer
        Dim i As Integer
        For i = 0 To comboAccountID.GetUpperBound(0)
            If comboAccountID(i) <> aExceptionAccountID Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Unselects every row of the grid's table by index.
    ''' </summary>
    Private Sub UnselectAllDataGridRows()
        Dim dt As DataTable = DataGrid1.DataSource
        Dim i As Integer
        For i = 0 To dt.Rows.Count - 1
            DataGrid1.UnSelect(i)
        Next
    End Sub
    ''' <summary>
    ''' Refills the combo with account titles and keeps comboAccountID in step, index for index.
    ''' Both combos come from the same loop, so their indexes agree.
    ''' </summary>
    Private Sub FillComboWithAccounts(ByVal combo As ComboBox)
        combo.Items.Clear()
        Dim i As Integer
        For i = 0 To GlobalObj.Accounts.Count - 1
            ReDim Preserve comboAccountID(i)
            comboAccountID(i) = GlobalObj.Accounts(i).AccountID
            combo.Items.Add(GlobalObj.Accounts(i).Title)
        Next
    End Sub
    ''' <summary>
    ''' From starts on the account shown in the grid, and To starts on the first other account.
    ''' </summary>
    Private Sub SetUpTransferAccountCombos()
        Call FillComboWithAccounts(comFrom)
        comFrom.SelectedIndex = getAccountControlIndex(mCurrentAccountID)
        Call FillComboWithAccounts(comTo)
        comTo.SelectedIndex = getFirstAccountControlIndexExcept(mCurrentAccountID)
    End Sub

    ''' <summary>
    ''' Lists mTransObj's fields and each of its splits in a frmProgrammer window.
    ''' </summary>
    Private Sub btnTransInfoProgrammer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransInfoProgrammer.Click
        Dim frmProg As frmProgrammer
        Dim s As String = ""
        Dim i As Integer
        Dim Split As TransactionSplit
        With mTransObj
            s &= "TransactionID = " & .TransactionID : s &= vbNewLine
            s &= "AccountID = " & .AccountID : s &= vbNewLine
            s &= "CategoryID = " & .CategoryID : s &= vbNewLine
            s &= "Amount = " & .Amount : s &= vbNewLine
            s &= "ChequeNumber = " & .ChequeNumber : s &= vbNewLine
            s &= "Comment = " & .Comment : s &= vbNewLine
            s &= "EntryDate = " & .EntryDate : s &= vbNewLine
            s &= "TransferAccountID = " & .TransferAccountID : s &= vbNewLine
            s &= "TransferTransID = " & .TransferTransID : s &= vbNewLine
            s &= "TransStatus = " & .TransStatus : s &= vbNewLine
            If .SplitCount > 0 Then
                For i = 0 To .SplitCount - 1
                    Split = .Split(i)
                    s &= "     Amount = " & Split.Amount : s &= vbNewLine
                    s &= "     CategoryID = " & Split.CategoryID : s &= vbNewLine
                    s &= "     Comment = " & Split.Comment : s &= vbNewLine
                    Split = Nothing
                    s &= vbNewLine
                Next
            Else
                s &= "     No Splits"
                s &= vbNewLine
            End If
        End With
        frmProg = New frmProgrammer(s)
        frmProg.Show()

    End Sub

#End Region

End Class
