Imports TheMoneyProgram.modMain

''' <summary>
''' Collection of category groups. Each change is written straight to the file: groups go to the
''' CategoryGroups table and their links go to CategoryGroupLinks.
''' </summary>
Public Class CatGroups
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' Holds the highest CatGroupID handed out or loaded. A new ID is one above it.
    ''' </summary>
    Private mLastIncrementValue As Integer = 0 'Used to handle the incrementing of the CatGroupID
    Private Const TABLENAME As String = "CategoryGroups"
    Public Sub New()

    End Sub

    'Adds the specified item to the collection 
    Private Sub Add(ByVal aCatGroup As CatGroup)
        ' Only IDs of zero or less are replaced. A positive ID is kept as given and does not
        ' move the counter.
        If aCatGroup.CatGroupID <= 0 Then aCatGroup.CatGroupID = getAndsetNextIncrementValue()
        List.Add(aCatGroup)
        DumpDataToDatabase("")
    End Sub

    Public Function AddEditCatGroup(ByVal aCatGroup As CatGroup) As Integer
        ' A positive ID that matches a group replaces that group at the same position and
        ' saves. Anything else falls through to Add.
        If aCatGroup.CatGroupID > 0 Then
            Dim i As Integer
            With List
                For i = 0 To List.Count() - 1
                    If CType(List(i), CatGroup).CatGroupID = aCatGroup.CatGroupID Then
                        List.Item(i) = aCatGroup
                        DumpDataToDatabase("")
                        Return aCatGroup.CatGroupID 'Exit found
                    End If
                Next
            End With
        End If
        'If the group ID is empty or does not exist - add it anyway
        Me.Add(aCatGroup)
        Return aCatGroup.CatGroupID
    End Function

    'This is an overload to the AddEditCatGroup function; it will call one function rather than call 2.
    Public Function AddEditCatGroup(ByVal aCatGroupID As Integer, ByVal aTitle As String, ByVal aAbbreviation As String, ByVal aCatLinks As Array) As Integer
        Dim aCatGroup As New CatGroup(aCatGroupID, aTitle, aAbbreviation, aCatLinks)
        Return AddEditCatGroup(aCatGroup)
    End Function

    'Removes the item at the provided index
    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index. 
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
            DumpDataToDatabase("")
        End If
    End Sub
    'Remove overload that accepts a CatGroupID as a parameter as opposed to an index number
    Public Sub Remove(ByVal sCatGroupID As String)
        Dim i As Integer
        ' Val reads the leading number, so "12abc" matches group 12. Non-numeric text gives 0,
        ' which no counter-assigned ID uses.
        Dim CatGroupID As Integer = Val(sCatGroupID)
        For i = 0 To List.Count - 1
            If CType(List(i), CatGroup).CatGroupID = CatGroupID Then
                Remove(i)
                Exit Sub
            End If
        Next
    End Sub

    Public Sub RemoveCatGroupLink(ByVal CatGroupIndex As Integer, ByVal CatLinkIndex As Integer)
        Dim i As Integer
        ' CatGroupIndex is a list position, not a CatGroupID. It is read outside the Try, so a
        ' bad index throws to the caller.
        Dim this As CatGroup = CType(List.Item(CatGroupIndex), CatGroup)
        Try

            ' Builds a copy one slot shorter that skips CatLinkIndex. For example, links {4,
            ' 7, 9} with CatLinkIndex 1 have an upper bound of 2, so the copy has two slots
            ' and ends up as {4, 9}. A single link leaves an empty array.
            Dim tmpAry(this.CatLinkArray.GetUpperBound(0) - 1) As Integer
            For i = 0 To CatLinkIndex - 1
                tmpAry(i) = this.CatLinkArray(i)
            Next
            For i = CatLinkIndex + 1 To this.CatLinkArray.GetUpperBound(0)
                tmpAry(i - 1) = this.CatLinkArray(i)
            Next i
            this.CatLinkArray = tmpAry

            DumpDataToDatabase("")
        Catch
            ' A link index outside the group leaves its links as they were.
        End Try
        this = Nothing
    End Sub


    ' Accepts an index number as a parameter and returns the item at that 
    ' location if one exists. 
    Default Public ReadOnly Property Item(ByVal index As Integer) As CatGroup
        Get
            Return CType(List.Item(index), CatGroup)
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal sCatGroupID As String) As CatGroup
        Get
            Dim i As Integer
            For i = 0 To List.Count - 1
                ' Returns Nothing when no group has that ID.
                If CType(List(i), CatGroup).CatGroupID = Val(sCatGroupID) Then
                    Return CType(List.Item(i), CatGroup)
                End If
            Next
        End Get
    End Property

    Public Function CatGroupNameAlreadyTaken(ByVal sName As String, Optional ByVal aCatGroupID As Integer = -1) As Boolean
        Dim i As Integer
        Dim aCatGroup As CatGroup
        With List
            For i = 0 To List.Count() - 1
                aCatGroup = CType(List(i), CatGroup)
                ' ToUpper makes the match ignore case. aCatGroupID skips the group being
                ' edited, so renaming group 5 from "food" to "Food" is not a clash. The
                ' default -1 skips no group whose ID came from the counter.
                If aCatGroup.Title.ToUpper = sName.ToUpper And aCatGroup.CatGroupID <> aCatGroupID Then
                    Return True
                End If
                aCatGroup = Nothing
            Next
        End With
        Return False
    End Function
    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue += 1
        Return mLastIncrementValue
    End Function

    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            'Create a new table called CategoryGroups
            .AddTable(TABLENAME)
            'Add all field names to the table
            With .Table(TABLENAME)
                .AddField("CatGroupID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                ' Title holds up to 35 characters and Abbreviation up to 5.
                .AddField("Title", DatabaseCreate.DbTable.FieldTypeStructure.aText, 35)
                .AddField("Abbreviation", DatabaseCreate.DbTable.FieldTypeStructure.aText, 5)
            End With
            .AddTable("CategoryGroupLinks")
            With .Table("CategoryGroupLinks")
                .AddField("CatGroupID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
                .AddField("CategoryID", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
            End With
            Return aDatabase
        End With
    End Function

    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' While saving is suspended this returns True, so callers see success and nothing is
        ' written.
        If GlobalObj.SuspendDatabaseDump Then Return True
        ' An empty name means the file currently open in the application.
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
            RetResult = DumpDataToDatabase(Database)
            .CloseDBConnection()
        End With
        Return RetResult
    End Function

    Public Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        If GlobalObj.SuspendDatabaseDump Then Return True
        'Create an Array that will contain all the separate fields names that may contain Data (Source)
        Dim sDestination(2) As String 'There are 3 fields in the list
        Dim sSource(2) As String 'Same for this line
        Dim i As Integer
        sDestination(0) = "CatGroupID"
        sDestination(1) = "Title"
        sDestination(2) = "Abbreviation"
        'Add category group records to database
        Try
            ' Both tables are emptied and rewritten from the whole list on every save, or left as
            ' they were should a statement fail.
            aDbAccess.BeginTrans()
            aDbAccess.ExecuteNonQuery("DELETE * FROM CategoryGroups")
            'Dump the data about the category groups themselves
            For i = 0 To List.Count - 1
                With CType(List(i), CatGroup)
                    sSource(0) = .CatGroupID
                    ' Text goes into the SQL inside double quotes with each embedded quote
                    ' doubled, so Big "A" becomes "Big ""A""".
                    sSource(1) = """" & Replace(.Title, """", """""") & """"
                    sSource(2) = """" & Replace(.Abbreviation, """", """""") & """"
                    aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, sDestination, sSource, ""))
                End With
            Next i

            'Setup the array values to dump each link for the category groups
            ReDim sDestination(1), sSource(1)
            sDestination(0) = "CatGroupID"
            sDestination(1) = "CategoryID"
            aDbAccess.ExecuteNonQuery("DELETE * FROM CategoryGroupLinks")
            Dim j As Integer
            For i = 0 To List.Count - 1
                'Loop through all the available links for the category group held in the array
                With CType(List(i), CatGroup)
                    ' One CategoryGroupLinks row is written per link, so a group with no links
                    ' has no rows there.
                    For j = 0 To .NumLinks - 1
                        sSource(0) = .CatGroupID
                        sSource(1) = CType(List.Item(i), CatGroup).CatLinkID(j)
                        aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", "CategoryGroupLinks", sDestination, sSource, ""))
                    Next
                End With
            Next
            aDbAccess.CommitTrans()
        Catch
            aDbAccess.RollbackTrans()
            Return False
        End Try
        Return True
    End Function

    Public Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        'Connect to database
        Dim Database As New clsAccessDatabase
        Dim RetResult As Boolean = True
        'Connect to database
        With Database
            Database(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            RetResult = LoadDataFromDatabase(Database)
            .CloseDBConnection()
        End With
        Return RetResult
    End Function

    Public Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim i As Integer
        Dim iDs As DataSet
        Dim aTable As DataTable

        aDbAccess.QueryString = "SELECT * FROM CategoryGroups"
        Dim this As DataSet = aDbAccess.GetDataSet()

        'Cycle through all the results from the Dataset returned
        Dim aCatGroup As CatGroup
        For i = 0 To this.Tables(0).Rows.Count - 1
            aCatGroup = New CatGroup
            With this.Tables(0)
                'Populate the category group with all the values returned from the database
                aCatGroup.CatGroupID = .Rows(i)(.Columns("CatGroupID"))
                aCatGroup.Title = .Rows(i)(.Columns("Title"))
                aCatGroup.Abbreviation = .Rows(i)(.Columns("Abbreviation"))
            End With
            ' Raises the counter to the highest loaded ID so groups added later get unused
            ' IDs. Loaded IDs 3 and 8 make the next new group 9.
            mLastIncrementValue = Math.Max(mLastIncrementValue, aCatGroup.CatGroupID)

            'Collect all the Link ID's
            aDbAccess.QueryString = "SELECT * FROM CategoryGroupLinks WHERE CatGroupID=" & aCatGroup.CatGroupID
            iDs = aDbAccess.GetDataSet

            'Get the contents of the returned table
            aTable = iDs.Tables(0)
            Dim aAry() As Integer

            'Only populate if necessary
            If aTable.Rows.Count > 0 Then
                ReDim aAry(aTable.Rows.Count - 1)
                'Cycle through all the results from the Dataset returned
                For j As Integer = 0 To aTable.Rows.Count - 1
                    aAry(j) = aTable.Rows(j)(aTable.Columns("CategoryID"))
                Next

                aCatGroup.CatLinkArray = aAry
            End If
            aTable = Nothing
            ' Rows are appended to whatever the list already holds. Each Add also rewrites
            ' both tables in the current file unless GlobalObj.SuspendDatabaseDump is set.
            Add(aCatGroup)
        Next
        Return True
    End Function

    Public Sub Sort()
        ' The order comes from the items' own comparison. The database is not rewritten.
        InnerList.Sort()
    End Sub
End Class
