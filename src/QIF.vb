' Reads a QIF text file and imports its accounts, categories and transactions into the
' application's global account and category collections. Every line is passed through the shared
' CurrentLine parser, which classifies it by its first character and converts the rest into a
' date, number or string. The import methods copy those values into AccountStructure or
' TransStructure until a "^" separator line closes the record, which then becomes an Account or a
' saved Transaction. PrepareFileForImport, then FindNextAccount and ImportTransactions in turn,
' walk the file one account at a time using CurrentLineNum as a shared cursor, while
' ReadAndSaveFile handles the whole file in one pass. Option Compare Text makes the String
' comparisons here case-insensitive.
Option Compare Text
Option Explicit On 

Public Class QIF

    Private mFileName As String 'file name
    Private mCurrentLineNum As Integer 'current line number
    ''' <summary>
    ''' Zero-based copy of the file's lines, filled by PrepareFileForImport and read by
    ''' FindNextAccount, ImportTransactions and the one-based QIFLine indexer.
    ''' </summary>
    Private mQIFLines() As String 'array of lines
    Private mNumLines As Integer 'number of lines
    Private mUseQIFpayeeForCategory As Boolean
    Private mAccountDelimiter As String
    Private mTwoDigitNumber As Integer
    Private mDateFormat As String
    ''' <summary>
    ''' Shared line parser used by every scanning method; because it is a structure held in a field,
    ''' assigning its Line updates this field in place, and it always reflects the last line
    ''' assigned.
    ''' </summary>
    Private CurrentLine As New Current_Line
    Private EntryType As Entry_Type
    ''' <summary>
    ''' Collects the name and opening balance of the current account header; nothing resets it, so a
    ''' header lacking an L or T line keeps the previous header's value.
    ''' </summary>
    Private AccountStructure As New Account_Structure
    ''' <summary>
    ''' Collects the fields of the transaction being read; ResetAllValues clears them after each
    ''' record is saved.
    ''' </summary>
    Private TransStructure As New Trans_Structure
    Private mAccountArray As Array

    Public Sub New()
        ' A Transaction is created only to read its size limits, so the Number and Comment setters
        ' of TransStructure can truncate to them; with the limits left at 0, any non-empty number
        ' or comment would be cut to an empty string.
        With New Transaction
            ' Transactions max size
            TransStructure.CommentMaxSize = .MaximumCommentSize
            TransStructure.NumberMaxSize = .MaximumChequeNumberSize
        End With
    End Sub

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
        End Set
    End Property
    ''' <summary>
    ''' Zero-based index into mQIFLines where FindNextAccount and ImportTransactions start scanning;
    ''' each of them moves it forward for the next call.
    ''' </summary>
    Public Property CurrentLineNum() As Integer
        Get
            Return mCurrentLineNum
        End Get
        Set(ByVal Value As Integer)
            mCurrentLineNum = Value
        End Set
    End Property
    ''' <summary>
    ''' One-based: QIFLine(1) returns mQIFLines(0), so PrepareFileForImport must have run first.
    ''' </summary>
    Default Public ReadOnly Property QIFLine(ByVal aLineNum As Integer) As String
        Get
            Return mQIFLines(aLineNum - 1)
        End Get
    End Property
    Public ReadOnly Property NumLines() As Integer
        Get
            Return mNumLines
        End Get
    End Property
    Public Property UseQIFpayeeForCategory() As Boolean
        Get
            Return mUseQIFpayeeForCategory
        End Get
        Set(ByVal Value As Boolean)
            mUseQIFpayeeForCategory = Value
        End Set
    End Property
    Public Property AccountDelimiter() As String
        Get
            Return mAccountDelimiter
        End Get
        Set(ByVal Value As String)
            mAccountDelimiter = Value
            ' AccountStructure strips delimiters with its own copy, so this must be set before any
            ' account name line is parsed.
            AccountStructure.AccountDelimiter = mAccountDelimiter
        End Set
    End Property
    Public Property DateFormat() As String
        Get
            Return mDateFormat
        End Get
        Set(ByVal Value As String)
            mDateFormat = Value
            ' getDate reads this to decide which part of a date is the day, month and year.
            CurrentLine.DateFormat = mDateFormat
        End Set
    End Property
    Public Property TwoDigitNumber() As Integer
        Get
            Return mTwoDigitNumber
        End Get
        Set(ByVal Value As Integer)
            mTwoDigitNumber = Value
            ' Pivot for two-digit years in getDate.
            CurrentLine.TwoDigitNumber = mTwoDigitNumber
        End Set
    End Property

    ''' <summary>
    ''' Loads the file into mQIFLines, growing the array by one element per line with ReDim
    ''' Preserve, and records the count in NumLines; the cursor is not reset here.
    ''' </summary>
    Public Sub PrepareFileForImport()
        'prepares the file for input
        Dim fRead As System.IO.StreamReader, i As Integer, tempLine As String
        i = 0
        fRead = New System.IO.StreamReader(mFileName)
        tempLine = fRead.ReadLine
        ' ReadLine returns Nothing at the end of the file only; a blank line is kept, and skipped
        ' as a line of unknown type.
        While tempLine IsNot Nothing
            ReDim Preserve mQIFLines(i)
            mQIFLines(i) = tempLine
            i = i + 1
            tempLine = fRead.ReadLine
        End While
        fRead.Close()
        mNumLines = i

    End Sub

    ''' <summary>
    ''' Scans from the cursor for an account header: nothing counts until a line beginning with "!",
    ''' then L lines give the name and T or U lines the opening balance, and the next "^" line
    ''' builds and returns the Account. When no header is completed before the end of the file, it
    ''' returns Nothing.
    ''' </summary>
    Public Function FindNextAccount() As Account
        'find the next account name and return it in an account object
        Dim i As Integer, a As Account, bline As Boolean
        bline = False
        a = New Account
        For i = mCurrentLineNum To mQIFLines.GetUpperBound(0)
            CurrentLine.Line = mQIFLines(i)
            ' Header mode starts on any "!" line and stays on until the separator ends the scan.
            If CurrentLine.LineType = LineType.AccountType Then
                bline = True
            End If
            If bline = True Then
                If CurrentLine.LineType = LineType.LineSeperator Then
                    With a
                        ' The title is stripped of delimiters again with the class's copy, e.g.
                        ' with delimiter "[]" a name "[Savings]" becomes "Savings".
                        .Title = getNameWithoutDelimiters(AccountStructure.AccountName)
                        .Abbreviation = a.getAccountAbbreviation(.Title)
                        .OpeningBalance = AccountStructure.OpeningBalance
                    End With
                    ' Moves the cursor past the separator, so ImportTransactions begins with this
                    ' account's first transaction record.
                    mCurrentLineNum = i + 1
                    Return a
                ElseIf CurrentLine.LineType = LineType.Category Then
                    AccountStructure.AccountName = CType(CurrentLine.LineValue, String)
                ElseIf CurrentLine.LineType = LineType.Amount Then
                    AccountStructure.OpeningBalance = CType(CurrentLine.LineValue, Decimal)
                End If
            End If
        Next
        ' After the loop i is one past the last index, so the cursor sits at the end and any later
        ' call returns Nothing at once.
        mCurrentLineNum = i
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds the transactions that follow the current header to the named account, then writes that
    ''' account's transactions to the database file. Categories from the whole file are saved first
    ''' so the lookups below can find them. Each field line fills TransStructure, and each "^" line
    ''' saves a record.
    ''' </summary>
    Public Sub ImportTransactions(ByVal CurrentAccount As String)
        'imports the transactions
        Dim i, AccountID As Integer, trn As Transaction
        AccountID = GlobalObj.Accounts.Item(CurrentAccount, True).AccountID
        ReadAndSaveCategories(mQIFLines) 'create categories
        ' Scanning stops at the next "!" line; when none follows, the loop runs to the end and the
        ' cursor is left unchanged.
        For i = mCurrentLineNum To mQIFLines.GetUpperBound(0)
            CurrentLine.Line = mQIFLines(i)
            If CurrentLine.LineType = LineType.AccountType Then
                ' The cursor is left on the "!" line itself, so FindNextAccount's next scan turns
                ' header mode on from it.
                mCurrentLineNum = i
                Exit For
            ElseIf CurrentLine.LineType = LineType.LineSeperator Then
                'save transaction
                trn = New Transaction(AccountID, 0, _
                    TransStructure.EntryDate, TransStructure.Amount, TransStructure.Comment, TransStructure.Number, 0, 0, TransStructure.CategoryID, TransStructure.TransStatus)
                GlobalObj.Accounts.Item(CurrentAccount, True).AddEditTransaction(trn)
                ' ResetAllValues clears CategoryID too, so a record with no category (or payee) line
                ' has none.
                TransStructure.ResetAllValues()
            ElseIf CurrentLine.LineType = LineType.DateLine Then
                TransStructure.EntryDate = CType(CurrentLine.LineValue, Date)
            ElseIf CurrentLine.LineType = LineType.Amount Then
                TransStructure.Amount = CType(CurrentLine.LineValue, Decimal)
            ElseIf CurrentLine.LineType = LineType.Number Then
                TransStructure.Number = CStr(CurrentLine.LineValue)
            ElseIf CurrentLine.LineType = LineType.TransStatus Then
                ' Any C line marks the record reconciled, whatever text follows the code letter.
                TransStructure.TransStatus = TransactionStatuses.Reconciled
            ElseIf CurrentLine.LineType = LineType.Category Then
                ' Only one of L and P lines supplies the category, chosen by the same flag that
                ' ReadAndSaveCategories uses, so the names looked up here are the ones saved
                ' there.
                If mUseQIFpayeeForCategory = True Then
                    Continue For
                End If
                ' A name not found in the collection leaves the record with CategoryID 0.
                If GlobalObj.Categories.Item(CStr(CurrentLine.LineValue), True) Is Nothing Then
                    TransStructure.CategoryID = 0
                Else
                    TransStructure.CategoryID = GlobalObj.Categories.Item(CStr(CurrentLine.LineValue), True).CategoryID
                End If
            ElseIf CurrentLine.LineType = LineType.Payee Then
                If mUseQIFpayeeForCategory = False Then
                    Continue For
                End If
                If GlobalObj.Categories.Item(CStr(CurrentLine.LineValue), True) Is Nothing Then
                    TransStructure.CategoryID = 0
                Else
                    TransStructure.CategoryID = GlobalObj.Categories.Item(CStr(CurrentLine.LineValue), True).CategoryID
                End If
            ElseIf CurrentLine.LineType = LineType.Comment Then
                TransStructure.Comment = CType(CurrentLine.LineValue, String)
            End If
        Next
        ' Persists the account's accumulated transactions to the current application file; a False
        ' result raises system error 35.
        If GlobalObj.Accounts.Item(CurrentAccount, True).Transactions.DumpDataToDatabase(GlobalObj.MainApp.CurrentFileName) = False Then
            RaiseSystemError(Nothing, "35", "Sorry, there has been a system error, please try again.")
        End If
    End Sub

    ''' <summary>
    ''' Imports the whole file in one pass: it re-reads the lines from disk, saves categories, runs
    ''' the account step, then walks every line. firstAccount is True between a "!" line and the
    ''' next "^", and its L and T lines fill AccountStructure; any other record is saved under the
    ''' ID of the last header seen. Returns False only when the category or account step fails.
    ''' </summary>
    Public Function ReadAndSaveFile() As Boolean
        'goes through the whole file and saves everything to the database

        Dim firstAccount As Boolean
        Dim anAccount As Account
        Dim sAbbreviation As String
        Dim linesArray As Array
        Dim trn As Transaction
        Dim oCategory As Category, ID As Integer

        'read lines of file
        linesArray = getLinesInArray()
        If IsNothing(linesArray) Then
            Return True 'Ok if file is empty
        End If

        'get categories first
        If ReadAndSaveCategories(linesArray) = False Then
            Return False
        End If

        'get accounts
        oCategory = New Category

        If ReadAndSaveAccounts(linesArray) = False Then
            Return False
        End If

        'do the transactions now
        anAccount = New Account
        firstAccount = False
        ID = 0
        ' Lines before the first header are saved under ID 0, the starting value.
        For i As Integer = 0 To linesArray.GetUpperBound(0)
            CurrentLine.Line = CStr(linesArray(i))

            If CurrentLine.LineType = LineType.AccountType Then
                firstAccount = True
            End If

            If CurrentLine.LineType = LineType.LineSeperator Then
                If firstAccount = True Then
                    ' The ID is looked up by the header's name, so the account must already be
                    ' present in GlobalObj.Accounts.
                    ID = GlobalObj.Accounts.Item(AccountStructure.AccountName, True).AccountID
                    sAbbreviation = anAccount.getAccountAbbreviation(AccountStructure.AccountName)
                    ' The header values and the derived abbreviation are put into a fresh Account
                    ' object for this header.
                    anAccount = New Account(ID, AccountStructure.AccountName, 1, AccountStructure.OpeningBalance, "", 0, 0, sAbbreviation, 0, "", "")
                Else
                    'save transaction
                    trn = New Transaction(ID, 0, _
                        TransStructure.EntryDate, TransStructure.Amount, TransStructure.Comment, TransStructure.Number, 0, 0, TransStructure.CategoryID, 0)
                    ' Here the account is looked up by its ID as text, e.g. ID 12 gives "12",
                    ' rather than by title as in ImportTransactions.
                    GlobalObj.Accounts.Item(Format(ID)).AddEditTransaction(trn)
                    TransStructure.ResetAllValues()
                End If
                ' Every separator ends header mode, so the next record is read as a transaction.
                firstAccount = False
            ElseIf firstAccount Then
                If CurrentLine.LineType = LineType.Category Then
                    AccountStructure.AccountName = CStr(CurrentLine.LineValue)
                ElseIf CurrentLine.LineType = LineType.Amount Then
                    AccountStructure.OpeningBalance = CType(CurrentLine.LineValue, Decimal)
                End If
            Else
                If CurrentLine.LineType = LineType.DateLine Then
                    TransStructure.EntryDate = CType(CurrentLine.LineValue, Date)
                ElseIf CurrentLine.LineType = LineType.Amount Then
                    TransStructure.Amount = CType(CurrentLine.LineValue, Decimal)
                ElseIf CurrentLine.LineType = LineType.Number Then
                    TransStructure.Number = CStr(CurrentLine.LineValue)
                ElseIf CurrentLine.LineType = LineType.TransStatus Then
                    TransStructure.TransStatus = TransactionStatuses.Reconciled
                ElseIf CurrentLine.LineType = LineType.Category Then
                    If mUseQIFpayeeForCategory = True Then
                        Continue For
                    End If
                    ' getCategoryID resolves the name here, while ImportTransactions uses an Item
                    ' lookup.
                    TransStructure.CategoryID = GlobalObj.Categories.getCategoryID(CStr(CurrentLine.LineValue))
                ElseIf CurrentLine.LineType = LineType.Payee Then
                    If mUseQIFpayeeForCategory = False Then
                        Continue For
                    End If
                    TransStructure.CategoryID = GlobalObj.Categories.getCategoryID(CStr(CurrentLine.LineValue))
                ElseIf CurrentLine.LineType = LineType.Comment Then
                    TransStructure.Comment = CType(CurrentLine.LineValue, String)
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Returns Nothing when the file is empty. ReadAndSaveFile treats that case as success.
    ''' </summary>
    Private Function getLinesInArray() As Array
        'returns all the lines in the qif file in an array
        Dim i As Integer, fRead As System.IO.StreamReader, tempLine As String, tempArray() As String
        i = 0
        ' Same reading loop as PrepareFileForImport, but into a local array, leaving mQIFLines and
        ' NumLines untouched.
        fRead = New System.IO.StreamReader(mFileName)
        tempLine = fRead.ReadLine
        While tempLine IsNot Nothing
            ReDim Preserve tempArray(i)
            tempArray(i) = tempLine
            i = i + 1
            tempLine = fRead.ReadLine
        End While
        fRead.Close()
        Return tempArray
    End Function

    ''' <summary>
    ''' Collects the text of every category-source line (L lines, or P lines when
    ''' UseQIFpayeeForCategory is set) and saves all of them in one call. Names longer than
    ''' Category.MaximumTitleSize are cut; with a maximum of 20, a 25-character name keeps its first
    ''' 20 characters. Repeated names are passed on as they appear. A failed save raises system
    ''' error 32 and returns False.
    ''' </summary>
    Private Function ReadAndSaveCategories(ByVal aLineEntries As Array) As Boolean
        If IsNothing(aLineEntries) Then
            Return True
        End If
        Dim aTempArray() As String
        Dim TempCategory As Category, j As Integer, TempCatLen As Integer, intLineType As Byte
        Dim iArrayCount As Integer = 0
        TempCategory = New Category
        TempCatLen = TempCategory.MaximumTitleSize
        If mUseQIFpayeeForCategory = False Then
            intLineType = CType(LineType.Category, Byte)
        Else
            intLineType = CType(LineType.Payee, Byte)
        End If

        'NOTE: THESE TWO VALUES ARE ALSO USED TWICE FURTHER ON IN READANDSAVEFILE() PENDING FUTURE CHANGES
        For j = 0 To aLineEntries.GetUpperBound(0)
            CurrentLine.Line = CStr(aLineEntries(j))
            ' The line type is compared as a Byte because intLineType holds the chosen enum value
            ' as a Byte.
            If CByte(CurrentLine.LineType) = intLineType Then
                ReDim Preserve aTempArray(iArrayCount)
                aTempArray(iArrayCount) = CType(CurrentLine.LineValue, String)
                If aTempArray(iArrayCount).Length > TempCatLen Then
                    'shave down if it exceeds the maximum size
                    aTempArray(iArrayCount) = aTempArray(iArrayCount).Substring(0, TempCatLen)
                End If
                iArrayCount = iArrayCount + 1
            End If
        Next
        ' A file with no category lines has none to save.
        If IsNothing(aTempArray) Then Return True

        If GlobalObj.Categories.SaveCategoryArrayToDatabase(aTempArray) = False Then
            RaiseSystemError(Nothing, "32", "Sorry, there has been a system error, please try again.")
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Gathers the first L line after each "!" line as an account title, stripped of delimiters and
    ''' truncated to Account.MaximumTitleSize; it returns True whether or not any titles were found.
    ''' </summary>
    Private Function ReadAndSaveAccounts(ByVal aLineEntries As Array) As Boolean
        If IsNothing(aLineEntries) Then
            Return True
        End If
        Dim acTitle() As String, TempAcc As Account, TempAccLen As Integer
        Dim bInAccount As Boolean
        Dim i As Integer
        Dim iArrayCount As Integer = 0
        TempAcc = New Account
        TempAccLen = TempAcc.MaximumTitleSize


        For i = 0 To aLineEntries.GetUpperBound(0)
            CurrentLine.Line = CStr(aLineEntries(i))
            If CurrentLine.LineType = LineType.AccountType Then
                bInAccount = True
            End If
            ' "And" evaluates both sides here, and only lines inside a header are taken.
            If CurrentLine.LineType = LineType.Category And bInAccount = True Then
                ReDim Preserve acTitle(iArrayCount)
                acTitle(iArrayCount) = getNameWithoutDelimiters(CType(CurrentLine.LineValue, String))
                If acTitle(iArrayCount).Length > TempAccLen Then
                    'shave it down to maximum size
                    acTitle(iArrayCount) = acTitle(iArrayCount).Substring(0, TempAccLen)
                End If
                iArrayCount = iArrayCount + 1
                ' Clearing the flag means later L lines in the same header, or in transactions,
                ' are not taken as titles.
                bInAccount = False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' mAccountArray holds the ID in row 0 and the title in row 1, one column per account. Returns
    ''' 0 when the title is not found.
    ''' </summary>
    Private Function getAccountIDFromArray(ByVal aAccountTitle As String) As Integer
        'Finds the account ID of a given account from the account array
        For i As Integer = 0 To mAccountArray.GetUpperBound(1)
            If mAccountArray(1, i) = aAccountTitle Then
                Return CType(mAccountArray(0, i), Integer)
            End If
        Next
        Return 0
    End Function


    ''' <summary>
    ''' Removes a leading character equal to the first delimiter character and a trailing one equal
    ''' to the second. With delimiter "[]", "[Bank]" becomes "Bank" and "[Bank" becomes "Bank".
    ''' Names of two characters or fewer, such as "[]", are returned unchanged. The delimiter must
    ''' have at least two characters.
    ''' </summary>
    Private Function getNameWithoutDelimiters(ByVal sName As String) As String
        If sName.Length <= 2 Then
            Return sName
        End If
        If sName.Substring(0, 1) = mAccountDelimiter.Substring(0, 1) Then
            sName = sName.Substring(1, sName.Length - 1)
        End If
        If sName.Substring(sName.Length - 1, 1) = mAccountDelimiter.Substring(1, 1) Then
            sName = sName.Substring(0, sName.Length - 1)
        End If
        Return sName
    End Function
#Region "Structures and Enumarations"
    ''' <summary>
    ''' Parses one QIF line: assigning Line sets LineType from the first character and LineValue
    ''' from the rest, converted according to that type.
    ''' </summary>
    Private Structure Current_Line 'logic and access for currently read line
        Private mLine As String
        Private mLineType As LineType
        Private mLineValue As Object
        Private mDateFormat As String
        Private mTwoDigitNumber As Integer

        Public Property Line() As String
            Get
                Return mLine
            End Get
            Set(ByVal Value As String)
                mLine = Value
                ' Type must be extracted first because ExtractValue switches on it.
                ExtractType(mLine)
                ExtractValue(mLine)
            End Set
        End Property
        Public ReadOnly Property LineType() As LineType
            Get
                Return mLineType
            End Get
        End Property
        Public ReadOnly Property LineValue() As Object
            Get
                Return mLineValue
            End Get
        End Property
        Public Property DateFormat() As String
            Get
                Return mDateFormat
            End Get
            Set(ByVal Value As String)
                mDateFormat = Value
            End Set
        End Property
        Public Property TwoDigitNumber() As Integer
            Get
                Return mTwoDigitNumber
            End Get
            Set(ByVal Value As Integer)
                mTwoDigitNumber = Value
            End Set
        End Property

        Private Sub ExtractType(ByVal sLine As String)
            'extracts the line type
            Dim c As String
            ' An empty line is Unknown; ExtractValue then leaves LineValue holding the previous
            ' line's value.
            If sLine = "" Then
                mLineType = LineType.Unknown
                Exit Sub
            End If
            ' UCase lets lower-case codes count as well.
            c = UCase(sLine.Chars(0))
            Select Case c
                Case "^" : mLineType = LineType.LineSeperator
                Case "D" : mLineType = LineType.DateLine
                ' Both T and U lines are amounts; when a record has both, the later line's value
                ' is the one kept by the importers.
                Case "T", "U" : mLineType = LineType.Amount
                Case "C" : mLineType = LineType.TransStatus
                Case "N" : mLineType = LineType.Number
                Case "P" : mLineType = LineType.Payee
                Case "L" : mLineType = LineType.Category
                Case "M" : mLineType = LineType.Comment
                Case "!" : mLineType = LineType.AccountType
                Case Else : mLineType = LineType.Unknown
            End Select
        End Sub
        Private Sub ExtractValue(ByVal sLine As String)
            'extracts the value for each line type enumeration
            If sLine = "" Then
                Exit Sub
            End If
            Dim aValue As String
            'Get Value without first character of the line
            aValue = Right(sLine, sLine.Length - 1)
            ' Separator, account-type and unknown lines set no value, so LineValue keeps whatever
            ' the previous line gave it.
            Select Case mLineType
                Case LineType.DateLine : mLineValue = getDate(aValue)
                ' Amounts are parsed as Double; callers convert them to Decimal.
                Case LineType.Amount : mLineValue = CDbl(aValue)
                ' Callers act on the TransStatus type alone, so this value is only a marker.
                Case LineType.TransStatus : mLineValue = "Yes"
                Case LineType.Payee : mLineValue = aValue
                Case LineType.Category : mLineValue = aValue
                Case LineType.Number : mLineValue = aValue
                Case LineType.Comment : mLineValue = aValue
            End Select
        End Sub

        ''' <summary>
        ''' Splits date text on its first two separators, each of which may be "/" or an apostrophe,
        ''' so "12/25'03" is accepted. For "12/25/03" the separators are at 2 and 5, giving parts
        ''' "12", "25" and "03". Any failure, including an exception, returns the fallback date
        ''' DateValue("1/1/1900").
        ''' </summary>
        Private Function getDate(ByVal aDateText As String) As Date
            'extracts the date from the line
            Dim mDelimitter1, mDelimitter2 As Integer, stringArray(2) As String
            Try                
                mDelimitter1 = aDateText.IndexOf("/", 0) ' find  delimitter 1
                If mDelimitter1 = -1 Then
                    mDelimitter1 = aDateText.IndexOf("'", 0) ' find  delimitter 1 in Quickbooks mode
                End If

                If mDelimitter1 = -1 Then
                    'invalid date found in this file
                    Return DateValue("1/1/1900")
                End If
                mDelimitter2 = aDateText.IndexOf("/", mDelimitter1 + 1) 'find delimitter 2
                If mDelimitter2 = -1 Then
                    mDelimitter2 = aDateText.IndexOf("'", mDelimitter1 + 1) 'find delimitter 2 in Quickbooks mode
                End If
                If mDelimitter2 = -1 Then
                    'invalid date found in this file
                    Return DateValue("1/1/1900")
                End If
                'now finally check for correct length
                If mDelimitter2 + 1 >= aDateText.Length Then
                    Return DateValue("1/1/1900")
                End If
                stringArray(0) = aDateText.Substring(0, mDelimitter1)
                stringArray(1) = aDateText.Substring(mDelimitter1 + 1, mDelimitter2 - mDelimitter1 - 1)
                stringArray(2) = aDateText.Substring(mDelimitter2 + 1, aDateText.Length - mDelimitter2 - 1)
                ' IF THE programmer MUST PASS IN DATE FORMAT AS STR(MONTH), STR(DAY), AND STR (YEAR),
                Dim intDay As Integer = CInt(Val(stringArray(mDateFormat.IndexOf("0", 0))))
                Dim intMonth As Integer = CInt(Val(stringArray(mDateFormat.IndexOf("1", 0))))
                Dim intYear As Integer = CInt(Val(stringArray(mDateFormat.IndexOf("2", 0))))
                ' A two-digit year up to TwoDigitNumber is in the 2000s, a later one in the 1900s.
                If intYear < 100 Then intYear += CInt(IIf(intYear <= mTwoDigitNumber, 2000, 1900))
                Return DateSerial(intYear, intMonth, intDay)
            Catch expThrown As Exception
                ' Any error in splitting or converting gives the fallback date, so one bad date
                ' line does not stop the import.
                Return DateValue("1/1/1900")
            End Try
        End Function

    End Structure

#Region "Unused Structures"
    Private Structure Current_Entry 'logic and access for current entry
        Private mEntryType As Byte
        Private mEntryTypeStructure As Entry_Type
        Public WriteOnly Property EntryTypeStructure() As Entry_Type
            Set(ByVal Value As Entry_Type)
                mEntryTypeStructure = Value
            End Set
        End Property
        Public Property EntryType() As Byte
            Get
                Return mEntryType
            End Get
            Set(ByVal Value As Byte)
                mEntryType = Value
            End Set
        End Property
    End Structure
#End Region

    ''' <summary>
    ''' A nested structure cannot reach the outer instance's fields, so it keeps its own delimiter
    ''' copy and its own copy of the stripping routine.
    ''' </summary>
    Private Structure Account_Structure
        Private mAccountName As String
        Private mOpeningBalance As Decimal
        Private mAccountDelimiter As String

        Public Property AccountName() As String
            Get
                Return mAccountName
            End Get
            Set(ByVal Value As String)
                mAccountName = Value
                ' The name is stored already stripped, using this structure's delimiter copy,
                ' which must be set beforehand.
                mAccountName = getNameWithoutDelimter(mAccountName)
            End Set
        End Property
        Public Property OpeningBalance() As Decimal
            Get
                Return mOpeningBalance
            End Get
            Set(ByVal Value As Decimal)
                mOpeningBalance = Value
            End Set
        End Property
        Public Property AccountDelimiter() As String
            Get
                Return mAccountDelimiter
            End Get
            Set(ByVal Value As String)
                mAccountDelimiter = Value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as getNameWithoutDelimiters: it removes a leading first delimiter character
        ''' and a trailing second one, and leaves names of two characters or fewer unchanged.
        ''' </summary>
        Private Function getNameWithoutDelimter(ByVal sName As String) As String
            If sName.Length <= 2 Then
                Return sName
            End If
            If sName.Substring(0, 1) = mAccountDelimiter.Substring(0, 1) Then
                sName = sName.Substring(1, sName.Length - 1)
            End If
            If sName.Substring(sName.Length - 1, 1) = mAccountDelimiter.Substring(1, 1) Then
                sName = sName.Substring(0, sName.Length - 1)
            End If
            Return sName
        End Function

    End Structure


    Private Structure Trans_Structure
        Private mAccountID As Integer
        Private mEntryDate As Date
        Private mAmount As Decimal
        Private mCategory As String
        Private mCategoryID As Integer
        Private mTransStatus As Byte
        Private mNumber As String
        Private mComment As String

        'Transaction maximum String size
        Private mCommentMaxSize As Integer

        Private mNumberMaxSize As Integer
        ''' <summary>
        ''' Clears the per-record fields between records. AccountID is not cleared here.
        ''' </summary>
        Public Sub ResetAllValues()
            ' The size limits are not reset, so truncation still applies to later records.
            mEntryDate = DateValue("1/1/999")
            mAmount = 0
            mCategory = ""
            mCategoryID = 0
            mTransStatus = 0
            mNumber = ""
            mComment = ""
        End Sub
        Public Property CommentMaxSize() As Integer
            Get
                Return mCommentMaxSize
            End Get
            Set(ByVal Value As Integer)
                mCommentMaxSize = Value
            End Set
        End Property
        Public Property NumberMaxSize() As Integer
            Get
                Return mNumberMaxSize
            End Get
            Set(ByVal Value As Integer)
                mNumberMaxSize = Value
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
        Public Property Category() As String
            Get
                Return mCategory
            End Get
            Set(ByVal Value As String)
                mCategory = Value
            End Set
        End Property
        Public Property CategoryID() As Integer
            Get
                Return mCategoryID
            End Get
            Set(ByVal Value As Integer)
                mCategoryID = Value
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
        Public Property Number() As String
            Get
                Return mNumber
            End Get
            Set(ByVal Value As String)
                mNumber = Value
                ' Truncates to the limit from the constructor; with a limit of 10, "12345678901"
                ' is stored as "1234567890".
                If mNumber.Length > mNumberMaxSize Then
                    'shave down if it exceeds the maximum size
                    mNumber = mNumber.Substring(0, mNumberMaxSize)
                End If
            End Set
        End Property
        Public Property Comment() As String
            Get
                Return mComment
            End Get
            Set(ByVal Value As String)
                mComment = Value
                ' Same truncation as Number, using the comment limit.
                If mComment.Length > mCommentMaxSize Then
                    'shave down if it exceeds the maximum size
                    mComment = mComment.Substring(0, mCommentMaxSize)
                End If
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' A Visual Basic structure needs at least one instance member, which mDummy provides; the
    ''' constants are the actual content.
    ''' </summary>
    Private Structure Entry_Type
        Private mDummy As Byte
        Public Const AccountDetails As Byte = 1
        Public Const Transaction As Byte = 2
    End Structure

    ''' <summary>
    ''' Declared As Byte so ReadAndSaveCategories can compare types as Byte values; Unknown marks
    ''' empty lines and unrecognised first characters.
    ''' </summary>
    Private Enum LineType As Byte
        LineSeperator = 0
        DateLine = 1
        Amount = 2
        TransStatus = 3
        Payee = 4
        Category = 5
        Number = 6
        Comment = 7
        AccountType = 8
        Unknown = 199
    End Enum
#End Region
End Class
