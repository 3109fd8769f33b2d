' STAND-IN: the Microsoft Jet 4.0 engine and its ADODB library cannot be had here. This small
' replacement keeps a Jet file as a SQLite file (through Mono.Data.Sqlite) and has only the members
' that the program calls. It runs the Jet SQL that the program issues, translated to SQLite, and
' keeps the file's database password in force.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection

        Friend Const PASSWORD_TABLE As String = "MSysPassword"

        Private mConnection As SqliteConnection

        ''' <summary>
        ''' Opens an existing file. A missing file, a file that is no database, or a file whose
        ''' password differs from the connection string's fails as Jet fails.
        ''' </summary>
        Public Sub Open(ByVal ConnectionString As String)
            Dim lSettings As Dictionary(Of String, String) = ParseConnectionString(ConnectionString)
            mConnection = New SqliteConnection("Data Source=" & lSettings("Data Source") & ";FailIfMissing=True")
            mConnection.Open()
            Try
                Dim lPassword As String = StoredPassword()
                If lPassword <> "" AndAlso lPassword <> lSettings("Jet OLEDB:Database Password") Then
                    Throw New InvalidOperationException("Not a valid password.")
                End If
            Catch
                Close()
                Throw
            End Try
        End Sub

        Public Sub Close()
            If mConnection IsNot Nothing Then mConnection.Dispose()
            mConnection = Nothing
        End Sub

        ''' <summary>
        ''' A transaction still pending when the connection closes is undone.
        ''' </summary>
        Public Sub BeginTrans()
            ExecuteSqlite("BEGIN")
        End Sub

        Public Sub CommitTrans()
            ExecuteSqlite("COMMIT")
        End Sub

        Public Sub RollbackTrans()
            ExecuteSqlite("ROLLBACK")
        End Sub

        ''' <summary>
        ''' Runs one Jet statement. Every row it returns is read at once, so no lock is held on the
        ''' file between calls.
        ''' </summary>
        Public Function Execute(ByVal CommandText As String) As Recordset
            Dim lPasswords As Match = Regex.Match(CommandText, "^\s*ALTER\s+DATABASE\s+PASSWORD\s+(\S+)\s+(\S+)\s*$", RegexOptions.IgnoreCase)
            If lPasswords.Success Then
                AlterPassword(JetPassword(lPasswords.Groups(1).Value), JetPassword(lPasswords.Groups(2).Value))
                Return New Recordset()
            End If
            Using lCommand As New SqliteCommand(TranslateJetSql(CommandText), mConnection)
                Using lReader As SqliteDataReader = lCommand.ExecuteReader()
                    Return New Recordset(lReader)
                End Using
            End Using
        End Function

        Friend Sub ExecuteSqlite(ByVal aSql As String, Optional ByVal aPassword As String = Nothing)
            Using lCommand As New SqliteCommand(aSql, mConnection)
                If aPassword IsNot Nothing Then lCommand.Parameters.Add(New SqliteParameter("@Password", aPassword))
                lCommand.ExecuteNonQuery()
            End Using
        End Sub

        Private Function StoredPassword() As String
            Using lCommand As New SqliteCommand("SELECT name FROM sqlite_master WHERE type='table' AND name='" & PASSWORD_TABLE & "'", mConnection)
                If lCommand.ExecuteScalar() Is Nothing Then Return ""
            End Using
            Using lCommand As New SqliteCommand("SELECT Password FROM " & PASSWORD_TABLE, mConnection)
                Return CStr(lCommand.ExecuteScalar())
            End Using
        End Function

        Private Sub AlterPassword(ByVal aNewPassword As String, ByVal aOldPassword As String)
            If StoredPassword() <> aOldPassword Then Throw New InvalidOperationException("Not a valid password.")
            SetPassword(aNewPassword)
        End Sub

        Friend Sub SetPassword(ByVal aPassword As String)
            ExecuteSqlite("CREATE TABLE IF NOT EXISTS " & PASSWORD_TABLE & " (Password TEXT)")
            ExecuteSqlite("DELETE FROM " & PASSWORD_TABLE)
            ExecuteSqlite("INSERT INTO " & PASSWORD_TABLE & " (Password) VALUES (@Password)", aPassword)
        End Sub

        ''' <summary>
        ''' Jet's keyword NULL stands for no password.
        ''' </summary>
        Private Shared Function JetPassword(ByVal aValue As String) As String
            If String.Equals(aValue, "NULL", StringComparison.OrdinalIgnoreCase) Then Return ""
            Return aValue
        End Function

        ''' <summary>
        ''' The settings of a Jet connection string, by name; a setting that is left out reads as "".
        ''' The file's backslashes become this system's separator.
        ''' </summary>
        Friend Shared Function ParseConnectionString(ByVal aConnectionString As String) As Dictionary(Of String, String)
            Dim lSettings As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            lSettings("Data Source") = ""
            lSettings("Jet OLEDB:Database Password") = ""
            For Each lPart As String In aConnectionString.Split(";"c)
                Dim lEquals As Integer = lPart.IndexOf("="c)
                If lEquals > 0 Then lSettings(lPart.Substring(0, lEquals).Trim()) = lPart.Substring(lEquals + 1)
            Next
            lSettings("Data Source") = lSettings("Data Source").Replace("\"c, IO.Path.DirectorySeparatorChar)
            Return lSettings
        End Function

        ''' <summary>
        ''' Jet SQL to SQLite: "text" literals become 'text', #M/d/yyyy# dates become ISO dates,
        ''' DELETE * FROM becomes DELETE FROM and @@Identity the last inserted row's ID. Literals are
        ''' left as they are.
        ''' </summary>
        Friend Shared Function TranslateJetSql(ByVal aSql As String) As String
            Dim lResult As New StringBuilder()
            Dim lCode As New StringBuilder()
            Dim i As Integer = 0
            Do While i < aSql.Length
                Dim lChar As Char = aSql(i)
                If lChar = """"c OrElse lChar = "'"c OrElse lChar = "#"c Then
                    Dim lEnd As Integer = i + 1
                    Dim lText As New StringBuilder()
                    Do While lEnd < aSql.Length
                        If aSql(lEnd) = lChar Then
                            If lChar <> "#"c AndAlso lEnd + 1 < aSql.Length AndAlso aSql(lEnd + 1) = lChar Then
                                lEnd += 1
                            Else
                                Exit Do
                            End If
                        End If
                        lText.Append(aSql(lEnd))
                        lEnd += 1
                    Loop
                    lResult.Append(TranslateJetCode(lCode.ToString()))
                    lCode.Length = 0
                    If lChar = "#"c Then
                        lResult.Append("'" & Date.Parse(lText.ToString(), CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'")
                    Else
                        lResult.Append("'" & lText.ToString().Replace("'", "''") & "'")
                    End If
                    i = lEnd + 1
                Else
                    lCode.Append(lChar)
                    i += 1
                End If
            Loop
            lResult.Append(TranslateJetCode(lCode.ToString()))
            Return lResult.ToString()
        End Function

        Private Shared Function TranslateJetCode(ByVal aCode As String) As String
            aCode = Regex.Replace(aCode, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            Return Regex.Replace(aCode, "@@Identity\b", "last_insert_rowid()", RegexOptions.IgnoreCase)
        End Function

    End Class

    Public Class ConnectionClass
        Inherits Connection
    End Class

    ''' <summary>
    ''' The rows of one statement, read in full, with a forward cursor.
    ''' </summary>
    Public Class Recordset

        Private mFields As New Fields()
        Private mRows As New List(Of Object())
        Private mPosition As Integer = 0

        Friend Sub New()
        End Sub

        Friend Sub New(ByVal aReader As SqliteDataReader)
            For i As Integer = 0 To aReader.FieldCount - 1
                mFields.Add(New Field(Me, i, aReader.GetName(i)))
            Next
            Do While aReader.Read()
                Dim lValues(aReader.FieldCount - 1) As Object
                aReader.GetValues(lValues)
                mRows.Add(lValues)
            Loop
        End Sub

        Public ReadOnly Property Fields() As Fields
            Get
                Return mFields
            End Get
        End Property

        Public ReadOnly Property EOF() As Boolean
            Get
                Return mPosition >= mRows.Count
            End Get
        End Property

        Public Sub MoveNext()
            mPosition += 1
        End Sub

        Public Sub Close()
            mRows.Clear()
        End Sub

        Friend Function CurrentValue(ByVal aIndex As Integer) As Object
            Return mRows(mPosition)(aIndex)
        End Function

    End Class

    Public Class Fields
        Inherits List(Of Field)
    End Class

    Public Class Field

        Private mRecordset As Recordset
        Private mIndex As Integer
        Private mName As String

        Friend Sub New(ByVal aRecordset As Recordset, ByVal aIndex As Integer, ByVal aName As String)
            mRecordset = aRecordset
            mIndex = aIndex
            mName = aName
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return mName
            End Get
        End Property

        Public ReadOnly Property Value() As Object
            Get
                Return mRecordset.CurrentValue(mIndex)
            End Get
        End Property

    End Class

End Namespace
