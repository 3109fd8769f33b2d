Public Class Note

#Region " Constants "
    Const NUMFAVNOTES As Integer = 8 '// This is the number of fav ATM notes available
#End Region


#Region " Member Variables "
    Private mPicName As String

    Private mAmount As Integer
    Private mFav As Boolean
    Private mScreenWidth As Integer
#End Region

#Region " Constructor/Destructor "
    Public Sub New()

    End Sub

    Public Sub New(ByVal aPicName As String, ByVal aAmount As Integer, ByVal aFav As Boolean)
        mPicName = aPicName
        mAmount = aAmount
        mFav = aFav
    End Sub
#End Region


#Region " Properties "
    Public Property PicName() As String
        Get
            Return mPicName
        End Get
        Set(ByVal Value As String)
            mPicName = Value
        End Set
    End Property
    Public Property Amount() As Integer
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Integer)
            mAmount = Value
        End Set
    End Property
    Public Property Fav() As Boolean
        Get
            Return mFav
        End Get
        Set(ByVal Value As Boolean)
            mFav = Value
        End Set
    End Property
    Public Property ScreenWidth() As Integer
        Get
            Return mScreenWidth
        End Get
        Set(ByVal Value As Integer)
            mScreenWidth = Value
        End Set
    End Property

#End Region

#Region " Methods "
    Public Function NumberOfNotesThatCanBeDisplayed(ByVal aScreenWidth As Integer) As Integer
        '// Purpose: Returns the number of notes that can fit on the screen.

        mScreenWidth = aScreenWidth
        ' Each step of about 52 to 56 pixels adds one slot, from 8 below 496 up to a cap of 15 at
        ' 816 or more.
        Select Case aScreenWidth
            Case Is < 496
                Return (NUMFAVNOTES)
            Case 496 To 547
                Return (9)
            Case 548 To 603
                Return (10)
            Case 604 To 655
                Return (11)
            Case 656 To 707
                Return (12)
            Case 708 To 763
                Return (13)
            Case 764 To 815
                Return (14)
            Case Else
                Return (15)
        End Select
    End Function

    Public Function NoteLeftCoord(ByVal NotePosition As Integer) As Integer
        ' Slots are 53 pixels apart after a 4 pixel margin, so position 3 starts at 4 + 2 * 53 =
        ' 110.
        Return (4 + ((NotePosition - 1) * 53))
    End Function

    ''' <summary>
    ''' Returns a 1-based note number, so the chosen note is aNotes(result - 1). NotePosition must
    ''' not exceed NumNotesToDisplay.
    ''' </summary>
    Public Function PicIDToDisplay(ByVal aNotes As Notes, ByVal NotePosition As Integer, ByVal NumNotesToDisplay As Integer) As Integer
        '// The note that is in the first position is the note with the lowest index that is
        '// not already displayed on the screen.
        '// Set up 2 temp arrays (1 for the fav notes, 1 for the unfav notes incl blank notes)
        '// that store the notes in the position order (e.g. 10, 20, 50, 100, Blank, Blank)
        '// We then take the note with the lowest array position that is not already displayed
        '// and set this as the position 1 note.
        '// We then exclude this note and load the note with the lowest array position regardless
        '// of whether it is fav or not.
        '// We repeat this until we have loaded the required number of notes.
        Dim mInnerFavArray(NUMFAVNOTES) As Integer
        ' Index 0 of these arrays is unused, so the first 15 notes must hold exactly 8 favourites
        ' and 7 others, or the fill runs past an array end.
        Dim mInnerUnFavArray(NUMFAVNOTES - 1) As Integer
        Dim mFavCount As Integer = 0
        Dim mUnFavCount As Integer = 0
        Dim mInnerFavArrayDisplayed(NUMFAVNOTES) As Boolean
        Dim mInnerUnFavArrayDisplayed(NUMFAVNOTES - 1) As Boolean
        Dim mOrderedNotesDisplayed() As Integer
        Dim mFavMinimum As Integer
        Dim mUnFavMinimum As Integer
        Dim i As Integer, x As Integer
        ' Slots left over for non-favourite notes, e.g. 11 slots leave 11 - 8 = 3.
        Dim NumNotesNotDisplayed As Integer = NumNotesToDisplay - NUMFAVNOTES

        '// First, fill the temp arrays with the notes available
        For i = 1 To 15
            ' The collection must hold at least 15 notes.
            If aNotes(i - 1).Fav Then
                mFavCount += 1
                mInnerFavArray(mFavCount) = i
                mInnerFavArrayDisplayed(mFavCount) = False
            Else
                mUnFavCount += 1
                mInnerUnFavArray(mUnFavCount) = i
                mInnerUnFavArrayDisplayed(mUnFavCount) = False
            End If
        Next

        '// Size the ordered notes displayed array
        ReDim mOrderedNotesDisplayed(NumNotesToDisplay)

        '// Populate this array with the notes to be displayed
        mFavCount = 0
        mUnFavCount = 0
        For x = 1 To NotePosition
            ' 99 is above any note number, so it marks a list with nothing left to pick.
            mFavMinimum = 99
            mUnFavMinimum = 99
            For i = 1 To NUMFAVNOTES
                If mInnerFavArrayDisplayed(i) = False Then
                    mFavMinimum = Math.Min(mFavMinimum, mInnerFavArray(i))
                End If
            Next
            ' Only the first NumNotesNotDisplayed non-favourites can ever be shown.
            For i = 1 To NumNotesNotDisplayed
                If mInnerUnFavArrayDisplayed(i) = False Then
                    mUnFavMinimum = Math.Min(mUnFavMinimum, mInnerUnFavArray(i))
                End If
            Next
            '// If the fav note comes first, or all the unfav notes that fit
            '// are already loaded, then we load the fav note
            If (mFavMinimum < mUnFavMinimum) Or (mUnFavCount = NumNotesNotDisplayed) Then
                mFavCount += 1
                mOrderedNotesDisplayed(x) = mFavMinimum
                ' Marking by count works because the arrays were filled in ascending note order,
                ' so the smallest unused entry is always the next one.
                mInnerFavArrayDisplayed(mFavCount) = True
            Else
                '// Unfav is to be displayed
                mUnFavCount += 1
                mOrderedNotesDisplayed(x) = mUnFavMinimum
                mInnerUnFavArrayDisplayed(mUnFavCount) = True
            End If
        Next

        '// Now we have all the notes that are displayed, we can now choose the note
        '// for the position required.
        Return (mOrderedNotesDisplayed(NotePosition))

    End Function

#End Region

End Class
