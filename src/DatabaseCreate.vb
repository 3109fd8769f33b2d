' Builds a new Jet (Access .mdb) database file from a schema held in memory, and manages Jet
' database passwords through ADO connections. Callers set FileName and call AddTable, then reach
' each DbTable through the default Table property and call AddField on it. Create then makes the
' file through an ADOX catalog and appends one table per DbTable, in the order the tables were
' added. The nested DbTables and DbFields collections hold the schema, and DbField stores its type
' as the integer value of FieldTypeStructure. The password routines each open their own connection
' to the named file and report the outcome as a Boolean instead of throwing.
Imports ADOX
Imports ADODB

Public Class DatabaseCreate

    Private mFileName As String
    ''' <summary>
    ''' Schema used by Create; it is filled only through AddTable, and tables are created in the
    ''' order they were added.
    ''' </summary>
    Private mDbTables As New DbTables()

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
        End Set
    End Property

    Public Sub AddTable(ByVal aTableName As String)
        mDbTables.Add(New DbTable(aTableName))
    End Sub

    ''' <summary>
    ''' Searches by name from the start, so with duplicate names the first one added wins. An
    ''' unknown name gives Nothing, so chaining AddField onto a missing table throws.
    ''' </summary>
    Default Public ReadOnly Property Table(ByVal aTableName As String) As DbTable
        Get
            For i As Integer = 0 To mDbTables.Count - 1
                If mDbTables.Item(i).TableName = aTableName Then
                    Return mDbTables.Item(i)
                End If
            Next
            Return Nothing
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Sub New(aFileName As String)
        mFileName = aFileName
    End Sub

    ''' <summary>
    ''' Returns False without touching a file that already exists. If a table fails, the loop stops
    ''' at once and returns False, but the file and any tables already appended stay on disk. An
    ''' empty password creates an unprotected file; the same password is passed to CreateTable so
    ''' its own connection can open the new file.
    ''' </summary>
    Public Function Create(Optional aPassword As String = "") As Boolean

        If System.IO.File.Exists(mFileName) = True Then Return False

        Dim objADOXcatalog As Catalog = CreateAccessDatabase(mFileName, aPassword)
        If IsNothing(objADOXcatalog) Then Return False

        For i As Integer = 0 To mDbTables.Count - 1
            If Not CreateTable(objADOXcatalog, mDbTables.Item(i), aPassword) Then Return False
        Next

        objADOXcatalog = Nothing
        Return True
    End Function

    Private Function CreateAccessDatabase(aName As String, Optional aPassword As String = "") As Catalog
        Dim objADOXcatalog As New CatalogClass

        Try
            ' An empty password adds nothing to the connection string; for example, "abc" becomes
            ' ";Jet OLEDB:Database Password=abc" appended after the path.
            If aPassword <> "" Then aPassword = ";Jet OLEDB:Database Password=" & aPassword
            objADOXcatalog.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & aName & aPassword)

        Catch objError As Exception
            ' Any failure from Create, such as a bad path, is reported as Nothing rather than
            ' rethrown.
            Return Nothing
        End Try

        Return objADOXcatalog
    End Function

    ''' <summary>
    ''' Opens a separate ADO connection to mFileName for each table and makes it the catalog's
    ''' active connection before appending. Each table is therefore written through a fresh
    ''' connection, which is closed again on both success and failure.
    ''' </summary>
    Private Function CreateTable(ADOXcatalog As Catalog, aTable As DbTable, Optional aPassword As String = "") As Boolean
        Dim objADOXTable As New TableClass
        Dim objADODBConnection As New ConnectionClass
        Dim objADOXIndex As New IndexClass

        Try
            If aPassword <> "" Then aPassword = ";Jet OLEDB:Database Password=" & aPassword

            objADODBConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mFileName & aPassword)
            ADOXcatalog.ActiveConnection = objADODBConnection

            objADOXTable.Name = aTable.TableName

            With objADOXTable
                For n As Integer = 0 To aTable.Fields.Count - 1
                    With aTable(n)
                        Dim aNewFieldType As ADOX.DataTypeEnum

                        ' FieldType is stored as an Integer and compared against the enum values.
                        ' A value outside 1 to 8 matches no case and leaves aNewFieldType at its
                        ' default of zero.
                        Select Case .FieldType
                            Case DbTable.FieldTypeStructure.aByte
                                aNewFieldType = ADOX.DataTypeEnum.adUnsignedTinyInt
                            Case DbTable.FieldTypeStructure.aBoolean
                                aNewFieldType = ADOX.DataTypeEnum.adBoolean
                            Case DbTable.FieldTypeStructure.aCurrency
                                aNewFieldType = ADOX.DataTypeEnum.adCurrency
                            Case DbTable.FieldTypeStructure.aDate
                                aNewFieldType = ADOX.DataTypeEnum.adDate
                            Case DbTable.FieldTypeStructure.aDouble
                                aNewFieldType = ADOX.DataTypeEnum.adDouble
                            Case DbTable.FieldTypeStructure.aInteger
                                aNewFieldType = ADOX.DataTypeEnum.adInteger
                            Case DbTable.FieldTypeStructure.aSingle
                                aNewFieldType = ADOX.DataTypeEnum.adSingle
                            Case DbTable.FieldTypeStructure.aText
                                ' Text maps to a variable-length Unicode column, whose maximum
                                ' length comes from FieldSize.
                                aNewFieldType = ADOX.DataTypeEnum.adVarWChar
                        End Select

                        ' FieldSize is passed for every type; for example, clsFile passes 0 for
                        ' its Integer column.
                        objADOXTable.Columns.Append(.FieldName, aNewFieldType, .FieldSize)
                        ' Set after Append, through the column looked up by name, so every
                        ' generated column accepts nulls.
                        objADOXTable.Columns(.FieldName).Attributes = ColumnAttributesEnum.adColNullable
                    End With
                Next
            End With

            ' Appending to the catalog's Tables collection is the step that writes the table into
            ' the file.
            ADOXcatalog.Tables.Append(objADOXTable)

            objADODBConnection.Close()
            objADODBConnection = Nothing
            objADOXTable = Nothing
            objADOXIndex = Nothing
            ADOXcatalog = Nothing
        Catch objError As Exception
            ' Closing is wrapped in its own Try so a second failure cannot escape; the method
            ' returns False either way.
            Try
                If Not IsNothing(objADODBConnection) Then
                    objADODBConnection.Close()
                    objADODBConnection = Nothing
                End If
            Catch
            End Try
            Return False
        End Try

        Return True
    End Function


    ' ******************************************************************************
    ' Password routines
    ' ******************************************************************************

    Public Function AlterDatabasePassword(ByVal aDatabaseName As String, ByVal aOldPassword As String, ByVal aNewPassword As String)
        ' The function is declared without a return type, so it returns an Object holding True or
        ' False; RemoveDatabasePassword converts it with CBool.
        Dim objADODBConnection As ADODB.Connection
        Dim aPassword As String = ""

        Try

            objADODBConnection = New ADODB.ConnectionClass

            If aOldPassword <> "" Then aPassword = ";Jet OLEDB:Database Password=" & aOldPassword
            ' Mode=12 is ADO's exclusive share mode, which Jet requires before it will change a
            ' password. The old password, if there is one, is needed to open the file.
            objADODBConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Mode=12;Data Source=" & aDatabaseName & aPassword)

            ' Jet's statement takes the new password first and then the old one, with the keyword
            ' NULL standing for no password; for example, old "" and new "abc" gives ALTER
            ' DATABASE PASSWORD abc NULL.
            If aOldPassword = "" Then aOldPassword = "NULL"
            Dim sSQL As String = "ALTER DATABASE PASSWORD " & aNewPassword & " " & aOldPassword
            objADODBConnection.Execute(sSQL)

            objADODBConnection.Close()
            objADODBConnection = Nothing
            AlterDatabasePassword = True

        Catch ex As Exception
            ' A connection opened before the failure is closed, so the file is not left locked.
            Try
                objADODBConnection.Close()
            Catch
            End Try
            AlterDatabasePassword = False
        End Try

    End Function

    Public Function RemoveDatabasePassword(ByVal aDatabaseName As String, ByVal aOldPassword As String) As Boolean
        ' Passing the word NULL as the new password makes the statement clear the password.
        Return CBool(AlterDatabasePassword(aDatabaseName, aOldPassword, "NULL"))
    End Function

    Public Function DatabaseIsPasswordProtected(ByVal aDatabaseName As String) As Boolean
        Dim objADODBConnection As New ADODB.Connection

        Try
            ' Opens exclusively with no password, so success means the file is unprotected. Any
            ' exception from Open, whatever its cause, is reported as True.
            objADODBConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Mode=12;Data Source=" & aDatabaseName)
            objADODBConnection.Close()
            objADODBConnection = Nothing
            Return False

        Catch ex As Exception

            Try
                objADODBConnection.Close()
            Catch
            End Try
            objADODBConnection = Nothing
            Return True

        End Try

    End Function

    Public Function CorrrectPassword(ByVal aDatabaseName As String, ByVal aPassword As String) As Boolean
        Dim objADODBConnection As New ADODB.Connection

        Try
            ' Returns True only if the file opens exclusively with this password; any failure to
            ' open gives False.
            objADODBConnection.Open("Provider=Microsoft.Jet.OLEDB.4.0;Mode=12;Data Source=" & aDatabaseName & _
                ";Jet OLEDB:Database Password=" & aPassword)
            objADODBConnection.Close()
            objADODBConnection = Nothing
            Return True

        Catch ex As Exception

            Try
                objADODBConnection.Close()
            Catch
            End Try
            objADODBConnection = Nothing
            Return False


        End Try

    End Function

    ' ************************************************************************
    ' ********************* BELOW HERE SUB CLASS DEFINITION.******************
    ' ************************************************************************

    Public Class DbTable
        Private mTableName As String
        Private mFields As New DbFields()
        ''' <summary>
        ''' Values are stored in DbField as plain integers and mapped to ADOX column types in
        ''' CreateTable.
        ''' </summary>
        Public Enum FieldTypeStructure
            aInteger = 1
            aText = 2
            aDate = 3
            aByte = 4
            aCurrency = 5
            aSingle = 6
            aBoolean = 7
            aDouble = 8
        End Enum

        Public Property TableName() As String
            Get
                Return mTableName
            End Get
            Set(ByVal Value As String)
                mTableName = Value
            End Set
        End Property

        Public Sub AddField(ByVal aFieldName As String, ByVal aFieldType As FieldTypeStructure, ByVal aFieldSize As Integer)
            mFields.Add(New DbField(aFieldName, aFieldType, aFieldSize))
        End Sub

        ''' <summary>
        ''' Searches by name from the start and returns the first match, or Nothing when the name is
        ''' absent.
        ''' </summary>
        Default Public ReadOnly Property Field(ByVal aFieldName As String) As DbField
            Get
                For i As Integer = 0 To mFields.Count - 1
                    If mFields.Item(i).FieldName = aFieldName Then
                        Return mFields.Item(i)
                    End If
                Next
                Return Nothing
            End Get
        End Property

        Default Public ReadOnly Property Field(ByVal index As Integer) As DbField
            Get
                ' Goes straight to the collection, so an out-of-range index throws.
                Return mFields.Item(index)
            End Get
        End Property

        Public ReadOnly Property Fields() As DbFields
            Get
                Return mFields
            End Get
        End Property

        Public Sub New(aTableName As String)
            mTableName = aTableName
        End Sub
    End Class

    Public Class DbTables
        Inherits CollectionBase

        Public Sub Add(ByVal aDbTable As DbTable)
            List.Add(aDbTable)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message box instead of throwing.
            If index > Count - 1 Or index < 0 Then
                MsgBox("Can't remove this item")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As DbTable
            Get
                Return CType(List.Item(index), DbTable)
            End Get
        End Property
    End Class

    Public Class DbField
        Private mFieldName As String
        ''' <summary>
        ''' Kept as an Integer, so any value can be stored here, not only FieldTypeStructure
        ''' members.
        ''' </summary>
        Private mFieldType As Integer
        Private mFieldSize As Integer

        Public Sub New(ByVal aFieldName As String, ByVal aFieldType As Integer, ByVal aFieldSize As Integer)
            mFieldName = aFieldName
            mFieldType = aFieldType
            mFieldSize = aFieldSize
        End Sub

        Public Property FieldName() As String
            Get
                Return mFieldName
            End Get
            Set(ByVal Value As String)
                mFieldName = Value
            End Set
        End Property
        Public Property FieldType() As Integer
            Get
                Return mFieldType
            End Get
            Set(ByVal Value As Integer)
                mFieldType = Value
            End Set
        End Property

        Public Property FieldSize() As Integer
            Get
                Return mFieldSize
            End Get
            Set(ByVal Value As Integer)
                mFieldSize = Value
            End Set
        End Property
    End Class

    Public Class DbFields
        Inherits CollectionBase

        Public Sub Add(ByVal aDbField As DbField)
            List.Add(aDbField)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            If index > Count - 1 Or index < 0 Then
                MsgBox("Can't remove this item")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As DbField
            Get
                Return CType(List.Item(index), DbField)
            End Get
        End Property
    End Class

End Class
