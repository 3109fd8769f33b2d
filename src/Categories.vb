' Keeps the in-memory list of Category objects and mirrors it into the Categories table and the
' shared contact tables. Each add, edit or removal rewrites the whole table through
' DumpDataToDatabase unless GlobalObj.SuspendDatabaseDump is set. New IDs come from a counter that
' loading raises to the highest stored ID. Giving a category QuickCategory clears that flag on
' every other category. Removing a category first detaches its ID from transactions, scheduled
' series and category groups. Text comparison makes = between strings case-insensitive in this
' file.
Option Compare Text
Option Explicit On 

Imports ADODB

<Serializable()> _
Public Class Categories
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Highest ID given out or loaded. Loading IDs 3, 7 and 5 leaves 7 here, so the next new
    ''' category gets 8.
    ''' </summary>
    Private mLastIncrementValue As Integer = 0
    ''' <summary>
    ''' RefType value that marks ContactDetails and ContactNums rows as belonging to a category;
    ''' RefID carries the CategoryID.
    ''' </summary>
    Private Const REF_TYPE As Byte = 2
    Private Const TABLENAME As String = "Categories"

    ''' <summary>
    ''' An ID of zero or less marks a new category and takes the next counter value; a positive ID
    ''' is kept as given, as when loading. The dump runs on every call unless dumps are suspended,
    ''' including once per row during LoadDataFromDatabase.
    ''' </summary>
    Private Sub Add(ByVal aCategory As Category)
        If aCategory.CategoryID <= 0 Then aCategory.CategoryID = getAndsetNextIncrementValue()
        List.Add(aCategory)
        If aCategory.QuickCategory Then
            RemoveAllQuickCategories(aCategory.CategoryID)
        End If
        DumpDataToDatabase()
    End Sub

    ''' <summary>
    ''' A positive ID that matches an entry replaces it at the same position. Any other ID falls
    ''' through to Add and is appended.
    ''' </summary>
    Public Function AddEditCategory(ByVal aCategory As Category) As Integer
        If aCategory.CategoryID > 0 Then
            For i As Integer = 0 To List.Count - 1
                If CType(List.Item(i), Category).CategoryID = aCategory.CategoryID Then
                    List.Item(i) = aCategory
                    If aCategory.QuickCategory Then
                        RemoveAllQuickCategories(aCategory.CategoryID)
                    End If
                    DumpDataToDatabase()
                    Return aCategory.CategoryID
                End If
            Next
        End If
        Add(aCategory)
        Return aCategory.CategoryID
    End Function

    ''' <summary>
    ''' Builds a category with QuickCategory False from the separate fields.
    ''' </summary>
    Public Function AddEditCategory(ByVal aCategoryID As Integer, ByVal aCategoryTitle As String, _
                ByVal aAddress1 As String, ByVal aAddress2 As String, ByVal aAddress3 As String, _
                ByVal aAddress4 As String, ByVal aPostCode As String, ByVal aWebsite As String, _
                ByVal aEmail As String, ByVal aComment As String, ByVal aContactNums As Array) As Integer
        Dim lCategory As New Category(aCategoryID, aCategoryTitle, False, aAddress1, aAddress2, aAddress3, _
                      aAddress4, aPostCode, aWebsite, aEmail, aComment, aContactNums)
        Return AddEditCategory(lCategory)
    End Function

    Public Function AddEditCategory(ByVal aCategoryID As Integer, ByVal aCategoryTitle As String) As Integer
        ' Title only: contact fields empty and no contact numbers.
        Dim lCategory As New Category(aCategoryID, aCategoryTitle, False, "", "", "", "", "", "", "", "", Nothing)
        Return AddEditCategory(lCategory)
    End Function

    ''' <summary>
    ''' With the default -1, the flag is cleared on every category whose ID is not -1.
    ''' </summary>
    Private Sub RemoveAllQuickCategories(Optional ByVal aExceptCategoryID As Integer = -1)
        For i As Integer = 0 To List.Count() - 1
            If CType(List.Item(i), Category).CategoryID <> aExceptCategoryID Then
                CType(List.Item(i), Category).QuickCategory = False
            End If
        Next
    End Sub

    Public Overloads Sub Remove(ByVal index As Integer)
        ' An index out of range shows a message box and changes nothing.
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            Dim lID As Integer = CType(List.Item(index), Category).CategoryID
            ' Runs while the item is still in the list, because it needs the ID before the entry
            ' goes.
            TidyUpDeletedCategory(lID)
            List.RemoveAt(index)
            DumpDataToDatabase()
        End If
    End Sub

    Public Overloads Sub Remove(ByVal sCategoryID As String)
        ' Val reads leading digits, so "12abc" gives 12 and a non-numeric string gives 0. Only the
        ' first matching entry is removed, and an unknown ID does nothing.
        Dim lID As Integer = CInt(Val(sCategoryID))
        For i As Integer = 0 To List.Count - 1
            If CType(List.Item(i), Category).CategoryID = lID Then
                Remove(i)
                Exit Sub
            End If
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Category
        Get
            Return (CType(List.Item(index), Category))
        End Get
    End Property

    ''' <summary>
    ''' A string argument selects this lookup by ID rather than by position, and it uses the same
    ''' Val parsing. Returns Nothing when no ID matches.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal sCategoryID As String) As Category
        Get
            Dim lID As Integer = CInt(Val(sCategoryID))
            For i As Integer = 0 To List.Count - 1
                If CType(List.Item(i), Category).CategoryID = lID Then
                    Return Item(i)
                End If
            Next i
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Returns the first category in list order whose title matches, or Nothing. A non-exact match
    ''' compares only the leading part: searching "car" finds "Car insurance", but "Car" does not
    ''' find a title "Ca", which stays uncut and unequal. An empty search string matches the first
    ''' category.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal aCategoryTitle As String, ByVal aExactMatch As Boolean) As Category
        Get
            For i As Integer = 0 To List.Count - 1
                If aExactMatch Then
                    If CType(List.Item(i), Category).Title = aCategoryTitle Then Return CType(List.Item(i), Category)
                Else
                    Dim lString As String = CType(List.Item(i), Category).Title
                    If lString.Length > aCategoryTitle.Length Then
                        lString = lString.Substring(0, aCategoryTitle.Length)
                    End If
                    If lString = aCategoryTitle Then Return CType(List.Item(i), Category)
                End If
            Next
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Gives category 0 to every transaction, series and exception that used the ID, saving each
    ''' transaction through its account and all series in one write, and drops the ID from each
    ''' group's links.
    ''' </summary>
    Private Sub TidyUpDeletedCategory(ByVal aCategoryID As Integer)
        Dim lAcc As Integer
        Dim lTrans As Integer
        Dim lGroup As Integer
        Dim lLink As Integer
        'Remove ID from transactions
        For lAcc = 0 To GlobalObj.Accounts.Count - 1
            For lTrans = 0 To GlobalObj.Accounts.Item(lAcc).TransactionCount - 1
                If GlobalObj.Accounts.Item(lAcc).Transaction(lTrans).CategoryID = aCategoryID Then
                    ' Transactions that used the deleted category get ID 0, in the file too.
                    GlobalObj.Accounts.Item(lAcc).Transaction(lTrans).CategoryID = 0
                    GlobalObj.Accounts.Item(lAcc).AddEditTransaction(GlobalObj.Accounts.Item(lAcc).Transaction(lTrans))
                End If
            Next
        Next
        'Remove ID from scheduled transactions and their exceptions
        For Each lSeries As RegularTransSeries In GlobalObj.RegularTransSeries
            If lSeries.CategoryID = aCategoryID Then lSeries.CategoryID = 0
            For lTrans = 0 To lSeries.NumExceptions - 1
                If lSeries.ExceptionsCollection(lTrans).CategoryID = aCategoryID Then lSeries.ExceptionsCollection(lTrans).CategoryID = 0
            Next
        Next
        ' Written once, after every series and exception has been updated.
        GlobalObj.RegularTransSeries.DumpDataToDatabase("")
        'Remove ID from CatGroups
        For lGroup = 0 To GlobalObj.CatGroups.Count - 1
            For lLink = 0 To GlobalObj.CatGroups.Item(lGroup).NumLinks - 1
                If GlobalObj.CatGroups.Item(lGroup).CatLinkID(lLink) = aCategoryID Then
                    GlobalObj.CatGroups.RemoveCatGroupLink(lGroup, lLink)
                    ' Removing a link changes the list that lLink walks, so the loop stops at the
                    ' first match; only one matching link per group is removed.
                    Exit For
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Compares through ToUpper, so the check ignores case. Passing a category's own ID lets an
    ''' edit keep its name; the default -1 checks against all categories.
    ''' </summary>
    Public Function CategoryNameAlreadyTaken(ByVal sName As String, _
                                Optional ByVal aCategoryIDToIgnore As Integer = -1) As Boolean
        Dim lCategory As Category
        For i As Integer = 0 To List.Count - 1
            lCategory = CType(List.Item(i), Category)
            If lCategory.Title.ToUpper = sName.ToUpper And lCategory.CategoryID <> aCategoryIDToIgnore Then
                Return True
            End If
            lCategory = Nothing
        Next
        Return False
    End Function

    Private Function getAndsetNextIncrementValue() As Integer
        ' Increments before returning, so the first call on an empty collection gives 1.
        mLastIncrementValue += 1
        Return mLastIncrementValue
    End Function

    ''' <summary>
    ''' Returns 0 for an empty collection.
    ''' </summary>
    Public Function getLongestCategoryTitle() As Integer
        Dim lReturnValue As Integer = 0
        For i As Integer = 0 To List.Count - 1
            lReturnValue = Math.Max(lReturnValue, CType(List.Item(i), Category).Title.Length)
        Next
        Return lReturnValue
    End Function

    ''' <summary>
    ''' Each name that is not yet taken becomes a new category. A name repeated in the array is
    ''' added once, because the first copy makes the second count as taken. Dumps are suspended
    ''' during the loop so the table is written only once at the end, and the flag is left False
    ''' whatever it was before. Always returns True.
    ''' </summary>
    Public Function SaveCategoryArrayToDatabase(ByVal aCatArray As Array) As Boolean
        GlobalObj.SuspendDatabaseDump = True
        Dim lNewCategory As Category
        For i As Integer = 0 To aCatArray.GetUpperBound(0)
            If Not CategoryNameAlreadyTaken(CStr(aCatArray(i)), -1) Then
                lNewCategory = New Category(0, CStr(aCatArray(i)), False, "", "", "", "", "", "", "", "", Nothing)
                Add(lNewCategory)
            End If
        Next i
        GlobalObj.SuspendDatabaseDump = False
        DumpDataToDatabase()
        Return True
    End Function

    ''' <summary>
    ''' Case-insensitive; returns 0 when no title matches.
    ''' </summary>
    Public Function getCategoryID(ByVal aCategoryName As String) As Integer
        For i As Integer = 0 To List.Count - 1
            If CType(List.Item(i), Category).Title.ToUpper = aCategoryName.ToUpper Then
                Return CType(List.Item(i), Category).CategoryID
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Returns -1 when no category is flagged.
    ''' </summary>
    Public Function getQuickCategoryID() As Integer
        For i As Integer = 0 To List.Count - 1
            If CType(List.Item(i), Category).QuickCategory = True Then
                Return CType(List.Item(i), Category).CategoryID
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The three fields must match the columns that DumpDataToDatabase writes and
    ''' LoadDataFromDatabase reads.
    ''' </summary>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            .AddTable(TABLENAME)
            With .Table(TABLENAME)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("Title", DatabaseCreate.DbTable.FieldTypeStructure.aText, 35)
                .AddField("QuickCategory", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
            End With
        End With
        Return aDatabase
    End Function

    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' Returns True without touching the file while dumps are suspended. An empty path means
        ' the file currently open in MainApp.
        If GlobalObj.SuspendDatabaseDump Then Return True
        If CurrentDb = "" Then
            CurrentDb = GlobalObj.MainApp.CurrentFileName
        End If

        Dim lAccesDatabase As New clsAccessDatabase
        Dim lReturnValue As Boolean = True
        With lAccesDatabase
            ' The file path is assigned through the default property, keyed by the current file's
            ' password.
            lAccesDatabase(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            lReturnValue = DumpDataToDatabase(lAccesDatabase)
            .CloseDBConnection()
        End With
        lAccesDatabase = Nothing
        Return lReturnValue
    End Function

    Private Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean

        If GlobalObj.SuspendDatabaseDump Then Return True
        ' Three columns, so the upper bound is 2.
        Dim lColName(2) As String
        Dim lColValue(2) As String
        Dim i As Integer
        Dim c As Integer, ic As Integer

        lColName(0) = "CategoryID"
        lColName(1) = "Title"
        lColName(2) = "QuickCategory"

        Try

            ' The table is emptied and every category is inserted again, so the stored rows always
            ' match the list exactly; should an insert fail, the table is left as it was.
            aDbAccess.BeginTrans()
            aDbAccess.ExecuteNonQuery("DELETE * FROM Categories")

            For i = 0 To List.Count - 1
                With CType(List.Item(i), Category)
                    ' Keeps the contact record's RefID equal to the category ID before the
                    ' contacts are written below.
                    CType(List.Item(i), Category).ContactDetail.RefID = .CategoryID
                    lColValue(0) = .CategoryID.ToString
                    ' The title is wrapped in double quotes and each inner quote is doubled: Say
                    ' "Hi" becomes "Say ""Hi""".
                    lColValue(1) = Chr(34) & Replace(.Title, Chr(34), Chr(34) & Chr(34)) & Chr(34)
                    ' Stored as 1 or 0; loading reads any nonzero value as True.
                    lColValue(2) = CStr(IIf(.QuickCategory, 1, 0))
                    aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, lColName, lColValue, ""))
                End With
            Next
            ' Committed before the contacts, which are written through connections of their own.
            aDbAccess.CommitTrans()

            'NOW SAVE THE CONTACT DETAILS
            Dim lContactDetails As New ContactDetails
            ' Total contact numbers across all categories; the loop below counts it down to find
            ' the last one.
            Dim lTotalContactNums As Integer = 0
            For i = 0 To List.Count - 1
                ' The flag is True for every contact but the last, so with three categories it
                ' runs True, True, False.
                GlobalObj.SuspendDatabaseDump = (i < List.Count - 1)
                lContactDetails.AddEditContact(CType(List.Item(i), Category).ContactDetail)
                lTotalContactNums += CType(List.Item(i), Category).NumContactNums
            Next i

            'AND NOW SAVE THE CONTACTNUMS
            Dim lContactNums As New ContactNums
            For c = 0 To List.Count - 1
                For ic = 0 To CType(List.Item(c), Category).NumContactNums - 1
                    lTotalContactNums -= 1
                    ' Decremented before the test, so with 2 and 1 numbers the counter goes 2, 1,
                    ' 0 and the flag True, True, False. With no numbers at all, the flag stays
                    ' False from the contact loop.
                    GlobalObj.SuspendDatabaseDump = (lTotalContactNums > 0)
                    ' Ties each number to its category before writing it.
                    CType(List.Item(c), Category).ContactNumObj(ic).RefID = CType(List.Item(c), Category).CategoryID
                    lContactNums.AddEditContactNum(CType(List.Item(c), Category).ContactNumObj(ic))
                Next ic
            Next c

        Catch ex As Exception
            ' Any failure while writing is reported only as False, with the suspending of dumps
            ' ended as it was on entry.
            aDbAccess.RollbackTrans()
            GlobalObj.SuspendDatabaseDump = False
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Opens the file at the given path with the current file's password and closes the connection
    ''' once reading ends.
    ''' </summary>
    Public Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        Dim lAccesDatabase As New clsAccessDatabase
        Dim lReturnValue As Boolean = True
        With lAccesDatabase
            lAccesDatabase(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            ' Closed even when reading fails.
            Try
                lReturnValue = LoadDataFromDatabase(lAccesDatabase)
            Finally
                .CloseDBConnection()
            End Try
        End With
        lAccesDatabase = Nothing
        Return lReturnValue
    End Function

    ''' <summary>
    ''' The list is not cleared first, so loaded rows are appended to any existing entries. Any
    ''' failure surfaces as an exception; the method itself only returns True.
    ''' </summary>
    Public Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean

        aDbAccess.QueryString = "SELECT * FROM Categories"
        Dim ds As DataSet = aDbAccess.GetDataSet
        Dim dt As DataTable = ds.Tables(0)

        Dim i As Integer
        Dim c As Integer
        Dim lcci As Category
        Dim lContact As DataTable

        For i = 0 To dt.Rows.Count - 1

            lcci = New Category
            With dt
                lcci.CategoryID = CInt(.Rows(i).Item(.Columns("CategoryID")))
                lcci.Title = CStr(.Rows(i).Item(.Columns("Title")))
                ' Any nonzero value reads as True.
                lcci.QuickCategory = (.Rows(i).Item(.Columns("QuickCategory")) <> 0)
            End With

            ' Keeps the counter at the highest loaded ID, so later new categories never reuse it.
            mLastIncrementValue = Math.Max(mLastIncrementValue, lcci.CategoryID)

            'NOW GET CONTACTDETAILS
            lcci.ContactDetail.RefID = lcci.CategoryID
            ' Built from the integer ID and the constant, so no quoting is involved.
            aDbAccess.QueryString = "SELECT * FROM ContactDetails WHERE RefType=" & REF_TYPE & " AND RefID=" & lcci.CategoryID.ToString
            ds = aDbAccess.GetDataSet
            lContact = ds.Tables(0)
            ' Only the first row is used; with no row, the category keeps its default contact
            ' fields.
            If lContact.Rows.Count > 0 Then
                lcci.Address1 = CStr(lContact.Rows(0).Item(lContact.Columns("Address1")))
                lcci.Address2 = CStr(lContact.Rows(0).Item(lContact.Columns("Address2")))
                lcci.Address3 = CStr(lContact.Rows(0).Item(lContact.Columns("Address3")))
                lcci.Address4 = CStr(lContact.Rows(0).Item(lContact.Columns("Address4")))
                lcci.PostCode = CStr(lContact.Rows(0).Item(lContact.Columns("PostCode")))
                lcci.Website = CStr(lContact.Rows(0).Item(lContact.Columns("Website")))
                lcci.Email = CStr(lContact.Rows(0).Item(lContact.Columns("Email")))
                lcci.Comment = CStr(lContact.Rows(0).Item(lContact.Columns("Comment")))
            End If
            lContact = Nothing
            'NOW GET CONTACTNUMS
            aDbAccess.QueryString = "SELECT * FROM ContactNums WHERE RefType=" & REF_TYPE & " AND RefID=" & lcci.CategoryID.ToString
            ds = aDbAccess.GetDataSet
            lContact = ds.Tables(0)
            For c = 0 To ds.Tables(0).Rows.Count - 1
                ' Each stored number becomes one contact number, with its type, in row order.
                lcci.AddContactNum(CStr(lContact.Rows(c).Item(lContact.Columns("ContactType"))), _
                        CStr(lContact.Rows(c).Item(lContact.Columns("ContactNum"))))
            Next c
            lContact = Nothing
            ' Positive IDs are kept by Add, and the quick flag is cleared on every earlier
            ' category when this one has it.
            Add(lcci)

        Next

        Return True

    End Function

    Public Sub Sort()
        ' Uses each element's own IComparable ordering, which changes the positions used by
        ' Item(index) and Remove(index) and the order rows are written.
        InnerList.Sort()
    End Sub

End Class
