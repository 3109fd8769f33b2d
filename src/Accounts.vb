' Holds the program's Account objects in memory, hands out account IDs, answers lookups by ID or
' title, and totals or lists transactions across every account by category or category group.
' Adding, editing or removing an account rewrites the whole Accounts table through
' DumpDataToDatabase, unless GlobalObj.SuspendDatabaseDump is True. LoadDataFromDatabase reads
' accounts first, then each account's transactions and splits, and feeds each account through Add.
' mLastIncrementValue is shared by Add, the loader and ID assignment, so new IDs always follow the
' highest ID seen. CategoryListItem and CategoryList carry the rows built by getCategoryList and
' sort them by date. Option Compare Text makes every = and <> on strings in this file ignore case.
Option Compare Text
Option Explicit On 

Imports System.Data
Imports System.Data.OleDb

<Serializable()> Public Class Accounts
    Inherits CollectionBase

    ''' <summary>
    ''' Highest account ID seen so far, either assigned here or loaded. The next new account gets
    ''' this value plus one, so an empty collection starts numbering at 1.
    ''' </summary>
    Private mLastIncrementValue As Integer = 0

    Private Const TABLENAME As String = "Accounts"
    Private Const TRANSACTIONS_TABLENAME As String = "Transactions"
    Private Const TRANSACTIONSPLITS_TABLENAME As String = "TransactionSplits"

    Private Sub Add(ByVal aAccount As Account)
        ' Only a zero or negative ID is replaced. A positive ID is stored unchanged, and new IDs
        ' follow it.
        If aAccount.AccountID <= 0 Then aAccount.AccountID = getAndsetNextIncrementValue()
        ' Keeps the counter at or above every stored ID. For example, after IDs 1 and 2, adding an
        ' account with ID 9 moves the counter to 9, and the next new account gets 10.
        mLastIncrementValue = Math.Max(mLastIncrementValue, aAccount.AccountID)
        List.Add(aAccount)
        ' Each add rewrites the database table. During a bulk load, this costs one full rewrite
        ' per account unless dumping is suspended.
        DumpDataToDatabase("")
    End Sub

    Public Function AddEditAccount(ByVal aAccount As Account) As Integer
        'search for category in Edit if Account already
        If aAccount.AccountID > 0 Then
            ' Linear search by ID. The first match in list order is replaced and keeps its
            ' position in the list.
            For iLoop As Integer = 0 To List.Count - 1
                If CType(List.Item(iLoop), Account).AccountID = aAccount.AccountID Then
                    ' The edited account keeps the transactions of the one it replaces.
                    aAccount.TransactionCollection = CType(List.Item(iLoop), Account).TransactionCollection
                    List.Item(iLoop) = aAccount
                    ' The edit is persisted at once. The return value is the unchanged ID.
                    DumpDataToDatabase("")
                    Return aAccount.AccountID
                End If
            Next
        End If
        ' Reached for IDs of zero or less, and for positive IDs not found in the list. Add keeps a
        ' positive ID as given: with IDs 1 to 3 stored, editing ID 7 appends it as 7.
        Add(aAccount)
        Return aAccount.AccountID
    End Function

    Public Function AddEditAccount(ByVal aAccountID As Integer, ByVal aTitle As String, _
    ByVal aCurrencyID As Integer, ByVal aOpeningBalance As Decimal, _
    ByVal aComment As String, ByVal aAccountStatus As AccountStatus, ByVal aMinBalance As Decimal, ByVal aAbbreviation As String, _
    ByVal aBankID As Integer, ByVal aAccountNumber As String, ByVal aSortCode As String) As Integer
        ' Builds a fresh Account from loose fields and takes the same add-or-edit path. Pass an ID
        ' of 0 or less to create a new account.
        Dim lAccount As New Account(aAccountID, aTitle, aCurrencyID, aOpeningBalance, aComment, aAccountStatus, aMinBalance, aAbbreviation, aBankID, aAccountNumber, aSortCode)
        Return AddEditAccount(lAccount)
    End Function

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a account at the supplied index.
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            'tidy up Category
            Dim lAccountID As Integer = CType(List.Item(index), Account).AccountID
            ' Related regular transaction series are removed before the account leaves the list
            ' and before the table is rewritten. The later dump then also deletes the account's
            ' transaction and split rows, which no longer match any account.
            TidyUpDeletedAccount(lAccountID)

            List.RemoveAt(index)
            DumpDataToDatabase("")
        End If
    End Sub


    Public Sub Remove(ByVal sAccountID As String)
        ' Val reads only the leading number, so "12abc" gives 12 and a non-numeric string gives 0.
        ' When no account matches, nothing happens.
        Dim iAccountID As Integer = Val(sAccountID)
        For iLoop As Integer = 0 To List.Count - 1
            If CType(List.Item(iLoop), Account).AccountID = iAccountID Then
                ' Delegates to the index overload, so tidy-up and persistence happen exactly once.
                Remove(iLoop)
                Exit Sub
            End If
        Next
    End Sub

    Private Sub TidyUpDeletedAccount(ByVal aAccountID As Integer)
        GlobalObj.RegularTransSeries.RemoveAllByAccountID(aAccountID)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) _
      As Account
        Get
            ' Indexes by list position, not by AccountID. An out-of-range index throws from the
            ' underlying list.
            Return CType(List.Item(index), Account)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal sAccountID As String) As Account
        Get
            ' Same Val conversion as Remove. When no ID matches, the loop ends and the property
            ' returns Nothing.
            Dim iAccountID As Integer = Val(sAccountID)
            For iLoop As Integer = 0 To List.Count - 1
                If CType(List.Item(iLoop), Account).AccountID = iAccountID Then
                    Return CType(List.Item(iLoop), Account)
                End If
            Next
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal aAccountTitle As String, ByVal aExactMatch As Boolean) As Account
        Get
            For iLoop As Integer = 0 To List.Count - 1
                ' Exact mode compares whole titles. Because of Option Compare Text, "savings"
                ' still finds "Savings".
                If aExactMatch = True Then
                    If CType(List.Item(iLoop), Account).Title = aAccountTitle Then Return CType(List.Item(iLoop), Account)
                Else
                    Dim lAccountTitle As String = CType(List.Item(iLoop), Account).Title
                    ' Prefix mode cuts the stored title to the search length before comparing.
                    ' Searching "Cur" matches "Current" (cut to "Cur"). A stored title shorter
                    ' than the search, such as "Cu", is not cut and does not match. An empty
                    ' search matches the first account.
                    If lAccountTitle.Length > aAccountTitle.Length Then lAccountTitle = lAccountTitle.Substring(0, aAccountTitle.Length)
                    If lAccountTitle = aAccountTitle Then Return CType(List.Item(iLoop), Account)
                End If
            Next
            ' Both modes return the first match in list order, or Nothing if none matches.
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' The default dates lie far outside any real entry date, so leaving them out totals every
    ''' transaction. Each account applies the type and date filter itself.
    ''' </summary>
    Public Function getTotalAmount(ByVal aType As TransType, Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim lTotal As Decimal = 0
        For iLoop As Integer = 0 To List.Count - 1
            lTotal = lTotal + CType(List.Item(iLoop), Account).getTotalAmount(aType, aStartDate, aEndDate)
        Next
        Return lTotal
    End Function

    Public Function getCategoryTotal(ByVal aCategoryID As Integer, ByVal aType As TransType, _
    Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim lTotal As Decimal = 0
        For iLoop As Integer = 0 To List.Count - 1
            ' Sums each account's total for the category. Any split handling happens inside
            ' Account.getCategoryTotal.
            lTotal = lTotal + CType(List.Item(iLoop), Account).getCategoryTotal(aCategoryID, aType, aStartDate, aEndDate)
        Next
        Return lTotal
    End Function

    Public Function getCatGroupTotal(ByVal aCatGroupID As Integer, ByVal aType As TransType, Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim lTotal As Decimal = 0
        For iLoop As Integer = 0 To List.Count - 1
            ' Each account resolves the category group and its totals itself; this method only
            ' adds up the per-account results.
            lTotal = lTotal + CType(List.Item(iLoop), Account).getCatGroupTotal(aCatGroupID, aType, aStartDate, aEndDate)
        Next
        Return lTotal
    End Function


    Public Function getCategoryList(ByVal aCategoryID As Integer, Optional ByVal aStartDate As Date = #1/1/1000#, Optional ByVal aEndDate As Date = #1/1/4000#) As CategoryList
        Dim lCategoryList As New CategoryList
        Dim lCategoryListItem As CategoryListItem
        Dim iLoop As Integer, iLoop2 As Integer, iLoop3 As Integer
        For iLoop = 0 To List.Count - 1
            For iLoop2 = 0 To CType(List.Item(iLoop), Account).TransactionCount - 1
                Dim lTransaction As Transaction = CType(List.Item(iLoop), Account).Transaction(iLoop2)
                ' Both date bounds are inclusive. A transaction outside the range is skipped
                ' together with all of its splits.
                If lTransaction.EntryDate >= aStartDate And lTransaction.EntryDate <= aEndDate Then
                    With lTransaction
                        ' The transaction's own category and each split's category are checked
                        ' separately. One transaction can add a row for itself and a row for each
                        ' matching split.
                        If .CategoryID = aCategoryID Then
                            lCategoryListItem = New CategoryListItem(.TransactionID, CType(List.Item(iLoop), Account).AccountID, .EntryDate, .Amount, .Comment, .ChequeNumber, .TransStatus)
                            lCategoryList.Add(lCategoryListItem)
                        End If
                    End With
                    For iLoop3 = 0 To lTransaction.SplitCount - 1
                        Dim lTransactionSplit As TransactionSplit = lTransaction.Split(iLoop3)
                        If lTransactionSplit.CategoryID = aCategoryID Then
                            ' Split rows take the amount and comment from the split and the ID,
                            ' date, cheque number and status from the parent transaction. This
                            ' lets a caller trace each row back to its transaction.
                            lCategoryListItem = New CategoryListItem(lTransaction.TransactionID, CType(List.Item(iLoop), Account).AccountID, lTransaction.EntryDate, lTransactionSplit.Amount, lTransactionSplit.Comment, lTransaction.ChequeNumber, lTransaction.TransStatus)
                            lCategoryList.Add(lCategoryListItem)
                        End If
                    Next
                End If
            Next
        Next
        Return lCategoryList
    End Function

    Public Function getCategoryGroupList(ByVal aCategoryGroupID As Integer, Optional ByVal aStartDate As Date = #1/1/1000#, Optional ByVal aEndDate As Date = #1/1/4000#) As CategoryGroupList
        Dim lCategoryGroupList As New CategoryGroupList
        Dim lCategoryGroupListItem As CategoryGroupListItem
        Dim iLoop As Integer, iLoop2 As Integer, iLoop3 As Integer, iLoop4 As Integer
        For iLoop = 0 To List.Count - 1
            For iLoop2 = 0 To CType(List.Item(iLoop), Account).TransactionCount - 1
                Dim lTransaction As Transaction = CType(List.Item(iLoop), Account).Transaction(iLoop2)
                If lTransaction.EntryDate >= aStartDate And lTransaction.EntryDate <= aEndDate Then
                    With lTransaction
                        'if cat is found in cat group, add to list
                        For iLoop4 = 0 To GlobalObj.CatGroups(Format(aCategoryGroupID, "")).NumLinks - 1
                            If .CategoryID = GlobalObj.CatGroups(Format(aCategoryGroupID, ""))(iLoop4) Then
                                lCategoryGroupListItem = New CategoryGroupListItem(.TransactionID, CType(List.Item(iLoop), Account).AccountID, .CategoryID, .EntryDate, .Amount, .Comment, .ChequeNumber, .TransStatus)
                                lCategoryGroupList.Add(lCategoryGroupListItem)
                            End If
                        Next
                    End With
                    For iLoop3 = 0 To lTransaction.SplitCount - 1
                        Dim lTransactionSplit As TransactionSplit = lTransaction.Split(iLoop3)
                        'if cat is found in cat group, add to list
                        For iLoop4 = 0 To GlobalObj.CatGroups(Format(aCategoryGroupID, "")).NumLinks - 1
                            If lTransactionSplit.CategoryID = GlobalObj.CatGroups(Format(aCategoryGroupID, ""))(iLoop4) Then
                                ' Split rows are tested against the split's category, but the row
                                ' records the parent transaction's CategoryID along with the
                                ' split's amount and comment.
                                lCategoryGroupListItem = New CategoryGroupListItem(lTransaction.TransactionID, CType(List.Item(iLoop), Account).AccountID, lTransaction.CategoryID, lTransaction.EntryDate, lTransactionSplit.Amount, lTransactionSplit.Comment, lTransaction.ChequeNumber, lTransaction.TransStatus)
                                lCategoryGroupList.Add(lCategoryGroupListItem)
                            End If
                        Next
                    Next
                End If
            Next
        Next
        Return lCategoryGroupList
    End Function

    ''' <summary>
    ''' Counts characters of each title and returns 0 for an empty collection.
    ''' </summary>
    Public Function getLongestAccountTitle() As Integer
        Dim lLongestLength As Integer = 0
        For iLoop As Integer = 0 To List.Count - 1
            lLongestLength = Math.Max(lLongestLength, CType(List.Item(iLoop), Account).Title.Length)
        Next
        Return lLongestLength
    End Function

    ''' <summary>
    ''' The name check ignores case. The account whose ID equals aAccountIDToIgnore is skipped, so
    ''' an account being renamed does not clash with itself. The default skips none.
    ''' </summary>
    Public Function AccountNameAlreadyTaken(ByVal sName As String, Optional ByVal aAccountIDToIgnore As Integer = -1) As Boolean
        For iLoop As Integer = 0 To List.Count - 1
            With CType(List.Item(iLoop), Account)
                ' ToUpper on both sides gives a case-insensitive test, whatever the Option Compare
                ' setting.
                If .Title.ToUpper = sName.ToUpper And .AccountID <> aAccountIDToIgnore Then Return True
            End With
        Next
        Return False
    End Function

    ''' <summary>
    ''' Increments before returning, so the value handed out is never one already counted. It is
    ''' used only for accounts arriving with an ID of zero or less.
    ''' </summary>
    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue += 1
        Return mLastIncrementValue
    End Function

    ''' <summary>
    ''' Appends an increasing number until no other account has the title. If "Savings" and
    ''' "Savings1" are taken, the result is "Savings2". The match ignores case, so "SAVINGS" also
    ''' counts as taken.
    ''' </summary>
    Public Function ReturnNonDuplicateTitle(ByVal aTitleToCheck As String, Optional ByVal aAccountIDToIgnore As Integer = -1)
        Dim aOk As Boolean = False
        Dim lTitle As String = aTitleToCheck
        Dim iLoop2 As Integer = 0
        Do
            aOk = True
            ' Each time a clash is found, the scan restarts from the first account with the next
            ' candidate. A candidate is returned only after a full pass finds no clash.
            For iLoop As Integer = 0 To List.Count - 1
                If CType(List.Item(iLoop), Account).Title = lTitle And CType(List.Item(iLoop), Account).AccountID <> aAccountIDToIgnore Then
                    iLoop2 += 1
                    lTitle = aTitleToCheck & iLoop2
                    aOk = False
                    Exit For
                End If
            Next
        Loop Until aOk = True
        Return lTitle
    End Function

    ''' <summary>
    ''' Adds up each account's TransactionCount. Splits are not counted separately.
    ''' </summary>
    Public Function TotalNumTransactions() As Integer
        Dim lNumTrans As Integer = 0
        For iLoop As Integer = 0 To List.Count - 1
            lNumTrans += CType(List.Item(iLoop), Account).TransactionCount
        Next
        Return lNumTrans
    End Function

    ''' <summary>
    ''' Copies account fields only. The copies are built with the constructor and carry none of the
    ''' original transactions.
    ''' </summary>
    Public Function getAccountsOnlyObj() As Accounts
        Dim lNewAccounts As New Accounts
        Dim lNewAccount As Account
        Dim iLoop As Integer
        Dim lOriginalDump As Boolean = GlobalObj.SuspendDatabaseDump
        ' The copies are added to a separate collection whose Add would otherwise rewrite the
        ' database table with just these copies. The caller's suspend setting is saved here and
        ' put back afterwards.
        GlobalObj.SuspendDatabaseDump = True
        For iLoop = 0 To List.Count - 1
            With CType(List.Item(iLoop), Account)
                lNewAccount = New Account(.AccountID, .Title, .CurrencyID, .OpeningBalance, .Comment, .AccountStatus, .MinBalance, .Abbreviation, .BankID, .AccountNumber, .SortCode)
                ' IDs are positive and the new collection starts empty, so each copy keeps its
                ' original ID through Add.
                lNewAccounts.AddEditAccount(lNewAccount)
            End With
        Next
        'Return to original value
        GlobalObj.SuspendDatabaseDump = lOriginalDump
        Return lNewAccounts
    End Function


    ''' <summary>
    ''' Describes the three tables this collection reads and writes. Text sizes bound the stored
    ''' strings: titles of 30 characters, abbreviations of 6, and account numbers and sort codes of
    ''' 24. Returns the same object so calls can be chained.
    ''' </summary>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate

        With aDatabase
            .AddTable(TABLENAME)
            With aDatabase.Table(TABLENAME)
                'add AccountID
                .AddField("AccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("Title", DatabaseCreate.DbTable.FieldTypeStructure.aText, 30)
                .AddField("CurrencyID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("OpeningBalance", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("AccountStatus", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
                .AddField("MinBalance", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
                .AddField("Abbreviation", DatabaseCreate.DbTable.FieldTypeStructure.aText, 6)
                .AddField("BankID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("AccountNumber", DatabaseCreate.DbTable.FieldTypeStructure.aText, 24)
                .AddField("SortCode", DatabaseCreate.DbTable.FieldTypeStructure.aText, 24)
            End With

            .AddTable(TRANSACTIONS_TABLENAME)
            With aDatabase.Table(TRANSACTIONS_TABLENAME)
                .AddField("TransactionID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("AccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("EntryDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("Amount", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("ChequeNumber", DatabaseCreate.DbTable.FieldTypeStructure.aText, 24)
                .AddField("TransferTransID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("TransferAccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("TransStatus", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
            End With

            .AddTable(TRANSACTIONSPLITS_TABLENAME)
            With aDatabase.Table(TRANSACTIONSPLITS_TABLENAME)
                ' Split rows have no ID of their own. They are tied to their transaction by the
                ' TransactionID and AccountID pair, which the loader joins and filters on.
                .AddField("TransactionID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("AccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("Amount", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
            End With
        End With
        Return aDatabase

    End Function

    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' A suspended dump reports success without touching the database.
        If GlobalObj.SuspendDatabaseDump = True Then Return True
        ' An empty path means the file currently open in the application.
        If CurrentDb = "" Then
            CurrentDb = GlobalObj.MainApp.CurrentFileName
        End If
        Dim lDbAccess As New clsAccessDatabase
        Dim lRetVal As Boolean = True
        With lDbAccess
            ' The connection object's default property is set, with the current file's password as
            ' its argument and the database path as its value, before the connection is opened.
            lDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            ' Writes through the connection overload below. The connection is closed here after
            ' that call returns.
            lRetVal = DumpDataToDatabase(lDbAccess)
            .CloseDBConnection()
        End With
        Return lRetVal
    End Function

    Public Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim iLoop As Integer

        ' Dim with an upper bound of 10 gives eleven slots, one for each Accounts column. sFields
        ' and sNewFieldValues must stay in the same column order.
        Dim sFields(10) As String
        Dim sNewFieldValues(10) As String
        sFields(0) = "AccountID"
        sFields(1) = "Title"
        sFields(2) = "CurrencyID"
        sFields(3) = "OpeningBalance"
        sFields(4) = "Comment"
        sFields(5) = "AccountStatus"
        sFields(6) = "MinBalance"
        sFields(7) = "Abbreviation"
        sFields(8) = "BankID"
        sFields(9) = "AccountNumber"
        sFields(10) = "SortCode"
        Try
            ' The whole table is rewritten: all rows are deleted, then one INSERT is run per
            ' account in list order. If an insert throws, the method returns False and the table
            ' is left as it was.
            aDbAccess.BeginTrans()
            ' Only the Accounts table is rewritten here. Transaction and split rows are not
            ' inserted by this method.
            aDbAccess.ExecuteNonQuery("DELETE * FROM " & TABLENAME)
            For iLoop = 0 To List.Count - 1
                Dim th As Account = CType(List.Item(iLoop), Account)
                With th
                    sNewFieldValues(0) = CStr(.AccountID)
                    ' Text values are wrapped in double quotes, and any embedded quote is doubled.
                    ' A title of My "Best" becomes "My ""Best""".
                    sNewFieldValues(1) = """" & Replace(.Title, """", """""") & """"
                    sNewFieldValues(2) = CStr(.CurrencyID)
                    ' Str writes numbers with a full stop whatever this machine's decimal separator.
                    sNewFieldValues(3) = Str(.OpeningBalance)
                    sNewFieldValues(4) = """" & Replace(.Comment, """", """""") & """"
                    sNewFieldValues(5) = CStr(.AccountStatus)
                    ' Str puts a leading space before positive numbers, so 12.5 is written as "
                    ' 12.5".
                    sNewFieldValues(6) = Str(.MinBalance)
                    sNewFieldValues(7) = """" & Replace(.Abbreviation, """", """""") & """"
                    sNewFieldValues(8) = CStr(.BankID)
                    sNewFieldValues(9) = """" & Replace(.AccountNumber, """", """""") & """"
                    sNewFieldValues(10) = """" & Replace(.SortCode, """", """""") & """"
                    aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, sFields, sNewFieldValues, ""))

                End With
            Next
            'clear up orphaned Transactions and SplitTransactions by deleting
            'This should not happen
            aDbAccess.ExecuteNonQuery("DELETE FROM " & TRANSACTIONS_TABLENAME & " WHERE AccountID NOT IN (SELECT AccountID FROM " & TABLENAME & ")")
            ' Split rows are pruned by AccountID only, in the same way as the transaction rows.
            aDbAccess.ExecuteNonQuery("DELETE FROM " & TRANSACTIONSPLITS_TABLENAME & " WHERE AccountID NOT IN (SELECT AccountID FROM " & TABLENAME & ")")
            aDbAccess.CommitTrans()

        Catch ex As Exception
            ' Any exception, not only a failed insert, rolls back the delete and all inserts. The
            ' caller receives False rather than the exception.
            aDbAccess.RollbackTrans()
            Return False
        End Try
        Return True
    End Function

    Public Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        Dim lDbAccess As New clsAccessDatabase
        Dim lRetVal As Boolean = True
        With lDbAccess
            lDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            ' Closed even when reading fails.
            Try
                lRetVal = LoadDataFromDatabase(lDbAccess)
            Finally
                .CloseDBConnection()
            End Try
        End With
        Return lRetVal
    End Function

    ''' <summary>
    ''' Appends the stored accounts to the current list without clearing it first. It always returns
    ''' True, so a failed query surfaces as an exception, not a False result.
    ''' </summary>
    Public Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim newAccount As Account
        'load accounts

        Dim sSelectTransactionSplit As String = "SELECT Transactions.TransactionID, Transactions.AccountID, Transactions.EntryDate, Transactions.Amount, Transactions.Comment, Transactions.ChequeNumber, Transactions.TransferTransID, Transactions.TransferAccountID, Transactions.CategoryID, Transactions.TransStatus, Sum(TransactionSplits.TransactionID) AS NumTransSplits"
        sSelectTransactionSplit &= " FROM Transactions LEFT JOIN TransactionSplits ON (Transactions.TransactionID = TransactionSplits.TransactionID) AND (Transactions.AccountID = TransactionSplits.AccountID)"
        sSelectTransactionSplit &= " GROUP BY Transactions.TransactionID, Transactions.AccountID, Transactions.EntryDate, Transactions.Amount, Transactions.Comment, Transactions.ChequeNumber, Transactions.TransferTransID, Transactions.TransferAccountID, Transactions.CategoryID, Transactions.TransStatus"
        ' The statement ends in the HAVING clause on purpose. Each account's ID is appended to it
        ' below, so every account runs its own transaction query.
        sSelectTransactionSplit &= " HAVING Transactions.AccountID="

        aDbAccess.QueryString = "SELECT * FROM " & TABLENAME
        Dim ds As DataSet = aDbAccess.GetDataSet()
        For iLoop As Integer = 0 To ds.Tables(0).Rows.Count - 1
            newAccount = New Account
            Dim thisRow As DataRow = ds.Tables(0).Rows(iLoop)

            With newAccount
                .AccountID = thisRow("AccountID")
                .Title = thisRow("Title")
                .CurrencyID = thisRow("CurrencyID")
                .OpeningBalance = thisRow("OpeningBalance")
                .Comment = thisRow("Comment")
                .AccountStatus = thisRow("AccountStatus")
                .MinBalance = thisRow("MinBalance")
                .Abbreviation = thisRow("Abbreviation")
                .BankID = thisRow("BankID")
                .AccountNumber = thisRow("AccountNumber")
                .SortCode = thisRow("SortCode")
            End With
            'set Increment value to max transactionID
            mLastIncrementValue = Math.Max(mLastIncrementValue, newAccount.AccountID)
            'LoadTransactions
            aDbAccess.QueryString = sSelectTransactionSplit & newAccount.AccountID
            Dim dsT As DataSet = aDbAccess.GetDataSet()
            Dim dtS As DataTable = dsT.Tables(0)

            If dtS.Rows.Count > 0 Then
                Dim iNumTrans As Integer
                'load transactions
                For iNumTrans = 0 To dtS.Rows.Count - 1
                    Dim myRow As DataRow = dtS.Rows(iNumTrans)
                    Dim newTrans As New Transaction(myRow("AccountID"), myRow("TransactionID"), myRow("EntryDate"), myRow("Amount"), myRow("Comment"), myRow("ChequeNumber"), myRow("TransferTransID"), myRow("TransferAccountID"), myRow("CategoryID"), myRow("TransStatus"))
                    'load splits
                    If Not myRow("NumTransSplits") Is System.DBNull.Value Then
                        If myRow("NumTransSplits") > 0 Then
                            ' Splits are fetched per transaction, and only for transactions
                            ' flagged above. An account with many split transactions issues one
                            ' extra query for each of them.
                            aDbAccess.QueryString = "SELECT * FROM " & TRANSACTIONSPLITS_TABLENAME & " WHERE AccountID=" & myRow("AccountID") & " AND TransactionID=" & myRow("TransactionID")
                            Dim dsTS As DataSet = aDbAccess.GetDataSet()
                            Dim dtTS As DataTable = dsTS.Tables(0)
                            If dtTS.Rows.Count > 0 Then
                                'load splits
                                For iLoop2 As Integer = 0 To dtTS.Rows.Count - 1
                                    Dim myRow2 As DataRow = dtTS.Rows(iLoop2)
                                    ' A split row keeps only its category, amount and comment. Its
                                    ' link to the transaction is implied by the AddSplit call that
                                    ' follows.
                                    Dim newSplit As New TransactionSplit(myRow2("CategoryID"), myRow2("Amount"), myRow2("Comment"))
                                    newTrans.AddSplit(newSplit)
                                Next
                            End If
                        End If
                    End If
                    ' The transaction is handed to the account only after all of its splits are
                    ' attached.
                    newAccount.AddEditTransaction(newTrans)
                Next
            End If
            ' Loaded IDs are positive, so Add keeps them. Each call also runs DumpDataToDatabase,
            ' which writes back to the database unless dumping is suspended.
            Add(newAccount)
        Next

        Return True
    End Function

    Public Sub Sort()
        ' ArrayList.Sort orders by each element's IComparable implementation. Account's ordering
        ' is defined in Account itself.
        InnerList.Sort()
    End Sub

End Class

''' <summary>
''' One row of a category listing. It holds a transaction or split's amount and comment together
''' with the parent transaction's ID, account, date, cheque number and status. It is comparable so
''' that a CategoryList can sort by date.
''' </summary>
Public Class CategoryListItem
    Implements IComparable

    Private mTransactionID As Integer
    Private mAccountID As Integer
    Private mEntryDate As Date
    Private mAmount As Decimal
    Private mComment As String
    Private mChequeNumber As String
    Private mTransStatus As Byte

    Sub New(ByVal aTransactionID As Integer, ByVal aAccountID As Integer, ByVal aEntryDate As Date, _
    ByVal aAmount As Decimal, ByVal aComment As String, ByVal aChequeNumber As String, ByVal aTransStatus As Byte)
        mTransactionID = aTransactionID
        mAccountID = aAccountID
        mEntryDate = aEntryDate
        mAmount = aAmount
        mComment = aComment
        mChequeNumber = aChequeNumber
        mTransStatus = aTransStatus
    End Sub

    Public Property TransactionID() As Integer
        Get
            Return mTransactionID
        End Get
        Set(ByVal Value As Integer)
            mTransactionID = Value
        End Set
    End Property

    Public Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal Value As Integer)
            mAccountID = Value
        End Set
    End Property

    Public Property EntryDate() As Date
        Get
            Return mEntryDate
        End Get
        Set(ByVal Value As Date)
            mEntryDate = Value
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Decimal)
            mAmount = Value
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal Value As String)
            mComment = Value
        End Set
    End Property

    Public Property ChequeNumber() As String
        Get
            Return mChequeNumber
        End Get
        Set(ByVal Value As String)
            mChequeNumber = Value
        End Set
    End Property

    Public Property TransStatus() As Byte
        Get
            Return mTransStatus
        End Get
        Set(ByVal Value As Byte)
            mTransStatus = Value
        End Set
    End Property

    Public Overloads Function CompareTo(ByVal obj As Object) As Integer Implements IComparable.CompareTo
        ' A Nothing argument sorts before any item.
        If obj Is Nothing Then Return 1

        ' Comparing with any object that is not a CategoryListItem throws an InvalidCastException.
        Dim other As CategoryListItem = CType(obj, CategoryListItem)
        ' Only the entry date is compared. Items with the same date compare as equal, and
        ' ArrayList.Sort does not keep their earlier order.
        Return Me.EntryDate.CompareTo(other.EntryDate)
    End Function
End Class

''' <summary>
''' Typed collection of CategoryListItem rows, filled by Accounts.getCategoryList.
''' </summary>
Public Class CategoryList
    Inherits CollectionBase

    Public Sub Add(ByVal aCategoryListItem As CategoryListItem)
        List.Add(aCategoryListItem)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is a account at the supplied index.
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) _
      As CategoryListItem
        Get
            Return CType(List.Item(index), CategoryListItem)
        End Get
    End Property

    Public Sub Sort()
        ' Sorts by EntryDate through CategoryListItem.CompareTo, earliest first.
        InnerList.Sort()
    End Sub

End Class
