' Holds contact data keyed by a RefType byte plus a RefID: address lines with post code, website,
' email and comment, and a set of typed contact numbers. Each kind lives in a collection that
' mirrors its rows into the ContactDetails or ContactNums table of the current file. Every add,
' edit or remove changes the in-memory list first, then rewrites all rows of that item's RefType
' in one transaction, leaving rows of other RefTypes untouched. Setters check lengths against
' limits equal to the declared column widths and report failures through ErrorFound and
' ErrorMessage instead of throwing. Option Compare Text makes the string comparisons in this file
' case-insensitive.
Option Compare Text

Imports TheMoneyProgram.modMain

''' <summary>
''' One contact detail record, identified by the RefType and RefID pair that ContactDetails uses as
''' its match key.
''' </summary>
<Serializable()> Public Class ContactDetail

    ''' <summary>
    ''' Starts with no error; the string fields stay Nothing until set, and DumpDataToDatabase calls
    ''' Replace on each of them.
    ''' </summary>
    Public Sub New()
        mErrorMessage = ""
        mErrorFound = False
    End Sub

    ''' <summary>
    ''' Assigns the fields directly rather than through the properties, so no length check runs here
    ''' and ErrorFound stays at its default False even for an over-long value.
    ''' </summary>
    Public Sub New(ByVal aRefType As Byte, ByVal aRefID As Integer, ByVal aAddress1 As String, ByVal aAddress2 As String, ByVal aAddress3 As String, ByVal aAddress4 As String, ByVal aPostCode As String, ByVal aWebsite As String, ByVal aEmail As String, ByVal aComment As String)
        mRefType = aRefType
        mRefID = aRefID
        mAddress1 = aAddress1
        mAddress2 = aAddress2
        mAddress3 = aAddress3
        mAddress4 = aAddress4
        mPostCode = aPostCode
        mWebsite = aWebsite
        mEmail = aEmail
        mComment = aComment
    End Sub

    ''' <summary>
    ''' Error state describes only the most recent setter call: a later valid assignment sets
    ''' mErrorFound back to False but does not clear mErrorMessage, so read the message only while
    ''' ErrorFound is True.
    ''' </summary>
    Private mErrorMessage As String
    Private mErrorFound As Boolean
    Private mRefType As Byte
    Private mRefID As Integer
    Private mAddress1 As String
    Private mAddress2 As String
    Private mAddress3 As String
    Private mAddress4 As String
    Private mPostCode As String
    Private mWebsite As String
    Private mEmail As String
    Private mComment As String


    ''' <summary>
    ''' These maxima equal the text widths declared for the matching columns in
    ''' ContactDetails.AddTableDefinition (25, 12, 255, 255, 255); change both together.
    ''' </summary>
    Private Const ADDRESS_MIN As Integer = 0
    Private Const ADDRESS_MAX As Integer = 25
    Private Const POSTCODE_MIN As Integer = 0
    Private Const POSTCODE_MAX As Integer = 12
    Private Const WEBSITE_MIN As Integer = 0
    Private Const WEBSITE_MAX As Integer = 255
    Private Const EMAIL_MIN As Integer = 0
    Private Const EMAIL_MAX As Integer = 255
    Private Const COMMENT_MIN As Integer = 0
    Private Const COMMENT_MAX As Integer = 255


    ''' <summary>
    ''' Exposed so callers such as input forms can cap entry length at the same limit the setter
    ''' enforces.
    ''' </summary>
    Public ReadOnly Property MaximumAddressSize() As Integer
        Get
            Return ADDRESS_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumPostCodeSize() As Integer
        Get
            Return POSTCODE_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumWebsiteSize() As Integer
        Get
            Return WEBSITE_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumEmailSize() As Integer
        Get
            Return EMAIL_MAX
        End Get
    End Property
    Public ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return COMMENT_MAX
        End Get
    End Property

    ''' <summary>
    ''' Writable from outside, so a caller can reset or set the error state itself.
    ''' </summary>
    Public Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
        Set(ByVal Value As String)
            mErrorMessage = Value
        End Set
    End Property

    Public Property ErrorFound() As Boolean
        Get
            Return mErrorFound
        End Get
        Set(ByVal Value As Boolean)
            mErrorFound = Value
        End Set
    End Property

    ''' <summary>
    ''' Key fields are not validated; assigning one only clears the error flag.
    ''' </summary>
    Public Property RefType() As Byte
        Get
            Return mRefType
        End Get
        Set(ByVal Value As Byte)
            mRefType = Value
            mErrorFound = False
        End Set
    End Property

    Public Property RefID() As Integer
        Get
            Return mRefID
        End Get
        Set(ByVal Value As Integer)
            mRefID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Address1() As String
        Get
            Return mAddress1
        End Get
        Set(ByVal Value As String)
            ' The flag is raised first and lowered only when the value is stored, so any rejected
            ' path leaves ErrorFound True. A Nothing value throws on .Length before any check.
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Address line 1 too short"
            Else
                If Value.Length > ADDRESS_MAX Then
                    mErrorMessage = "Address line 1 too long"
                Else
                    ' Storing the value and clearing the flag happen only on this branch, so the
                    ' field never holds more than ADDRESS_MAX characters when set through the
                    ' property.
                    mAddress1 = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
    Public Property Address2() As String
        Get
            Return mAddress2
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Address line 2 too short"
            Else
                If Value.Length > ADDRESS_MAX Then
                    mErrorMessage = "Address line 2 too long"
                Else
                    mAddress2 = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
    Public Property Address3() As String
        Get
            Return mAddress3
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Address line 3 too short"
            Else
                If Value.Length > ADDRESS_MAX Then
                    mErrorMessage = "Address line 3 too long"
                Else
                    mAddress3 = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
    Public Property Address4() As String
        Get
            Return mAddress4
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Address line 4 too short"
            Else
                If Value.Length > ADDRESS_MAX Then
                    mErrorMessage = "Address line 4 too long"
                Else
                    mAddress4 = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the address lines, with a 12-character limit: a 13-character post code is
    ''' refused and the old one kept.
    ''' </summary>
    Public Property PostCode() As String
        Get
            Return mPostCode
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Post code too short"
            Else
                If Value.Length > POSTCODE_MAX Then
                    mErrorMessage = "Post code too long"
                Else
                    mPostCode = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Website, Email and Comment all allow up to 255 characters, matching their column widths.
    ''' </summary>
    Public Property Website() As String
        Get
            Return mWebsite
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Website too short"
            Else
                If Value.Length > WEBSITE_MAX Then
                    mErrorMessage = "Website too long"
                Else
                    mWebsite = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
    Public Property Email() As String
        Get
            Return mEmail
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < 0 Then
                mErrorMessage = "Email too short"
            Else
                If Value.Length > EMAIL_MAX Then
                    mErrorMessage = "Email too long"
                Else
                    mEmail = Value
                    mErrorFound = False
                End If
            End If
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
            Else
                If Value.Length > COMMENT_MAX Then
                    mErrorMessage = "Comment too long"
                Else
                    mComment = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property


End Class


''' <summary>
''' Keeps every ContactDetail in one list regardless of RefType and persists it to the
''' ContactDetails table one RefType at a time.
''' </summary>
<Serializable()> Public Class ContactDetails
    Inherits System.Collections.CollectionBase

    Private Const TABLENAME As String = "ContactDetails"

    Public Sub New()
    End Sub

    'Adds the specified item to the collection 
    Private Function Add(ByVal aContactDetail As ContactDetail) As Boolean
        ' No duplicate check here; only AddEditContact calls this, after it has found no item with
        ' the same key.
        List.Add(aContactDetail)
        Return DumpDataToDatabase(aContactDetail.RefType, "")
    End Function

    ''' <summary>
    ''' Acts as an upsert on the (RefType, RefID) pair: a match is replaced in place, otherwise the
    ''' item is appended. Either way the result is that of saving that RefType's rows, so False
    ''' means the database write failed while the list has already changed.
    ''' </summary>
    Public Function AddEditContact(ByVal aContactDetail As ContactDetail) As Boolean
        Dim i As Integer
        With List
            For i = 0 To List.Count() - 1
                ' need to know type (supplier or customer) to stop different values conflicting (as unique key used for data only)
                If (CType(List(i), ContactDetail).RefType = aContactDetail.RefType) And (CType(List(i), ContactDetail).RefID = aContactDetail.RefID) Then
                    ' The whole object is swapped in, so any earlier reference to the old item no
                    ' longer belongs to the list.
                    List.Item(i) = aContactDetail
                    Return DumpDataToDatabase(aContactDetail.RefType, "")
                End If
            Next
        End With
        'If the contact is not empty or does not exist- add it anyway
        Return Add(aContactDetail)
    End Function

    'This is an overload to the AddEditContact function; it will call one function rather than call 2.
    Public Function AddEditContact(ByVal aRefType As Integer, ByVal aRefID As String, ByVal aAddress1 As String, ByVal aAddress2 As String, ByVal aAddress3 As String, ByVal aAddress4 As String, ByVal aPostCode As String, ByVal aWebsite As String, ByVal aEmail As String, ByVal aComment As String, ByVal aContactNums As Array) As Boolean
        ' CByte throws for a RefType outside 0 to 255 and CInt throws for a RefID string that is
        ' not a number, before anything is added.
        Dim aContact As New ContactDetail(CByte(aRefType), CInt(aRefID), aAddress1, aAddress2, aAddress3, aAddress4, aPostCode, aWebsite, aEmail, aComment)
        Return AddEditContact(aContact)
    End Function

    'Removes the item at the provided index
    Public Function Remove(ByVal index As Integer) As Boolean
        ' Check to see if there is an item at the supplied index. 
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
            Return False
        Else
            ' The RefType is read before RemoveAt because the item is gone afterwards and is
            ' needed to pick which rows to rewrite.
            Dim RefType As Integer = CType(List(index), ContactDetail).RefType
            List.RemoveAt(index)
            Return DumpDataToDatabase(RefType, "")
        End If
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As ContactDetail
        Get
            Return CType(List.Item(index), ContactDetail)
        End Get
    End Property

    ''' <summary>
    ''' Declares the table whose text widths mirror the property limits of ContactDetail; the column
    ''' names must match those used in DumpDataToDatabase.
    ''' </summary>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            'Create a new table called TABLENAME
            .AddTable(TABLENAME)
            'Add all field names to the table
            With .Table(TABLENAME)
                .AddField("RefType", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
                .AddField("RefID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("Address1", DatabaseCreate.DbTable.FieldTypeStructure.aText, 25)
                .AddField("Address2", DatabaseCreate.DbTable.FieldTypeStructure.aText, 25)
                .AddField("Address3", DatabaseCreate.DbTable.FieldTypeStructure.aText, 25)
                .AddField("Address4", DatabaseCreate.DbTable.FieldTypeStructure.aText, 25)
                .AddField("PostCode", DatabaseCreate.DbTable.FieldTypeStructure.aText, 12)
                .AddField("Website", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("Email", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
            End With
            Return aDatabase
        End With
    End Function

    ''' <summary>
    ''' Opens a new connection for each save, using the current file name and password from
    ''' GlobalObj.MainApp when no file is given, and closes it once the inner overload returns.
    ''' </summary>
    Private Function DumpDataToDatabase(ByVal aRefType As Integer, Optional ByVal CurrentDb As String = "") As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        If CurrentDb = "" Then
            CurrentDb = GlobalObj.MainApp.CurrentFileName
        End If
        'Create a Data Access Object
        Dim Database As New clsAccessDatabase
        Dim RetResult As Boolean = True
        'Connect to database
        With Database
            Database(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            RetResult = DumpDataToDatabase(aRefType, Database)
            .CloseDBConnection()
        End With
        Return RetResult
    End Function

    ''' <summary>
    ''' Rewrites the rows of one RefType from the list. For example, with RefType 1 the statement
    ''' deletes every row whose RefType is 1, then inserts one row per list item with RefType 1 and
    ''' skips all other items.
    ''' </summary>
    Private Function DumpDataToDatabase(ByVal aRefType As Integer, ByVal aDbAccess As clsAccessDatabase) As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        'Create an Array that will contain all the separate fields names that may contain Data (Source)
        Dim sDestination(9) As String 'There are 10 points in list of fields that are separated by a comma
        Dim sSource(9) As String 'Same for this line
        Dim i As Integer

        sDestination(0) = "RefType"
        sDestination(1) = "RefID"
        sDestination(2) = "Address1"
        sDestination(3) = "Address2"
        sDestination(4) = "Address3"
        sDestination(5) = "Address4"
        sDestination(6) = "PostCode"
        sDestination(7) = "Website"
        sDestination(8) = "Email"
        sDestination(9) = "Comment"

        'Add contact record to database
        Try

            ' Only rows of this RefType are deleted and reinserted, together or not at all. Saving
            ' a supplier leaves customer rows as they were.
            aDbAccess.BeginTrans()
            ' The RefType is concatenated into the SQL as a number, so it takes no quoting.
            aDbAccess.ExecuteNonQuery("DELETE * FROM ContactDetails WHERE RefType=" & aRefType)
            For i = 0 To List.Count - 1
                With CType(List.Item(i), ContactDetail)
                    If .RefType = aRefType Then
                        sSource(0) = .RefType
                        sSource(1) = .RefID
                        ' Each text value is wrapped in double quotes with inner quotes doubled:
                        ' Flat "B" is sent as "Flat ""B""" so the quote cannot end the literal
                        ' early.
                        sSource(2) = """" & Replace(.Address1, """", """""") & """"
                        sSource(3) = """" & Replace(.Address2, """", """""") & """"
                        sSource(4) = """" & Replace(.Address3, """", """""") & """"
                        sSource(5) = """" & Replace(.Address4, """", """""") & """"
                        sSource(6) = """" & Replace(.PostCode, """", """""") & """"
                        sSource(7) = """" & Replace(.Website, """", """""") & """"
                        sSource(8) = """" & Replace(.Email, """", """""") & """"
                        sSource(9) = """" & Replace(.Comment, """", """""") & """"
                        aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, sDestination, sSource, ""))
                    End If
                End With
            Next
            aDbAccess.CommitTrans()
        Catch
            ' Any failure is reported only as False, and the rows of the file are left as they were.
            aDbAccess.RollbackTrans()
            ' The in-memory list keeps its change even though the table was rolled back, so list
            ' and file differ until a later save of that RefType succeeds.
            Return False
        End Try
        Return True
    End Function
End Class

''' <summary>
''' One typed contact number; its match key is RefType, RefID and ContactType together, so one
''' contact can hold one number per type.
''' </summary>
<Serializable()> Public Class ContactNum 'aka List of types

    ''' <summary>
    ''' Goes straight to the fields, so the 1-to-15 length limits are not applied and the error
    ''' fields stay at their defaults.
    ''' </summary>
    Public Sub New(ByVal aRefID As Integer, ByVal aRefType As Integer, ByVal aContactType As String, ByVal aContactNum As String)
        mRefID = aRefID
        mRefType = CType(aRefType, Byte)
        mContactType = aContactType
        mContactNum = aContactNum
    End Sub

    Private mErrorMessage As String
    Private mErrorFound As Boolean
    Private mRefType As Byte
    Private mRefID As Integer
    Private mContactType As String
    Private mContactNum As String

    ''' <summary>
    ''' Unlike ContactDetail, empty values are refused here, and both limits equal the 15-character
    ''' widths of the ContactNums columns.
    ''' </summary>
    Private Const CONTACTTYPE_MIN As Integer = 1
    Private Const CONTACTTYPE_MAX As Integer = 15
    Private Const NUMBER_MIN As Integer = 1
    Private Const NUMBER_MAX As Integer = 15

    Public ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
    End Property

    ''' <summary>
    ''' Read-only here, so only the setters below change the error state; as with ContactDetail a
    ''' successful set clears the flag but keeps the last message.
    ''' </summary>
    Public ReadOnly Property ErrorFound() As Boolean
        Get
            Return mErrorFound
        End Get
    End Property

    Public Property RefType() As Byte
        Get
            Return mRefType
        End Get
        Set(ByVal Value As Byte)
            mRefType = Value
            mErrorFound = False
        End Set
    End Property

    Public Property RefID() As Integer
        Get
            Return mRefID
        End Get
        Set(ByVal Value As Integer)
            mRefID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property ContactType() As String
        Get
            Return mContactType
        End Get
        Set(ByVal Value As String)
            ' An empty type fails the minimum of 1 and a 16-character type fails the maximum;
            ' either way the previous type is kept.
            mErrorFound = True
            If Value.Length < CONTACTTYPE_MIN Then
                mErrorMessage = "Contact type too short"
            Else
                If Value.Length > CONTACTTYPE_MAX Then
                    mErrorMessage = "Contact type too long"
                Else
                    mContactType = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property

    Public Property ContactNumber() As String
        Get
            Return mContactNum
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < NUMBER_MIN Then
                mErrorMessage = "Number too short"
            Else
                If Value.Length > NUMBER_MAX Then
                    mErrorMessage = "Number too long"
                Else
                    mContactNum = Value
                    mErrorFound = False
                End If
            End If
        End Set
    End Property
End Class

''' <summary>
''' Keeps ContactNum items of every RefType in one list and persists them per RefType to the
''' ContactNums table.
''' </summary>
<Serializable()> Public Class ContactNums
    Inherits System.Collections.CollectionBase

    Public Sub New()
    End Sub

    'Adds the specified item to the collection 
    Private Function Add(ByVal aContactNum As ContactNum) As Boolean
        ' No duplicate check here; AddEditContactNum calls this only when no item shares the
        ' three-part key.
        List.Add(aContactNum)
        Return DumpDataToDatabase(aContactNum.RefType, "")
    End Function

    ''' <summary>
    ''' Upserts on RefType, RefID and ContactType. Because of Option Compare Text, "Mobile" and
    ''' "MOBILE" count as the same type, so the second replaces the first instead of adding a row.
    ''' </summary>
    Public Function AddEditContactNum(ByVal aContactNum As ContactNum) As Boolean
        Dim i As Integer
        With List
            For i = 0 To List.Count() - 1
                'need to know type (supplier or customer) to stop different values conflicting (as unique key only for data)
                If CType(List(i), ContactNum).RefType = aContactNum.RefType And CType(List(i), ContactNum).RefID = aContactNum.RefID And CType(List(i), ContactNum).ContactType = aContactNum.ContactType Then
                    List.Item(i) = aContactNum
                    Return DumpDataToDatabase(aContactNum.RefType, "")
                End If
            Next
        End With
        'If the contact number is not empty or does not exist- add it anyway
        Return Add(aContactNum)
    End Function

    'This is an overload to the AddEditContactNum function; it will call one function rather than call 2.
    Public Function AddEditContactNum(ByVal aRefType As Integer, ByVal aRefID As String, ByVal aContactType As String, ByVal aContactNumber As String) As Boolean
        ' Note the argument order: the constructor takes RefID before RefType, the reverse of this
        ' overload's parameters.
        Dim aContactNum As New ContactNum(CInt(aRefID), aRefType, aContactType, aContactNumber)
        Return AddEditContactNum(aContactNum)
    End Function

    'Removes the item at the provided index
    Public Function Remove(ByVal index As Integer) As Boolean
        ' Check to see if there is an item at the supplied index. 
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
            Return False
        Else
            ' Captured before RemoveAt so the right RefType's rows can be rewritten after the item
            ' is gone.
            Dim RefType As Integer = CType(List(index), ContactNum).RefType
            List.RemoveAt(index)
            Return DumpDataToDatabase(RefType, "")
        End If
    End Function

    Default Public ReadOnly Property Item(ByVal index As Integer) As ContactNum
        Get
            Return CType(List.Item(index), ContactNum)
        End Get
    End Property

    ''' <summary>
    ''' Column widths of 15 match CONTACTTYPE_MAX and NUMBER_MAX in ContactNum.
    ''' </summary>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            'Create a new table called ContactNums
            .AddTable("ContactNums")
            'Add all field names to the table
            With .Table("ContactNums")
                .AddField("RefType", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
                .AddField("RefID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("ContactType", DatabaseCreate.DbTable.FieldTypeStructure.aText, 15)
                .AddField("ContactNum", DatabaseCreate.DbTable.FieldTypeStructure.aText, 15)
            End With
            Return aDatabase
        End With
    End Function

    ''' <summary>
    ''' Same connection wrapper as in ContactDetails: a fresh connection per save to the current
    ''' file unless a file name is passed.
    ''' </summary>
    Private Function DumpDataToDatabase(ByVal aRefType As Integer, Optional ByVal CurrentDb As String = "") As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        If CurrentDb = "" Then
            CurrentDb = GlobalObj.MainApp.CurrentFileName
        End If
        'Create a Data Access Object
        Dim Database As New clsAccessDatabase
        Dim RetResult As Boolean = True
        'Connect to database
        With Database
            Database(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            RetResult = DumpDataToDatabase(aRefType, Database)
            .CloseDBConnection()
        End With
        Return RetResult
    End Function

    ''' <summary>
    ''' Public, so a caller holding an open connection can save one RefType without a new
    ''' connection; it returns True at once while dumps are suspended.
    ''' </summary>
    Public Function DumpDataToDatabase(ByVal aRefType As Integer, ByVal aDbAccess As clsAccessDatabase) As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        'Create an Array that will contain all the separate fields names that may contain Data (Source)
        Dim sDestination(3) As String 'There are 4 fields in the list
        Dim sSource(3) As String 'Same for this line
        Dim i As Integer
        sDestination(0) = "RefType"
        sDestination(1) = "RefID"
        sDestination(2) = "ContactType"
        sDestination(3) = "ContactNum"
        'Add contact record to database
        Try
            aDbAccess.BeginTrans()
            ' Only rows of this RefType are cleared, so numbers saved under other RefTypes stay as
            ' they were.
            aDbAccess.ExecuteNonQuery("DELETE * FROM ContactNums WHERE RefType=" & aRefType)
            For i = 0 To List.Count - 1
                With CType(List.Item(i), ContactNum)
                    If .RefType = aRefType Then
                        ' The parameter is written rather than the item's field; the two are equal
                        ' here because the line above admits only matching items.
                        sSource(0) = aRefType
                        sSource(1) = .RefID
                        sSource(2) = """" & Replace(.ContactType, """", """""") & """"
                        sSource(3) = """" & Replace(.ContactNumber, """", """""") & """"
                        aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", "ContactNums", sDestination, sSource, ""))
                    End If
                End With
            Next
            ' The delete and all inserts commit together; a failure in any insert rolls back the
            ' delete as well and yields False.
            aDbAccess.CommitTrans()
        Catch
            ' Any failure is reported only as False, and the rows of the file are left as they were.
            aDbAccess.RollbackTrans()
            Return False
        End Try
        Return True
    End Function
End Class
