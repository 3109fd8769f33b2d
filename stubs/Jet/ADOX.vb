' STAND-IN: the ADOX catalog library of the Microsoft Jet 4.0 engine, which cannot be had here.
' It creates a Jet file as a SQLite file (through Mono.Data.Sqlite) and its tables with the column
' types asked for, so that values come back with those types. Only the members the program calls.
Imports System.Collections.Generic
Imports Mono.Data.Sqlite

Namespace ADOX

    Public Enum DataTypeEnum
        adBoolean = 11
        adCurrency = 6
        adDate = 7
        adDouble = 5
        adInteger = 3
        adSingle = 4
        adUnsignedTinyInt = 17
        adVarWChar = 202
    End Enum

    Public Enum ColumnAttributesEnum
        adColFixed = 1
        adColNullable = 2
    End Enum

    Public Class Catalog

        Private mTables As Tables

        Public Sub New()
            mTables = New Tables(Me)
        End Sub

        Public Property ActiveConnection() As ADODB.Connection

        ''' <summary>
        ''' Creates a new file, with the connection string's database password when it has one.
        ''' An existing file is not overwritten.
        ''' </summary>
        Public Sub Create(ByVal ConnectionString As String)
            Dim lSettings As Dictionary(Of String, String) = ADODB.Connection.ParseConnectionString(ConnectionString)
            If IO.File.Exists(lSettings("Data Source")) Then Throw New InvalidOperationException("Database already exists.")
            SqliteConnection.CreateFile(lSettings("Data Source"))
            Dim lConnection As New ADODB.ConnectionClass()
            lConnection.Open("Data Source=" & lSettings("Data Source"))
            If lSettings("Jet OLEDB:Database Password") <> "" Then lConnection.SetPassword(lSettings("Jet OLEDB:Database Password"))
            lConnection.Close()
        End Sub

        Public ReadOnly Property Tables() As Tables
            Get
                Return mTables
            End Get
        End Property

    End Class

    Public Class CatalogClass
        Inherits Catalog
    End Class

    Public Class Tables

        Private mCatalog As Catalog

        Friend Sub New(ByVal aCatalog As Catalog)
            mCatalog = aCatalog
        End Sub

        ''' <summary>
        ''' Creates the table in the file of the catalog's active connection.
        ''' </summary>
        Public Sub Append(ByVal Item As Object)
            Dim lTable As Table = CType(Item, Table)
            Dim lColumns As New List(Of String)
            For Each lColumn As Column In lTable.Columns
                lColumns.Add("[" & lColumn.Name & "] " & SqliteType(lColumn))
            Next
            mCatalog.ActiveConnection.ExecuteSqlite("CREATE TABLE [" & lTable.Name & "] (" & String.Join(", ", lColumns) & ")")
        End Sub

        ''' <summary>
        ''' The declared types that Mono.Data.Sqlite reads back as the Jet column's type.
        ''' </summary>
        Private Shared Function SqliteType(ByVal aColumn As Column) As String
            Select Case aColumn.Type
                Case DataTypeEnum.adBoolean : Return "BIT"
                Case DataTypeEnum.adCurrency : Return "CURRENCY"
                Case DataTypeEnum.adDate : Return "DATETIME"
                Case DataTypeEnum.adDouble : Return "DOUBLE"
                Case DataTypeEnum.adInteger : Return "INT"
                Case DataTypeEnum.adSingle : Return "SINGLE"
                Case DataTypeEnum.adUnsignedTinyInt : Return "TINYINT"
                Case Else : Return "VARCHAR(" & Math.Max(aColumn.DefinedSize, 1) & ")"
            End Select
        End Function

    End Class

    Public Class Table

        Private mColumns As New Columns()

        Public Property Name() As String

        Public ReadOnly Property Columns() As Columns
            Get
                Return mColumns
            End Get
        End Property

    End Class

    Public Class TableClass
        Inherits Table
    End Class

    Public Class Columns
        Inherits List(Of Column)

        Public Overloads Sub Append(ByVal Item As Object, Optional ByVal Type As DataTypeEnum = DataTypeEnum.adVarWChar, Optional ByVal DefinedSize As Integer = 0)
            Add(New Column() With {.Name = CStr(Item), .Type = Type, .DefinedSize = DefinedSize})
        End Sub

        Default Public Overloads ReadOnly Property Item(ByVal aName As String) As Column
            Get
                Return Find(Function(aColumn) aColumn.Name = aName)
            End Get
        End Property

    End Class

    Public Class Column
        Public Property Name() As String
        Public Property Type() As DataTypeEnum
        Public Property DefinedSize() As Integer
        Public Property Attributes() As ColumnAttributesEnum
    End Class

    Public Class IndexClass
    End Class

End Namespace
