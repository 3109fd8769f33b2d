''' <summary>
''' Provides a developer test form that works on the shared GlobalObj data: it generates a new data
''' file filled with random banks, accounts, categories, transactions, category groups and scheduled
''' series, adds fixed scheduled series to an existing account, lists the loaded records as text,
''' and offers colour, RTF, chart, calendar, database-creation and key tools. The generator replaces
''' GlobalObj and creates a blank file. It adds records in dependency order (banks, accounts,
''' categories, transactions, groups, scheduled series) while SuspendDatabaseDump is held True, then
''' writes everything with one DumpAllData call. CreateRandomInteger and CreateRandomDecimal supply
''' every random value and reseed on each call. The text view sends every line through
''' AddNewLineToRTB, and the message passed to the constructor is the only form-level state.
''' </summary>
Public Class frmProgrammer

    ''' <summary>
    ''' Takes an optional message, empty by default, and keeps it in mMessage after the designer
    ''' controls exist; the Load handler later copies it into txtMessage.
    ''' </summary>
    Public Sub New(Optional ByVal aMessage As String = "")

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        mMessage = aMessage

    End Sub

    ''' <summary>
    ''' Fills the file summary, seeds the generator's count boxes with random defaults, and fills
    ''' the colour list only in programmer mode.
    ''' </summary>
    Private Sub frmProgrammer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        UpdateFileDetails()

        ' set up default values
        txtBanks.Text = CreateRandomInteger(4, 12)
        ' With CreateRandomInteger's formula Int(upper * Rnd() + lower), the defaults fall within
        ' 4 to 15 banks (set above), 1 to 12 accounts, 4 to 33 categories and 300 to 3299
        ' transactions.
        txtAccounts.Text = CreateRandomInteger(1, 12)
        txtCategories.Text = CreateRandomInteger(4, 30)
        txtTrans.Text = CreateRandomInteger(300, 3000)

        ' The colour list is shown and filled only in programmer mode, so outside that mode it
        ' stays hidden and empty.
        comColors.Visible = GlobalObj.MainApp.ProgrammerMode
        If GlobalObj.MainApp.ProgrammerMode Then
            Dim MyColour As Color
            ' The Color type converter's standard values are the named colours; each is stored as
            ' its KnownColor value rather than as the Color itself.
            For Each MyColour In System.ComponentModel.TypeDescriptor.GetConverter(GetType(Color)).GetStandardValues()
                comColors.Items.Add(MyColour.ToKnownColor())
            Next
            ' Selecting index 0 needs at least one entry, which the loop above supplies from the
            ' converter's list.
            comColors.SelectedIndex = 0
        End If

        ' Shows the message handed to the constructor, which is empty when none was given.
        txtMessage.Text = mMessage

        ' Starts the serialisation choice on its first entry.
        comSerialize.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Shows the current file name and record counts, or a no-file notice when CurrentFileName is
    ''' empty; it is called at load and again after a file is generated.
    ''' </summary>
    Private Sub UpdateFileDetails()
        If GlobalObj.MainApp.CurrentFileName <> "" Then
            lblCurrentFile.Text = GlobalObj.MainApp.CurrentFileName
            lblNumRecords.Text = CStr(GlobalObj.Accounts.Count) & " accounts, " & _
                                CStr(GlobalObj.Banks.Count) & " banks, " & _
                                CStr(GlobalObj.Currencies.Count) & " currencies"
        Else
            ' In this branch lblNumRecords is not touched, so it keeps whatever text it already
            ' had.
            lblCurrentFile.Text = "No File Loaded"
        End If
    End Sub

#Region " Create a new file "

    ''' <summary>
    ''' Builds a new data file of random records. It resets GlobalObj, picks an unused file name,
    ''' creates a blank database, adds each enabled record kind, then records the file as current
    ''' and dumps all data once. Transactions and category groups are built only inside the
    ''' categories step.
    ''' </summary>
    Private Sub btnCreateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateFile.Click

        ' here we will create a file with random data.
        Dim iNumBanks As Integer
        Dim iNumAccounts As Integer
        Dim iNumCurrencies As Integer
        Dim iNumCategories As Integer
        Dim iNumCategoryGroups As Integer
        Dim iNumTransactions As Integer
        Dim iNumScheduled As Integer
        Dim iNumExceptions As Integer
        Dim MyBank As Bank
        Dim MyAccount As Account
        Dim MyCategory As Category
        Dim MyCatGroup As CatGroup
        Dim MyTransaction As Transaction
        Dim MySchedSeries As RegularTransSeries
        Dim MySchedInd As RegularTransInd
        Dim ExceptionRequired As Boolean

        Dim i As Integer, iFileNum As Integer
        Dim iCatGroupArraySize As Integer, iCatarr() As Integer
        Dim iCatPos As Integer, iCatVal As Integer

        Me.Cursor = Cursors.WaitCursor

        Dim sFileName As String

        ' Replaces the shared data object, so the new file starts from empty collections instead
        ' of the records of any file already loaded.
        GlobalObj = New GlobalObject()

        CheckPasswordAndKey()

        ' 1) Create file
        iFileNum = 0
        ' Tries test0.mon, test1.mon and so on in the current directory, and stops at the first
        ' name that does not exist yet.
        Do
            sFileName = CurDir() & "\test" & CStr(iFileNum) & ".mon"
            If System.IO.File.Exists(sFileName) = False Then
                Exit Do
            End If
            iFileNum += 1
        Loop While iFileNum <= 9999999

        ' The blank database must exist at the chosen path before any records are added to
        ' GlobalObj's collections.
        CreateNewBlankDatabase(sFileName, "")

        ' Held True for the whole bulk load and cleared only just before the single DumpAllData
        ' call at the end.
        GlobalObj.SuspendDatabaseDump = True

        ' 2) Bank
        iNumBanks = 0
        If chkBanks.Checked Then
            ' Val returns 0 for non-numeric text, and a count of 0 makes the loop below run no
            ' times.
            iNumBanks = Val(txtBanks.Text)
            For i = 1 To iNumBanks
                MyBank = New Bank()
                With MyBank
                    .BankID = 0
                    .Title = "Bank " & CStr(i)
                    .Address1 = "Address Line 1 " & CStr(i)
                    .Address2 = "Address Line 2 " & CStr(i)
                    .Address3 = "Address Line 3 " & CStr(i)
                    .Address4 = "Address Line 4 " & CStr(i)
                    .PostCode = "Post Code " & CStr(i)
                    ' Each bank gets two contact numbers, which the data view later lists through
                    ' ContactNum(j) and the default indexer.
                    .AddContactNum("Work", "Work Num " & CStr(i))
                    .AddContactNum("Mobile 2", "Mobile 2 " & CStr(i))
                    .Comment = "Comment for Bank " & CStr(i)
                    .Email = "Email for Bank " & CStr(i)
                    .Website = "website for Bank " & CStr(i)
                    GlobalObj.Banks.AddEditBank(MyBank)
                End With
            Next
        End If

        ' 3) Account
        iNumAccounts = 0
        If chkAccounts.Checked Then
            iNumAccounts = Val(txtAccounts.Text)

            For i = 1 To iNumAccounts
                MyAccount = New Account()
                With MyAccount
                    .AccountID = 0
                    .CurrencyID = 1
                    .Title = "Account " & CStr(i)
                    ' CreateRandomDecimal(-100, 500) gives a whole part from -100 to 398 and a
                    ' fraction part from 0 to 98.
                    .OpeningBalance = CreateRandomDecimal(-100, 500)
                    .Comment = "Comments for Account " & CStr(i)
                    ' CreateRandomInteger(1, 2) returns 1 or 2, so the status is 0 or 1.
                    .AccountStatus = CreateRandomInteger(1, 2) - 1
                    .MinBalance = CreateRandomDecimal(-100, 500)
                    ' Takes the first two characters of the title plus the index; for "Account 3"
                    ' that is "Ac" & "3" = "Ac3".
                    .Abbreviation = Microsoft.VisualBasic.Left(.Title, 2) & CStr(i)
                    ' A bank is linked only when banks were generated; the ID then ranges from 1
                    ' to iNumBanks.
                    If iNumBanks > 0 Then
                        .BankID = CreateRandomInteger(1, iNumBanks)
                    End If
                    GlobalObj.Accounts.AddEditAccount(MyAccount)
                End With
            Next
        End If

        ' 4) Categories
        iNumCategories = 0
        iNumCategoryGroups = 0
        ' Transactions and category groups both need category IDs, so they are generated only
        ' inside this block.
        If chkCategories.Checked Then
            iNumCategories = Val(txtCategories.Text)
            For i = 1 To iNumCategories
                MyCategory = New Category
                With MyCategory
                    .CategoryID = 0
                    .Title = "Category " & CStr(i)
                    .Address1 = "Address Line 1 " & CStr(i)
                    .Address2 = "Address Line 2 " & CStr(i)
                    .Address3 = "Address Line 3 " & CStr(i)
                    .Address4 = "Address Line 4 " & CStr(i)
                    .PostCode = "Post Code " & CStr(i)
                    .AddContactNum("Work", "Work Num " & CStr(i))
                    .AddContactNum("Mobile 2", "Mobile 2 " & CStr(i))
                    .Comment = "Comment for cat " & CStr(i)
                    .Email = "Email for cat " & CStr(i)
                    .Website = "website for cat " & CStr(i)
                    GlobalObj.Categories.AddEditCategory(MyCategory)
                End With
            Next

            ' 5) Transactions
            iNumTransactions = 0
            ' Transactions also need accounts, which is why checking chkTransactions forces
            ' chkAccounts on through the CheckedChanged handler.
            If chkTransactions.Checked Then
                iNumTransactions = Val(txtTrans.Text)
                For i = 1 To iNumTransactions
                    MyTransaction = New Transaction
                    With MyTransaction
                        .TransactionID = 0
                        ' Picks an account number from 1 to iNumAccounts; it is used below to look
                        ' up the owning account.
                        .AccountID = CreateRandomInteger(1, iNumAccounts)
                        ' Goes back 0 to 599 days from now, then formats the result as a short
                        ' date and parses it back, which leaves the date with no time part.
                        .EntryDate = CDate(Format(DateAdd(DateInterval.Day, CreateRandomInteger(0, 600) * -1, Now), "Short Date"))
                        .Amount = CreateRandomDecimal(-200, 400)
                        .Comment = "Comment for trans " & CStr(i)
                        ' CreateRandomInteger(0, 4) returns 0 to 3, so the cheque number is blank
                        ' one time in four and "123456" otherwise.
                        .ChequeNumber = IIf(CreateRandomInteger(0, 4) = 1, "", "123456")
                        ' Ranges from 1 to iNumCategories.
                        .CategoryID = CreateRandomInteger(1, iNumCategories)
                        ' Adds the transaction to its account's own list, finding the account
                        ' through the collection's string key made from the numeric ID.
                        GlobalObj.Accounts(Format(.AccountID), False).AddEditTransaction(MyTransaction)
                    End With
                Next
            End If

            ' Creates 1 to 10 category groups.
            iNumCategoryGroups = CreateRandomInteger(1, 10)
            For i = 1 To iNumCategoryGroups
                MyCatGroup = New CatGroup()
                With MyCatGroup
                    .CatGroupID = 0
                    .Title = "Cat Group " & CStr(i)
                    .Abbreviation = Microsoft.VisualBasic.Left(.Title, 2) & CStr(i)
                    ReDim iCatarr(0)
                    ' Each group links to between 1 and iNumCategories categories; the IDs are
                    ' drawn independently, so the same category can appear more than once in one
                    ' group.
                    iCatGroupArraySize = CreateRandomInteger(1, iNumCategories)
                    ReDim iCatarr(iCatGroupArraySize - 1)
                    For iCatPos = 1 To iCatGroupArraySize
                        iCatarr(iCatPos - 1) = CreateRandomInteger(1, iNumCategories)
                    Next
                    ' The array is assigned whole to the group, and the data view reads it back
                    ' through NumLinks and the group's default indexer.
                    .CatLinkArray = iCatarr
                    GlobalObj.CatGroups.AddEditCatGroup(MyCatGroup)
                End With
            Next

        End If

        ' 6) Scheduled Items
        iNumScheduled = 0
        iNumExceptions = 0
        ' The series object is created here, but the loop replaces it with a fresh one on each
        ' pass, so no series shares state with the one before it.
        Dim MyRegularTransSeries As New RegularTransSeries()
        If chkScheduled.Checked Then
            ' Creates 10 to 59 scheduled series.
            iNumScheduled = CreateRandomInteger(10, 50)
            For i = 1 To iNumScheduled
                MySchedInd = New RegularTransInd()
                MyRegularTransSeries = New RegularTransSeries()
                With MyRegularTransSeries
                    ' CreateRandomInteger(1, 7) returns 1 to 7, so about one series in seven also
                    ' gets an exception record.
                    ExceptionRequired = (CreateRandomInteger(1, 7) = 2)
                    .RegularTransSeriesID = 0
                    .AccountID = CreateRandomInteger(1, iNumAccounts)
                    If ExceptionRequired Then
                        ' The exception object is filled only when ExceptionRequired is True;
                        ' otherwise it stays unused for this pass.
                        MySchedInd.RegularTransIndID = 0
                        ' ** make some of these change the account
                        If CreateRandomInteger(1, 5) = 2 Then
                            ' CreateRandomInteger(1, 5) returns 1 to 5, so one exception in five
                            ' moves to a randomly chosen account and the rest keep the series
                            ' account.
                            MySchedInd.AccountID = CreateRandomInteger(1, iNumAccounts)
                        Else
                            MySchedInd.AccountID = .AccountID
                        End If
                    End If
                    .CategoryID = CreateRandomInteger(1, iNumCategories)
                    If ExceptionRequired Then
                        ' ** make some of these change the category
                        If CreateRandomInteger(1, 5) = 2 Then
                            ' In the same way, one exception in five takes a random category and
                            ' the rest copy the series category.
                            MySchedInd.CategoryID = (CreateRandomInteger(1, iNumCategories))
                        Else
                            MySchedInd.CategoryID = .CategoryID
                        End If
                    End If
                    ' ** random dates
                    .StartDate = DateAdd(DateInterval.Day, CreateRandomInteger(-30, 60), Now)
                    If ExceptionRequired Then
                        ' The start date lies 30 days before to 29 days after now. The exception
                        ' replaces that first occurrence with a date 1 to 8 days later and has its
                        ' own comment and amount.
                        MySchedInd.ReplacedDate = .StartDate
                        MySchedInd.NewDate = DateAdd(DateInterval.Day, CreateRandomInteger(1, 8), .StartDate)
                        MySchedInd.Comment = "comment for ind " & CStr(i)
                        MySchedInd.Amount = CreateRandomDecimal(-200, 400)
                    End If
                    .NumPayments = 0
                    ' The defaults are a far-future end date and no payment count; at most one of
                    ' the branches below replaces them.
                    .EndDate = DateValue("1/1/3001")
                    ' ** some have an end date
                    If CreateRandomInteger(1, 5) = 2 Then
                        ' One series in five ends 31 to 90 days from now.
                        .EndDate = DateAdd(DateInterval.Day, CreateRandomInteger(31, 60), Now)
                        ' ** some have a number of payments
                    ElseIf CreateRandomInteger(1, 3) = 2 Then
                        ' This branch is reached only when the end-date branch fails, so 4/5 × 1/3
                        ' = 4/15 of the series, about 27%, get 2 to 21 payments.
                        .NumPayments = CreateRandomInteger(2, 20)
                    End If

                    .Comment = "Comment " & CStr(i)
                    ' ** make them mostly single, monthly or quarterly..
                    .FrequencyID = CreateRandomInteger(1, 9)
                    ' A Freq.OneOff series ends on its start date, replacing any end date
                    ' picked above. NumPayments is left as chosen.
                    If .FrequencyID = Freq.OneOff Then .EndDate = .StartDate
                    ' The series amount is drawn the same way as a transaction amount: a whole
                    ' part from -200 to 198 and a fraction from 0 to 98.
                    .Amount = CreateRandomDecimal(-200, 400)

                    ' One series in five gets an auto-entry value from 0 to 6; the rest get -1.
                    If (CreateRandomInteger(1, 5)) = 2 Then
                        .AutoEntryDays = CreateRandomInteger(0, 7)
                    Else
                        .AutoEntryDays = -1
                    End If

                    ' The series is added before its exception, so the ID read on the next lines
                    ' is whatever the add left on the series.
                    GlobalObj.RegularTransSeries.AddEditTransSeries(MyRegularTransSeries)

                    ' A Freq.OneOff series gets no exception, even when ExceptionRequired
                    ' prepared one.
                    If ExceptionRequired And .FrequencyID > Freq.OneOff Then
                        MySchedInd.RegularTransSeriesID = .RegularTransSeriesID
                        ' Finds the stored series through the key made from its ID and attaches
                        ' the exception to it.
                        GlobalObj.RegularTransSeries(Format(.RegularTransSeriesID)).AddEditException(MySchedInd)
                    End If

                End With ' with mysched
            Next ' imyscheduled
        End If

        ' Records the new file as current and puts it first in the recent list before the summary
        ' labels are refreshed.
        GlobalObj.MainApp.CurrentFileName = sFileName
        NewFirstRecentFile(sFileName)
        UpdateFileDetails()
        GlobalObj.SuspendDatabaseDump = False

        ' The single write of all collections, made once the suspend flag is cleared.
        GlobalObj.DumpAllData("")
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds a fixed list of scheduled series to one account found by title. It first checks that
    ''' the account and one category exist, then holds dumping off while adding, and finally writes
    ''' only the scheduled-series collection to the current file.
    ''' </summary>
    Private Sub CreatePelnovikSmileRegularTransSeries()

        ' Or evaluates both lookups. If either returns Nothing, the routine warns and exits before
        ' touching the suspend flag, so nothing is added.
        If IsNothing(GlobalObj.Accounts("Smile", False)) = True Or _
        IsNothing(GlobalObj.Categories("North Lanarkshire", True)) = True Then
            MessageBox.Show("Please make sure you have set up the account and categories " & _
                            "for Sam before using this option!")
            Exit Sub
        End If

        ' Dumping is held off while the series below are added, and cleared just before the
        ' explicit dump at the end.
        GlobalObj.SuspendDatabaseDump = True

        Dim iAccountID As Integer
        ' The account ID is looked up once and reused for every series below.
        iAccountID = GlobalObj.Accounts("Smile", False).AccountID
        Dim MyRegSeries As RegularTransSeries
        With GlobalObj
            ' Every call follows one pattern: ID 0, the account above, a category found by title,
            ' a start date, a far-future end date, the current date, a comment, 0, a frequency, an
            ' amount and -1. Only the category, start date, comment, frequency and amount change
            ' from line to line.
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("North Lanarkshire", True).CategoryID, DateValue("28/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -139, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("POMP Fees", True).CategoryID, DateValue("28/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -170, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("RICS", True).CategoryID, DateValue("31/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -41, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Child Tax Credit", True).CategoryID, DateValue("31/01/2006"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.Monthly, 41.84, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("BBC", True).CategoryID, DateValue("01/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -10.99, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Dentist Denplan", True).CategoryID, DateValue("01/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -28.24, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Scottish Widows", True).CategoryID, DateValue("03/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -54.1, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Esure", True).CategoryID, DateValue("03/01/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -14.52, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Halifax", True).CategoryID, DateValue("04/02/2006"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.Monthly, 800, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("British Gas", True).CategoryID, DateValue("05/12/2005"), DateValue("01/01/3001"), DateValue(Now), "Electricity Supply", 0, Freq.HalfYearly, -48.5, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("British Gas", True).CategoryID, DateValue("10/12/2005"), DateValue("01/01/3001"), DateValue(Now), "Gas Supply", 0, Freq.HalfYearly, -62, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Scottish Widows", True).CategoryID, DateValue("10/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -44.08, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("PlusNet Broadband", True).CategoryID, DateValue("11/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -18.99, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Intelligent Finance", True).CategoryID, DateValue("16/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -380.78, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("sky - Digital", True).CategoryID, DateValue("21/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -42.5, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("British Telecom", True).CategoryID, DateValue("24/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -46.5, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Car - Insurance", True).CategoryID, DateValue("25/12/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -29.91, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("National Trust", True).CategoryID, DateValue("20/04/2005"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.Yearly, -54, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)

            ' ** added, needs dump!
            .SuspendDatabaseDump = False
            ' Writes only the scheduled-series collection, and only to the file currently open;
            ' the other collections are not dumped here.
            .RegularTransSeries.DumpDataToDatabase(GlobalObj.MainApp.CurrentFileName)
        End With
    End Sub

    ''' <summary>
    ''' Follows the same steps as the routine above for a different account title, adding three
    ''' fixed series: two monthly and one half-yearly.
    ''' </summary>
    Private Sub CreatePelnovikHalifaxRegularTransSeries()

        If IsNothing(GlobalObj.Accounts("Halifax", False)) = True Or _
        IsNothing(GlobalObj.Categories("North Lanarkshire", True)) = True Then
            MessageBox.Show("Please make sure you have set up the account and categories " & _
                            "for Sam before using this option!")
            Exit Sub
        End If

        ' Dumping is held off for the three adds below and cleared just before the
        ' scheduled-series dump.
        GlobalObj.SuspendDatabaseDump = True

        Dim iAccountID As Integer
        iAccountID = GlobalObj.Accounts("Halifax", False).AccountID
        Dim MyRegSeries As RegularTransSeries
        With GlobalObj
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Smile", True).CategoryID, DateValue("15/08/2006"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.Monthly, -800, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("North Lanarkshire", True).CategoryID, DateValue("15/08/2006"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.Monthly, 2176.28, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)
            MyRegSeries = New RegularTransSeries(0, iAccountID, .Categories.Item("Visa & Mastercard", True).CategoryID, DateValue("16/08/2006"), DateValue("01/01/3001"), DateValue(Now), "", 0, Freq.HalfYearly, -1000, -1)
            .RegularTransSeries.AddEditTransSeries(MyRegSeries)

            .SuspendDatabaseDump = False
            ' As in the routine above, only the scheduled-series collection is written, to the
            ' current file.
            .RegularTransSeries.DumpDataToDatabase(GlobalObj.MainApp.CurrentFileName)
        End With

    End Sub

    ''' <summary>
    ''' Handles changes to both check boxes, so any attempt to clear chkAccounts while
    ''' chkTransactions is ticked puts the tick straight back.
    ''' </summary>
    Private Sub chkTransactions_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTransactions.CheckedChanged, chkAccounts.CheckedChanged

        If chkTransactions.Checked = True Then chkAccounts.Checked = True

    End Sub

#End Region

#Region " Utility functions "

    ''' <summary>
    ''' Returns Int(upper * Rnd() + lower), which is lower to lower + upper - 1 rather than lower to
    ''' upper; for example (4, 12) gives 4 to 15, and with lower = 1 the range is 1 to upper.
    ''' </summary>
    Private Function CreateRandomInteger(ByVal iLowerBound As Integer, ByVal iUpperBound As Integer) As Integer
        ' Reseeds the generator from the system timer on every call.
        Randomize()
        CreateRandomInteger = Int((iUpperBound * Rnd()) + iLowerBound)
    End Function

    ''' <summary>
    ''' Builds a decimal by joining a random whole part and a random fraction part as text and
    ''' parsing the result with Val.
    ''' </summary>
    Private Function CreateRandomDecimal(ByVal iLowerBound As Integer, ByVal iUpperBound As Integer) As Decimal
        Randomize()
        Dim sWhole As Integer
        ' The whole part runs from lower to lower + upper - 2; for (-100, 500) that is -100 to
        ' 398.
        sWhole = Int(((iUpperBound - 1) * Rnd()) + iLowerBound)
        Randomize()
        Dim sDec As Integer
        ' The fraction part is 0 to 98 and is written without padding.
        sDec = Int((99 * Rnd()) + 0)
        ' A whole part of 12 and a fraction of 5 give "12.5", which is 12.5 and not 12.05; -3 and
        ' 7 give "-3.7", which is -3.7.
        CreateRandomDecimal = Val(CStr(sWhole) & "." & CStr(sDec))
    End Function

#End Region

#Region " Colour functions "

    ''' <summary>
    ''' Finds the named colour nearest to the RGB typed in, by the sum of the absolute differences
    ''' of the three channels, and shows it with its name and values.
    ''' </summary>
    Private Sub btnSystemColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSystemColor.Click

        ' find the system colour which is closest to MyRed, MyGreen, MyBlue
        Dim MyColour As Color, MySysColour As Color
        ' The largest possible distance is 3 × 255 = 765, so the first colour checked always
        ' replaces this starting value.
        Dim iBestMatch As Integer = 9999999, iNewMatch As Integer

        For Each MyColour In System.ComponentModel.TypeDescriptor.GetConverter(GetType(Color)).GetStandardValues()
            ' Val gives 0 for an empty or non-numeric box. For typed (250, 0, 0) against (255, 0,
            ' 0) the total distance is 5.
            iNewMatch = Math.Abs(Val(txtRed.Text) - MyColour.R)
            iNewMatch = iNewMatch + Math.Abs(Val(txtGreen.Text) - MyColour.G)
            iNewMatch = iNewMatch + Math.Abs(Val(txtBlue.Text) - MyColour.B)
            ' The strict less-than keeps the earliest colour in the list when two are equally
            ' close.
            If iNewMatch < iBestMatch Then
                iBestMatch = iNewMatch
                MySysColour = MyColour
            End If
        Next

        picColour2.BackColor = MySysColour
        lblColourName.Text = MySysColour.Name & " (" & MySysColour.R & "," & MySysColour.G & "," & MySysColour.B & ")"

    End Sub

    ''' <summary>
    ''' Keeps the preview box in step with the three RGB boxes as the user types.
    ''' </summary>
    Private Sub txtRGB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRed.TextChanged, txtGreen.TextChanged, txtBlue.TextChanged
        Try
            Dim MyColour As Color
            ' FromArgb throws ArgumentException for any channel outside 0 to 255, such as a typed
            ' 300. The empty Catch then leaves the preview at its last valid colour.
            MyColour = Color.FromArgb(Val(txtRed.Text), Val(txtGreen.Text), Val(txtBlue.Text))
            picColour1.BackColor = MyColour
        Catch ex As Exception

        End Try
    End Sub

#End Region

    Private Sub btnPelnovikTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPelnovikTrans.Click
        CreatePelnovikSmileRegularTransSeries()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Shows the balance of the account named in the text box on the typed date; DateValue
        ' parses that date with the current culture.
        MessageBox.Show(GlobalObj.Accounts(txtAccountName.Text, False).BalanceOnDate(DateValue(txtDate.Text)))
    End Sub

    Private Sub TabPage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage5.Click

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Adds sample entries to the month calendar. Several fall on the same day, and two repeat
        ' one long text, so days with many entries and long lines are shown.
        With CalendarMonth2
            .AddNewEntry(CDate("13/2/06"), "Test 13/2/06", False)
            .AddNewEntry(CDate("25/2/06"), "Test 25/2/06  test entry xxxx xxx ddd xxxx sssewes ffd fgfg fgfg sdsdsds sdsds sdasassasdsd xx ddde ddddd wewew sdsds", False)
            .AddNewEntry(CDate("25/2/06"), "Test 25/2/06  test entry xxxx xxx ddd xxxx sssewes ffd fgfg fgfg sdsdsds sdsds sdasassasdsd xx ddde ddddd wewew sdsds", False)
            .AddNewEntry(CDate("13/2/06"), "Test 13/2/06b", False)
            .AddNewEntry(CDate("13/2/06"), "Test 13/2/06c", False)
            .AddNewEntry(CDate("13/2/06"), "Test 13/2/06d", False)
            .AddNewEntry(CDate("31/1/06"), "Test 31/1/06", False)
        End With

    End Sub

    Private Sub CalendarMonth2_DayClicked(ByVal ClickedDate As System.DateTime) Handles CalendarMonth2.DayClicked

    End Sub

    Private Sub CalendarMonth2_MonthChanged(ByVal DisplayMonth As Integer, ByVal DisplayYear As Integer) Handles CalendarMonth2.MonthChanged

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sStartDate As Date = DateSerial(2006, 1, 1)
        Dim sEndDate As Date = DateSerial(2006, 5, 1)
        Dim aBalances() As Decimal = GlobalObj.Accounts("Smile", False).getBalanceArray(sStartDate.Date, sEndDate.Date)

        ' Configures the chart title font, point values and background, adds eight fixed slices,
        ' and only then redraws so every change appears together.
        With MyZedPieChart1
            .MyGraphTitle = "My Graph Title"
            .zg.GraphPane.Title.FontSpec.IsItalic = True
            .zg.GraphPane.Title.FontSpec.Size = 24
            .zg.GraphPane.Title.FontSpec.Family = "Times"
            .MyIsShowPointValues = True

            .MyBackgroundFill(Color.FromArgb(36, 141, 36), Color.FromArgb(141, 235, 141), 90)

            ' ** add slices to the pie chart
            .MyAddPieSlice(20, Color.Navy, Color.White, 45, 0.4, "North")
            .MyAddPieSlice(30, Color.Purple, Color.White, 45, 0, "East")
            .MyAddPieSlice(10.21, Color.LimeGreen, Color.White, 45, 0, "West")
            .MyAddPieSlice(40, Color.SandyBrown, Color.White, 45, 0.2, "South")
            .MyAddPieSlice(250, Color.Red, Color.White, 45, 0, "Europe")
            .MyAddPieSlice(50, Color.Blue, Color.White, 45, 0.2, "Pac Rim")
            .MyAddPieSlice(400, Color.Green, Color.White, 45, 0, "South America")
            .MyAddPieSlice(50, Color.Yellow, Color.White, 45, 0.2, "Africa")

            .MyRedrawChart()
        End With

    End Sub

#Region " RTF Utility functions "

    Private Sub btnCreateTxtOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreateTxtOutput.Click
        ' Shows the rich text box's raw RTF markup as plain text so it can be edited.
        txtRTFText.Text = rtb.Rtf
    End Sub

    Private Sub btnText2RTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnText2RTF.Click
        Try
            ' Setting Rtf to text that is not valid RTF throws ArgumentException; the message box
            ' shows the full exception.
            rtb.Rtf = txtRTFText.Text
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Lists the loaded records as plain text, one section for each ticked record kind.
    ''' </summary>
    Private Sub btnViewData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewData.Click

        ' Cleared first because AddNewLineToRTB only ever appends.
        rtbData.Text = ""

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim MyBank As Bank
        Dim ExceptionArr As RegularTransInd
        Dim MyTransaction As Transaction
        Dim MySched As RegularTransSeries
        Dim MyAccount As Account
        Dim MyCatGroup As CatGroup
        Dim MyCat As Category


        If chkViewBanks.Checked Then
            AddNewLineToRTB("----------------------------------------")
            AddNewLineToRTB("")
            AddNewLineToRTB("Num Banks: " & CStr(GlobalObj.Banks.Count))
            AddNewLineToRTB("")
            For i = 0 To GlobalObj.Banks.Count - 1
                MyBank = GlobalObj.Banks(i)
                AddNewLineToRTB("BankID = " & CStr(MyBank.BankID))
                AddNewLineToRTB("Title = " & CStr(MyBank.Title))
                AddNewLineToRTB("Email = " & CStr(MyBank.Email))
                AddNewLineToRTB("Website = " & CStr(MyBank.Website))
                AddNewLineToRTB("Address1 = " & CStr(MyBank.Address1))
                AddNewLineToRTB("Address2 = " & CStr(MyBank.Address2))
                AddNewLineToRTB("Address3 = " & CStr(MyBank.Address3))
                AddNewLineToRTB("Address4 = " & CStr(MyBank.Address4))
                AddNewLineToRTB("PostCode = " & CStr(MyBank.PostCode))
                For j = 0 To MyBank.NumContactNums - 1
                    AddNewLineToRTB("ContactNum = " & MyBank.ContactNum(j))
                    ' The bank's default indexer gives the contact type that pairs with
                    ' ContactNum(j) at the same position.
                    AddNewLineToRTB("ContactType = " & MyBank(j))
                Next
                AddNewLineToRTB("")
            Next
        End If

        If chkViewCats.Checked Then
            AddNewLineToRTB("----------------------------------------")
            AddNewLineToRTB("")
            AddNewLineToRTB("Num Categories: " & CStr(GlobalObj.Categories.Count))
            AddNewLineToRTB("")
            For i = 0 To GlobalObj.Categories.Count - 1
                MyCat = GlobalObj.Categories(i)
                AddNewLineToRTB("CategoryID = " & CStr(MyCat.CategoryID))
                AddNewLineToRTB("Title = " & CStr(MyCat.Title))
                AddNewLineToRTB("QuickCategory = " & CStr(MyCat.QuickCategory))
                AddNewLineToRTB("Email = " & CStr(MyCat.Email))
                AddNewLineToRTB("Website = " & CStr(MyCat.Website))
                AddNewLineToRTB("Address1 = " & CStr(MyCat.Address1))
                AddNewLineToRTB("Address2 = " & CStr(MyCat.Address2))
                AddNewLineToRTB("Address3 = " & CStr(MyCat.Address3))
                AddNewLineToRTB("Address4 = " & CStr(MyCat.Address4))
                AddNewLineToRTB("PostCode = " & CStr(MyCat.PostCode))
                For j = 0 To MyCat.NumContactNums - 1
                    AddNewLineToRTB("ContactNum = " & MyCat.ContactNum(j))
                    AddNewLineToRTB("ContactType = " & MyCat(j))
                Next
                AddNewLineToRTB("")
            Next
        End If

        If chkViewCatGroups.Checked Then
            AddNewLineToRTB("----------------------------------------")
            AddNewLineToRTB("")
            AddNewLineToRTB("Num Category Groups: " & CStr(GlobalObj.CatGroups.Count))
            AddNewLineToRTB("")
            For i = 0 To GlobalObj.CatGroups.Count - 1
                MyCatGroup = GlobalObj.CatGroups(i)
                AddNewLineToRTB("CatGroupID = " & CStr(MyCatGroup.CatGroupID))
                AddNewLineToRTB("Title = " & CStr(MyCatGroup.Title))
                AddNewLineToRTB("Abbreviation = " & CStr(MyCatGroup.Abbreviation))
                ' Lists the category IDs linked to the group, read through the group's default
                ' indexer up to NumLinks.
                For j = 0 To MyCatGroup.NumLinks - 1
                    AddNewLineToRTB("CatLinkID = " & CStr(MyCatGroup(j)))
                Next
                AddNewLineToRTB("")
            Next
        End If

        If chkViewAccounts.Checked Then
            AddNewLineToRTB("----------------------------------------")
            AddNewLineToRTB("")
            AddNewLineToRTB("Num Accounts: " & CStr(GlobalObj.Accounts.Count))
            AddNewLineToRTB("")
            For i = 0 To GlobalObj.Accounts.Count - 1
                MyAccount = GlobalObj.Accounts(i)
                AddNewLineToRTB("AccountID = " & CStr(MyAccount.AccountID))
                AddNewLineToRTB("Title = " & CStr(MyAccount.Title))
                AddNewLineToRTB("Abbreviation = " & CStr(MyAccount.Abbreviation))
                AddNewLineToRTB("CurrencyID = " & CStr(MyAccount.CurrencyID))
                AddNewLineToRTB("OpeningBalance = " & CStr(MyAccount.OpeningBalance))
                AddNewLineToRTB("Comment = " & CStr(MyAccount.Comment))
                AddNewLineToRTB("AccountStatus = " & CStr(MyAccount.AccountStatus))
                AddNewLineToRTB("MinBalance = " & CStr(MyAccount.MinBalance))
                AddNewLineToRTB("BankID = " & CStr(MyAccount.BankID))
                AddNewLineToRTB("AccountNumber = " & CStr(MyAccount.AccountNumber))
                AddNewLineToRTB("SortCode = " & CStr(MyAccount.SortCode))
                AddNewLineToRTB("")

                ' Transactions are listed only inside the account loop, so ticking chkViewTrans
                ' has no effect unless accounts are ticked too.
                If chkViewTrans.Checked Then
                    For j = 0 To MyAccount.TransactionCount - 1
                        MyTransaction = MyAccount.Transaction(j)
                        AddNewLineToRTB("TransactionID = " & CStr(MyTransaction.TransactionID), 1)
                        ' Reads the ID from the account at position i, the same object as
                        ' MyAccount, and indents each transaction line with one tab.
                        AddNewLineToRTB("AccountID = " & CStr(GlobalObj.Accounts(i).AccountID), 1)
                        AddNewLineToRTB("EntryDate = " & MyTransaction.EntryDate.ToShortDateString, 1)
                        AddNewLineToRTB("Amount = " & CStr(MyTransaction.Amount), 1)
                        AddNewLineToRTB("Comment = " & CStr(MyTransaction.Comment), 1)
                        AddNewLineToRTB("ChequeNumber = " & CStr(MyTransaction.ChequeNumber), 1)
                        AddNewLineToRTB("TransferTransID = " & CStr(MyTransaction.TransferTransID), 1)
                        AddNewLineToRTB("TransferAccountID = " & CStr(MyTransaction.TransferAccountID), 1)
                        AddNewLineToRTB("CategoryID = " & CStr(MyTransaction.CategoryID), 1)
                        AddNewLineToRTB("TransStatus = " & CStr(MyTransaction.TransStatus), 1)
                    Next
                End If
            Next
        End If

        If chkViewScheduled.Checked Then
            AddNewLineToRTB("----------------------------------------")
            AddNewLineToRTB("")
            AddNewLineToRTB("Num Scheduled: " & CStr(GlobalObj.RegularTransSeries.Count))
            AddNewLineToRTB("")
            For i = 0 To GlobalObj.RegularTransSeries.Count - 1
                MySched = GlobalObj.RegularTransSeries(i)

                AddNewLineToRTB("RegularTransSeriesID = " & CStr(MySched.RegularTransSeriesID))
                AddNewLineToRTB("AccountID = " & CStr(MySched.AccountID))
                AddNewLineToRTB("CategoryID = " & CStr(MySched.CategoryID))
                AddNewLineToRTB("Amount = " & CStr(MySched.Amount))
                AddNewLineToRTB("EndDate = " & CStr(MySched.EndDate))
                AddNewLineToRTB("StartDate = " & CStr(MySched.StartDate))
                AddNewLineToRTB("FrequencyID = " & CStr(MySched.FrequencyID))
                AddNewLineToRTB("AutoEntryDays = " & CStr(MySched.AutoEntryDays))
                AddNewLineToRTB("Comment = " & CStr(MySched.Comment))
                AddNewLineToRTB("LastCalcDate = " & CStr(MySched.LastCalcDate))
                ' Exception lines are indented with spaces to set them below their series.
                For j = 0 To MySched.NumExceptions - 1
                    ExceptionArr = MySched.ExceptionsCollection(j)
                    AddNewLineToRTB("         RegularTransSeriesID = " & CStr(ExceptionArr.RegularTransSeriesID))
                    AddNewLineToRTB("         RegularTransIndID = " & CStr(ExceptionArr.RegularTransIndID))
                    AddNewLineToRTB("         AccountID = " & CStr(ExceptionArr.AccountID))
                    AddNewLineToRTB("         CategoryID = " & CStr(ExceptionArr.CategoryID))
                    AddNewLineToRTB("         Amount = " & CStr(ExceptionArr.Amount))
                    AddNewLineToRTB("         Comment = " & CStr(ExceptionArr.Comment))
                    AddNewLineToRTB("         NewDate = " & CStr(ExceptionArr.NewDate))
                    AddNewLineToRTB("         ReplacedDate = " & CStr(ExceptionArr.ReplacedDate))
                Next
                AddNewLineToRTB("")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Appends one line to rtbData after NumTabs tab characters; a NumTabs of 0 or less adds no
    ''' indent.
    ''' </summary>
    Private Sub AddNewLineToRTB(ByVal sLine As String, Optional ByVal NumTabs As Integer = 0)

        Dim k As Integer
        Dim sTabLine As String = ""

        If NumTabs > 0 Then
            ' NumTabs of 1 writes one tab and 2 writes two. A value of 0 writes none because of the
            ' If above.
            For k = 1 To NumTabs
                sTabLine = sTabLine & vbTab
            Next
        End If

        ' Each call reassigns the box's whole text, so the cost of a call grows with the amount of
        ' text already there.
        rtbData.Text = rtbData.Text & sTabLine & sLine & vbNewLine

    End Sub

    ''' <summary>
    ''' Deletes any file at the fixed path, creates a database with the bank, contact-details and
    ''' contact-number tables, reports the result, then dumps the banks into it.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim sFileName As String = "c:\test.mdb"
        Dim MyContactDetails As New ContactDetails()
        Dim MyContactNums As New ContactNums()

        If System.IO.File.Exists(sFileName) Then
            System.IO.File.Delete(sFileName)
        End If

        Dim MyDatabaseCreate As New DatabaseCreate(sFileName)
        With MyDatabaseCreate
            ' Each AddTableDefinition returns the builder with its table added, and the result is
            ' assigned back before the next one.
            MyDatabaseCreate = GlobalObj.Banks.AddTableDefinition(MyDatabaseCreate)
            MyDatabaseCreate = MyContactDetails.AddTableDefinition(MyDatabaseCreate)
            MyDatabaseCreate = MyContactNums.AddTableDefinition(MyDatabaseCreate)


            ' Create runs only after all three table definitions have been added.
            If .Create("") = True Then
                MessageBox.Show("Created OK")
            Else
                MessageBox.Show("Problem Creating database")
            End If
        End With

        ' The banks are dumped whether or not Create succeeded.
        GlobalObj.Banks.DumpDataToDatabase(sFileName)

    End Sub

    Private Sub btnViewInAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewInAccess.Click
        ' Starts a fixed executable path and quotes the current file name so a path with spaces
        ' passes as one argument.
        Shell("C:\Program Files\Microsoft Office\Office\MSACCESS.EXE """ & GlobalObj.MainApp.CurrentFileName & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Shows the trial-days value that GlobalObj reports.
        MessageBox.Show(GlobalObj.TrialDaysLeft())
    End Sub

    Private Sub btnPelnovikHalifaxTrans_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPelnovikHalifaxTrans.Click
        CreatePelnovikHalifaxRegularTransSeries()
    End Sub

    Private Sub txtPasswordKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPasswordKey.Click

        Dim i As Integer
        For i = 0 To 50
            Dim sKey As String = GlobalObj.GenerateNewPasswordKey
            Dim sEncryptedKey As String = GlobalObj.EncryptPasswordOrKey(sKey)
            Dim sOriginalKey As String = GlobalObj.DecryptPasswordOrKey(sEncryptedKey)
        Next
        ' Shows a newly generated key, separate from the keys made in the loop above.
        MessageBox.Show(GlobalObj.GenerateNewPasswordKey())

    End Sub

    Private Sub btnPasswordFromKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasswordFromKey.Click
        ' InputBox returns an empty string when cancelled, and that empty string is still passed
        ' to getPasswordFromKey.
        Dim sKey As String = InputBox("Enter Password Key")
        MessageBox.Show(GlobalObj.getPasswordFromKey(sKey))
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim i As Integer
        For i = 1 To 1000
        Next

    End Sub

    ''' <summary>
    ''' Holds the constructor's message until Load copies it into txtMessage.
    ''' </summary>
    Private mMessage As String

End Class
