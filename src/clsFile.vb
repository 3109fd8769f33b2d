' Recognises and maintains the one-row TMPFileDetails table, which marks an Access file as
' belonging to this program and stores its data version. AddTableDefinition adds that table to a
' DatabaseCreate schema before a new file is built; DumpDataToDatabase rewrites the row and
' LoadDataFromDatabase reads it back. Each path-based overload opens its own connection with the
' application's current file password and hands it to the overload that takes an open
' clsAccessDatabase. Constructing with a file name checks the marker, and loads the version only
' if the file passes.
Option Strict On
Option Explicit On 
Imports System.Data.OleDb

Public Class clsFile

    ''' <summary>
    ''' Stays -1 until a version is loaded or set.
    ''' </summary>
    Private mDataVersion As Integer = -1
    Private mValidMoneyFile As Boolean = False
    Const TABLENAME As String = "TMPFileDetails"

#Region "Properties"
    Public Property DataVersion() As Integer
        Get
            Return mDataVersion
        End Get
        Set(ByVal Value As Integer)
            mDataVersion = Value
        End Set
    End Property

    Public Property ValidMoneyFile() As Boolean
        Get
            Return mValidMoneyFile
        End Get
        Set(ByVal Value As Boolean)
            mValidMoneyFile = Value
        End Set
    End Property

#End Region

    Public Sub New()
    End Sub
    Public Sub New(ByVal sFileName As String)
        ' A file that fails the check leaves DataVersion at -1.
        mValidMoneyFile = isValidMoneyFile(sFileName)
        If mValidMoneyFile = True Then
            LoadDataFromDatabase(sFileName)
        End If
    End Sub

#Region "Database Methods"
    ''' <summary>
    ''' Returns the same object it was given, so the call can be chained; the size 0 is passed
    ''' through to the column definition.
    ''' </summary>
    Public Function AddTableDefinition(ByVal aDatabase As DatabaseCreate) As DatabaseCreate
        With aDatabase
            .AddTable(TABLENAME)
            With .Table(TABLENAME)
                .AddField("DataVersion", DatabaseCreate.DbTable.FieldTypeStructure.aInteger, 0)
            End With
        End With
        Return aDatabase
    End Function

    Public Function DumpDataToDatabase(Optional ByVal CurrentDb As String = "") As Boolean
        ' While dumps are suspended, this reports success without opening the file.
        If GlobalObj.SuspendDatabaseDump = True Then Return True

        ' An empty path means the application's current file.
        If CurrentDb = "" Then CurrentDb = GlobalObj.MainApp.CurrentFileName

        Dim objDatabaseAccess As New clsAccessDatabase
        Dim bSuccess As Boolean = True

        With objDatabaseAccess
            objDatabaseAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            ' Opening is outside any Try, so a failure to open propagates to the caller.
            .OpenDBConnection()
            bSuccess = DumpDataToDatabase(objDatabaseAccess)
            .CloseDBConnection()
        End With
        Return bSuccess
    End Function

    Public Function DumpDataToDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim FieldNames(0) As String
        Dim FieldValues(0) As String

        FieldNames(0) = "DataVersion"

        Try
            ' All rows are deleted before the insert so the table holds exactly one row, which
            ' isValidMoneyFile requires. If the insert then fails, the table is left empty and
            ' False is returned.
            aDbAccess.ExecuteNonQuery("DELETE * FROM TMPFileDetails")

            FieldValues(0) = CStr(mDataVersion)
            aDbAccess.ExecuteNonQuery(aDbAccess.CreateSQLStatement("INSERT", TABLENAME, FieldNames, FieldValues, ""))

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    Public Function LoadDataFromDatabase(ByVal CurrentDb As String) As Boolean
        Dim objDatabaseAccess As New clsAccessDatabase
        Dim bSuccess As Boolean = True

        With objDatabaseAccess
            objDatabaseAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            bSuccess = LoadDataFromDatabase(objDatabaseAccess)
            .CloseDBConnection()
        End With
        Return bSuccess
    End Function

    Public Function LoadDataFromDatabase(ByVal aDbAccess As clsAccessDatabase) As Boolean
        Dim DataSet As DataSet

        With aDbAccess
            .QueryString = "SELECT * FROM TMPFileDetails"
            DataSet = .GetDataSet()
        End With

        With DataSet.Tables(0)
            ' Reads only the first row; on an empty table Rows(0) throws, and no handler here
            ' catches it.
            mDataVersion = CInt(.Rows(0).Item(.Columns("DataVersion")))
        End With

        Return True
    End Function

#End Region

#Region "File handling functions"

    Private Function isValidMoneyFile(ByVal sFileName As String) As Boolean
        Dim objDatabaseAccess As New clsAccessDatabase
        Dim iRecCount As Integer = 0

        Try
            With objDatabaseAccess
                ' The current file password is used, so a file protected with a different password
                ' fails to open and is treated as invalid.
                objDatabaseAccess(GlobalObj.MainApp.CurrentFilePassword) = sFileName
                .OpenDBConnection()
                iRecCount = .GetRecordCount("SELECT * FROM TMPFileDetails")
                .CloseDBConnection()
            End With
        Catch Ex As Exception
            ' Any failure to open or query, such as a missing table, means the file is not treated
            ' as a program file.
            objDatabaseAccess.CloseDBConnection()
            Return False
        End Try

        Return iRecCount = 1   ' This is a 'Flag' in the file table which we will use to tell us if from TMP program

    End Function
#End Region

End Class
