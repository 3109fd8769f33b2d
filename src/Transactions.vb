' Keeps an account's transactions in memory and mirrors each change into the Access database file
' open in the application. A new transaction gets the next number above the highest ID seen so
' far, and an edit is matched by account and ID. Every insert or update writes the row, then
' deletes and re-inserts its splits, and removing a transfer also unlinks and deletes its partner
' in the other account. Each database writer except UpdateTransStatusDatabaseRecord returns at
' once when GlobalObj.SuspendDatabaseDump is set. Each opens and closes its own connection, except
' the private DumpDataToDatabase, which works inside a database transaction on the connection it
' is given.
Option Strict Off
Option Explicit On

''' <summary>
''' Event data that carries a single Transaction, read back through NewValue.
''' </summary>
Public Class ValueUpdatedEventArgs : Inherits EventArgs
    Private _newValue As Transaction

    Public Sub New(ByVal newValue As Transaction)
        _newValue = newValue
    End Sub

    Public ReadOnly Property NewValue() As Transaction
        Get
            NewValue = _newValue
        End Get
    End Property
End Class
<Serializable()> _
Public Class Transactions

    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Highest TransactionID seen in this collection, starting at 0, so the first generated ID is
    ''' 1.
    ''' </summary>
    Private mLastIncrementValue As Integer
    Private Const TABLENAME As String = "Transactions"
    Private Const TABLENAME_SPLITS As String = "TransactionSplits"
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Appends any given splits, gives the transaction a new ID when it has none, then adds it to
    ''' the list and inserts its database row. Math.Max keeps the counter at or above every stored
    ''' ID. With the counter at 5, a transaction with ID 0 becomes 6, while one arriving with ID 10
    ''' raises the counter to 10, so the next new one gets 11.
    ''' </summary>
    Private Sub Add(ByVal aTransaction As Transaction, Optional ByVal aTransactionSplits As TransactionSplits = Nothing)
        If Not (IsNothing(aTransactionSplits)) Then
            For C1 As Integer = 0 To aTransactionSplits.Count - 1
                aTransaction.AddSplit(aTransactionSplits.Item(C1))
            Next
        End If

        If aTransaction.TransactionID <= 0 Then
            aTransaction.TransactionID = getAndsetNextIncrementValue()
        End If

        List.Add(aTransaction)
        mLastIncrementValue = Math.Max(mLastIncrementValue, aTransaction.TransactionID)

        UpdateInsertDatabaseRecord(False, aTransaction)
    End Sub

    ''' <summary>
    ''' Replaces the stored transaction whose AccountID and TransactionID both match and updates its
    ''' row. A non-positive ID, or a positive one with no match, falls through to Add, which inserts
    ''' it and keeps a positive ID as given. Either way the ID is returned. Splits passed here are
    ''' appended before matching, and Add is called without them, so they are not added twice.
    ''' </summary>
    Public Function AddEditTransaction(ByVal aTransaction As Transaction, Optional ByVal aTransactionSplits As TransactionSplits = Nothing) As Integer
        Dim C1 As Integer

        If Not (IsNothing(aTransactionSplits)) Then
            For C1 = 0 To aTransactionSplits.Count - 1
                aTransaction.AddSplit(aTransactionSplits.Item(C1))
            Next
        End If

        If aTransaction.TransactionID > 0 Then

            For C1 = 0 To List.Count - 1
                If CType(List(C1), Transaction).AccountID = aTransaction.AccountID And _
                    CType(List(C1), Transaction).TransactionID = aTransaction.TransactionID Then
                    ' The list now holds the caller's object in place of the old one.
                    List(C1) = aTransaction
                    UpdateInsertDatabaseRecord(True, aTransaction)
                    Return (aTransaction.TransactionID)
                End If
            Next
        End If

        Add(aTransaction)
        Return (aTransaction.TransactionID)
    End Function

    Public Function AddEditTransaction(ByVal aAccountID As Integer, _
        ByVal aTransactionID As Integer, _
        ByVal aEntryDate As Date, _
        ByVal aAmount As Decimal, _
        ByVal aComment As String, _
        ByVal aChequeNumber As String, _
        ByVal aTransferTransID As Integer, _
        ByVal aTransferAccountID As Integer, _
        ByVal aCategoryID As Integer, _
        ByVal aTransStatus As Byte, _
        Optional ByVal aTransactionSplits As TransactionSplits = Nothing) As Integer


        ' Builds a Transaction from the separate values and hands it to the object overload.
        Dim aTrans As New Transaction(aAccountID, aTransactionID, aEntryDate, aAmount, aComment, aChequeNumber, aTransferTransID, aTransferAccountID, aCategoryID, aTransStatus)

        Return (AddEditTransaction(aTrans, aTransactionSplits))

    End Function

    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            Dim aTrans As Transaction
            Dim iAcctID As Integer
            Dim iTransID As Integer

            aTrans = List.Item(index)

            'Does the transaction have a TransferAccountID 
            'If so zero out the transfer account and id
            If aTrans.TransferAccountID > 0 And aTrans.TransferTransID > 0 Then
                Try
                    ' The partner is reached through string-keyed lookups on its account. Both
                    ' link fields are cleared before the partner is removed, so it no longer
                    ' points back at this transaction, and then its rows are deleted. Any
                    ' exception in these steps is ignored, and the removal of this transaction
                    ' goes ahead.
                    iAcctID = GlobalObj.Accounts.Item(Format(aTrans.TransferAccountID)).Transactions.Item(Format(aTrans.TransferTransID)).AccountID
                    iTransID = GlobalObj.Accounts.Item(Format(aTrans.TransferAccountID)).Transactions.Item(Format(aTrans.TransferTransID)).TransactionID
                    GlobalObj.Accounts.Item(Format(aTrans.TransferAccountID)).Transactions.Item(Format(aTrans.TransferTransID)).TransferAccountID = 0
                    GlobalObj.Accounts.Item(Format(aTrans.TransferAccountID)).Transactions.Item(Format(aTrans.TransferTransID)).TransferTransID = 0
                    aTrans.TransferAccountID = 0
                    aTrans.TransferTransID = 0
                    GlobalObj.Accounts.Item(Format(iAcctID)).RemoveTransaction(Format(iTransID))

                    Me.DeleteTransFromDatabase(iAcctID, iTransID)
                Catch

                End Try

            End If
            ' Deletes this transaction's row and its split rows, then drops it from the list.
            Me.DeleteTransFromDatabase(aTrans.AccountID, aTrans.TransactionID)
            List.RemoveAt(index)
            aTrans = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the string, so "12" gives 12 and text with no leading digits
    ''' gives 0. Only the first transaction with that ID is removed, through the index overload, so
    ''' a transfer partner is handled as well. When nothing matches, nothing is removed.
    ''' </summary>
    Public Sub Remove(ByVal sTransactionID As String)
        Dim C1 As Integer
        Dim aTransactionID As Integer

        aTransactionID = Val(sTransactionID)

        For C1 = 0 To List.Count - 1
            If CType(List(C1), Transaction).TransactionID = aTransactionID Then
                Remove(C1)
                Exit For
            End If
        Next C1
    End Sub

    ''' <summary>
    ''' Positional access, and an index outside 0 to Count-1 throws.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As Transaction
        Get
            Item = CType(List(index), Transaction)
        End Get
    End Property

    ''' <summary>
    ''' Searches linearly by TransactionID only, not AccountID, with the same Val parsing as Remove.
    ''' It returns Nothing when no transaction matches, so callers must check the result before
    ''' using it.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal sTransactionID As String) As Transaction
        Get
            Dim aTransactionID As Integer
            Dim C1 As Integer

            aTransactionID = Val(sTransactionID)

            For C1 = 0 To List.Count - 1
                If CType(List(C1), Transaction).TransactionID = aTransactionID Then
                    Return Me.Item(C1)
                End If
            Next C1

            Item = Nothing

        End Get
    End Property

    ''' <summary>
    ''' Increments the counter before returning it, so each call yields a new, larger ID.
    ''' </summary>
    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue = mLastIncrementValue + 1
        getAndsetNextIncrementValue = mLastIncrementValue
    End Function

    ''' <summary>
    ''' Deletes the transaction row and its split rows, matched by both TransactionID and AccountID.
    ''' An empty CurrentDb means the file open in the application. Returns True on every path,
    ''' including when writes are suspended.
    ''' </summary>
    Private Function DeleteTransFromDatabase(ByVal aAccountID As Integer, _
        ByVal aTransID As Integer, _
        Optional ByVal CurrentDb As String = "") As Boolean

        If GlobalObj.SuspendDatabaseDump = True Then Return True

        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        Dim aDbAccess As New clsAccessDatabase
        Dim RetVal As Boolean
        Dim SQLStatement As String

        RetVal = True

        With aDbAccess
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()

            SQLStatement = "DELETE * FROM " & TABLENAME & " WHERE TransactionID=" & aTransID & " AND AccountID=" & aAccountID
            .ExecuteNonQuery(SQLStatement)
            SQLStatement = "DELETE * FROM " & TABLENAME_SPLITS & " WHERE TransactionID=" & aTransID & " AND AccountID=" & aAccountID
            .ExecuteNonQuery(SQLStatement)

            .CloseDBConnection()
        End With

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Builds parallel arrays of column names and SQL literal values for CreateSQLStatement. Dates
    ''' are wrapped in # as Access date literals, and text is quoted with embedded quotes doubled,
    ''' so He said "hi" becomes "He said ""hi""". Numbers go into the String array as text because
    ''' Option Strict is off.
    ''' </summary>
    Private Function UpdateInsertDatabaseRecord(ByVal UpdateRecord As Boolean, _
        ByVal aTransaction As Transaction, _
        Optional ByVal CurrentDb As String = "") As Boolean

        If GlobalObj.SuspendDatabaseDump = True Then Return True

        Dim aDbAccess As clsAccessDatabase
        Dim SAccessCols(9) As String
        Dim RetVal As Boolean
        Dim SField(9) As String
        Dim C1 As Integer

        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        SAccessCols(0) = "TransactionID"
        SField(0) = aTransaction.TransactionID
        SAccessCols(1) = "AccountID"
        SField(1) = aTransaction.AccountID
        SAccessCols(2) = "EntryDate"
        SField(2) = "#" & aTransaction.EntryDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
        SAccessCols(3) = "Amount"
        ' Str writes the amount with a full stop whatever this machine's decimal separator.
        SField(3) = Str(aTransaction.Amount)
        SAccessCols(4) = "Comment"
        SField(4) = """" & Replace(aTransaction.Comment, """", """""") & """"
        SAccessCols(5) = "ChequeNumber"
        SField(5) = """" & Replace(aTransaction.ChequeNumber, """", """""") & """"
        SAccessCols(6) = "TransferTransID"
        SField(6) = aTransaction.TransferTransID
        SAccessCols(7) = "TransferAccountID"
        SField(7) = aTransaction.TransferAccountID
        SAccessCols(8) = "CategoryID"
        SField(8) = aTransaction.CategoryID
        SAccessCols(9) = "TransStatus"
        SField(9) = aTransaction.TransStatus

        aDbAccess = New clsAccessDatabase

        RetVal = True

        With aDbAccess
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb

            .OpenDBConnection()
            If UpdateRecord = True Then
                ' The WHERE clause keys on both IDs, the same pair AddEditTransaction uses to find
                ' the edited item.
                .ExecuteNonQuery(.CreateSQLStatement("UPDATE", TABLENAME, SAccessCols, SField, "WHERE TransactionID=" & aTransaction.TransactionID & " AND AccountID=" & aTransaction.AccountID))
            Else
                .ExecuteNonQuery(.CreateSQLStatement("INSERT", TABLENAME, SAccessCols, SField))
            End If
            'Added 11/01/03.  When asyncronous recording was added this was a bug.
            'Always, remove the splits (if this is an update)  before you add them
            .ExecuteNonQuery("DELETE * FROM " & TABLENAME_SPLITS & " WHERE TransactionID=" & aTransaction.TransactionID & " AND AccountID = " & aTransaction.AccountID)
            'Add the splits!
            ReDim SAccessCols(4)
            ' ReDim without Preserve clears both arrays. The first two values stay the same for
            ' every split, and slots 2 to 4 are refilled for each one.
            ReDim SField(4)
            SAccessCols(0) = "TransactionID"
            SField(0) = aTransaction.TransactionID
            SAccessCols(1) = "AccountID"
            SField(1) = aTransaction.AccountID
            SAccessCols(2) = "CategoryID"
            SAccessCols(3) = "Amount"
            SAccessCols(4) = "Comment"

            ' Runs one INSERT per split, so a transaction with no splits has no split rows after
            ' the delete above.
            For C1 = 0 To aTransaction.SplitCount - 1
                SField(2) = aTransaction.Split(C1).CategoryID
                SField(3) = Str(aTransaction.Split(C1).Amount)
                SField(4) = """" & Replace(aTransaction.Split(C1).Comment, """", """""") & """"
                .ExecuteNonQuery(.CreateSQLStatement("INSERT", TABLENAME_SPLITS, SAccessCols, SField))
            Next C1

            .CloseDBConnection()
        End With

        Return (RetVal)

    End Function

    ''' <summary>
    ''' Opens the given file, or the current one, rewrites this collection's rows through the
    ''' private overload and returns that overload's result.
    ''' </summary>
    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        If GlobalObj.SuspendDatabaseDump = True Then Return True
        Dim aDbAccess As New clsAccessDatabase
        Dim RetVal As Boolean

        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        RetVal = True

        With aDbAccess
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()

            RetVal = DumpDataToDatabase(aDbAccess)

            .CloseDBConnection()
        End With

        Return (RetVal)
    End Function

    ''' <summary>
    ''' Replaces all Transactions rows for one account inside a database transaction, deleting them
    ''' and then inserting one row per item. The account comes from the first item, so every item is
    ''' taken to belong to it. The splits table is not touched here.
    ''' </summary>
    Private Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean

        If GlobalObj.SuspendDatabaseDump = True Then Return True

        Dim C1 As Integer
        Dim SAccessCols(9) As String
        Dim SField(9) As String
        Dim tAccountID As Integer

        SAccessCols(0) = "TransactionID"
        SAccessCols(1) = "AccountID"
        SAccessCols(2) = "EntryDate"
        SAccessCols(3) = "Amount"
        SAccessCols(4) = "Comment"
        SAccessCols(5) = "ChequeNumber"
        SAccessCols(6) = "TransferTransID"
        SAccessCols(7) = "TransferAccountID"
        SAccessCols(8) = "CategoryID"
        SAccessCols(9) = "TransStatus"


        Try

            ' With an empty list, the delete runs against AccountID -99 and no rows are inserted.
            tAccountID = -99
            If List.Count > 0 Then
                tAccountID = CType(List.Item(0), Transaction).AccountID
            End If

            aDbAccess.BeginTrans()
            aDbAccess.ExecuteNonQuery("DELETE * FROM Transactions WHERE AccountID=" & tAccountID)

            Dim tTrans As Transaction

            For C1 = 0 To List.Count - 1

                tTrans = CType(List.Item(C1), Transaction)

                ' Uses the same column order and literal formatting as UpdateInsertDatabaseRecord.
                SField(0) = tTrans.TransactionID
                SField(1) = tTrans.AccountID
                SField(2) = "#" & tTrans.EntryDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                SField(3) = Str(tTrans.Amount)
                SField(4) = """" & Replace(tTrans.Comment, """", """""") & """"
                SField(5) = """" & Replace(tTrans.ChequeNumber, """", """""") & """"
                SField(6) = tTrans.TransferTransID
                SField(7) = tTrans.TransferAccountID
                SField(8) = tTrans.CategoryID
                SField(9) = tTrans.TransStatus

                aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, SAccessCols, SField))

                tTrans = Nothing

            Next C1
            aDbAccess.CommitTrans()

        Catch e As System.Exception
            ' Any failure returns False, and the account's rows are left as they were.
            aDbAccess.RollbackTrans()
            Return (False)
        End Try

        Return (True)
    End Function

    ''' <summary>
    ''' Sets only the TransStatus column of one row. It does not check SuspendDatabaseDump, so it
    ''' writes even while other writes are suspended, and it always returns True.
    ''' </summary>
    Public Function UpdateTransStatusDatabaseRecord(ByVal aAccountID As Integer, _
        ByVal aTransID As Integer, _
        ByVal aTransStatus As Byte, _
        Optional ByVal CurrentDb As String = "") As Boolean

        Dim aDbAccess As New clsAccessDatabase
        Dim RetVal As Boolean

        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        RetVal = True

        With aDbAccess
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb

            .OpenDBConnection()
            .ExecuteNonQuery("UPDATE " & TABLENAME & " SET TransStatus=" & aTransStatus & " WHERE TransactionID=" & aTransID & " AND AccountID=" & aAccountID)
            .CloseDBConnection()
        End With

        Return (RetVal)
    End Function


    ''' <summary>
    ''' ArrayList.Sort with no comparer relies on each Transaction's own IComparable ordering and
    ''' throws if the elements cannot be compared.
    ''' </summary>
    Public Sub Sort()
        Me.InnerList.Sort()
    End Sub

End Class
