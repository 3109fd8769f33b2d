Option Compare Text

''' <summary>
''' One bank account with its details and its own transactions. Being serializable means the
''' transaction collection is serialized along with it.
''' </summary>
<Serializable()> _
Public Class Account
	Implements IComparable

#Region "Class Member Variables"
	Private mErrorMessage As String = ""
	Private mErrorFound As Boolean = False
    Private mAccountID As Integer = 0
    Private mTitle As String = ""
    Private mCurrencyID As Byte = 0
    Private mOpeningBalance As Decimal = 0.0
    Private mComment As String = ""
    Private mAccountStatus As AccountStatus = TheMoneyProgram.AccountStatus.Closed
    Private mMinBalance As Decimal = 0.0
    Private mAbbreviation As String = ""
    Private mBankID As Integer = 0
    Private mAccountNumber As String = ""
    Private mSortCode As String = ""

    Private Const TITLE_MIN As Integer = 1
    Private Const TITLE_MAX As Integer = 30
    Private Const COMMENT_MIN As Integer = 0
    Private Const COMMENT_MAX As Integer = 255

    Private Const ABBREVIATION_MIN As Integer = 1
    Private Const ABBREVIATION_MAX As Integer = 6
    Private Const ACCOUNTNUMBER_MIN As Integer = 0
    Private Const ACCOUNTNUMBER_MAX As Integer = 24
    Private Const SORTCODE_MIN As Integer = 0
    Private Const SORTCODE_MAX As Integer = 12
#End Region

    Friend TransactionCollection As New Transactions

#Region "Class Constructors"
	Public Sub New()
	End Sub

    ''' <summary>
    ''' CByte throws OverflowException for a currency ID outside 0 to 255.
    ''' </summary>
    Public Sub New(ByVal aAccountID As Integer, ByVal aTitle As String, ByVal aCurrencyID As Integer, ByVal aOpeningBalance As Decimal, ByVal aComment As String, ByVal aAccountStatus As AccountStatus, ByVal aMinBalance As Decimal, ByVal aAbbreviation As String, ByVal aBankID As Integer, ByVal aAccountNumber As String, ByVal aSortCode As String)
        mAccountID = aAccountID
        mTitle = aTitle
        mCurrencyID = CByte(aCurrencyID)
        mOpeningBalance = aOpeningBalance
        mComment = aComment
        mAccountStatus = aAccountStatus
        mMinBalance = aMinBalance
        mAbbreviation = aAbbreviation
        mBankID = aBankID
        mAccountNumber = aAccountNumber
        mSortCode = aSortCode
    End Sub

#End Region

#Region "Class Shared Methods"
    ''' <summary>
    ''' An empty string means the account can be added. Otherwise the text is the reason it cannot.
    ''' </summary>
    Public Function OKToAddCollection() As String
        If mTitle = "" Then
            Return "Account name not specified"
        ElseIf mCurrencyID <= 0 Or mCurrencyID > 255 Then
            Return "Invalid Currency"
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Takes the first three characters, or the whole title if it is shorter: "Savings" gives "Sav"
    ''' and "Go" gives "Go".
    ''' </summary>
    Public Function getAccountAbbreviation(ByVal sTitle As String) As String
        ' Less than 3 chars in the title - just return the whole thing.
        If sTitle.Length >= 3 Then
            Return sTitle.Substring(0, 3)
        Else
            Return sTitle.Substring(0, sTitle.Length)
        End If
    End Function

    Public ReadOnly Property MaximumTitleSize() As Integer
        Get
            Return TITLE_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return COMMENT_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumAbbreviationSize() As Integer
        Get
            Return ABBREVIATION_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumAccountNumberSize() As Integer
        Get
            Return ACCOUNTNUMBER_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumSortCodeSize() As Integer
        Get
            Return SORTCODE_MAX
        End Get
    End Property
#End Region

#Region "Class Properties"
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

#End Region

#Region "Class Public Transaction Methods - Pass Through to TransactionCollection Object"
    Public Function AddEditTransaction(ByVal aTransaction As Transaction) As Integer
        Return TransactionCollection.AddEditTransaction(aTransaction, Nothing)
    End Function

    Public Sub RemoveTransaction(ByVal index As Integer)
        TransactionCollection.Remove(index)
    End Sub

    Public Sub RemoveTransaction(ByVal sTransactionID As String)
        TransactionCollection.Remove(sTransactionID)
    End Sub

    Default Public ReadOnly Property Transaction(ByVal index As Integer) As Transaction
        Get
            Return TransactionCollection.Item(index)
        End Get
    End Property

    Default Public ReadOnly Property Transaction(ByVal sTransactionID As String) As Transaction
        Get
            Return TransactionCollection.Item(sTransactionID)
        End Get
    End Property

    Public ReadOnly Property TransactionCount() As Integer
        Get
            Return TransactionCollection.Count
        End Get
    End Property

    Public ReadOnly Property Transactions() As Transactions
        Get
            ' This returns the live collection, not a copy. Changes made through it change the
            ' account.
            Return TransactionCollection
        End Get
    End Property

#End Region

#Region "Class Property Declarations"
    Public Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal Value As Integer)
            mAccountID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            ' On rejection the old title is kept and ErrorMessage explains why. Setters that don't
            ' validate reset ErrorFound, so check it straight after each assignment.
            mErrorFound = True
            If Value.Length < 1 Then
                ' ErrorMessage is never cleared on success, so read it only while ErrorFound is
                ' True.
                mErrorMessage = "Title too short"
            ElseIf Value.Length > TITLE_MAX Then
                mErrorMessage = "Title too long"
            Else
                mTitle = Value
                mErrorFound = False
            End If
        End Set
    End Property

    Public Property CurrencyID() As Byte
        Get
            Return mCurrencyID
        End Get
        Set(ByVal Value As Byte)
            mCurrencyID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property OpeningBalance() As Decimal
        Get
            Return mOpeningBalance
        End Get
        Set(ByVal Value As Decimal)
            mOpeningBalance = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Comment too short"
            ElseIf Value.Length > COMMENT_MAX Then
                mErrorMessage = "Comment too long"
            Else
                mComment = Value
                mErrorFound = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Byte, but stored as the AccountStatus enum and cast on set.
    ''' </summary>
    Public Property AccountStatus() As Byte
        Get
            Return mAccountStatus
        End Get
        Set(ByVal Value As Byte)
            mAccountStatus = CType(Value, AccountStatus)
            mErrorFound = False
        End Set
    End Property

    Public Property MinBalance() As Decimal
        Get
            Return mMinBalance
        End Get
        Set(ByVal Value As Decimal)
            mMinBalance = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return mAbbreviation
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 1 Then
                mErrorMessage = "Abbreviation too short"
            ElseIf Value.Length > ABBREVIATION_MAX Then
                mErrorMessage = "Abbreviation too long"
            Else
                mAbbreviation = Value
                mErrorFound = False
            End If
        End Set
    End Property

    Public Property BankID() As Integer
        Get
            Return mBankID
        End Get
        Set(ByVal Value As Integer)
            mBankID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property AccountNumber() As String
        Get
            Return mAccountNumber
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Account Number too short"
            ElseIf Value.Length > ACCOUNTNUMBER_MAX Then
                mErrorMessage = "Account Number too long"
            Else
                mAccountNumber = Value
                mErrorFound = False
            End If
        End Set
    End Property

    Public Property SortCode() As String
        Get
            Return mSortCode
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Sort Code too short"
            ElseIf Value.Length > SORTCODE_MAX Then
                mErrorMessage = "Sort Code too long"
            Else
                mSortCode = Value
                mErrorFound = False
            End If
        End Set
    End Property
#End Region


#Region "Class Public Methods"
    ''' <summary>
    ''' Calculates the balance for the account on the date provided (all transactions up to that date)
    ''' </summary>
    ''' <returns>The account balance on the date</returns>
    ''' <remarks></remarks>
    Public Function BalanceOnDate(ByVal aDate As Date) As Decimal
        ' Starting from 1900 with the opening balance means every stored transaction on or after
        ' that date is added on top of mOpeningBalance.
        Return BalanceOnDate(mOpeningBalance, DateValue("01/01/1900"), aDate)
    End Function

    ''' <summary>
    ''' Calculates the balance on the account for the date provided
    ''' </summary>
    ''' <returns>The account balance on the date</returns>
    ''' <remarks></remarks>
    Public Function BalanceOnDate(ByVal aCalcStartBalance As Decimal, ByVal aCalcStartDate As Date, ByVal aDate As Date) As Decimal
        Dim i As Integer
        Dim iFutureIndx As Integer = 0
        Dim iRegTransIndx As Integer = 0
        Dim curBalance As Decimal = aCalcStartBalance

#Region " Find a suitable startpoint for balance calc"
        ' We want to find the most recent point in the list of transactions (sorted
        ' by date) at which we know the balance and then add transactions before the
        ' date we want to get (probably today). This startpoint is going to be aCalcStartDate
        ' and aCalcStartBalance, which has probably been passed in from a recently calculated
        ' value we already know.  
        Dim calcStartIndx As Integer = TransactionCollection.Count

        ' So, to find that point, we look for the first transaction that exists
        ' after aCalcStartDate. All transaction from then can be used in the
        ' calculation from aCalcStartBalance (see above); with none, nothing is added.
        For i = 0 To TransactionCollection.Count - 1
            ' The first transaction dated on or after the start date marks where adding begins.
            ' Anything earlier is taken to be already included in aCalcStartBalance.
            If aCalcStartDate.Date <= TransactionCollection.Item(i).EntryDate.Date Then
                calcStartIndx = i
                Exit For
            End If
        Next i
#End Region

#Region " Add the balances for current transactions"
        ' Loop through the transactions from calcStartIndx (see above) to the end.
        ' If the date is less than or equal to the date we're looking for then
        ' add the effect of the transaction on the balance.
        ' Note: We assume the TransactionCollection is always in date order
        For i = calcStartIndx To TransactionCollection.Count - 1
            ' Only entries dated on or before aDate count. Later ones are skipped but not cut off,
            ' so the loop still walks to the end of the collection.
            If TransactionCollection.Item(i).EntryDate.Date <= aDate.Date Then curBalance += TransactionCollection.Item(i).Amount
        Next i
#End Region

#Region " Modify balance for Regular transactions"
        ' Now we need to add the effects of any Regular transactions that are due
        ' up to aDate
        Dim latestDate As Date ' Latest Calc date
        Dim bFinished As Boolean
        Dim transSeries As RegularTransSeries
        Dim indx As Integer

        ' We need to know the date of the latest transaction
        If TransactionCollection.Count > 0 Then
            ' The last item is taken as the latest, which relies on the collection being kept in
            ' date order.
            latestDate = TransactionCollection.Item(TransactionCollection.Count - 1).EntryDate
        Else
            latestDate = DateValue("1/1/1800")
        End If

        ' For every Regular transaction in the collection
        For i = 0 To GlobalObj.RegularTransSeries.Count - 1
            ' The series list is shared by all accounts, so it has to be filtered by mAccountID.
            transSeries = GlobalObj.RegularTransSeries.Item(i)
            ' ...that is attached to this account
            If transSeries.AccountID = mAccountID Then
                ' ...and has not been calculated for the future Transaction date yet
                If transSeries.LastCalcDate.Date < aDate.Date Then
                    bFinished = False
                    indx = 1
                    Do
                        ' ...calculate the actual variables if necessary
                        If transSeries.CalculateFutureTransVars(False, indx) Then
                            ' If the future trans date has been calculated as within the bounds 
                            ' wanted, then add the effect of the trans on the accunt, otherwise 
                            ' set bFinished so that we stop calculating this series as it is 
                            ' beyond the date we're looking for
                            If transSeries.FutureTransDate.Date <= aDate.Date Then
                                ' A scheduled occurrence is added on top of the stored
                                ' transactions. It changes only the returned figure, never the
                                ' collection.
                                curBalance += transSeries.FutureAmount
                            Else
                                bFinished = True
                            End If
                        Else
                            bFinished = True
                        End If
                        ' Go to the next one
                        indx += 1
                    Loop While Not bFinished
                End If
            End If
            ' Garbage collection might do this automatically, but as this is the 
            ' end of the iteration we obviously dont need the object var set to
            ' the RTS object any more
            transSeries = Nothing
        Next i
#End Region

        Return curBalance

    End Function

    Public Function getBalanceArray(ByVal aStartDate As Date, ByVal aEndDate As Date) As Array
        ' Calculates the balance for every day in the range

        Dim i As Integer

        ' The range counts both ends: 1 Jan to 3 Jan gives 3 days and a 3-element array. Equal
        ' dates give one element.
        Dim days As Integer = CInt(DateDiff(DateInterval.Day, aStartDate.Date, aEndDate.Date) + 1)
        Dim aBalance(days - 1) As Decimal

        For i = 0 To days - 1
            ' Each day runs a full BalanceOnDate from the opening balance, so the cost is days
            ' times transactions. Index i holds the balance at the end of aStartDate plus i days.
            aBalance(i) = BalanceOnDate(DateAdd(DateInterval.Day, i, aStartDate))
        Next i

        Return aBalance

    End Function

    ''' <summary>
    ''' The default dates are wide enough that leaving them out totals every transaction in the
    ''' account.
    ''' </summary>
    Public Function getTotalAmount(ByVal aType As TransType, Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim decTotal As Decimal = 0.0
        Dim transIndx As Integer
        Dim bAdd As Boolean
        Dim transaction As Transaction

        For transIndx = 0 To TransactionCollection.Count - 1
            transaction = TransactionCollection.Item(transIndx)
            bAdd = False
            ' Both dates are inclusive. The checks drop the time of day, so anything on the start
            ' or end date counts.
            If transaction.EntryDate.Date >= aStartDate.Date And transaction.EntryDate.Date <= aEndDate.Date Then
                Select Case aType
                    Case TransType.All
                        bAdd = True
                    Case TransType.DepositsOnly
                        ' A zero amount is neither a deposit nor a withdrawal. It only ever counts
                        ' under TransType.All.
                        If transaction.Amount > 0 Then bAdd = True
                    Case TransType.WithdrawalsOnly
                        If transaction.Amount < 0 Then bAdd = True
                End Select
            End If
            If bAdd Then decTotal += transaction.Amount
            transaction = Nothing
        Next transIndx

        Return decTotal

    End Function

    ''' <summary>
    ''' Only transactions whose CategoryID equals aCategoryID exactly are counted.
    ''' </summary>
    Public Function getCategoryTotal(ByVal aCategoryID As Integer, ByVal aType As TransType, Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim decTotal As Decimal = 0.0
        Dim transIndx As Integer
        Dim bAdd As Boolean
        Dim transaction As Transaction

        For transIndx = 0 To TransactionCollection.Count - 1
            transaction = TransactionCollection.Item(transIndx)
            bAdd = False
            ' Only show if the category matches the category wanted
            If transaction.CategoryID = aCategoryID Then
                If transaction.EntryDate.Date >= aStartDate.Date And transaction.EntryDate.Date <= aEndDate.Date Then
                    Select Case aType
                        Case TransType.All
                            bAdd = True
                        Case TransType.DepositsOnly
                            If transaction.Amount > 0 Then bAdd = True
                        Case TransType.WithdrawalsOnly
                            If transaction.Amount < 0 Then bAdd = True
                    End Select
                End If
            End If
            If bAdd Then decTotal += transaction.Amount
            transaction = Nothing
        Next transIndx

        Return decTotal

    End Function
    ''' <summary>
    ''' Get the total amount for the given category group for the given date range.
    ''' Type can be all trans, depositsonly or withdrawalsonly
    ''' </summary>
    ''' <param name="aCatGroupID"></param>
    ''' <param name="aType"></param>
    ''' <param name="aStartDate"></param>
    ''' <param name="aEndDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getCatGroupTotal(ByVal aCatGroupID As Integer, ByVal aType As TransType, Optional ByVal aStartDate As Date = #1/1/0999#, Optional ByVal aEndDate As Date = #1/1/3001#) As Decimal
        Dim decTotal As Decimal = 0.0
        Dim transIndx As Integer
        Dim catGroupIndx As Integer
        Dim catLinkIndx As Integer
        Dim bAdd As Boolean
        Dim transaction As Transaction

        For transIndx = 0 To TransactionCollection.Count - 1
            transaction = TransactionCollection.Item(transIndx)
            bAdd = False
            ' Only show if the category matches one in the category group wanted
            For catGroupIndx = 0 To GlobalObj.CatGroups.Count - 1
                If GlobalObj.CatGroups.Item(catGroupIndx).CatGroupID = aCatGroupID Then
                    For catLinkIndx = 0 To GlobalObj.CatGroups.Item(catGroupIndx).NumLinks - 1
                        ' bAdd is a flag, not a running sum. If a category is linked more than
                        ' once, or a group ID repeats, the transaction's amount is still added
                        ' only once.
                        If transaction.CategoryID = GlobalObj.CatGroups.Item(catGroupIndx).CatLinkID(catLinkIndx) Then
                            If transaction.EntryDate.Date >= aStartDate.Date And transaction.EntryDate.Date <= aEndDate.Date Then
                                Select Case aType
                                    Case TransType.All
                                        bAdd = True
                                    Case TransType.DepositsOnly
                                        If transaction.Amount > 0 Then bAdd = True
                                    Case TransType.WithdrawalsOnly
                                        If transaction.Amount < 0 Then bAdd = True
                                End Select
                            End If
                        End If

                    Next catLinkIndx

                End If

            Next catGroupIndx

            If bAdd Then decTotal += transaction.Amount
            transaction = Nothing
        Next transIndx

        Return decTotal

    End Function

    ''' <summary>
    ''' Each item carries mAccountID, so lists from several accounts can be merged and still traced
    ''' back to their account.
    ''' </summary>
    Public Function getCategoryList(ByVal aCategoryID As Integer) As CategoryList
        Dim transCollection As New CategoryList
        Dim transaction As Transaction
        Dim transIndx As Integer
        Dim categoryListItem As CategoryListItem

        For transIndx = 0 To TransactionCollection.Count - 1
            ' Only show if the category matches the category wanted
            If TransactionCollection.Item(transIndx).CategoryID = aCategoryID Then
                transaction = TransactionCollection.Item(transIndx)
                ' Create the Category List Item
                categoryListItem = New CategoryListItem(transaction.TransactionID, mAccountID, _
                                                        transaction.EntryDate, transaction.Amount, _
                                                        transaction.Comment, transaction.ChequeNumber, _
                                                        transaction.TransStatus)
                transCollection.Add(categoryListItem)
                transaction = Nothing
            End If
        Next transIndx

        Return transCollection

    End Function

    ''' <summary>
    ''' Gets the Transactions from this account and returns them ina datasource usable by the TransactionListBrowse datatable. 
    ''' NB. This is not cloned as it is only used by the TransactionListBrowse module
    ''' and then only to create its datasource.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>The fields are mapped to the User preferences GlobalObj.UserSettings.TransBrowseLayout
    ''' </remarks>
    Public Function CreateTransListDataSource(ByVal aTableStyleNum As Integer) As DataTable
        Dim dt As DataTable = New DataTable
        Dim dr As DataRow
        Dim decBalance As Decimal
        Dim i As Integer
        Dim strAmntD As String
        Dim strAmntW As String
        Dim iCatID As Integer
        Dim objTrans As Transaction

        ' Construct columns
        With dt.Columns
            ' The style of the coluns is determined by GlobalUserSettings.TransBrowseLayout
            Select Case aTableStyleNum
                Case TransBrowseLayoutEnum.ShowDepWith
                        .Add(New DataColumn("TransStatus", GetType(Boolean)))
                        .Add(New DataColumn("EntryDate", GetType(Date)))
                        .Add(New DataColumn("Category", GetType(String)))
                        .Add(New DataColumn("Deposit", GetType(String)))
                        .Add(New DataColumn("Withdrawal", GetType(String)))
                        .Add(New DataColumn("Balance", GetType(String)))
                        .Add(New DataColumn("Hidden_TransactionID", GetType(Integer)))
                        .Add(New DataColumn("Hidden_TransferTransID", GetType(Integer)))
                        .Add(New DataColumn("Hidden_TransferAccountID", GetType(Integer)))
                Case TransBrowseLayoutEnum.ShowNet
                        .Add(New DataColumn("TransStatus", GetType(Boolean)))
                        .Add(New DataColumn("EntryDate", GetType(Date)))
                        .Add(New DataColumn("Category", GetType(String)))
                        .Add(New DataColumn("Amount", GetType(String)))
                        .Add(New DataColumn("Balance   ", GetType(String)))
                        .Add(New DataColumn("Hidden_TransactionID", GetType(Integer)))
                        .Add(New DataColumn("Hidden_TransferTransID", GetType(Integer)))
                        .Add(New DataColumn("Hidden_TransferAccountID", GetType(Integer)))
            End Select

        End With

        ' The running balance starts from the opening balance and builds up in collection order.
        ' Each row shows the balance after its own transaction.
        decBalance = mOpeningBalance

        For i = 0 To Me.TransactionCount - 1
            dr = dt.NewRow

            objTrans = Me.Transaction(i)

            decBalance += objTrans.Amount
            ' A withdrawal is shown without its sign in its own column, so only one of the two
            ' strings is ever non-empty. A zero amount shows as a "0.00" deposit.
            If objTrans.Amount < 0 Then
                strAmntW = Format(Math.Abs(objTrans.Amount), "0.00")
                strAmntD = ""
            Else
                strAmntW = ""
                strAmntD = Format(objTrans.Amount, "0.00")
            End If
            Select Case aTableStyleNum
                Case TransBrowseLayoutEnum.ShowDepWith
                    dr.Item(0) = CStr(IIf(objTrans.TransStatus > 0, True, False))
                    dr.Item(1) = objTrans.EntryDate
                    iCatID = objTrans.CategoryID
                    ' A negative CategoryID marks a split transaction and zero means none. Only
                    ' positive IDs are looked up.
                    If iCatID < 0 Then
                        dr.Item(2) = "** Multiple Split **"
                    ElseIf iCatID = 0 Then
                        dr.Item(2) = "N/A"
                    Else
                        ' Categories are keyed by the ID written out as a string, so the lookup
                        ' needs that text form rather than the integer.
                        dr.Item(2) = GlobalObj.Categories.Item(Format(objTrans.CategoryID, "")).Title
                    End If
                    ' UserSettings are passed ShowDepwith or not. We need to have some values in the if/else statement
                    dr.Item(3) = strAmntD
                    dr.Item(4) = strAmntW
                    dr.Item(5) = Format(decBalance, "0.00")
                    dr.Item(6) = objTrans.TransactionID
                    dr.Item(7) = objTrans.TransferTransID
                    dr.Item(8) = objTrans.TransferAccountID

                Case TransBrowseLayoutEnum.ShowNet
                    dr.Item(0) = CStr(IIf(objTrans.TransStatus > 0, True, False))
                    dr.Item(1) = objTrans.EntryDate
                    ' As in the other layout, a negative ID marks a split and zero means none.
                    If objTrans.CategoryID < 0 Then
                        dr.Item(2) = "** Multiple Split **"
                    ElseIf objTrans.CategoryID = 0 Then
                        dr.Item(2) = "N/A"
                    Else
                        dr.Item(2) = GlobalObj.Categories.Item(Format(objTrans.CategoryID, "")).Title
                    End If
                    ' The net layout keeps the sign, so withdrawals show as negative amounts.
                    dr.Item(3) = Format(objTrans.Amount, "0.00")
                    dr.Item(4) = Format(decBalance, "0.00")
                    dr.Item(5) = objTrans.TransactionID
                    dr.Item(6) = objTrans.TransferTransID
                    dr.Item(7) = objTrans.TransferAccountID
            End Select
            objTrans = Nothing
            dt.Rows.Add(dr)
        Next i

        Return dt

    End Function

#End Region

#Region " IComparable Implementation"

    Public Function CompareTo(ByVal aAccount As Object) As Integer Implements System.IComparable.CompareTo
        ' Accounts sort by title using String.CompareTo. Option Compare Text does not affect this
        ' call. The argument must be an Account or the cast throws.
        Return Me.Title.CompareTo(CType(aAccount, Account).Title)
    End Function

#End Region

End Class
