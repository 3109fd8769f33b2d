' Keeps an in-memory list of recurring transaction series, each carrying its own list of
' exceptions, and mirrors that list to two database tables. Adds, edits and index-based removals
' each end in DumpDataToDatabase. Unless GlobalObj.SuspendDatabaseDump is set, the dump prunes
' series and then deletes and re-inserts every row of both tables in one transaction.
' LoadDataFromDatabase reads series rows and their exception rows and tracks the highest series
' ID, so that later new series get higher IDs. The grid, calendar and automatic-entry routines
' step through occurrences with CalculateFutureTransVars and then read the Future* values it sets
' on the series. RegularTransInd holds one exception row, with an error flag driven by
' comment-length checks.
Imports System.Data.OleDb
Imports System.Windows.Forms
<Serializable()> Public Class RegularTransSeriesColl
    Inherits CollectionBase

    ''' <summary>
    ''' Highest series ID known to the collection. Loading raises it with Math.Max, and
    ''' getAndsetNextIncrementValue bumps it before handing out each new ID.
    ''' </summary>
    Private mLastIncrementValue As Integer
    ''' <summary>
    ''' Name used by AddTableDefinition and by both INSERT loops in the dump; the DELETE and SELECT
    ''' statements spell the same name out literally.
    ''' </summary>
    Private Const TABLENAME As String = "RegularTransSeries"
    ''' <summary>
    ''' Exception rows live in their own table and are linked to their series by
    ''' RegularTransSeriesID.
    ''' </summary>
    Private Const EXCEPTION_TABLENAME As String = "RegularTransInd"

    ''' <summary>
    ''' An ID of zero or below marks a new series. For example, with mLastIncrementValue at 5 the
    ''' series gets ID 6. It is then appended and the whole collection is written out.
    ''' </summary>
    Private Sub Add(ByVal aRegularTransSeries As RegularTransSeries)
        If aRegularTransSeries.RegularTransSeriesID <= 0 Then aRegularTransSeries.RegularTransSeriesID = getAndsetNextIncrementValue()
        List.Add(aRegularTransSeries)
        DumpDataToDatabase()
    End Sub
    ''' <summary>
    ''' An existing ID replaces the first list entry with that ID, in place, by the object passed
    ''' in, and writes the collection out. An ID of zero or below, or one not found in the list,
    ''' falls through to Add. Example: with IDs 3 and 7 held, ID 7 is replaced, while ID 0 gets
    ''' mLastIncrementValue + 1 and that number is returned.
    ''' </summary>
    Public Function AddEditTransSeries(ByVal aTransSeries As RegularTransSeries) As Integer
        Dim i As Integer

        If aTransSeries.RegularTransSeriesID > 0 Then 'Earlier version, took the RegularTransSeriesID as being -1 for a new record.
            For i = 0 To List.Count - 1
                If (CType(List(i), RegularTransSeries).RegularTransSeriesID = aTransSeries.RegularTransSeriesID) Then
                    List(i) = aTransSeries
                    DumpDataToDatabase()
                    Return aTransSeries.RegularTransSeriesID
                End If
            Next
        End If

        Add(aTransSeries)
        Return aTransSeries.RegularTransSeriesID
    End Function
    'Routine to handle updates or adds into the collection.
    Public Function AddEditTransSeries(ByVal aRegularTransSeriesID As Integer, _
                                       ByVal aAccountID As Integer, _
                                       ByVal aCategoryID As Integer, _
                                       ByVal aStartDate As Date, _
                                       ByVal aEndDate As Date, _
                                       ByVal aLastCalcDate As Date, _
                                       ByVal aComment As String, _
                                       ByVal aNumPayments As Integer, _
                                       ByVal aFrequencyID As System.Byte, _
                                       ByVal aAmount As Decimal, _
                                       ByVal aAutoEntryDays As Integer) As Integer

        ' Wraps the loose fields in a series object and hands it to the object overload, so the
        ' same ID rules apply.
        Dim lNewRegularTransSeries As New RegularTransSeries(aRegularTransSeriesID, aAccountID, aCategoryID, aStartDate, aEndDate, aLastCalcDate, aComment, aNumPayments, aFrequencyID, aAmount, aAutoEntryDays)
        Return AddEditTransSeries(lNewRegularTransSeries)
    End Function
    Public Sub Remove(ByVal index As Integer)
        ' An out-of-range index only shows a message box; nothing is removed, nothing is written
        ' and no exception is raised.
        If (index > Count - 1 Or index < 0) Then
            MsgBox("Can't remove this item")
        Else
            List.RemoveAt(index)
            DumpDataToDatabase()
        End If
    End Sub
    Public Sub Remove(ByVal aRegularTransSeriesID As String)
        'Two remove systems, this one based on a sRegularTransSeriesID as a key and the one the index.
        Dim lSeriesCode As Integer
        Dim i As Integer

        ' Val reads the leading number of the text, so "12abc" gives 12 and text with no leading
        ' digits gives 0. CInt then rounds any fraction.
        lSeriesCode = CInt(Val(aRegularTransSeriesID))
        For i = 0 To List.Count - 1
            If CType(List(i), RegularTransSeries).RegularTransSeriesID = lSeriesCode Then
                ' Goes through the index overload so the removal is also written out; Exit For
                ' means only the first series with that ID is removed.
                Remove(i)
                Exit For
            End If
        Next
    End Sub
    Public Sub RemoveAllByAccountID(ByVal aAccountID As Integer)
        Dim i, j As Integer

        ' Walks backwards because Remove(i) shifts every later entry down by one.
        For i = List.Count - 1 To 0 Step -1
            If CType(List(i), RegularTransSeries).AccountID = aAccountID Then
                'Remove the transaction series.
                Remove(i)
            Else
                ' Series that belong to another account are kept, but any of their exceptions that
                ' post to this account are dropped, again walking backwards so the exception
                ' indexes stay valid.
                For j = CType(List(i), RegularTransSeries).NumExceptions - 1 To 0 Step -1
                    If CType(List(i), RegularTransSeries).Exception(j).AccountID = aAccountID Then
                        'The account exists in one of the exceptions, so remove just the exception.
                        CType(List(i), RegularTransSeries).ExceptionsCollection.Remove(j)
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub TidyUpDeletedTransSeries(ByVal aTransSeriesID As Integer)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As RegularTransSeries
        Get
            ' Plain positional access; an index outside the list throws, unlike Remove, which only
            ' shows a message.
            Return CType(List(index), RegularTransSeries)
        End Get
    End Property
    Default Public ReadOnly Property Item(ByVal sRegularTransSeriesID As String) As RegularTransSeries
        Get
            Dim lLookForID As Integer
            Dim i As Integer

            ' The key is parsed the same way as in Remove, so "7" and "7.0" both find series 7.
            ' When no series matches, the Get ends without a Return and yields Nothing.
            lLookForID = CInt(Val(sRegularTransSeriesID))
            For i = 0 To List.Count - 1
                If CType(List(i), RegularTransSeries).RegularTransSeriesID = lLookForID Then Return CType(List(i), RegularTransSeries)
            Next
        End Get
    End Property
    ''' <summary>
    ''' Builds a grid source with one row per series, showing only its next occurrence. Style 1
    ''' defines eleven columns; style 2 or any other value defines none, yet a row is still added
    ''' for each series.
    ''' </summary>
    Public Function CreateTransListDataSource(ByVal aTableStyleNum As Integer, Optional ByVal aAutoCheckDate As Date = #12/30/1899#) As DataTable
        Dim lDataTable As New DataTable
        Dim lDataRow As DataRow
        Dim i As Integer
        Dim lSymbol As String
        Dim lAmountStr As String
        Dim lReg As RegularTransSeries

        With lDataTable.Columns
            'Create the columns.
            Select Case aTableStyleNum
                Case 1
                    .Add(New DataColumn("Select", GetType(Boolean)))
                    .Add(New DataColumn("FutureDate", GetType(Date)))
                    .Add(New DataColumn("Account", GetType(String)))
                    .Add(New DataColumn("Category", GetType(String)))
                    .Add(New DataColumn("Frequency", GetType(String)))
                    .Add(New DataColumn("Amount", GetType(String)))
                    .Add(New DataColumn("Hidden_SeriesID", GetType(Integer)))
                    .Add(New DataColumn("Hidden_IndID", GetType(Integer)))
                    .Add(New DataColumn("Hidden_AccountID", GetType(Integer)))
                    .Add(New DataColumn("Hidden_CategoryID", GetType(Integer)))
                    .Add(New DataColumn("Hidden_Comment", GetType(String)))
                Case 2
            End Select
        End With

        For i = 0 To List.Count - 1
            lDataRow = lDataTable.NewRow
            lReg = Item(i)
            ' Computes occurrence 1 and sets the Future* properties read below. Its return value
            ' is not checked here, unlike in the calendar and dump routines.
            lReg.CalculateFutureTransVars(False, 1)
            If lReg.FutureAmount < 0 Then
                lAmountStr = "-" & Format(Math.Abs(lReg.FutureAmount), "0.00")
            Else
                lAmountStr = Format(lReg.FutureAmount, "0.00")
            End If

            Select Case aTableStyleNum
                Case 1
                    'This is for a checkbox.
                    lDataRow.Item(0) = IIf(aAutoCheckDate = lReg.FutureTransDate.Date, True, False)
                    lDataRow.Item(1) = lReg.FutureTransDate.Date
                    ' Format turns the numeric ID into a string, so the lookup uses the
                    ' string-keyed Item of the accounts collection.
                    lDataRow.Item(2) = GlobalObj.Accounts.Item(Format(lReg.FutureAccountID)).Title 'Using this method rather than the database reduces database access and loading.
                    ' Category 0 stands for no category and shows as a blank cell rather than a
                    ' lookup.
                    If lReg.FutureCategoryID = 0 Then
                        lDataRow.Item(3) = ""
                    Else
                        lDataRow.Item(3) = GlobalObj.Categories.Item(Format(lReg.FutureCategoryID)).Title 'Using this method rather than the database reduces database access and loading.
                    End If
                    If lReg.AutoEntryDays >= 0 Then
                        lSymbol = " *" 'Display a star for anything that will be automatically added when ran.
                    Else
                        lSymbol = ""
                    End If

                    ' Frequency text plus the star, for example a description followed by " *"
                    ' when AutoEntryDays is 0 or more.
                    lDataRow.Item(4) = GlobalObj.Frequencies.Item(Format(lReg.FrequencyID)).FrequencyDesc & lSymbol
                    ' Two decimals, so -12.5 shows as "-12.50" and 3 as "3.00".
                    lDataRow.Item(5) = Format(lReg.FutureAmount, "0.00")
                    ' The hidden columns carry the IDs and comment of the occurrence, so a caller
                    ' can act on a chosen row without looking the series up again.
                    lDataRow.Item(6) = lReg.RegularTransSeriesID
                    lDataRow.Item(7) = lReg.FutureIndID
                    lDataRow.Item(8) = lReg.FutureAccountID
                    lDataRow.Item(9) = lReg.FutureCategoryID
                    lDataRow.Item(10) = lReg.FutureComment
                Case 2
            End Select
            lReg = Nothing
            lDataTable.Rows.Add(lDataRow)
        Next

        Return lDataTable
    End Function
    ''' <summary>
    ''' Returns a two-row string array: row 0 holds occurrence dates and row 1 their category
    ''' titles. Each entry is one column, because ReDim Preserve can only grow the last dimension.
    ''' lEnd is raised before every write, so column 0 is never filled and the first entry is column
    ''' 1. All series append to the same array.
    ''' </summary>
    Public Function getCalendarArray(ByVal StartDate As Date, ByVal EndDate As Date) As Array
        Dim lEnd, lOccurrence As Integer
        Dim lFinished As Boolean
        Dim i As Integer
        Dim TheArray(1, 0) As String
        Dim lReg As RegularTransSeries

        For i = 0 To Me.List.Count - 1
            lFinished = False
            lOccurrence = 0
            ' Steps through occurrences 1, 2, 3 and so on. Dates before StartDate are skipped but
            ' the walk goes on. The walk stops when no occurrence can be calculated or when the
            ' first date after EndDate is reached. Example: occurrences on 15 Dec, 15 Jan and 15
            ' Feb with a January range store only 15 Jan.
            Do
                lOccurrence = lOccurrence + 1
                lReg = CType(Me.List(i), RegularTransSeries)
                If lReg.CalculateFutureTransVars(False, lOccurrence) = False Then
                    lFinished = True
                Else
                    If StartDate.Date <= lReg.FutureTransDate.Date Then
                        If EndDate.Date >= lReg.FutureTransDate.Date Then
                            lEnd = lEnd + 1
                            ReDim Preserve TheArray(1, lEnd)
                            TheArray(0, lEnd) = lReg.FutureTransDate.ToString
                            If lReg.FutureCategoryID > 0 Then
                                TheArray(1, lEnd) = GlobalObj.Categories.Item(Format(lReg.FutureCategoryID)).Title 'Using this method rather than the database reduces database access and loading.
                            Else
                                TheArray(1, lEnd) = "No Category"
                            End If
                        Else
                            ' Stopping at the first date past EndDate only gathers every in-range
                            ' date if a series yields its occurrences in date order.
                            lFinished = True
                        End If
                    End If
                End If
                lReg = Nothing
            Loop Until lFinished = True
        Next

        Return TheArray
    End Function
    Public Function NumDailyFrequencies() As Integer
        Dim lCount As Integer
        Dim i As Integer

        lCount = 0
        For i = 0 To List.Count - 1
            ' Counts series whose frequency is the Daily member of Freq.
            If CType(List(i), RegularTransSeries).FrequencyID = Freq.Daily Then lCount = lCount + 1
        Next
        Return lCount
    End Function
    ''' <summary>
    ''' Posts due occurrences of every series whose AutoEntryDays is 0 or more as transactions on
    ''' their accounts, then records the last posted date on the series.
    ''' </summary>
    Public Sub UpdateAnyAutomaticEntries()
        Dim i As Integer
        Dim lFinished, lDiaryUpdated As Boolean
        Dim lSuspendDump As Boolean
        Dim lThisFutureTransDate As Date
        Dim lEntry As Transaction
        Dim lReg As RegularTransSeries
        Dim lOccurrence As Integer

        For i = 0 To List.Count - 1
            lReg = CType(List(i), RegularTransSeries)
            'AutoEntryDays - this indicates the number of days that an item will automatically be entered to the diary when the program is ran.
            'Eg. 0 means that if a pay credit appears and is dated today, it will automatically be entered into the diary. Just means that it won't have to be manually entered. -1 means nothing
            'is entered automatically and has to be done manually as before. 1 (or more) will enter the pay credit 1 (or more) days after it is due, as the entry form offers.
            If lReg.AutoEntryDays >= 0 Then
                lFinished = False
                lOccurrence = 0
                lDiaryUpdated = False
                Do

                    lOccurrence = lOccurrence + 1
                    If lReg.CalculateFutureTransVars(False, lOccurrence) = False Then
                        lFinished = True
                    Else
                        ' An occurrence is due once today is at least AutoEntryDays past its date.
                        ' Example: with AutoEntryDays 2, an occurrence on the 10th is posted from
                        ' the 12th but not on the 11th. The first occurrence that is not yet due
                        ' ends the walk for that series.
                        If Now.Date >= DateAdd(DateInterval.Day, lReg.AutoEntryDays, lReg.FutureTransDate.Date) Then
                            'Amend the diary. The database dump is switched on while the transaction is added, then put back as it was.
                            lSuspendDump = GlobalObj.SuspendDatabaseDump
                            GlobalObj.SuspendDatabaseDump = False
                            lEntry = New Transaction(lReg.FutureAccountID, 0, lReg.FutureTransDate, lReg.FutureAmount, lReg.FutureComment, "", 0, 0, lReg.FutureCategoryID, 0)
                            GlobalObj.Accounts(Format(lReg.FutureAccountID)).AddEditTransaction(lEntry) 'Leave field as being "" because not required, doubt if it is even used anywhere. Easy to amend if it is.
                            GlobalObj.SuspendDatabaseDump = lSuspendDump
                            lDiaryUpdated = True
                            ' Only the date of the latest posted occurrence is kept, for the
                            ' LastCalcDate update after the loop.
                            lThisFutureTransDate = lReg.FutureTransDate
                        Else
                            lFinished = True
                        End If
                    End If
                Loop Until lFinished = True
                If lDiaryUpdated = True Then
                    lSuspendDump = GlobalObj.SuspendDatabaseDump
                    ' LastCalcDate moves to the last posted occurrence only after the loop, once
                    ' per series, and only then is the collection written out, with the dump
                    ' switched on as for the transactions.
                    lReg.UpdateLastCalcDate(lThisFutureTransDate)
                    GlobalObj.SuspendDatabaseDump = False
                    DumpDataToDatabase()
                    GlobalObj.SuspendDatabaseDump = lSuspendDump
                End If
            End If
            lReg = Nothing
        Next

    End Sub
    ''' <summary>
    ''' Declares both tables on the schema builder and returns it so calls can be chained. The field
    ''' names must match those used by the dump and the loader. The 255-character Comment width
    ''' equals COMMENT_MAX in RegularTransInd.
    ''' </summary>
    Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            .AddTable(TABLENAME)
            With .Table(TABLENAME)
                .AddField("RegularTransSeriesID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("AccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("StartDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("EndDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("LastCalcDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("NumPayments", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("FrequencyID", DatabaseCreate.DbTable.FieldTypeStructure.aByte, 0)
                .AddField("Amount", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
                .AddField("AutoEntryDays", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
            End With
            .AddTable(EXCEPTION_TABLENAME)
            With .Table(EXCEPTION_TABLENAME)
                .AddField("RegularTransIndID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("RegularTransSeriesID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("NewDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("ReplacedDate", DatabaseCreate.DbTable.FieldTypeStructure.aDate, 0)
                .AddField("AccountID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("Comment", DatabaseCreate.DbTable.FieldTypeStructure.aText, 255)
                .AddField("Amount", DatabaseCreate.DbTable.FieldTypeStructure.aCurrency, 0)
            End With
        End With

        Return aDatabase
    End Function
    Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' A suspended dump reports success without opening the file.
        If GlobalObj.SuspendDatabaseDump = True Then Return True
        ' An empty path means the file currently open in the application.
        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        Dim lDumped As Boolean
        Dim aDbAccess As clsAccessDatabase

        aDbAccess = New clsAccessDatabase
        lDumped = True
        With aDbAccess
            ' The indexer argument is the file password and the assigned value is the database
            ' path; together they point the access object at the file before the connection opens.
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            ' Closed even when writing fails.
            Try
                lDumped = DumpDataToDatabase(aDbAccess)
            Finally
                .CloseDBConnection()
            End Try
        End With
        Return lDumped
    End Function
    ''' <summary>
    ''' Writes the collection over an already opened connection; both the path overload and callers
    ''' holding their own connection use it.
    ''' </summary>
    Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        If GlobalObj.SuspendDatabaseDump = True Then Return True

        Dim i As Integer
        Dim j As Integer
        Dim lRegularTransInd As RegularTransInd
        Dim lFieldNames(10) As String
        Dim lFieldValues(10) As String
        Dim lReg As RegularTransSeries

        ' Runs backwards so a removal does not shift entries still to be visited, and stops at
        ' index 1 so the first entry is never pruned. The series is taken from the list alone, as
        ' Remove() would run this dump again, and prune the entries still to be visited.
        For i = Me.List.Count - 1 To 1 Step -1 'I know, weird. Counting from 1 not 0. This is because - for some reason, the series with a series ID of 0 pollutes the future entries. Possibly
            'exists as a figment of the leftovers of LoadDataFromDatabase, when the dud 0 series with no fields defined is causing havoc.
            lReg = CType(List(i), RegularTransSeries)
            If lReg.CalculateFutureTransVars(False, 1) = False Then 'Zero (or negative) occurrences i.e. it doesn't start until in the future.
                List.RemoveAt(i)
            End If
            lReg = Nothing
        Next

        lFieldNames(0) = "RegularTransSeriesID"
        lFieldNames(1) = "AccountID"
        lFieldNames(2) = "CategoryID"
        lFieldNames(3) = "StartDate"
        lFieldNames(4) = "EndDate"
        lFieldNames(5) = "LastCalcDate"
        lFieldNames(6) = "Comment"
        lFieldNames(7) = "NumPayments"
        lFieldNames(8) = "FrequencyID"
        lFieldNames(9) = "Amount"
        lFieldNames(10) = "AutoEntryDays"

        Try
            ' This is a full rewrite: every row is deleted and the whole collection is inserted
            ' again. Any exception returns False, and both tables are left as they were.
            aDbAccess.BeginTrans()
            aDbAccess.ExecuteNonQuery("DELETE * FROM RegularTransSeries") 'First of all, delete all existing records.
            For i = 0 To List.Count - 1
                lReg = CType(List(i), RegularTransSeries) 'Hack until hierarchy is corrected.
                lFieldValues(0) = lReg.RegularTransSeriesID
                lFieldValues(1) = lReg.AccountID
                lFieldValues(2) = lReg.CategoryID
                ' Dates are formatted with the application's SQL date format and wrapped in # so
                ' the statement carries them as date literals.
                lFieldValues(3) = "#" & lReg.StartDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                lFieldValues(4) = "#" & lReg.EndDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                lFieldValues(5) = "#" & lReg.LastCalcDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                ' Embedded double quotes are doubled inside the quoted literal, so He said "hi" is
                ' stored from the text "He said ""hi""".
                lFieldValues(6) = """" & Replace(lReg.Comment, """", """""") & """"
                lFieldValues(7) = lReg.NumPayments
                lFieldValues(8) = lReg.FrequencyID
                ' Str always uses a period as the decimal mark whatever the locale, and puts a
                ' leading space before positives: 12.5 becomes " 12.5" and -3 becomes "-3".
                lFieldValues(9) = Str(lReg.Amount)
                lFieldValues(10) = lReg.AutoEntryDays
                aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, lFieldNames, lFieldValues, ""))
                lReg = Nothing
            Next

            ' ReDim without Preserve empties both arrays and resizes them to the eight exception
            ' columns.
            ReDim lFieldNames(7)
            ReDim lFieldValues(7)
            lFieldNames(0) = "RegularTransIndID"
            lFieldNames(1) = "RegularTransSeriesID"
            lFieldNames(2) = "NewDate"
            lFieldNames(3) = "ReplacedDate"
            lFieldNames(4) = "AccountID"
            lFieldNames(5) = "CategoryID"
            lFieldNames(6) = "Comment"
            lFieldNames(7) = "Amount"
            aDbAccess.ExecuteNonQuery("DELETE * FROM RegularTransInd") 'First of all, delete all existing records.
            For i = 0 To List.Count - 1
                For j = 0 To Item(i).NumExceptions - 1
                    'Run through the exceptions list and add records for each one.
                    lRegularTransInd = Item(i).ExceptionsCollection(j)
                    lFieldValues(0) = lRegularTransInd.RegularTransIndID
                    ' The series ID is taken from the owning series, not from the exception's own
                    ' field, so each stored exception points at the series it was saved under.
                    lFieldValues(1) = Item(i).RegularTransSeriesID
                    lFieldValues(2) = "#" & lRegularTransInd.NewDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                    lFieldValues(3) = "#" & lRegularTransInd.ReplacedDate.ToString(GlobalObj.MainApp.SQLDateFormat) & "#"
                    lFieldValues(4) = lRegularTransInd.AccountID
                    lFieldValues(5) = lRegularTransInd.CategoryID
                    lFieldValues(6) = """" & Replace(lRegularTransInd.Comment, """", """""") & """"
                    lFieldValues(7) = Str(lRegularTransInd.Amount)
                    aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", EXCEPTION_TABLENAME, lFieldNames, lFieldValues, ""))
                    lRegularTransInd = Nothing
                Next
            Next
            ' The commit is reached only when every DELETE and INSERT for both tables has
            ' succeeded.
            aDbAccess.CommitTrans()
        Catch Exp As Exception
            aDbAccess.RollbackTrans()
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Opens the given file with the current password, fills the collection through the connection
    ''' overload, and closes the connection again.
    ''' </summary>
    Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        Dim lLoaded As Boolean
        Dim aDbAccess As clsAccessDatabase

        lLoaded = True
        aDbAccess = New clsAccessDatabase
        With aDbAccess
            aDbAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            lLoaded = LoadDataFromDatabase(aDbAccess)
            .CloseDBConnection()
        End With
        Return lLoaded
    End Function
    ''' <summary>
    ''' Appends to whatever the list already holds; nothing is cleared first. A NULL in any column
    ''' makes its CType or CStr conversion throw. Once every series row has been read, the method
    ''' returns True.
    ''' </summary>
    Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim dsTrans As DataSet
        Dim dsExcepts As DataSet
        Dim lRegularTransInd As RegularTransInd
        Dim lRegularTransSeries As RegularTransSeries
        Dim i, j As Integer

        aDbAccess.QueryString = "SELECT * FROM RegularTransSeries"
        dsTrans = aDbAccess.GetDataSet()
        For i = 0 To dsTrans.Tables(0).Rows.Count - 1
            lRegularTransSeries = New TheMoneyProgram.RegularTransSeries
            With dsTrans.Tables(0)
                lRegularTransSeries.RegularTransSeriesID = CType(.Rows(i).Item(.Columns("RegularTransSeriesID")), Integer)
                lRegularTransSeries.AccountID = CType(.Rows(i).Item(.Columns("AccountID")), Integer)
                lRegularTransSeries.CategoryID = CType(.Rows(i).Item(.Columns("CategoryID")), Integer)
                lRegularTransSeries.StartDate = CType(.Rows(i).Item(.Columns("StartDate")), Date)
                lRegularTransSeries.EndDate = CType(.Rows(i).Item(.Columns("EndDate")), Date)
                lRegularTransSeries.LastCalcDate = CType(.Rows(i).Item(.Columns("LastCalcDate")), Date)
                lRegularTransSeries.Comment = CStr(.Rows(i).Item(.Columns("Comment")))
                lRegularTransSeries.NumPayments = CType(.Rows(i).Item(.Columns("NumPayments")), Integer)
                lRegularTransSeries.FrequencyID = CType(.Rows(i).Item(.Columns("FrequencyID")), Byte)
                lRegularTransSeries.Amount = CType(.Rows(i).Item(.Columns("Amount")), Decimal)
                lRegularTransSeries.AutoEntryDays = CType(.Rows(i).Item(.Columns("AutoEntryDays")), Integer)
            End With

            'Get the largest series ID so that the mLastIncrementValue holds the highest one.
            mLastIncrementValue = Math.Max(mLastIncrementValue, lRegularTransSeries.RegularTransSeriesID)

            ' Exceptions are fetched with one query per series, built by appending the integer ID
            ' to the SQL text.
            aDbAccess.QueryString = "SELECT * FROM RegularTransInd WHERE RegularTransSeriesID=" & lRegularTransSeries.RegularTransSeriesID
            dsExcepts = aDbAccess.GetDataSet()
            For j = 0 To dsExcepts.Tables(0).Rows.Count - 1
                lRegularTransInd = New TheMoneyProgram.RegularTransInd

                With dsExcepts.Tables(0)
                    lRegularTransInd.RegularTransIndID = CType(.Rows(j).Item(.Columns("RegularTransIndID")), Integer)
                    lRegularTransInd.RegularTransSeriesID = CType(.Rows(j).Item(.Columns("RegularTransSeriesID")), Integer)
                    lRegularTransInd.NewDate = CType(.Rows(j).Item(.Columns("NewDate")), Date)
                    lRegularTransInd.ReplacedDate = CType(.Rows(j).Item(.Columns("ReplacedDate")), Date)
                    lRegularTransInd.AccountID = CType(.Rows(j).Item(.Columns("AccountID")), Integer)
                    lRegularTransInd.CategoryID = CType(.Rows(j).Item(.Columns("CategoryID")), Integer)
                    lRegularTransInd.Comment = CStr(.Rows(j).Item(.Columns("Comment")))
                    lRegularTransInd.Amount = CType(.Rows(j).Item(.Columns("Amount")), Decimal)
                End With

                lRegularTransSeries.AddEditException(lRegularTransInd)
            Next

            ' Add keeps the stored positive ID, appends the series and writes the collection out
            ' unless the dump is suspended.
            Add(lRegularTransSeries)
        Next

        Return True
    End Function
    ''' <summary>
    ''' Increments before returning, so the first ID handed out after loading a highest ID of 9 is
    ''' 10.
    ''' </summary>
    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue = mLastIncrementValue + 1
        Return mLastIncrementValue
    End Function
End Class
''' <summary>
''' Holds one row of the exceptions table for a series. Every setter except Comment clears
''' ErrorFound, so the flag only reflects the most recent assignment.
''' </summary>
<Serializable()> Public Class RegularTransInd
    Private mErrorMessage As String
    Private mErrorFound As Boolean
    Private mRegularTransIndID As Integer
    Private mRegularTransSeriesID As Integer
    Private mNewDate As Date
    Private mReplacedDate As Date
    Private mAccountID As Integer
    Private mCategoryID As Integer
    Private mComment As String
    Private mAmount As Decimal
    Private Const COMMENT_MIN As Integer = 0
    Private Const COMMENT_MAX As Integer = 255
    ''' <summary>
    ''' Matches the 255-character Comment field in both table definitions.
    ''' </summary>
    ReadOnly Property MaximumCommentSize() As Integer
        Get
            Return COMMENT_MAX
        End Get
    End Property

    ''' <summary>
    ''' Used by the loader, which then fills each field through the properties.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Assigns the fields directly, bypassing the Comment length check, so an over-long comment is
    ''' kept and ErrorFound stays False.
    ''' </summary>
    Public Sub New(ByVal aRegularTransindID As Integer, ByVal aRegularTransSeriesID As Integer, _
    ByVal aAccountID As Integer, ByVal aCategoryID As Integer, ByVal aNewDate As Date, _
    ByVal aReplacedDate As Date, ByVal aComment As String, ByVal aAmount As Decimal)
        mRegularTransIndID = aRegularTransindID
        mRegularTransSeriesID = aRegularTransSeriesID
        mAccountID = aAccountID
        mCategoryID = aCategoryID
        mNewDate = aNewDate
        mReplacedDate = aReplacedDate
        mComment = aComment
        mAmount = aAmount
    End Sub

    ReadOnly Property ErrorMessage() As String
        Get
            Return mErrorMessage
        End Get
    End Property
    ReadOnly Property ErrorFound() As Boolean
        Get
            Return mErrorFound
        End Get
    End Property
    Property RegularTransIndID() As Integer
        Get
            Return mRegularTransIndID
        End Get
        Set(ByVal Value As Integer)
            mRegularTransIndID = Value
            ' Clears any earlier comment error. For example, a 300-character comment sets
            ' ErrorFound, and a later assignment to this or any other property except Comment
            ' resets it to False.
            mErrorFound = False
        End Set
    End Property
    Property RegularTransSeriesID() As Integer
        Get
            Return mRegularTransSeriesID
        End Get
        Set(ByVal Value As Integer)
            mRegularTransSeriesID = Value
            mErrorFound = False
        End Set
    End Property
    Property NewDate() As Date
        Get
            Return mNewDate
        End Get
        Set(ByVal Value As Date)
            mNewDate = Value
            mErrorFound = False
        End Set
    End Property
    Property ReplacedDate() As Date
        Get
            Return mReplacedDate
        End Get
        Set(ByVal Value As Date)
            mReplacedDate = Value
            mErrorFound = False
        End Set
    End Property
    Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal Value As Integer)
            mAccountID = Value
            mErrorFound = False
        End Set
    End Property

    Property CategoryID() As Integer
        Get
            Return mCategoryID
        End Get
        Set(ByVal Value As Integer)
            mCategoryID = Value
            mErrorFound = False
        End Set
    End Property

    Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal Value As String)
            ' The flag is raised first and cleared only when the value is accepted. A rejected
            ' comment leaves the previous text in place, and a Nothing value throws on
            ' Value.Length.
            mErrorFound = True
            ' String lengths are never negative, so with a minimum of 0 only over-long comments
            ' are ever rejected.
            If Value.Length < COMMENT_MIN Then
                mErrorMessage = "Comment too short"
            ElseIf Value.Length > COMMENT_MAX Then
                mErrorMessage = "Comment too long"
            Else
                mComment = Value
                mErrorFound = False
            End If
        End Set
    End Property

    Property Amount() As Decimal
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Any decimal is accepted, including zero and negatives.
            mAmount = Value
            mErrorFound = False
        End Set
    End Property
End Class
