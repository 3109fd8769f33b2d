Option Strict On
Option Explicit On

''' <summary>
''' One ADO connection to a data file, opened and closed by the caller, which runs the Jet SQL of
''' the data classes. Set the file and its password through the default property first:
''' objDatabaseAccess(aPassword) = aFileName.
''' </summary>
Public Class clsAccessDatabase

    Private mFileName As String = ""
    Private mPassword As String = ""
    Private mQueryString As String = ""
    Private mConnection As ADODB.Connection
    Private mInTransaction As Boolean

#Region "Properties"
    Default Public WriteOnly Property CurrentFileName(ByVal aPassword As String) As String
        Set(ByVal Value As String)
            mPassword = aPassword
            mFileName = Value
        End Set
    End Property

    Public Property QueryString() As String
        Get
            Return mQueryString
        End Get
        Set(ByVal Value As String)
            mQueryString = Value
        End Set
    End Property
#End Region

#Region "Connection"
    ''' <summary>
    ''' Throws when the file is missing, is no database, or its password is not the one given.
    ''' </summary>
    Public Sub OpenDBConnection()
        Dim lPassword As String = ""
        If mPassword <> "" Then lPassword = ";Jet OLEDB:Database Password=" & mPassword
        mConnection = New ADODB.ConnectionClass
        mConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mFileName & lPassword)
    End Sub

    Public Sub CloseDBConnection()
        If Not IsNothing(mConnection) Then mConnection.Close()
        mConnection = Nothing
    End Sub
#End Region

#Region "Transactions"
    ''' <summary>
    ''' The statements from here to CommitTrans are kept or undone together.
    ''' </summary>
    Public Sub BeginTrans()
        mConnection.BeginTrans()
        mInTransaction = True
    End Sub

    Public Sub CommitTrans()
        mConnection.CommitTrans()
        mInTransaction = False
    End Sub

    ''' <summary>
    ''' Undoes the statements since BeginTrans; with no transaction pending it does nothing.
    ''' </summary>
    Public Sub RollbackTrans()
        If mInTransaction Then mConnection.RollbackTrans()
        mInTransaction = False
    End Sub
#End Region

#Region "Queries"
    ''' <summary>
    ''' Throws when the statement fails.
    ''' </summary>
    Public Sub ExecuteNonQuery(ByVal aSQL As String)
        mConnection.Execute(aSQL)
    End Sub

    ''' <summary>
    ''' The first column of the first row.
    ''' </summary>
    Public Function ExecuteScalarQuery(ByVal aSQL As String) As Object
        Return mConnection.Execute(aSQL).Fields(0).Value
    End Function

    Public Function GetRecordCount(ByVal aSQL As String) As Integer
        Dim lRecordset As ADODB.Recordset = mConnection.Execute(aSQL)
        Dim lCount As Integer = 0
        Do Until lRecordset.EOF
            lCount += 1
            lRecordset.MoveNext()
        Loop
        lRecordset.Close()
        Return lCount
    End Function

    ''' <summary>
    ''' The rows of QueryString as the first table of a new DataSet, its columns named as the
    ''' query's fields.
    ''' </summary>
    Public Function GetDataSet() As DataSet
        Dim lRecordset As ADODB.Recordset = mConnection.Execute(mQueryString)
        Dim lTable As New DataTable
        Dim i As Integer

        For i = 0 To lRecordset.Fields.Count - 1
            lTable.Columns.Add(lRecordset.Fields(i).Name, GetType(Object))
        Next
        Do Until lRecordset.EOF
            Dim lRow As DataRow = lTable.NewRow
            For i = 0 To lRecordset.Fields.Count - 1
                lRow(i) = lRecordset.Fields(i).Value
            Next
            lTable.Rows.Add(lRow)
            lRecordset.MoveNext()
        Loop
        lRecordset.Close()

        Dim lDataSet As New DataSet
        lDataSet.Tables.Add(lTable)
        Return lDataSet
    End Function

    ''' <summary>
    ''' aStatementType is "INSERT" or "UPDATE". The values are SQL already (quoted text, #dates#),
    ''' each at the index of its field name; aWhere, with its WHERE, ends an UPDATE.
    ''' </summary>
    Public Function CreateSQLStatement(ByVal aStatementType As String, ByVal aTableName As String, ByVal aFieldNames() As String, ByVal aFieldValues() As String, Optional ByVal aWhere As String = "") As String
        If aStatementType = "INSERT" Then
            Return "INSERT INTO " & aTableName & " (" & Join(aFieldNames, ", ") & ") VALUES (" & Join(aFieldValues, ", ") & ")"
        End If

        Dim lSettings(aFieldNames.Length - 1) As String
        For i As Integer = 0 To aFieldNames.Length - 1
            lSettings(i) = aFieldNames(i) & "=" & aFieldValues(i)
        Next
        Return "UPDATE " & aTableName & " SET " & Join(lSettings, ", ") & " " & aWhere
    End Function
#End Region

End Class
