Option Compare Text
Option Explicit On

Imports ADODB

''' <summary>
''' represents a banking institution
''' </summary>
<System.Serializable()> _
Public Class Bank
    Implements IComparable

#Region "Private Variables"
    Private mErrorMessage As String
    Private mErrorFound As Boolean

    Private mBankID As Integer
    Private mTitle As String
    Private mContactDetail As ContactDetail
    Private mContactNums As ContactNums

    Private Const TITLE_MIN As Integer = 1
    Private Const TITLE_MAX As Integer = 30
    ''' <summary>
    ''' Marks contact rows as belonging to a bank in the shared ContactDetails and ContactNums
    ''' tables. Loading filters on RefType and RefID together, so this must differ from Category's
    ''' 2.
    ''' </summary>
    Private Const REF_TYPE As Byte = 1
#End Region

#Region "New and Load"
    Sub New()
        mContactDetail = New ContactDetail
        mContactNums = New ContactNums
        mContactDetail.RefType = REF_TYPE

        mErrorMessage = ""
        mErrorFound = False
    End Sub

    Sub New( _
                    ByVal aBankID As Integer, _
                    ByVal aTitle As String, _
                    ByVal aAddress1 As String, _
                    ByVal aAddress2 As String, _
                    ByVal aAddress3 As String, _
                    ByVal aAddress4 As String, _
                    ByVal aPostCode As String, _
                    ByVal aWebsite As String, _
                    ByVal aEmail As String, _
                    ByVal aComment As String, _
                    ByVal aContactNums As Array _
            )
        mContactDetail = New ContactDetail
        mContactNums = New ContactNums
        mBankID = aBankID
        ' Stored directly, so the 1 to 30 length check of Title is not applied and ErrorFound
        ' stays False.
        mTitle = aTitle

        With mContactDetail
            .RefType = REF_TYPE
            .RefID = aBankID
            .Address1 = aAddress1
            .Address2 = aAddress2
            .Address3 = aAddress3
            .Address4 = aAddress4
            .PostCode = aPostCode
            .Website = aWebsite
            .Email = aEmail
            .Comment = aComment
        End With

        'Now the ContactNums
        Dim aContactNum As ContactNum
        Dim i As Integer
        ' The caller's setting is saved and restored rather than cleared, so a suspension already
        ' in force is still in force after the constructor.
        Dim sSavedState As Boolean = GlobalObj.SuspendDatabaseDump
        GlobalObj.SuspendDatabaseDump = True
        'Load off the contact nums
        If Not IsNothing(aContactNums) Then
            ' aContactNums is a two-dimensional array: row i holds the type in column 0 and the
            ' number in column 1. Nothing means no numbers.
            For i = 0 To aContactNums.GetUpperBound(0)
                aContactNum = New ContactNum( _
                                    mBankID, _
                                    REF_TYPE, _
                                    CType(aContactNums(i, 0), String), _
                                    CType(aContactNums(i, 1), String) _
                                                )
                mContactNums.AddEditContactNum(aContactNum)
            Next
        End If
        GlobalObj.SuspendDatabaseDump = sSavedState
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property MaximumTitleSize() As Integer
        Get
            Return TITLE_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumAddressSize() As Integer
        Get
            Return mContactDetail.MaximumAddressSize
        End Get
    End Property
    Public ReadOnly Property MaximumPostCodeSize() As Integer
        Get
            Return mContactDetail.MaximumPostCodeSize
        End Get
    End Property
    Public ReadOnly Property MaximumWebsiteSize() As Integer
        Get
            Return mContactDetail.MaximumWebsiteSize
        End Get
    End Property
    Public ReadOnly Property MaximumEmailSize() As Integer
        Get
            Return mContactDetail.MaximumEmailSize
        End Get
    End Property
    Public ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return mContactDetail.MaximumCommentSize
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

    ''' <summary>
    ''' unique identifier
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BankID() As Integer
        Get
            Return mBankID
        End Get
        Set(ByVal Value As Integer)
            mBankID = Value
            ' ErrorFound reflects only the last setter called, and this one always clears it.
            mErrorFound = False
        End Set
    End Property
    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            ' An invalid value leaves the old title in place and sets ErrorFound with a message. A
            ' valid one clears ErrorFound but leaves the last ErrorMessage. Example: 31 characters
            ' gives "Title too long". A Nothing value throws on .Length.
            mErrorFound = True
            If Value.Length < TITLE_MIN Then
                mErrorMessage = "Title too short"
            ElseIf Value.Length > TITLE_MAX Then
                mErrorMessage = "Title too long"
            Else
                mTitle = Value
                mErrorFound = False
            End If
        End Set
    End Property
    Public ReadOnly Property ContactDetail() As ContactDetail
        Get
            Return mContactDetail
        End Get
    End Property
    Public Property Address1() As String
        Get
            Return mContactDetail.Address1
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address1 = Value
            ' Copies the contact detail's result, so ErrorFound reflects only the last address
            ' field set.
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address2() As String
        Get
            Return mContactDetail.Address2
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address2 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address3() As String
        Get
            Return mContactDetail.Address3
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address3 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address4() As String
        Get
            Return mContactDetail.Address4
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address4 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property PostCode() As String
        Get
            Return mContactDetail.PostCode
        End Get
        Set(ByVal Value As String)
            mContactDetail.PostCode = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Website() As String
        Get
            Return mContactDetail.Website
        End Get
        Set(ByVal Value As String)
            mContactDetail.Website = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Email() As String
        Get
            Return mContactDetail.Email
        End Get
        Set(ByVal Value As String)
            mContactDetail.Email = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return mContactDetail.Comment
        End Get
        Set(ByVal Value As String)
            mContactDetail.Comment = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public ReadOnly Property ContactNums() As ContactNums
        Get
            Return mContactNums
        End Get
    End Property
    Public ReadOnly Property NumContactNums() As Integer
        Get
            Return mContactNums.Count
        End Get
    End Property
    ''' <summary>
    ''' returns the Contact Number addressed type at index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property [ContactType](ByVal index As Integer) As String
        Get
            ' As the default property, bank(i) returns the type of the i-th contact number.
            Return mContactNums.Item(index).ContactType
        End Get
    End Property
    ''' <summary>
    ''' returns the Contact Number at specified index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ContactNum(ByVal index As Integer) As String
        Get
            Return mContactNums.Item(index).ContactNumber
        End Get
    End Property
    ''' <summary>
    ''' returns the ContactNumObject at specified index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ContactNumObj(ByVal index As Integer) As ContactNum
        Get
            Return mContactNums.Item(index)
        End Get
    End Property
    Public Sub AddContactNum(ByVal aContactType As String, ByVal aContactNum As String)
        ' The number takes mBankID as it is at this moment, so BankID should be set before numbers
        ' are added.
        Dim aContactNumObj As New ContactNum(mBankID, REF_TYPE, aContactType, aContactNum)
        mContactNums.AddEditContactNum(aContactNumObj)
    End Sub
    ''' <summary>
    ''' default sorting and if no field is given its the title
    ''' </summary>
    ''' <param name="aBank"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareTo(ByVal aBank As Object) As Integer Implements System.IComparable.CompareTo
        'CompareTo should return a negative number if this object is
        'less than obj, 0 if equal, 
        'positive if this object is greater than obj.

        Return Title.CompareTo(CType(aBank, Bank).Title)
    End Function
#End Region

End Class

''' <summary>
''' the Bank collection Arraylist
''' </summary>
''' <remarks></remarks>
<System.Serializable()> _
Public Class Banks
    Inherits System.Collections.CollectionBase

#Region "Private Variables"
    ''' <summary>
    ''' Holds the highest id handed out or loaded. It never decreases within a session, so a removed
    ''' bank's id is not reused until the data is reloaded. Example: loading ids 3 and 7 makes the
    ''' next new bank 8.
    ''' </summary>
    Private mLastIncrementValue As Integer
    Private Const REF_TYPE As Byte = 1
    Private Const TABLENAME As String = "Banks"

#End Region

#Region "New and Load"
    Public Sub New()
        MyBase.New()
        mLastIncrementValue = 0
    End Sub

#End Region

#Region "Add, Edit and Remove"
    Private Overloads Sub Add(ByVal aBank As Bank)
        'This adds a record only
        If aBank.BankID <= 0 Then
            aBank.BankID = getAndsetNextIncrementValue()
        End If
        mLastIncrementValue = Math.Max(mLastIncrementValue, aBank.BankID)
        List.Add(aBank)

        ' Every add rewrites the whole Banks table unless dumps are suspended.
        DumpDataToDatabase("")
    End Sub
    ''' <summary>
    ''' Use this to add or edit a Bank
    ''' </summary>
    ''' <param name="aBank"></param>
    ''' <remarks></remarks>
    Public Function AddEditBank(ByVal aBank As Bank) As Integer
        If aBank.BankID > 0 Then
            Dim i As Integer
            For i = 0 To List.Count - 1
                If CType(List.Item(i), Bank).BankID = aBank.BankID Then
                    ' A matching id replaces the bank in place, keeping its position.
                    List.Item(i) = aBank
                    DumpDataToDatabase("")
                    Return aBank.BankID
                End If
            Next
        End If
        'Add the record
        Add(aBank)
        ' A positive id that is not in the list is added with that id, and new ids follow it.
        Return aBank.BankID
    End Function
    ''' <summary>
    ''' Use this to add or edit a Bank
    ''' </summary>
    ''' <remarks></remarks>
    Public Function AddEditBank( _
                        ByVal aBankID As Integer, _
                        ByVal aBankTitle As String, _
                        ByVal aAddress1 As String, _
                        ByVal aAddress2 As String, _
                        ByVal aAddress3 As String, _
                        ByVal aAddress4 As String, _
                        ByVal aPostCode As String, _
                        ByVal aWebsite As String, _
                        ByVal aEmail As String, _
                        ByVal aComment As String, _
                        ByVal aContactNums As Array _
                    ) As Integer
        Dim aBank As New Bank( _
                        aBankID, _
                        aBankTitle, _
                        aAddress1, _
                        aAddress2, _
                        aAddress3, _
                        aAddress4, _
                        aPostCode, _
                        aWebsite, _
                        aEmail, _
                        aComment, _
                        aContactNums _
                        )
        Return AddEditBank(aBank)
    End Function

    Public Sub Remove(ByVal index As Integer)
        'Make sure the index is not too big or small
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            ' The id is read before RemoveAt, since the item can't be reached afterwards.
            Dim aBankID As Integer = CType(List.Item(index), Bank).BankID
            List.RemoveAt(index)
            'Save to database
            DumpDataToDatabase("")
            ' The accounts that used the bank are reset, and saved, after the banks.
            TidyUpDeletedBank(aBankID)
        End If
    End Sub
    Public Sub Remove(ByVal sBankID As String)
        Dim aBankID As Integer
        ' Val reads the leading number, so "12abc" gives 12 and non-numeric text gives 0.
        aBankID = CType(Val(sBankID), Integer)
        Dim i As Integer
        'The records should be ordered by BankID.
        For i = 0 To List.Count - 1
            ' Only the first bank with this id is removed.
            If CType(List.Item(i), Bank).BankID = aBankID Then
                Remove(i)
                Exit For
            End If
        Next
    End Sub
    'Careful here.
    'This must reset all matching accounts to have a BankID = zero
    Private Sub TidyUpDeletedBank(ByVal aBankID As Integer)
        Dim i As Integer
        'Resetting the master accounts
        For i = 0 To GlobalObj.Accounts.Count - 1
            If GlobalObj.Accounts.Item(i).BankID = aBankID Then
                ' Zero means no bank. Add never assigns 0, since generated ids start at 1.
                GlobalObj.Accounts.Item(i).BankID = 0
            End If
        Next
        GlobalObj.Accounts.DumpDataToDatabase("")
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' allows the process to call by index value
    ''' </summary>
    ''' <param name="index">index value</param>
    ''' <value>CollectionItemClass</value>
    ''' <returns>CollectionItemClass</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property [Item](ByVal index As Integer) As Bank
        Get
            Return CType(List.Item(index), Bank)
        End Get
    End Property
    ''' <summary>
    ''' allows the process to call by name
    ''' </summary>
    ''' <value>CollectionItemClass</value>
    ''' <returns>CollectionItemClass</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property [Item](ByVal sBankID As String) As Bank
        Get
            Dim i As Integer

            'Get the array of records that match
            For i = 0 To List.Count - 1
                ' Uses the same Val parsing as Remove. When nothing matches, the getter falls
                ' through to its end and returns Nothing.
                If CType(List.Item(i), Bank).BankID = Val(sBankID) Then
                    Return CType(List.Item(i), Bank)
                End If
            Next

            'If we get this far, then no matching record was found, so just return nothing
        End Get
    End Property
    ''' <summary>
    ''' allows the process to call by name
    ''' </summary>
    ''' <value>CollectionItemClass</value>
    ''' <returns>CollectionItemClass</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property [Item](ByVal aBankTitle As String, ByVal aExactMatch As Boolean) As Bank
        Get
            Dim i As Integer

            'Get the array of records that match
            For i = 0 To List.Count - 1
                If aExactMatch Then
                    ' Under Option Compare Text, this and the prefix comparison below ignore case.
                    If CType(List.Item(i), Bank).Title = aBankTitle Then
                        Return CType(List.Item(i), Bank)
                    End If
                Else
                    Dim sGivenTitle As String
                    '**
                    'This allows you to search by substring
                    '**
                    ' This entire block is a new Left() function
                    sGivenTitle = CType(List.Item(i), Bank).Title
                    ' This is a prefix match: "Hom" finds "Home Loans", and an empty search string
                    ' matches the first bank. The first match in list order wins, so Sort changes
                    ' the result.
                    If sGivenTitle.Length > aBankTitle.Length Then
                        sGivenTitle = sGivenTitle.Substring(0, aBankTitle.Length)
                    End If

                    If sGivenTitle = aBankTitle Then
                        Return CType(List.Item(i), Bank)
                    End If
                    '**
                End If
            Next

            'If we get this far, then no matching record was found, so just return nothing
            Return Nothing
        End Get
    End Property
#End Region

#Region "Others"
    Public Function BankNameAlreadyTaken(ByVal sName As String, Optional ByVal aBankIDToIgnore As Integer = -1) As Boolean
        Dim i As Integer

        'Get the array of records that match
        For i = 0 To List.Count - 1
            Dim aBank As Bank = CType(List.Item(i), Bank)
            ' Pass the bank's own id when renaming so it doesn't clash with itself. The default -1
            ' excludes no generated id.
            If aBank.Title.ToUpper = sName.ToUpper And aBank.BankID <> aBankIDToIgnore Then
                Return True
            End If
            aBank = Nothing
        Next
        Return False
    End Function
    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue += 1
        Return mLastIncrementValue
    End Function
#End Region

#Region "Database Functions"
    ''' <summary>
    ''' Use this to create the database table for this class.
    ''' Very useful when upgrading databases to different versions of this class.
    ''' When upgrading database, create a program that temporarily holds the old datafile then 
    ''' Call this function to create a new database.
    ''' Then this class dumps its data to the new database.
    ''' </summary>
    ''' <param name="aDatabase"></param>
    ''' <remarks></remarks>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            .AddTable(TABLENAME)
            With .Table(TABLENAME)
                .AddField("BankID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                ' The length of 30 matches TITLE_MAX in Bank. Contact data lives in the
                ' ContactDetails and ContactNums tables, keyed by RefType and RefID.
                .AddField("Title", DatabaseCreate.DbTable.FieldTypeStructure.aText, 30)
            End With
        End With
        Return aDatabase
    End Function

    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' A suspended dump still reports success, although nothing is written.
        If GlobalObj.SuspendDatabaseDump Then Return True
        ' An empty name means the currently open file.
        If CurrentDb = "" Then
            CurrentDb = GlobalObj.MainApp.CurrentFileName
        End If
        Dim dba As New clsAccessDatabase
        Dim retval As Boolean = True
        With dba
            dba(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            retval = DumpDataToDatabase(dba)
            .CloseDBConnection()
        End With
        Return retval
    End Function
    ''' <summary>
    ''' Database function
    ''' </summary>
    ''' <remarks></remarks>
    Public Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        Dim j As Integer, i As Integer
        '**
        'Delete all records from the database
        '**
        Try
            With aDbAccess
                ' The table is emptied and rebuilt from the in-memory list, so the list is the
                ' only source of truth. A bank missing from the list is gone from the table after
                ' this call. Should an insert fail, the table is left as it was.
                .BeginTrans()
                .ExecuteNonQuery("DELETE * FROM Banks")
                'Start inserting
                Dim aSQLbanks(1) As String
                Dim aNewValue(1) As String
                aSQLbanks(0) = "BankID"
                aSQLbanks(1) = "Title"

                Dim aBank As Bank
                For j = 0 To List.Count - 1
                    aBank = CType(List.Item(j), Bank)
                    'Must also ensure the main collection has the corrwect BankID
                    CType(List.Item(j), Bank).ContactDetail.RefID = aBank.BankID
                    aNewValue(0) = CType(aBank.BankID, String)
                    ' The title is wrapped in double quotes and inner quotes are doubled. Example:
                    ' Save "Plus" becomes "Save ""Plus""".
                    aNewValue(1) = """" & Replace(aBank.Title, """", """""") & """"
                    .ExecuteNonQuery(.CreateSQLStatement("INSERT", TABLENAME, aSQLbanks, aNewValue, ""))
                Next
                ' Committed before the contacts, which are written through connections of their own.
                .CommitTrans()


                'Now the contact details information
                Dim aContactDetails As ContactDetails = New ContactDetails
                Dim lContactNumCounter As Integer = 0
                For j = 0 To List.Count - 1
                    ' Dumps stay suspended for every bank but the last, so the global flag is
                    ' False only for the final AddEditContact call. Entry already required the
                    ' flag to be False, so the loop ends in the state it started.
                    GlobalObj.SuspendDatabaseDump = (j < List.Count - 1)
                    aContactDetails.AddEditContact(CType(List.Item(j), Bank).ContactDetail)
                    lContactNumCounter += CType(List.Item(j), Bank).NumContactNums
                Next
                Dim aContactNums As ContactNums = New ContactNums
                'Now the ContactNums data
                For j = 0 To List.Count - 1
                    For i = 0 To CType(List.Item(j), Bank).NumContactNums - 1
                        ' The counter starts at the total count of contact numbers and reaches
                        ' zero on the last one, so only that call runs with dumps enabled.
                        ' Example: banks with 2 and 1 numbers give 3, and the flag is then set
                        ' True, True, False.
                        lContactNumCounter -= 1
                        GlobalObj.SuspendDatabaseDump = (lContactNumCounter > 0)
                        CType(List.Item(j), Bank).ContactNumObj(i).RefID = CType(List.Item(j), Bank).BankID
                        aContactNums.AddEditContactNum(CType(List.Item(j), Bank).ContactNumObj(i))
                    Next
                Next

            End With
        Catch err As Exception
            ' Any exception returns False, with the suspending of dumps ended as it was on entry.
            ' The banks not yet committed are undone; contacts already written stay as they are.
            aDbAccess.RollbackTrans()
            GlobalObj.SuspendDatabaseDump = False
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Database function
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        Dim dba As New clsAccessDatabase
        Dim retval As Boolean = True
        With dba
            dba(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            ' Closed even when reading fails.
            Try
                retval = LoadDataFromDatabase(dba)
            Finally
                .CloseDBConnection()
            End Try
        End With
        Return retval
    End Function
    ''' <summary>
    ''' Database function
    ''' </summary>
    ''' <remarks></remarks>
    Public Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        'Pick up the banks
        With aDbAccess
            .QueryString = "SELECT * FROM Banks"
            ' Banks are appended to whatever the list already holds; the list is not cleared
            ' first.
            Dim ds As DataSet = .GetDataSet
            Dim dsSub As DataSet

            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                'Must create a new record to add to the main list
                'Notice "Adding" handles the autoincrementing
                Dim aBank As New Bank

                'Copy the database into the object 
                With ds.Tables(0)
                    aBank.BankID = CType(.Rows(i).Item(.Columns("BankID")), Integer)
                    ' Goes through the Title setter, so a stored title that is empty or over 30
                    ' characters leaves Title as Nothing with ErrorFound set. Columns read with
                    ' CType must not be null, because converting DBNull to String or Integer
                    ' throws.
                    aBank.Title = CType(.Rows(i).Item(.Columns("Title")), String)
                End With
                'Keep track of the last used increment value
                mLastIncrementValue = Math.Max(mLastIncrementValue, aBank.BankID)

                'Contact Details
                aBank.ContactDetail.RefID = aBank.BankID
                ' Only the first ContactDetails row for each bank is used.
                aDbAccess.QueryString = "SELECT * FROM ContactDetails WHERE RefType=" & REF_TYPE & " AND RefID=" & CType(aBank.BankID, String)
                dsSub = .GetDataSet
                With dsSub.Tables(0)
                    If .Rows.Count > 0 Then
                        aBank.Address1 = CType(.Rows(0).Item(.Columns("Address1")), String)
                        aBank.Address2 = CType(.Rows(0).Item(.Columns("Address2")), String)
                        aBank.Address3 = CType(.Rows(0).Item(.Columns("Address3")), String)
                        aBank.Address4 = CType(.Rows(0).Item(.Columns("Address4")), String)
                        aBank.PostCode = CType(.Rows(0).Item(.Columns("PostCode")), String)
                        aBank.Website = CType(.Rows(0).Item(.Columns("Website")), String)
                        aBank.Email = CType(.Rows(0).Item(.Columns("Email")), String)
                        aBank.Comment = CType(.Rows(0).Item(.Columns("Comment")), String)
                    End If
                End With

                'ContactNums
                aDbAccess.QueryString = "SELECT * FROM ContactNums WHERE RefType=" & REF_TYPE & " AND RefID=" & CType(aBank.BankID, String)
                dsSub = .GetDataSet
                Dim j As Integer
                With dsSub.Tables(0)
                    For j = 0 To dsSub.Tables(0).Rows.Count - 1
                        ' BankID is already set at this point, so each number is created with the
                        ' loaded id.
                        aBank.AddContactNum( _
                            CType(.Rows(j).Item(.Columns("ContactType")), String), _
                            CType(.Rows(j).Item(.Columns("ContactNum")), String))
                    Next
                End With
                'Add the Bank to the main list here
                Add(aBank)
            Next

        End With
        ' Always returns True; failures surface as exceptions.
        Return True
    End Function
#End Region

#Region "Sort"

    ''' <summary>
    ''' default sorting and if no field is given its the title
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Sort()
        'Simplest way to sort the list, let the array list handle it
        InnerList.Sort()
    End Sub

#End Region

End Class

#Region "Category"
''' <summary>
''' used generically by Category Group and filters
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class Category
    Implements IComparable

#Region "Private Variables"
    Private mErrorMessage As String
    Private mErrorFound As Boolean

    Private mCategoryID As Integer
    Private mTitle As String
    Private mQuickCategory As Boolean = False
    Private mContactDetail As ContactDetail
    Private mContactNums As ContactNums

    Private Const TITLE_MIN As Integer = 1
    ''' <summary>
    ''' Categories allow 35 characters, where banks allow 30.
    ''' </summary>
    Private Const TITLE_MAX As Integer = 35
    ''' <summary>
    ''' Distinguishes category rows from bank rows, which use 1, in the shared contact tables.
    ''' </summary>
    Private Const REF_TYPE As Byte = 2
#End Region

#Region "New and Load"
    Sub New()
        mContactDetail = New ContactDetail
        mContactNums = New ContactNums
        mContactDetail.RefType = REF_TYPE

        mErrorMessage = ""
        mErrorFound = False
    End Sub

    Sub New( _
                    ByVal aCategoryID As Integer, _
                    ByVal aTitle As String, _
                    ByVal aQuickCategory As Boolean, _
                    ByVal aAddress1 As String, _
                    ByVal aAddress2 As String, _
                    ByVal aAddress3 As String, _
                    ByVal aAddress4 As String, _
                    ByVal aPostCode As String, _
                    ByVal aWebsite As String, _
                    ByVal aEmail As String, _
                    ByVal aComment As String, _
                    ByVal aContactNums As Array _
            )
        mContactDetail = New ContactDetail
        mContactNums = New ContactNums
        mCategoryID = aCategoryID
        ' Stored directly, so the 1 to 35 length check of Title is not applied.
        mTitle = aTitle
        mQuickCategory = aQuickCategory

        With mContactDetail
            .RefType = REF_TYPE
            .RefID = aCategoryID
            .Address1 = aAddress1
            .Address2 = aAddress2
            .Address3 = aAddress3
            .Address4 = aAddress4
            .PostCode = aPostCode
            .Website = aWebsite
            .Email = aEmail
            .Comment = aComment
        End With

        'Now the ContactNums
        Dim aContactNum As ContactNum
        Dim i As Integer
        ' The caller's setting is restored afterwards, so a suspension already in force is kept.
        Dim sSavedState As Boolean = GlobalObj.SuspendDatabaseDump
        GlobalObj.SuspendDatabaseDump = True
        'Load off the contact nums
        If Not IsNothing(aContactNums) Then
            For i = 0 To aContactNums.GetUpperBound(0)
                aContactNum = New ContactNum( _
                                    mCategoryID, _
                                    REF_TYPE, _
                                    CType(aContactNums(i, 0), String), _
                                    CType(aContactNums(i, 1), String) _
                                                )
                mContactNums.AddEditContactNum(aContactNum)
            Next
        End If
        GlobalObj.SuspendDatabaseDump = sSavedState
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property MaximumTitleSize() As Integer
        Get
            Return TITLE_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumAddressSize() As Integer
        Get
            Return mContactDetail.MaximumAddressSize
        End Get
    End Property
    Public ReadOnly Property MaximumPostCodeSize() As Integer
        Get
            Return mContactDetail.MaximumPostCodeSize
        End Get
    End Property
    Public ReadOnly Property MaximumWebsiteSize() As Integer
        Get
            Return mContactDetail.MaximumWebsiteSize
        End Get
    End Property
    Public ReadOnly Property MaximumEmailSize() As Integer
        Get
            Return mContactDetail.MaximumEmailSize
        End Get
    End Property
    Public ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return mContactDetail.MaximumCommentSize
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

    ''' <summary>
    ''' unique identifier
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CategoryID() As Integer
        Get
            Return mCategoryID
        End Get
        Set(ByVal Value As Integer)
            mCategoryID = Value
            mErrorFound = False
        End Set
    End Property
    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < TITLE_MIN Then
                mErrorMessage = "Title too short"
            ElseIf Value.Length > TITLE_MAX Then
                mErrorMessage = "Title too long"
            Else
                mTitle = Value
                mErrorFound = False
            End If
        End Set
    End Property
    Public Property QuickCategory() As Boolean
        Get
            Return mQuickCategory
        End Get
        Set(ByVal Value As Boolean)
            mQuickCategory = Value
            ' Always clears ErrorFound, hiding any earlier failed setter.
            mErrorFound = False
        End Set
    End Property
    Public ReadOnly Property ContactDetail() As ContactDetail
        Get
            Return mContactDetail
        End Get
    End Property
    Public Property Address1() As String
        Get
            Return mContactDetail.Address1
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address1 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address2() As String
        Get
            Return mContactDetail.Address2
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address2 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address3() As String
        Get
            Return mContactDetail.Address3
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address3 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Address4() As String
        Get
            Return mContactDetail.Address4
        End Get
        Set(ByVal Value As String)
            mContactDetail.Address4 = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property PostCode() As String
        Get
            Return mContactDetail.PostCode
        End Get
        Set(ByVal Value As String)
            mContactDetail.PostCode = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Website() As String
        Get
            Return mContactDetail.Website
        End Get
        Set(ByVal Value As String)
            mContactDetail.Website = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Email() As String
        Get
            Return mContactDetail.Email
        End Get
        Set(ByVal Value As String)
            mContactDetail.Email = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return mContactDetail.Comment
        End Get
        Set(ByVal Value As String)
            mContactDetail.Comment = Value
            mErrorFound = mContactDetail.ErrorFound
        End Set
    End Property
    Public ReadOnly Property NumContactNums() As Integer
        Get
            Return mContactNums.Count
        End Get
    End Property
    ''' <summary>
    ''' returns the Contact Number addressed type at index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Default Public ReadOnly Property [ContactType](ByVal index As Integer) As String
        Get
            Return mContactNums.Item(index).ContactType
        End Get
    End Property
    ''' <summary>
    ''' returns the Contact Number at specified index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ContactNum(ByVal index As Integer) As String
        Get
            Return mContactNums.Item(index).ContactNumber
        End Get
    End Property
    ''' <summary>
    ''' returns the ContactNumObject at specified index
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public ReadOnly Property ContactNumObj(ByVal index As Integer) As ContactNum
        Get
            Return mContactNums.Item(index)
        End Get
    End Property
    Public Sub AddContactNum(ByVal aContactType As String, ByVal aContactNum As String)
        Dim aContactNumObj As New ContactNum(mCategoryID, REF_TYPE, aContactType, aContactNum)
        mContactNums.AddEditContactNum(aContactNumObj)
    End Sub
#End Region

#Region "Others"
    Public Function getCategoryIDFromCategoriesObj(ByVal aCategories As Categories, ByVal aCategoryName As String) As Integer
        Dim i As Integer
        For i = 0 To aCategories.Count - 1
            ' Under Option Compare Text this match ignores case. The first match wins, -1 means
            ' none, and only the arguments are used, not this category's fields.
            If aCategories.Item(i).Title = aCategoryName Then Return aCategories.Item(i).CategoryID
        Next
        Return -1
    End Function
#End Region

#Region "Sorting"
    ''' <summary>
    ''' default sorting and if no field is given its the title
    ''' </summary>
    ''' <param name="aCategory"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareTo(ByVal aCategory As Object) As Integer Implements System.IComparable.CompareTo
        'CompareTo should return a negative number if this object is
        'less than obj, 0 if equal, 
        'positive if this object is greater than obj.

        Return Title.CompareTo(CType(aCategory, Category).Title)
    End Function
#End Region

End Class


#End Region
