''' <summary>
''' Holds the settings for one running instance of the program: its title and file extensions,
''' record limits, password length bounds, the current file name and password, the program mode and
''' a table of colours for nine colour schemes. The constructor first reads the saved scheme name
''' through RegistryValues and picks the current scheme from it. It then fills every slot of the 9
''' by 27 colour table, so the table is complete before any property can be read. Most settable
''' properties follow one pattern: store the value, then clear mErrorFound, which ErrorFound
''' exposes. ProgrammerMode is not stored; it is worked out from RunMode on each read.
''' </summary>
Public Class MainApp

    Private mErrorMessage As String = ""
    ''' <summary>
    ''' Every setter in the Properties region except Programmer's writes False here, so ErrorFound
    ''' reads False right after any of those assignments.
    ''' </summary>
    Private mErrorFound As Boolean = False

    ''' <summary>
    ''' The parentheses around these initial values only group them and change nothing. mTitle is
    ''' also the key the constructor hands to RegistryValues, so changing it changes where the saved
    ''' settings are looked up.
    ''' </summary>
    Private mTitle As String = ("The Money Program")
    Private mWebsite As String = ("ledgerhome.example")
    ''' <summary>
    ''' Both extensions are stored without a leading dot, so a name built as name &amp; "." &amp;
    ''' FileExt gives name.mon.
    ''' </summary>
    Private mFileExt As String = ("mon")
    Private mBackupFileExt As String = "mbk"
    Private mBackupMode As Byte = 0

    ''' <summary>
    ''' Members start at 1, so a Byte left at its default of 0 matches none of them; mProgramMode
    ''' avoids that by starting at Restricted.
    ''' </summary>
    Enum ProgramModeType As Byte
        Normal = 1
        Restricted = 2
        ProgrammerNormal = 3
        ProgrammerRestricted = 4
    End Enum

    ''' <summary>
    ''' Stored as a Byte rather than the enum. RunMode converts it on the way in and out, and
    ''' ProgrammerMode tests it directly, so the starting value Restricted (2) makes ProgrammerMode
    ''' False until RunMode is set to 3 or 4.
    ''' </summary>
    Private mProgramMode As Byte = ProgramModeType.Restricted
    Private mProgrammerMode As Boolean

    Private mLanguage As Byte = 0

    ''' <summary>
    ''' Each limit starts at 999,999,999, below Integer.MaxValue of 2,147,483,647. Each setter
    ''' accepts any Integer, including zero or a negative, without a range check.
    ''' </summary>
    Private mMaxNumAccounts As Integer = (999999999)
    Private mMaxTotalTrans As Integer = (999999999)
    Private mMaxTransPerAccount As Integer = (999999999)
    Private mMaxCategories As Integer = (999999999)

    ''' <summary>
    ''' CurrentViewType starts at 0 and its setter stores any Byte unchecked.
    ''' </summary>
    Private mCurrentViewType As Byte = 0

    Private mCurrentFileName As String = ""
    Private mCurrentFilePassword As String
    Private mDataVersionNumber As Integer = 1
    ''' <summary>
    ''' Evaluated once when the instance is created, so it captures the working directory at that
    ''' moment followed by \example.mon. A later change of directory does not update it; only the
    ''' setter does.
    ''' </summary>
    Private mExampleFilenameAndPath As String = CurDir() & "\example.mon"

    Private mProgrammer As Boolean = False

    ''' <summary>
    ''' In .NET custom date formatting, M gives the month without a leading zero, dd a two-digit day
    ''' and yyyy a four-digit year, so the ninth day of the third month formats as 3/09/ followed by
    ''' the year.
    ''' </summary>
    Private Const mSQLDateFormat As String = "M/dd/yyyy"

    ''' <summary>
    ''' Starts as Blue, but the constructor's Select Case assigns it on every path, with Case Else
    ''' falling to Green, so this initial Blue is never what a caller reads.
    ''' </summary>
    Private mCurrentColorScheme As ColourScheme = ColourScheme.Blue
    Private Const mNumColorSchemes As Integer = 9
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds: mNumColorSchemes - 1 = 8 and 26 give rows 0 to 8
    ''' and columns 0 to 26, a 9 by 27 table of 243 colours. Raising the constant without adding
    ''' rows in the constructor leaves the new rows at Color.Empty.
    ''' </summary>
    Private mSchemeColor(mNumColorSchemes - 1, 26) As Color
    ''' <summary>
    ''' As a Public Const it is read as MainApp.NicePanelFillStyle without an instance, and its
    ''' value is compiled into the code that uses it.
    ''' </summary>
    Public Const NicePanelFillStyle As Integer = 3
    ''' <summary>
    ''' These bounds have no setters and stay at 4 and 16 for the life of the instance.
    ''' </summary>
    Private mMinPasswordLength As Integer = 4
    Private mMaxPasswordLength As Integer = 16

    ''' <summary>
    ''' Work happens in a fixed order: field initialisers, then the scheme choice from the saved
    ''' name, then the colour table. Both steps must finish before SchemeColor can return anything
    ''' but Color.Empty.
    ''' </summary>
    Public Sub New()
        ' The lookup is keyed by mTitle, which field initialisers have already set before this
        ' body runs.
        Dim refRegistryValues As New RegistryValues(mTitle, False)
        ' The saved name is compared against nine literal names plus Random. The label Forest
        ' selects ColourScheme.Green, and any string not listed also lands on Green through Case
        ' Else.
        Select Case refRegistryValues.ColourScheme
            Case "Blue"
                mCurrentColorScheme = ColourScheme.Blue
            Case "Rose"
                mCurrentColorScheme = ColourScheme.Rose
            Case "Silver"
                mCurrentColorScheme = ColourScheme.Silver
            Case "Forest"
                mCurrentColorScheme = ColourScheme.Green
            Case "Gold"
                mCurrentColorScheme = ColourScheme.Gold
            Case "Ocean"
                mCurrentColorScheme = ColourScheme.Ocean
            Case "Sky"
                mCurrentColorScheme = ColourScheme.Sky
            Case "Sunset"
                mCurrentColorScheme = ColourScheme.Sunset
            Case "Wood"
                mCurrentColorScheme = ColourScheme.Wood
            Case "Random"
                ' getRandomNumber is given 0 and 8, the first and last row indexes of
                ' mSchemeColor. Its Integer result is stored straight into the enum field, so a
                ' Random pick is not tied to any named case above.
                mCurrentColorScheme = getRandomNumber(0, 8)
            Case Else
                mCurrentColorScheme = ColourScheme.Green
        End Select

        'blue
        mSchemeColor(0, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(0, 1) = Color.FromArgb(255, 142, 179, 231)
        mSchemeColor(0, 2) = Color.FromArgb(255, 217, 232, 252)
        mSchemeColor(0, 3) = Color.FromArgb(255, 1, 45, 150)
        mSchemeColor(0, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(0, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(0, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(0, 7) = Color.FromArgb(255, 255, 255, 128)
    
        mSchemeColor(0, 8) = Color.FromArgb(255, 102, 145, 215)
        mSchemeColor(0, 9) = Color.FromArgb(255, 9, 42, 127)
        mSchemeColor(0, 10) = Color.FromArgb(255, 215, 230, 251)
    
        ' Slots 11 to 13 hold the same three colours in every scheme, and slots 18 to 20 repeat
        ' them. Editing one of these for a single scheme makes that scheme differ from the other
        ' eight.
        mSchemeColor(0, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(0, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(0, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(0, 14) = Color.FromArgb(255, 172, 191, 227)
        mSchemeColor(0, 15) = Color.FromArgb(255, 9, 42, 127)
        mSchemeColor(0, 16) = Color.FromArgb(255, 102, 145, 215)
        mSchemeColor(0, 17) = Color.FromArgb(255, 169, 198, 237)
    
        mSchemeColor(0, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(0, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(0, 20) = Color.FromArgb(255, 255, 255, 255)

        ' Slots 21 to 23 vary by scheme. Slots 25 and 26 are white and (128, 128, 128) in every
        ' row. Slot 24 is black in every row except rose, where it is (255, 25, 25).
        mSchemeColor(0, 21) = Color.FromArgb(255, 175, 175, 175)
        mSchemeColor(0, 22) = Color.FromArgb(255, 180, 205, 240)
        mSchemeColor(0, 23) = Color.FromArgb(255, 238, 244, 252)
        mSchemeColor(0, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(0, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(0, 26) = Color.FromArgb(255, 128, 128, 128)


        'forest
        mSchemeColor(1, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(1, 1) = Color.FromArgb(255, 36, 141, 36)
        mSchemeColor(1, 2) = Color.FromArgb(255, 141, 235, 141)
        mSchemeColor(1, 3) = Color.FromArgb(255, 0, 100, 0)
        mSchemeColor(1, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(1, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(1, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(1, 7) = Color.FromArgb(255, 255, 255, 128)
    
        mSchemeColor(1, 8) = Color.FromArgb(255, 143, 188, 139)
        mSchemeColor(1, 9) = Color.FromArgb(255, 0, 100, 0)
        mSchemeColor(1, 10) = Color.FromArgb(255, 192, 255, 192)
    
        mSchemeColor(1, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(1, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(1, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(1, 14) = Color.FromArgb(255, 184, 233, 184)
        mSchemeColor(1, 15) = Color.FromArgb(255, 34, 139, 34)
        mSchemeColor(1, 16) = Color.FromArgb(255, 144, 238, 144)
        mSchemeColor(1, 17) = Color.FromArgb(255, 184, 233, 184)
    
        mSchemeColor(1, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(1, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(1, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(1, 21) = Color.FromArgb(255, 175, 175, 175)
        mSchemeColor(1, 22) = Color.FromArgb(255, 163, 217, 163)
        mSchemeColor(1, 23) = Color.FromArgb(255, 219, 241, 219)
        mSchemeColor(1, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(1, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(1, 26) = Color.FromArgb(255, 128, 128, 128)


        'rose
        mSchemeColor(2, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(2, 1) = Color.FromArgb(255, 245, 201, 205)
        mSchemeColor(2, 2) = Color.FromArgb(255, 235, 137, 147)
        mSchemeColor(2, 3) = Color.FromArgb(255, 200, 34, 51)
        mSchemeColor(2, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(2, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(2, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(2, 7) = Color.FromArgb(255, 192, 255, 255)
    
        mSchemeColor(2, 8) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(2, 9) = Color.FromArgb(255, 139, 0, 0)
        mSchemeColor(2, 10) = Color.FromArgb(255, 255, 228, 225)
    
        mSchemeColor(2, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(2, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(2, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(2, 14) = Color.FromArgb(255, 254, 187, 183)
        mSchemeColor(2, 15) = Color.FromArgb(255, 188, 0, 0)
        mSchemeColor(2, 16) = Color.FromArgb(255, 254, 163, 179)
        mSchemeColor(2, 17) = Color.FromArgb(255, 254, 187, 183)
    
        mSchemeColor(2, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(2, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(2, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(2, 21) = Color.FromArgb(255, 130, 130, 130)
        mSchemeColor(2, 22) = Color.FromArgb(255, 255, 185, 185)
        mSchemeColor(2, 23) = Color.FromArgb(255, 255, 225, 225)
        mSchemeColor(2, 24) = Color.FromArgb(255, 255, 25, 25)
        mSchemeColor(2, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(2, 26) = Color.FromArgb(255, 128, 128, 128)


        'silver
        mSchemeColor(3, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(3, 1) = Color.FromArgb(255, 245, 245, 245)
        mSchemeColor(3, 2) = Color.FromArgb(255, 220, 220, 220)
        mSchemeColor(3, 3) = Color.FromArgb(255, 128, 128, 128)
        mSchemeColor(3, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(3, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(3, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(3, 7) = Color.FromArgb(255, 192, 255, 255)
    
        mSchemeColor(3, 8) = Color.FromArgb(255, 192, 192, 192)
        mSchemeColor(3, 9) = Color.FromArgb(255, 51, 51, 51)
        mSchemeColor(3, 10) = Color.FromArgb(255, 245, 245, 245)
    
        mSchemeColor(3, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(3, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(3, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(3, 14) = Color.FromArgb(255, 200, 200, 200)
        mSchemeColor(3, 15) = Color.FromArgb(255, 128, 128, 128)
        mSchemeColor(3, 16) = Color.FromArgb(255, 211, 211, 211)
        mSchemeColor(3, 17) = Color.FromArgb(255, 220, 220, 220)
    
        mSchemeColor(3, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(3, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(3, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(3, 21) = Color.FromArgb(255, 130, 130, 130)
        mSchemeColor(3, 22) = Color.FromArgb(255, 245, 245, 245)
        mSchemeColor(3, 23) = Color.FromArgb(255, 220, 220, 220)
        mSchemeColor(3, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(3, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(3, 26) = Color.FromArgb(255, 128, 128, 128)


        'gold
        mSchemeColor(4, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(4, 1) = Color.FromArgb(255, 254, 246, 204)
        mSchemeColor(4, 2) = Color.FromArgb(255, 253, 228, 139)
        mSchemeColor(4, 3) = Color.FromArgb(255, 184, 134, 11)
        mSchemeColor(4, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(4, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(4, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(4, 7) = Color.FromArgb(255, 192, 255, 255)
    
        mSchemeColor(4, 8) = Color.FromArgb(255, 218, 165, 32)
        mSchemeColor(4, 9) = Color.FromArgb(255, 139, 69, 19)
        mSchemeColor(4, 10) = Color.FromArgb(255, 255, 255, 192)
    
        mSchemeColor(4, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(4, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(4, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(4, 14) = Color.FromArgb(255, 226, 208, 110)
        mSchemeColor(4, 15) = Color.FromArgb(255, 204, 145, 30)
        mSchemeColor(4, 16) = Color.FromArgb(255, 255, 215, 211)
        mSchemeColor(4, 17) = Color.FromArgb(255, 246, 228, 130)
    
        mSchemeColor(4, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(4, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(4, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(4, 21) = Color.FromArgb(255, 172, 172, 172)
        mSchemeColor(4, 22) = Color.FromArgb(255, 255, 244, 205)
        mSchemeColor(4, 23) = Color.FromArgb(255, 255, 235, 165)
        mSchemeColor(4, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(4, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(4, 26) = Color.FromArgb(255, 128, 128, 128)


        ' This row and the next two carry no label comment. Their row index, not a name, decides
        ' which ColourScheme value reaches them through SchemeColor.
        mSchemeColor(5, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(5, 1) = Color.FromArgb(255, 224, 255, 255)
        mSchemeColor(5, 2) = Color.FromArgb(255, 137, 197, 179)
        mSchemeColor(5, 3) = Color.FromArgb(255, 65, 131, 111)
        mSchemeColor(5, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(5, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(5, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(5, 7) = Color.FromArgb(255, 255, 255, 128)
    
        mSchemeColor(5, 8) = Color.FromArgb(255, 72, 209, 204)
        mSchemeColor(5, 9) = Color.FromArgb(255, 43, 103, 109)
        mSchemeColor(5, 10) = Color.FromArgb(255, 233, 250, 248)
    
        mSchemeColor(5, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(5, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(5, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(5, 14) = Color.FromArgb(255, 193, 240, 234)
        mSchemeColor(5, 15) = Color.FromArgb(255, 53, 120, 128)
        mSchemeColor(5, 16) = Color.FromArgb(255, 152, 211, 224)
        mSchemeColor(5, 17) = Color.FromArgb(255, 193, 240, 234)
    
        mSchemeColor(5, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(5, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(5, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(5, 21) = Color.FromArgb(255, 172, 172, 172)
        mSchemeColor(5, 22) = Color.FromArgb(255, 131, 209, 208)
        mSchemeColor(5, 23) = Color.FromArgb(255, 174, 226, 225)
        mSchemeColor(5, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(5, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(5, 26) = Color.FromArgb(255, 128, 128, 128)


        mSchemeColor(6, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(6, 1) = Color.FromArgb(255, 224, 255, 255)
        mSchemeColor(6, 2) = Color.FromArgb(255, 176, 196, 222)
        mSchemeColor(6, 3) = Color.FromArgb(255, 65, 105, 225)
        mSchemeColor(6, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(6, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(6, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(6, 7) = Color.FromArgb(255, 255, 255, 128)
    
        mSchemeColor(6, 8) = Color.FromArgb(255, 0, 191, 255)
        mSchemeColor(6, 9) = Color.FromArgb(255, 0, 0, 205)
        mSchemeColor(6, 10) = Color.FromArgb(255, 175, 238, 238)
    
        mSchemeColor(6, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(6, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(6, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(6, 14) = Color.FromArgb(255, 176, 224, 230)
        mSchemeColor(6, 15) = Color.FromArgb(255, 65, 105, 225)
        mSchemeColor(6, 16) = Color.FromArgb(255, 135, 206, 235)
        mSchemeColor(6, 17) = Color.FromArgb(255, 176, 224, 230)
    
        mSchemeColor(6, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(6, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(6, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(6, 21) = Color.FromArgb(255, 172, 172, 172)
        mSchemeColor(6, 22) = Color.FromArgb(255, 185, 201, 255)
        mSchemeColor(6, 23) = Color.FromArgb(255, 225, 232, 255)
        mSchemeColor(6, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(6, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(6, 26) = Color.FromArgb(255, 128, 128, 128)


        mSchemeColor(7, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(7, 1) = Color.FromArgb(255, 255, 222, 173)
        mSchemeColor(7, 2) = Color.FromArgb(255, 224, 180, 97)
        mSchemeColor(7, 3) = Color.FromArgb(255, 139, 0, 0)
        mSchemeColor(7, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(7, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(7, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(7, 7) = Color.FromArgb(255, 195, 255, 255)
    
        mSchemeColor(7, 8) = Color.FromArgb(255, 255, 122, 0)
        mSchemeColor(7, 9) = Color.FromArgb(255, 130, 0, 0)
        mSchemeColor(7, 10) = Color.FromArgb(255, 255, 222, 173)
    
        mSchemeColor(7, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(7, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(7, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(7, 14) = Color.FromArgb(255, 226, 152, 64)
        mSchemeColor(7, 15) = Color.FromArgb(255, 180, 99, 1)
        mSchemeColor(7, 16) = Color.FromArgb(255, 255, 192, 128)
        mSchemeColor(7, 17) = Color.FromArgb(255, 73, 0, 0)
    
        mSchemeColor(7, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(7, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(7, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(7, 21) = Color.FromArgb(255, 172, 172, 172)
        mSchemeColor(7, 22) = Color.FromArgb(255, 253, 235, 207)
        mSchemeColor(7, 23) = Color.FromArgb(255, 255, 247, 235)
        mSchemeColor(7, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(7, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(7, 26) = Color.FromArgb(255, 128, 128, 128)


        'wood
        mSchemeColor(8, 0) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(8, 1) = Color.FromArgb(255, 234, 225, 225)
        mSchemeColor(8, 2) = Color.FromArgb(255, 190, 163, 163)
        mSchemeColor(8, 3) = Color.FromArgb(255, 119, 85, 85)
        mSchemeColor(8, 4) = Color.FromArgb(0, 255, 255, 255)
        mSchemeColor(8, 5) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(8, 6) = Color.FromArgb(255, 255, 0, 0)
        mSchemeColor(8, 7) = Color.FromArgb(255, 192, 255, 255)
    
        mSchemeColor(8, 8) = Color.FromArgb(255, 185, 157, 157)
        mSchemeColor(8, 9) = Color.FromArgb(255, 109, 79, 79)
        mSchemeColor(8, 10) = Color.FromArgb(255, 235, 226, 226)
    
        mSchemeColor(8, 11) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(8, 12) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(8, 13) = Color.FromArgb(255, 255, 255, 255)
    
        mSchemeColor(8, 14) = Color.FromArgb(255, 211, 191, 191)
        mSchemeColor(8, 15) = Color.FromArgb(255, 144, 104, 104)
        mSchemeColor(8, 16) = Color.FromArgb(255, 221, 207, 207)
        mSchemeColor(8, 17) = Color.FromArgb(255, 211, 191, 191)
    
        mSchemeColor(8, 18) = Color.FromArgb(255, 243, 122, 1)
        mSchemeColor(8, 19) = Color.FromArgb(255, 255, 215, 159)
        mSchemeColor(8, 20) = Color.FromArgb(255, 255, 255, 255)

        mSchemeColor(8, 21) = Color.FromArgb(255, 172, 172, 172)
        mSchemeColor(8, 22) = Color.FromArgb(255, 235, 225, 225)
        mSchemeColor(8, 23) = Color.FromArgb(255, 247, 243, 243)
        mSchemeColor(8, 24) = Color.FromArgb(255, 0, 0, 0)
        mSchemeColor(8, 25) = Color.FromArgb(255, 255, 255, 255)
        mSchemeColor(8, 26) = Color.FromArgb(255, 128, 128, 128)


    End Sub

#Region " Properties "

#Region " Message / Error Properties "

    ''' <summary>
    ''' Read-only. Within the Properties region no member writes anything other than its initial
    ''' empty string to mErrorMessage.
    ''' </summary>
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

#End Region

#Region " Constant Properties "

    ReadOnly Property Title() As String
        Get
            Return mTitle
        End Get
    End Property

    ReadOnly Property Website() As String
        Get
            Return mWebsite
        End Get
    End Property

    ReadOnly Property FileExt() As String
        Get
            Return mFileExt
        End Get
    End Property

    ReadOnly Property BackupFileExt() As String
        Get
            Return mBackupFileExt
        End Get
    End Property

    ''' <summary>
    ''' Any Byte is accepted and stored unchecked; like the other setters it clears mErrorFound.
    ''' </summary>
    Property BackupMode() As Byte
        Get
            Return mBackupMode
        End Get
        Set(ByVal Value As Byte)
            mBackupMode = Value
            mErrorFound = False
        End Set
    End Property

#End Region

#Region " Program Properties "

    ''' <summary>
    ''' Typed as ProgramModeType while the backing field is a Byte, so the getter converts up and
    ''' the setter converts down. An enum value outside 1 to 4 is stored as it is.
    ''' </summary>
    Property RunMode() As ProgramModeType
        Get
            Return mProgramMode
        End Get
        Set(ByVal value As ProgramModeType)
            mProgramMode = value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Worked out on every read from mProgramMode rather than stored. It is True only for
    ''' ProgrammerNormal (3) and ProgrammerRestricted (4): RunMode = Normal gives False, and RunMode
    ''' = ProgrammerRestricted gives True.
    ''' </summary>
    ReadOnly Property ProgrammerMode() As Boolean
        Get
            Select Case mProgramMode
                Case ProgramModeType.ProgrammerNormal, ProgramModeType.ProgrammerRestricted
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Language starts at 0 and its setter stores any Byte without checking it.
    ''' </summary>
    Property Language() As Byte
        Get
            Return mLanguage
        End Get
        Set(ByVal Value As Byte)
            mLanguage = Value
            mErrorFound = False
        End Set
    End Property


#End Region

#Region " Max on related "

    Property MaxNumAccounts() As Integer
        Get
            Return mMaxNumAccounts
        End Get
        Set(ByVal Value As Integer)
            mMaxNumAccounts = Value
            mErrorFound = False
        End Set
    End Property

    Property MaxTotalTrans() As Integer
        Get
            Return mMaxTotalTrans
        End Get
        Set(ByVal Value As Integer)
            mMaxTotalTrans = Value
            mErrorFound = False
        End Set
    End Property

    Property MaxTransPerAccount() As Integer
        Get
            Return mMaxTransPerAccount
        End Get
        Set(ByVal Value As Integer)
            mMaxTransPerAccount = Value
            mErrorFound = False
        End Set
    End Property

    Property MaxCategories() As Integer
        Get
            Return mMaxCategories
        End Get
        Set(ByVal Value As Integer)
            mMaxCategories = Value
            mErrorFound = False
        End Set
    End Property

#End Region

    ''' <summary>
    ''' MinPasswordLength and MaxPasswordLength are read-only. The CurrentFilePassword setter does
    ''' not compare its value against them, so a caller that wants the bounds applied has to check
    ''' the length itself.
    ''' </summary>
    ReadOnly Property MinPasswordLength() As Integer
        Get
            Return mMinPasswordLength
        End Get
    End Property

    ReadOnly Property MaxPasswordLength() As Integer
        Get
            Return mMaxPasswordLength
        End Get
    End Property

    Property CurrentViewType() As Byte
        Get
            Return mCurrentViewType
        End Get
        Set(ByVal Value As Byte)
            mCurrentViewType = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Fixed at 1 with no setter, so every instance reports the same data version.
    ''' </summary>
    ReadOnly Property DataVersionNumber() As Integer
        Get
            Return mDataVersionNumber
        End Get
    End Property

    'just to keep Cat data and Trans dtaa tied togeth properly... simple MainApp facilates accessing the data easier
    Property CurrentFileName() As String
        Get
            Return mCurrentFileName
        End Get
        Set(ByVal Value As String)
            mCurrentFileName = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' The field has no initialiser, so this returns Nothing until first assigned, unlike
    ''' CurrentFileName, which starts as an empty string.
    ''' </summary>
    Property CurrentFilePassword() As String
        Get
            Return mCurrentFilePassword
        End Get
        Set(ByVal Value As String)
            mCurrentFilePassword = Value
            mErrorFound = False
        End Set
    End Property


    Property ExampleFilenameAndPath() As String
        Get
            Return mExampleFilenameAndPath
        End Get
        Set(ByVal Value As String)
            mExampleFilenameAndPath = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Returns the constant directly and has no setter, so the format cannot differ between
    ''' instances.
    ''' </summary>
    ReadOnly Property SQLDateFormat() As String
        Get
            Return mSQLDateFormat
        End Get
    End Property

    ''' <summary>
    ''' Exposed as Integer while the field is a ColourScheme, so any Integer is accepted and nothing
    ''' checks it against NumColorSchemes. Passing a value outside 0 to 8 on to SchemeColor raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Property CurrentColorScheme() As Integer
        Get
            Return mCurrentColorScheme
        End Get
        Set(ByVal Value As Integer)
            mCurrentColorScheme = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Reports the constant that sized the table, so looping scheme indexes from 0 to
    ''' NumColorSchemes - 1 (0 to 8) stays inside mSchemeColor.
    ''' </summary>
    ReadOnly Property NumColorSchemes() As Integer
        Get
            Return mNumColorSchemes
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, it lets an instance be indexed directly as app(scheme, n). The
    ''' scheme value is the row and aColorNumber the column. A row outside 0 to 8 or a column
    ''' outside 0 to 26 raises IndexOutOfRangeException. The setter overwrites one slot in this
    ''' instance's table only, and later reads see the new colour.
    ''' </summary>
    Default Property SchemeColor(ByVal aCurrentScheme As ColourScheme, ByVal aColorNumber As Integer) As Color
        Get
            Return mSchemeColor(aCurrentScheme, aColorNumber)
        End Get
        Set(ByVal Value As Color)
            mSchemeColor(aCurrentScheme, aColorNumber) = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Unlike every other setter this one leaves mErrorFound untouched. mProgrammer is separate
    ''' from mProgramMode, so setting it does not change ProgrammerMode.
    ''' </summary>
    Property Programmer() As Boolean
        Get
            Return mProgrammer
        End Get
        Set(ByVal Value As Boolean)
            mProgrammer = Value
        End Set
    End Property

#End Region

End Class
