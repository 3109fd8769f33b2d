''' <summary>
''' Holds one account transaction: account, entry date, amount, category, comment, cheque number,
''' transfer links and status, plus optional category splits kept in its own TransactionSplits.
''' Setters clear ErrorFound; Comment and ChequeNumber check length first and, on rejection, keep
''' the old value and set ErrorFound and ErrorMessage, so callers check the flag after assigning.
''' CreateSplitDataSource turns the splits, or the transaction itself when it has none, into display
''' rows using category titles from GlobalObj.Categories and two-decimal amounts. CompareTo orders
''' transactions by the day of EntryDate, then by TransactionID.
''' </summary>
<Serializable()> _
Public Class Transaction
    Implements IComparable

    Private mErrorMessage As String = ""
    Private mErrorFound As Boolean = False
    Private mAccountID As Integer = 0
    Private mTransactionID As Integer = 0
    Private mEntryDate As Date
    Private mAmount As Decimal = 0.0
    Private mComment As String = ""
    Private mChequeNumber As String = ""
    Private mTransferTransID As Integer = 0
    Private mTransferAccountID As Integer = 0
    Private mCategoryID As Integer = 0
    Private mTransStatus As Byte = 0
    ''' <summary>
    ''' Each instance owns its own split list, which is empty at creation.
    ''' </summary>
    Private SplitCollection As New TransactionSplits
    ''' <summary>
    ''' Starts True for every new instance; only the DataSynchronised setter changes it.
    ''' </summary>
    Private mDataSynchronised As Boolean = True
    Private Const COMMENT_MIN As Integer = 0
    Private Const COMMENT_MAX As Integer = 255
    Private Const CHEQUENUMBER_MIN As Integer = 0
    Private Const CHEQUENUMBER_MAX As Integer = 24
    Private Const TABLENAME As String = "Transactions"

    ''' <summary>
    ''' EntryDate defaults to the current moment, time of day included; CompareTo ignores the time.
    ''' </summary>
    Public Sub New()
        mEntryDate = Now()
    End Sub

    Public Sub New(ByVal aAccountID As Integer, ByVal aTransactionID As Integer, ByVal aEntryDate As Date, ByVal aAmount As Decimal, _
                    ByVal aComment As String, ByVal aChequeNumber As String, ByVal aTransferTransID As Integer, ByVal aTransferAccountID As Integer, _
                    ByVal aCategoryID As Integer, ByVal aTransStatus As Byte)
        mAccountID = aAccountID
        mTransactionID = aTransactionID
        mEntryDate = aEntryDate
        mAmount = aAmount
        mComment = aComment
        mChequeNumber = aChequeNumber
        mTransferTransID = aTransferTransID
        mTransferAccountID = aTransferAccountID
        mCategoryID = aCategoryID
        mTransStatus = aTransStatus
    End Sub

    Public ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return COMMENT_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumChequeNumberSize() As Integer
        Get
            Return CHEQUENUMBER_MAX
        End Get
    End Property

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
    End Property

    Public ReadOnly Property ErrorFound() As Boolean
        Get
            Return mErrorFound
        End Get
    End Property

    Public Property DataSynchronised() As Boolean
        Get
            Return mDataSynchronised
        End Get
        Set(ByVal Value As Boolean)
            mDataSynchronised = Value
        End Set
    End Property

    Public Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal Value As Integer)
            mAccountID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property TransactionID() As Integer
        Get
            Return mTransactionID
        End Get
        Set(ByVal Value As Integer)
            mTransactionID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property EntryDate() As Date
        Get
            Return mEntryDate
        End Get
        Set(ByVal Value As Date)
            mEntryDate = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Decimal)
            mAmount = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal Value As String)
            ' ErrorFound is set before the checks so that each early Exit Property leaves it True.
            ' Example: a 256-character value is rejected with "Comment too long" and the previous
            ' comment stays, while 255 characters are accepted.
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Comment too short"
                Exit Property
            End If
            If Value.Length > COMMENT_MAX Then
                mErrorMessage = "Comment too long"
                Exit Property
            End If
            mComment = Value
            mErrorFound = False
        End Set
    End Property

    Public Property ChequeNumber() As String
        Get
            Return mChequeNumber
        End Get
        Set(ByVal Value As String)
            ' Follows the same pattern as Comment with a 24-character limit: a 25-character value
            ' is rejected and the old cheque number kept.
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Cheque Number too short"
                Exit Property
            End If
            If Value.Length > CHEQUENUMBER_MAX Then
                mErrorMessage = "Cheque Number too long"
                Exit Property
            End If
            mChequeNumber = Value
            mErrorFound = False
        End Set
    End Property

    Public Property TransferTransID() As Integer
        Get
            Return mTransferTransID
        End Get
        Set(ByVal Value As Integer)
            mTransferTransID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property TransferAccountID() As Integer
        Get
            Return mTransferAccountID
        End Get
        Set(ByVal Value As Integer)
            mTransferAccountID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property TransStatus() As Byte
        Get
            Return mTransStatus
        End Get
        Set(ByVal Value As Byte)
            mTransStatus = Value
            mErrorFound = False
        End Set
    End Property

    Public Property CategoryID() As Integer
        Get
            Return mCategoryID
        End Get
        Set(ByVal Value As Integer)
            mCategoryID = Value
            mErrorFound = False
        End Set
    End Property

    Public Sub AddSplit(ByVal aTransactionSplit As TransactionSplit)
        SplitCollection.Add(aTransactionSplit)
    End Sub

    Public Sub AddSplit(ByVal aCategoryID As Integer, ByVal aAmount As Decimal, ByVal aComment As String)
        Dim iTransSplit As New TransactionSplit(aCategoryID, aAmount, aComment)
        AddSplit(iTransSplit)
    End Sub

    Public Sub RemoveSplit(ByVal index As Integer)
        SplitCollection.Remove(index)
    End Sub

    Public Sub RemoveAllSplits()
        SplitCollection.Clear()
    End Sub

    ''' <summary>
    ''' Both Split indexers pass straight to the split collection, so a bad index or ID behaves as
    ''' TransactionSplits does.
    ''' </summary>
    Default Public ReadOnly Property Split(ByVal index As Integer) As Transactionsplit
        Get
            Return SplitCollection.Item(index)
        End Get
    End Property

    Default Public ReadOnly Property Split(ByVal sSplitID As String) As Transactionsplit
        Get
            Return SplitCollection.Item(sSplitID)
        End Get
    End Property

    Public ReadOnly Property SplitCount() As Integer
        Get
            Return SplitCollection.Count
        End Get
    End Property

    ''' <summary>
    ''' Sums the split amounts only, not the transaction's own Amount, and gives 0 with no splits.
    ''' Example: splits of 10.00 and -2.50 give 7.50.
    ''' </summary>
    Public Function SplitTotalAmount() As Decimal
        Dim i As Integer
        Dim dTotalAmount As Decimal = 0.0
        If SplitCollection.Count > 0 Then
            For i = 0 To SplitCollection.Count - 1
                dTotalAmount += SplitCollection.Item(i).Amount
            Next
        End If
        Return dTotalAmount
    End Function

    ''' <summary>
    ''' Builds a grid of three rows of strings with one column per split: row 0 holds the category
    ''' ID, row 1 the comment, and row 2 the amount, each turned into text on assignment. It returns
    ''' Nothing when there are no splits.
    ''' </summary>
    Private Function getSplitArray() As Array
        If SplitCollection.Count = 0 Then
            Return Nothing
        Else
            Dim i As Integer
            Dim Split(2, SplitCollection.Count - 1) As String
            For i = 0 To SplitCollection.Count - 1
                Split(0, i) = SplitCollection.Item(i).CategoryID
                Split(1, i) = SplitCollection.Item(i).Comment
                Split(2, i) = SplitCollection.Item(i).Amount
            Next
            Return Split
        End If
    End Function

    ''' <summary>
    ''' Appends rows to the table passed in and returns that same table, clearing nothing. Columns 0
    ''' to 2 get the category title, comment and formatted amount, so the table needs at least three
    ''' columns that accept strings. With no splits, one row is built from the transaction's own
    ''' category, comment and amount.
    ''' </summary>
    Public Function CreateSplitDataSource(ByVal dt As DataTable) As DataTable

        Dim Row As DataRow

        If SplitCollection.Count > 0 Then
            Dim i As Integer
            For i = 0 To SplitCollection.Count - 1
                Row = dt.NewRow()
                With SplitCollection.Item(i)
                    Row(0) = getCategoryTitle(.CategoryID)
                    Row(1) = .Comment
                    Row(2) = getAmountString(.Amount)
                End With
                dt.Rows.Add(Row)
            Next
        Else
            Row = dt.NewRow()
            Row(0) = getCategoryTitle(mCategoryID)
            Row(1) = mComment
            Row(2) = getAmountString(mAmount)
            dt.Rows.Add(Row)
        End If

        Return dt

    End Function

    Private Function getCategoryTitle(ByVal aCategoryID As Integer) As String
        ' Format turns the ID into text for the lookup; an unknown category gives an empty title
        ' rather than an exception.
        If modMain.GlobalObj.Categories.Item(Format(aCategoryID)) Is Nothing Then Return ""
        Return modMain.GlobalObj.Categories.Item(Format(aCategoryID)).Title
    End Function

    Private Function getAmountString(ByVal aAmount As Decimal) As String
        ' The sign is placed by hand in front of the formatted absolute value. Example: -3.456
        ' gives "-3.46" and 12 gives "12.00".
        If aAmount < 0 Then Return "-" & Format(Math.Abs(aAmount), "0.00")
        Return Format(aAmount, "0.00")
    End Function

    Public Function CompareTo(ByVal aTrans As Object) As Integer Implements IComparable.CompareTo
        ' DateDiff counts whole days from the other transaction's date to this one, so the result
        ' is positive when this one is later. Example: two days later gives 2; on the same day,
        ' IDs 10 and 7 give 3, so same-day transactions sort by ID.
        Dim iDifference As Integer = DateDiff(DateInterval.Day, CType(aTrans, Transaction).EntryDate.Date, Me.EntryDate.Date)
        If iDifference = 0 Then iDifference = Me.TransactionID - CType(aTrans, Transaction).TransactionID
        Return iDifference
    End Function

End Class
