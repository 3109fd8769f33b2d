Imports System.IO

Public Class GlobalObject

    ''' <summary>
    ''' Each of these fields starts as a new, empty collection, and the matching property below
    ''' hands out or replaces that same instance.
    ''' </summary>
    Private mMainApp As New MainApp
    Private mAccounts As New Accounts
    Private mBanks As New Banks
    Private mNotes As New Notes
    Private mCurrencies As New Currencies
    Private mCategories As New Categories
    Private mCatGroups As New CatGroups
    Private mFrequencies As New Frequencies
    Private mRegularTransSeries As New RegularTransSeriesColl
    ''' <summary>
    ''' This flag is set for the duration of LoadFromDatabase and cleared again before automatic
    ''' entries are updated.
    ''' </summary>
    Private mSuspendDatabaseDump As Boolean = False

    ''' <summary>
    ''' This is the number of random digits that EncryptPasswordOrKey and EncrpytDate put in front
    ''' of the real content, and that DecryptPasswordOrKey and DecryptDate skip.
    ''' </summary>
    Private Const NumRegistryEncryptStartLetters As Integer = 4
    ''' <summary>
    ''' This is the number of random digits that EncryptPasswordOrKey appends and that
    ''' DecryptPasswordOrKey strips from the end.
    ''' </summary>
    Private Const NumRegistryEncryptEndLetters As Integer = 6

    ''' <summary>
    ''' The constructor seeds Notes with fifteen fixed entries. Each takes a picture name and 10,
    ''' and eight of them (10 to 50, 100, 150 and 200) are created with True.
    ''' </summary>
    Public Sub New()
        With mNotes
            .Add(New Note("picNote10", 10, True))
            .Add(New Note("picNote20", 10, True))
            .Add(New Note("picNote30", 10, True))
            .Add(New Note("picNote40", 10, True))
            .Add(New Note("picNote50", 10, True))
            .Add(New Note("picNote60", 10, False))
            .Add(New Note("picNote70", 10, False))
            .Add(New Note("picNote80", 10, False))
            .Add(New Note("picNote90", 10, False))
            .Add(New Note("picNote100", 10, True))
            .Add(New Note("picNote150", 10, True))
            .Add(New Note("picNote200", 10, True))
            .Add(New Note("picNote300", 10, False))
            .Add(New Note("picNote400", 10, False))
            .Add(New Note("picNote500", 10, False))
        End With
    End Sub

    Public Property MainApp() As MainApp
        Get
            Return mMainApp
        End Get
        Set(ByVal Value As MainApp)
            mMainApp = Value
        End Set
    End Property

    Public Property Accounts() As Accounts
        Get
            Return mAccounts
        End Get
        Set(ByVal Value As Accounts)
            mAccounts = Value
        End Set
    End Property

    Public Property Banks() As Banks
        Get
            Return mBanks
        End Get
        Set(ByVal Value As Banks)
            mBanks = Value
        End Set
    End Property

    Public Property Notes() As Notes
        Get
            Return mNotes
        End Get
        Set(ByVal Value As Notes)
            mNotes = Value
        End Set
    End Property

    Public Property Currencies() As Currencies
        Get
            Return mCurrencies
        End Get
        Set(ByVal Value As Currencies)
            mCurrencies = Value
        End Set
    End Property

    Public Property Categories() As Categories
        Get
            Return mCategories
        End Get
        Set(ByVal Value As Categories)
            mCategories = Value
        End Set
    End Property

    Public Property CatGroups() As CatGroups
        Get
            Return mCatGroups
        End Get
        Set(ByVal Value As CatGroups)
            mCatGroups = Value
        End Set
    End Property

    Public Property Frequencies() As Frequencies
        Get
            Return mFrequencies
        End Get
        Set(ByVal Value As Frequencies)
            mFrequencies = Value
        End Set
    End Property

    Public Property RegularTransSeries() As RegularTransSeriesColl
        Get
            Return mRegularTransSeries
        End Get
        Set(ByVal Value As RegularTransSeriesColl)
            mRegularTransSeries = Value
        End Set
    End Property

    ''' <summary>
    ''' This exposes the same flag that LoadFromDatabase raises on GlobalObj while loading.
    ''' </summary>
    Public Property SuspendDatabaseDump() As Boolean
        Get
            Return mSuspendDatabaseDump
        End Get
        Set(ByVal Value As Boolean)
            mSuspendDatabaseDump = Value
        End Set
    End Property

    ''' <summary>
    ''' The collections load in a fixed order: banks, categories, category groups, accounts, then
    ''' regular series. A failed load does not stop the later ones; any single failure makes the
    ''' whole result False.
    ''' </summary>
    Public Function LoadFromDatabase(ByVal CurrentFileName As String) As Boolean
        Dim result As Boolean = True

        GlobalObj.SuspendDatabaseDump = True

        'load into Global obj from Database
        If Not (mBanks.LoadDataFromDatabase(CurrentFileName)) Then
            result = False
        End If

        If Not (mCategories.LoadDataFromDatabase(CurrentFileName)) Then
            result = False
        End If

        If Not (mCatGroups.LoadDataFromDatabase(CurrentFileName)) Then
            result = False
        End If

        If Not (mAccounts.LoadDataFromDatabase(CurrentFileName)) Then
            result = False
        End If

        If Not (mRegularTransSeries.LoadDataFromDatabase(CurrentFileName)) Then
            result = False
        End If

        ' The flag is cleared before UpdateAnyAutomaticEntries, so that call runs with dumping no
        ' longer suspended.
        GlobalObj.SuspendDatabaseDump = False

        mRegularTransSeries.UpdateAnyAutomaticEntries()

        Return result
    End Function

    ''' <summary>
    ''' An empty or omitted file name falls back to MainApp.CurrentFileName. The collections are
    ''' written in the same order LoadFromDatabase reads them, and then every account's transactions
    ''' are written separately.
    ''' </summary>
    Public Sub DumpAllData(Optional ByVal CurrentFileName As String = "")
        Dim i As Integer

        If CurrentFileName = "" Then
            CurrentFileName = mMainApp.CurrentFileName
        End If

        mBanks.DumpDataToDatabase(CurrentFileName)
        mCategories.DumpDataToDatabase(CurrentFileName)
        mCatGroups.DumpDataToDatabase(CurrentFileName)
        mAccounts.DumpDataToDatabase(CurrentFileName)
        mRegularTransSeries.DumpDataToDatabase(CurrentFileName)

        For i = 0 To mAccounts.Count - 1
            mAccounts.Item(i).Transactions.DumpDataToDatabase(CurrentFileName)
        Next
    End Sub

    ''' <summary>
    ''' This returns a number between 100000 and 999999 as plain text, which getPasswordFromKey then
    ''' reads as six digits.
    ''' </summary>
    Public Function GenerateNewPasswordKey() As String
        Return ((Format(getRandomNumber(100000, 999999), "")))
    End Function

    ''' <summary>
    ''' Only the first six characters are used, and shorter keys are zero-padded on the left. Digits
    ''' 0 to 4 get 12, 2, 5, 6 and 15 added, and their sums are joined together. Index 5 has no
    ''' case, so the sixth digit adds nothing. For example, "123456" gives 13, 4, 8, 10 and 20,
    ''' which is "13481020", while "42" pads to "000042" and gives "1225619". Val turns a non-digit
    ''' into 0.
    ''' </summary>
    Public Function getPasswordFromKey(ByVal aKey As String) As String
        Dim i As Integer
        Dim aPassword As String = ""

        If aKey.Length > 6 Then
            aKey = aKey.Substring(0, 6)
        Else
            aKey = aKey.PadLeft(6, "0"c)
        End If

        For i = 0 To 5
            Select Case i
                Case 0 : aPassword = aPassword & Format(Val(aKey.Substring(i, 1)) + 12, "")
                Case 1 : aPassword = aPassword & Format(Val(aKey.Substring(i, 1)) + 2, "")
                Case 2 : aPassword = aPassword & Format(Val(aKey.Substring(i, 1)) + 5, "")
                Case 3 : aPassword = aPassword & Format(Val(aKey.Substring(i, 1)) + 6, "")
                Case 4 : aPassword = aPassword & Format(Val(aKey.Substring(i, 1)) + 15, "")
            End Select
        Next i

        Return Format(aPassword, "")
    End Function

    ''' <summary>
    ''' This is an exact string comparison against the password derived from the key, so padding or
    ''' extra characters in aPassword make it fail.
    ''' </summary>
    Public Function KeyMatchesPassword(ByVal aPasswordKey As String, ByVal aPassword As String) As Boolean
        Return getPasswordFromKey(aPasswordKey) = aPassword
    End Function

    ''' <summary>
    ''' Digits, upper-case letters and lower-case letters are each mirrored within their own range
    ''' ('0'↔'9', 'A'↔'Z', 'a'↔'z'), and everything else is kept unchanged. For example, "b7"
    ''' becomes "y2", and the result is wrapped in 4 random digits before and 6 after, such as
    ''' "4821y2093715".
    ''' </summary>
    Public Function EncryptPasswordOrKey(ByVal aEntry As String) As String
        Dim aAscii As Integer
        Dim aAscii2 As Integer
        Dim aReturn As String = ""
        Dim i As Integer

        For i = 0 To aEntry.Length - 1
            'get next ascii
            aAscii = Asc(aEntry.Substring(i, 1))
            Select Case aAscii
                Case 48 To 57 : aAscii2 = (57 - aAscii) + 48
                Case 65 To 90 : aAscii2 = (90 - aAscii) + 65
                Case 97 To 122 : aAscii2 = (122 - aAscii) + 97
                Case Else : aAscii2 = aAscii
            End Select
            aReturn = aReturn & Chr(aAscii2)
        Next i

        Return getRandomNumberString(NumRegistryEncryptStartLetters) & _
               aReturn & _
               getRandomNumberString(NumRegistryEncryptEndLetters)
    End Function

    ''' <summary>
    ''' The mirroring is its own inverse, so decryption strips the 4 leading and 6 trailing digits
    ''' and then applies the same mapping again. Input shorter than 10 characters makes Substring
    ''' throw, and "" is returned; input of exactly 10 characters yields "".
    ''' </summary>
    Public Function DecryptPasswordOrKey(ByVal aEntry As String) As String
        Dim aAscii As Integer
        Dim aAscii2 As Integer
        Dim aReturn As String
        Dim i As Integer

        Try
            aEntry = aEntry.Substring(NumRegistryEncryptStartLetters, aEntry.Length - (NumRegistryEncryptStartLetters + NumRegistryEncryptEndLetters))
        Catch ex As Exception
            Return ("")
        End Try

        aReturn = ""
        For i = 0 To aEntry.Length - 1
            'get next ascii
            aAscii2 = Asc(aEntry.Substring(i, 1))
            Select Case aAscii2
                Case 48 To 57 : aAscii = (57 - aAscii2) + 48
                Case 65 To 90 : aAscii = (90 - aAscii2) + 65
                Case 97 To 122 : aAscii = (122 - aAscii2) + 97
                Case Else : aAscii = aAscii2
            End Select
            aReturn = aReturn & Chr(aAscii)
        Next i

        Return aReturn
    End Function

    ''' <summary>
    ''' The output is a fixed 20-character layout: 4 random digits, Year-1273 as three digits
    ''' (positions 4 to 6), 1 random digit, Day+62 (8 to 9), 3 random digits, Month+31 (13 to 14),
    ''' then 5 random digits. For example, 15 March 2010 stores 737, 77 and 34. Day+62 and Month+31
    ''' always give two digits, but the year must lie between 1273 and 2272 to stay at three.
    ''' </summary>
    Public Function EncrpytDate(ByVal aDate As Date) As String
        Dim aRet As String = ""

        aRet = aRet & getRandomNumberString(NumRegistryEncryptStartLetters)
        aRet = aRet & Format(aDate.Year - 1273, "000")
        aRet = aRet & getRandomNumberString(1)
        aRet = aRet & Format(aDate.Day + 62, "00")
        aRet = aRet & getRandomNumberString(3)
        aRet = aRet & Format(aDate.Month + 31, "00")
        aRet = aRet & getRandomNumberString(5)

        Return (aRet)
    End Function

    ''' <summary>
    ''' This reads the fields at fixed offsets that match EncrpytDate's layout: year at 4, day at
    ''' 4+3+1=8, and month at 4+3+1+2+3=13. Text shorter than 15 characters makes Substring throw,
    ''' and nothing here catches it.
    ''' </summary>
    Public Function DecryptDate(ByVal aText As String) As Date
        Dim aYear As Integer
        Dim aMonth As Integer
        Dim aDay As Integer

        aYear = Val(aText.Substring(NumRegistryEncryptStartLetters, 3)) + 1273
        aMonth = Val(aText.Substring(NumRegistryEncryptStartLetters + 3 + 1 + 2 + 3, 2)) - 31
        aDay = Val(aText.Substring(NumRegistryEncryptStartLetters + 3 + 1, 2)) - 62

        Return (DateSerial(aYear, aMonth, aDay))
    End Function

    ''' <summary>
    ''' The earlier of two dates counts as the start: the installation date from RegistryValues, or
    ''' the creation time of the current directory. Thirty days are added to it. The result is the
    ''' whole days from now until then, which turns negative once that point has passed.
    ''' </summary>
    Public Function TrialDaysLeft() As Integer
        Dim CurrinstallDate As Date
        Dim r As New RegistryValues(GlobalObj.MainApp.Title, False)

        If (r.InstallationDate < Directory.GetCreationTime(Directory.GetCurrentDirectory)) Then
            CurrinstallDate = r.InstallationDate
        Else
            CurrinstallDate = Directory.GetCreationTime(Directory.GetCurrentDirectory)
        End If

        CurrinstallDate = DateAdd(DateInterval.Day, 30, CurrinstallDate)
        Return (DateDiff(DateInterval.Day, Now, CurrinstallDate))
    End Function

    ''' <summary>
    ''' Each character is drawn from codes 65 to 90. aRet starts unassigned and is treated as empty
    ''' by the first concatenation.
    ''' </summary>
    Private Function getRandomUpperString(ByVal aNumChars As Integer) As String
        Dim i As Integer
        Dim aRet As String

        For i = 1 To aNumChars
            aRet = aRet & Chr(getRandomNumber(65, 90))
        Next i

        Return (aRet)
    End Function

    ''' <summary>
    ''' Each character is drawn from codes 97 to 122, which are the lower-case letters.
    ''' </summary>
    Private Function getRandomLowerString(ByVal aNumChars As Integer) As String
        Dim i As Integer
        Dim aRet As String

        For i = 1 To aNumChars
            aRet = aRet & Chr(getRandomNumber(97, 122))
        Next i

        Return (aRet)
    End Function

    ''' <summary>
    ''' Each character is drawn from codes 48 to 57, the digits '0' to '9'. These supply the random
    ''' padding that the decrypt methods skip by position.
    ''' </summary>
    Private Function getRandomNumberString(ByVal aNumChars As Integer) As String
        Dim i As Integer
        Dim aRet As String

        For i = 1 To aNumChars
            aRet = aRet & Chr(getRandomNumber(48, 57))
        Next i

        Return (aRet)
    End Function

End Class
