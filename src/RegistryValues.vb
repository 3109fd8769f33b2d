''' <summary>
''' Loads every setting from HKCU\Software\&lt;app name&gt; once, in the constructor, and keeps them
''' in fields. The property setters only change those fields. Nothing reaches the registry until
''' SaveAllValues runs.
''' </summary>
Public Class RegistryValues
	Private mRegAppKey As Microsoft.Win32.RegistryKey
	Private mAppName As String
	Private mRecentFile(3) As String ' Four recent files
	Private mMainWinX As Integer
	Private mMainWinY As Integer
	Private mMainWinWidth As Integer
	Private mMainWinHeight As Integer
	Private mPasswordKey_Encrypted As String
	Private mPasswordKey_Decrypted As String
	Private mPassword_Encrypted As String
	Private mPassword_Decrypted As String
	Private mCurrentAccountID As Integer
	Private mQIFDateFormat As String
	Private mQIFAccountDelimiter As String
	Private mQIFDate2Digit As Integer
	Private mQIFCategoryLine As String
	Private mProgrammer As String
	Private mInstallationDate As Date
	Private mColourScheme As String
	Private NumRecentFiles As Integer = 4

	Public Sub New(ByVal aAppName As String, ByVal SaveValuesToGlobalObj As Boolean)
		Dim i As Integer
		mAppName = aAppName
		' Open a key to my app's settings
		mRegAppKey = Me.getAppRegKey()
		If mRegAppKey Is Nothing Then
			mRegAppKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" + mAppName)
		End If
		' Now read in the values
		' 4 most recent files
		For i = 0 To (NumRecentFiles - 1)
			' A missing value comes back as the empty default, so a slot that was never saved
			' holds an empty string rather than Nothing.
			mRecentFile(i) = ReadRegistry("RecentFile" & i, "")
		Next i
		' Size and Position of the main window
		mMainWinX = Val(ReadRegistry("MainWinX", "50"))
		mMainWinY = Val(ReadRegistry("MainWinY", "50"))
		mMainWinWidth = Val(ReadRegistry("MainWinWidth", "700"))
		mMainWinHeight = Val(ReadRegistry("MainWinHeight", "500"))
		' Work out the password and key to open a file
		mPasswordKey_Encrypted = ReadRegistry("AppEntryPointA", "")
		' With no GlobalObj the decrypted text stays empty, but the encrypted text is kept and
		' SaveAllValues writes it back unchanged.
		If mPasswordKey_Encrypted = "" Or GlobalObj Is Nothing Then
			mPasswordKey_Decrypted = ""
		Else
			mPasswordKey_Decrypted = GlobalObj.DecryptPasswordOrKey(mPasswordKey_Encrypted)
		End If
		mPassword_Encrypted = ReadRegistry("AppEntryPointB", "")
		If mPassword_Encrypted = "" Or GlobalObj Is Nothing Then
			mPassword_Decrypted = ""
		Else
			mPassword_Decrypted = GlobalObj.DecryptPasswordOrKey(mPassword_Encrypted)
		End If

		' The Integer default becomes the string "0", and the result is converted back to Integer
		' implicitly. A stored value that is not numeric throws InvalidCastException here, unlike
		' the Val reads above.
		mCurrentAccountID = ReadRegistry("CurrentAccID", 0)

		mQIFDateFormat = ReadRegistry("QIFDateFormat", "012")
		mQIFAccountDelimiter = ReadRegistry("QIFAccountDelimiter", "[]")
		mQIFDate2Digit = ReadRegistry("QIFDate2Digit", 25)
		mQIFCategoryLine = ReadRegistry("QIFCategoryLine", "P")
		mProgrammer = ReadRegistry("Programmer", "No")
		mColourScheme = ReadRegistry("ColourScheme", "")
		' We need to assign the value of Programmer to the global obj
		' but we cannot do this if GlobalObj Is Nothing is because we
		' are reloading the global obj. So if we are reloading we
		' will not set the value of Programmer in the global obj
		' but instead we will do this after we have reloaded the
		' global obj
		If Not GlobalObj Is Nothing AndAlso Not GlobalObj.MainApp Is Nothing Then
			If SaveValuesToGlobalObj Then
				With GlobalObj.MainApp
					' ToUpper makes this comparison case-insensitive.
					.Programmer = (mProgrammer.ToUpper = "ISCELTICSUPPORTER")
					' Now close the MainApp object as we are 
					' finished with it
				End With
			End If
		End If
		' Now if there is no presidefined value for
		' the installation date, set it now
		If Me.ValueExists("AppEntryPointC") = False And Not GlobalObj Is Nothing Then
			Me.WriteRegistry("AppEntryPointC", GlobalObj.EncrpytDate(Now))
		End If
		If Not GlobalObj Is Nothing Then
			' When GlobalObj exists the value was written just above if it was absent, so the
			' default here is only a fallback.
			mInstallationDate = (GlobalObj.DecryptDate(ReadRegistry("AppEntryPointC", "70046548863213936931")))
		End If
	End Sub
	''' <summary>
	''' Only the encrypted password and key are stored, never the decrypted forms. Programmer is
	''' only read, and the installation date is written only by the constructor.
	''' </summary>
	Public Sub SaveAllValues()
		Dim i As Integer
		' Before we write all the RecentFile's to the registry, we must
		' remove any deplications - i.e. if the consecutive RecentFile's are 2 & 3, then we
		' remove the item from the array and promote all the other recent files
		Me.SortOutAnyDuplicateRecentFiles()

		For i = 0 To (NumRecentFiles - 1)
			WriteRegistry("RecentFile" & i, mRecentFile(i))
		Next
		WriteRegistry("MainWinX", mMainWinX.ToString)
		WriteRegistry("MainWinY", mMainWinY.ToString)
		WriteRegistry("MainWinWidth", mMainWinWidth.ToString)
		WriteRegistry("MainWinHeight", mMainWinHeight.ToString)
		WriteRegistry("AppEntryPointA", mPasswordKey_Encrypted)
		WriteRegistry("AppEntryPointB", mPassword_Encrypted)
		' Integers pass through WriteRegistry's String parameter, so every setting is stored as a
		' string value, which matches the CStr in ReadRegistry.
		WriteRegistry("CurrentAccID", mCurrentAccountID)
		WriteRegistry("QIFDateFormat", mQIFDateFormat)
		WriteRegistry("QIFAccountDelimiter", mQIFAccountDelimiter)
		WriteRegistry("QIFDate2Digit", mQIFDate2Digit)
		WriteRegistry("QIFCategoryLine", mQIFCategoryLine)
		WriteRegistry("ColourScheme", mColourScheme)
	End Sub
	Private Function getAppRegKey() As Microsoft.Win32.RegistryKey
		getAppRegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\" + mAppName)
	End Function

	''' <summary>
	''' This is the default property, so instance(i) works. Valid indexes are 0 to 3, and anything
	''' else throws IndexOutOfRangeException.
	''' </summary>
	Default Public Property RecentFile(ByVal iIndex As Integer) As String
		Get
			RecentFile = mRecentFile(iIndex)
		End Get
		Set(ByVal Value As String)
			mRecentFile(iIndex) = Value
		End Set
	End Property
	Public ReadOnly Property RecentFileTrimmed(ByVal iIndex As Integer) As String
		Get
			Dim sString As String
			sString = mRecentFile(iIndex)
			' A 50-character path shows its first 15 characters, "...", then its last 22, giving
			' 40 characters. A path of 40 characters or fewer is returned unchanged.
			If Len(mRecentFile(iIndex)) > 40 Then
				sString = Left(mRecentFile(iIndex), 15) & "..." & Right(mRecentFile(iIndex), 22)
			End If
			RecentFileTrimmed = sString
		End Get
	End Property
	Public Property PasswordKey_Encrypted() As String
		Get
			PasswordKey_Encrypted = mPasswordKey_Encrypted
		End Get
		Set(ByVal Value As String)
			' This MUST ALWAYS be set BEFORE mPasswordKey_Encrypted
			mPasswordKey_Encrypted = Value
			' Setting either form of the key or the password recomputes the other through
			' GlobalObj, which keeps the pair in step. GlobalObj must not be Nothing when these
			' setters run.
			mPasswordKey_Decrypted = GlobalObj.DecryptPasswordOrKey(mPasswordKey_Encrypted)
		End Set
	End Property
	Public Property PasswordKey_Decrypted() As String
		Get
			PasswordKey_Decrypted = mPasswordKey_Decrypted
		End Get
		Set(ByVal Value As String)
			' This MUST ALWAYS be set BEFORE mPasswordKey_Encrypted
			mPasswordKey_Decrypted = Value
			mPasswordKey_Encrypted = GlobalObj.EncryptPasswordOrKey(mPasswordKey_Decrypted)
		End Set
	End Property
	Public Property Password_Encrypted() As String
		Get
			Password_Encrypted = mPassword_Encrypted
		End Get
		Set(ByVal Value As String)
			' This MUST ALWAYS be set BEFORE mPasswordKey_Encrypted
			mPassword_Encrypted = Value
			mPassword_Decrypted = GlobalObj.DecryptPasswordOrKey(mPassword_Encrypted)
		End Set
	End Property
	Public Property Password_Decrypted() As String
		Get
			Password_Decrypted = mPassword_Decrypted
		End Get
		Set(ByVal Value As String)
			' This MUST ALWAYS be set BEFORE mPasswordKey_Encrypted
			mPassword_Decrypted = Value
			mPassword_Encrypted = GlobalObj.EncryptPasswordOrKey(mPassword_Decrypted)
		End Set
	End Property
	Public Property MainWinX() As Integer
		Get
			MainWinX = mMainWinX
		End Get
		Set(ByVal Value As Integer)
			mMainWinX = Value
		End Set
	End Property
	Public Property MainWinY() As Integer
		Get
			MainWinY = mMainWinY
		End Get
		Set(ByVal Value As Integer)
			mMainWinY = Value
		End Set
	End Property
	Public Property MainWinWidth() As Integer
		Get
			MainWinWidth = mMainWinWidth
		End Get
		Set(ByVal Value As Integer)
			mMainWinWidth = Value
		End Set
	End Property
	Public Property MainWinHeight() As Integer
		Get
			MainWinHeight = mMainWinHeight
		End Get
		Set(ByVal Value As Integer)
			mMainWinHeight = Value
		End Set
	End Property
	Public Property CurrentAccountID() As Integer
		Get
			CurrentAccountID = mCurrentAccountID
		End Get
		Set(ByVal Value As Integer)
			mCurrentAccountID = Value
		End Set
	End Property

	Public Property QIFDateFormat() As String
		Get
			QIFDateFormat = mQIFDateFormat
		End Get
		Set(ByVal Value As String)
			mQIFDateFormat = Value
		End Set
	End Property
	Public Property QIFAccountDelimiter() As String
		Get
			QIFAccountDelimiter = mQIFAccountDelimiter
		End Get
		Set(ByVal Value As String)
			mQIFAccountDelimiter = Value
		End Set
	End Property
	Public Property QIFDate2Digit() As Integer
		Get
			QIFDate2Digit = mQIFDate2Digit
		End Get
		Set(ByVal Value As Integer)
			mQIFDate2Digit = Value
		End Set
	End Property
	Public Property QIFCategoryLine() As String
		Get
			QIFCategoryLine = mQIFCategoryLine
		End Get
		Set(ByVal Value As String)
			mQIFCategoryLine = Value
		End Set
	End Property
	Public ReadOnly Property Programmer() As String
		Get
			Programmer = mProgrammer
		End Get
	End Property
	Public Property ColourScheme() As String
		Get
			ColourScheme = mColourScheme
		End Get
		Set(ByVal Value As String)
			mColourScheme = Value
		End Set
	End Property
	Public ReadOnly Property InstallationDate() As Date
		Get
			InstallationDate = mInstallationDate
		End Get
	End Property
	Private Sub WriteRegistry(ByVal sKey As String, ByVal sValue As String)
		mRegAppKey.SetValue(sKey, sValue)
	End Sub
	Private Function ReadRegistry(ByVal sKey As String, ByVal sDefault As String) As String
		ReadRegistry = CStr(mRegAppKey.GetValue(sKey, sDefault))
	End Function
	Private Function DeleteRegistry(ByVal sKey As String) As Boolean
		Try
			' With throwOnMissing True, an absent name throws. The Catch turns that, or any other
			' failure, into False.
			mRegAppKey.DeleteValue(sKey, True)
			DeleteRegistry = True
		Catch ex As Exception
			DeleteRegistry = False
		End Try
	End Function
	Private Function ValueExists(ByVal sKey As String) As Boolean
		' A value stored as an empty string still counts as existing.
		ValueExists = (Not mRegAppKey.GetValue(sKey) Is Nothing)
	End Function
	Private Sub SortOutAnyDuplicateRecentFiles()
		' This function scans through all the Recent File entries and blanks any duplicate files
		' This call is made before saving all the Recent File reqistry values
		Dim iRow As Integer
		Dim iColumn As Integer
		Dim iRow2 As Integer
		' First blank the duplicates
		For iRow = (NumRecentFiles - 1) To 0 Step -1
			For iColumn = (NumRecentFiles - 1) To 0 Step -1
				If iRow <> iColumn And mRecentFile(iRow) = mRecentFile(iColumn) Then
					mRecentFile(iRow) = ""
				End If
			Next
		Next
		'Now promote the other entries to empty the blank entry
		For iRow = 0 To 3
			For iRow2 = 0 To (NumRecentFiles - 2) ' Only go the start of the final entry
				If mRecentFile(iRow2) = "" Then
					For iColumn = iRow2 + 1 To (NumRecentFiles - 1)
						mRecentFile(iColumn - 1) = mRecentFile(iColumn)
						If iColumn = (NumRecentFiles - 1) Then mRecentFile(iColumn) = ""
					Next
				End If
			Next
		Next
	End Sub

End Class
