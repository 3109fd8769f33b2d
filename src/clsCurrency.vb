' Holds one currency record and moves it between memory and the Currencies table in the current
' Access file, and provides a Currencies collection preloaded with seven fixed currencies. A
' Currency can be loaded from the file, from a supplied DataSet or from explicit values. Property
' setters check lengths and report problems through ErrorFound and ErrorMessage rather than
' throwing. SaveDataToDatabase inserts when CurrencyID is 0 and updates otherwise, and after an
' insert it keeps the new ID.
Option Strict On
Option Explicit On 
Imports System.Data.OleDb

<Serializable()> Public Class Currency

    Private mErrorMessage As String
    Private mErrorFound As Boolean

    Private mCurrencyID As Integer
    Private mTitle As String
    Private mLocalAbb As String
    Private mInternationalAbb As String
    Private mExchangeRate As Single

    Const TITLE_MIN As Integer = 1
    Const TITLE_MAX As Integer = 20

    Const LOCALABB_MIN As Integer = 1
    Const LOCALABB_MAX As Integer = 5

    Const INTERNATIONALABB_MIN As Integer = 1
    Const INTERNATIONALABB_MAX As Integer = 5

    Public Sub New(ByVal CurrentDb As String)
        Dim DataSet As DataSet
        Dim objDatabaseAccess As New clsAccessDatabase

        With objDatabaseAccess
            ' The access object's default property, indexed by the application's current file
            ' password, receives the database path before the connection opens.
            objDatabaseAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
            .OpenDBConnection()
            .QueryString = "SELECT * FROM [Currencies]"
            ' Closed even when reading fails.
            Try
                DataSet = .GetDataSet()
                LoadDetailsFromDatabase(DataSet)
            Finally
                .CloseDBConnection()
            End Try
        End With
    End Sub

    Public Sub New(ByVal aDataset As DataSet)
        LoadDetailsFromDatabase(aDataset)
    End Sub

    Public Sub New(ByVal aCurrencyID As Integer, ByVal aTitle As String, ByVal aLocalAbb As String, ByVal aInternationalAbb As String, ByVal aExchangeRate As Single)
        mCurrencyID = aCurrencyID
        mTitle = aTitle
        mLocalAbb = aLocalAbb
        mInternationalAbb = aInternationalAbb
        mExchangeRate = aExchangeRate
    End Sub

    ''' <summary>
    ''' Only the first row is read, and CurrencyID is not set, so it stays 0 and a later save
    ''' inserts a new row. An empty table sets the error flag and leaves every field unchanged.
    ''' </summary>
    Private Sub LoadDetailsFromDatabase(ByVal aDataset As DataSet)
        With aDataset.Tables(0)
            If .Rows.Count <= 0 Then
                mErrorFound = True
                mErrorMessage = "Currencies not on file."
            Else
                mTitle = CStr(.Rows(0).Item(.Columns("Title")))
                mLocalAbb = CStr(.Rows(0).Item(.Columns("LocalAbb")))
                mInternationalAbb = CStr(.Rows(0).Item(.Columns("InternationalAbb")))
                mExchangeRate = CSng(.Rows(0).Item(.Columns("ExchangeRate")))
            End If
        End With
    End Sub

    Public Function OKToSave() As String
        ' Returns an empty string when saving can go ahead, and otherwise the reason it cannot.
        If mTitle = "" Then Return "Name not specified"
        Return ""
    End Function

    Public Function SaveDataToDatabase(ByVal CurrentDb As String) As Boolean
        If OKToSave() <> "" Then
            Return False
        End If

        Dim objDatabaseAccess As New clsAccessDatabase
        Try

            Dim FieldNames(3) As String
            Dim FieldValues(3) As String

            FieldNames(0) = "Title"
            ' Embedded quotes are doubled and the whole value is wrapped in quotes; for example,
            ' the title Big "P" becomes "Big ""P""".
            FieldValues(0) = """" & Replace(mTitle, """", """""") & """"
            FieldNames(1) = "LocalAbb"
            FieldValues(1) = """" & Replace(mLocalAbb, """", """""") & """"
            FieldNames(2) = "InternationalAbb"
            FieldValues(2) = """" & Replace(mInternationalAbb, """", """""") & """"
            FieldNames(3) = "ExchangeRate"
            ' Str always uses a period as the decimal separator and adds a leading space for
            ' non-negative values, so 1.5 becomes " 1.5". The SQL therefore does not depend on the
            ' regional settings.
            FieldValues(3) = Str(mExchangeRate)

            With objDatabaseAccess
                objDatabaseAccess(GlobalObj.MainApp.CurrentFilePassword) = CurrentDb
                .OpenDBConnection()

                If mCurrencyID = 0 Then
                    .ExecuteNonQuery(.CreateSQLStatement("INSERT", "Currencies", FieldNames, FieldValues, ""))
                    ' @@Identity on the same open connection returns the autonumber just generated
                    ' by the INSERT. It becomes this object's ID, so the next save updates that
                    ' row.
                    mCurrencyID = CInt(.ExecuteScalarQuery("SELECT @@Identity"))
                Else
                    .ExecuteNonQuery(.CreateSQLStatement("UPDATE", "Currencies", FieldNames, FieldValues, "WHERE CurrencyID=" & mCurrencyID))
                End If

                .CloseDBConnection()
            End With

        Catch
            ' Any failure in building, opening or executing returns False, and CurrencyID keeps
            ' its old value. The connection is closed.
            objDatabaseAccess.CloseDBConnection()
            Return False
        End Try

        Return True
    End Function

    Public ReadOnly Property MaximumTitleSize() As Integer
        Get
            Return TITLE_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumLocalAbbSize() As Integer
        Get
            Return LOCALABB_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumInternationalAbbSize() As Integer
        Get
            Return INTERNATIONALABB_MAX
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

    Public Property CurrencyID() As Integer
        Get
            Return mCurrencyID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the ID or the exchange rate clears the error flag unconditionally, even if
            ' an earlier setter raised it.
            mCurrencyID = Value
            mErrorFound = False
        End Set
    End Property
    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            ' The flag is raised first and cleared only when the length is valid, so a rejected
            ' value leaves the old title in place. For example, a 21-character title sets "Title
            ' too long" and an empty one sets "Title too short"; passing Nothing throws on
            ' Value.Length.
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
    Public Property LocalAbb() As String
        Get
            Return mLocalAbb
        End Get
        Set(ByVal Value As String)
            ' Follows the same pattern with a 1 to 5 character limit; a 7-character value such as
            ' "US$ abc" is rejected as too long.
            mErrorFound = True
            If Value.Length < LOCALABB_MIN Then
                mErrorMessage = "Local Abbreviation too short"
            ElseIf Value.Length > LOCALABB_MAX Then
                mErrorMessage = "Local Abbreviation too long"
            Else
                mLocalAbb = Value
                mErrorFound = False
            End If
        End Set
    End Property

    Public Property ExchangeRate() As Single
        Get
            Return mExchangeRate
        End Get
        Set(ByVal Value As Single)
            mExchangeRate = Value
            mErrorFound = False
        End Set
    End Property

End Class

<Serializable()> Public Class Currencies
    Inherits CollectionBase

    Public Sub New()
        ' Seeds seven currencies with IDs 1 to 7 and an exchange rate of zero; these are in-memory
        ' objects and are not written to the file.
        Add(New Currency(1, "UK Pound", "£", "£", 0.0F))
        Add(New Currency(2, "European Euro", "*", "*", 0.0F))
        Add(New Currency(3, "US Dollar", "$", "US$", 0.0F))
        Add(New Currency(4, "Canadian Dollar", "$", "Can$", 0.0F))
        Add(New Currency(5, "New Zealand Dollar", "$", "NZ$", 0.0F))
        Add(New Currency(6, "Swiss Franc", "&", "&", 0.0F))
        Add(New Currency(7, "Australian Dollar", "$", "AUS$", 0.0F))
    End Sub

    Public Sub Add(ByVal aCurrency As Currency)
        List.Add(aCurrency)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' An out-of-range index shows a message box instead of throwing.
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Currency
        Get
            Return CType(List.Item(index), Currency)
        End Get
    End Property

End Class
