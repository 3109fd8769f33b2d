''' <summary>
''' Holds one category group: its ID, title, abbreviation and an array of linked category IDs.
''' Assigning Title or Abbreviation checks the length against the constants and reports a failure
''' through ErrorFound and ErrorMessage instead of throwing, so callers should read ErrorFound after
''' each assignment. Assigning the ID or the link array clears the flag. IComparable orders groups
''' by title.
''' </summary>
Public Class CatGroup
    Implements IComparable


    Private mErrorMessage As String
    ''' <summary>
    ''' Set True at the start of each Title or Abbreviation assignment and cleared only when the
    ''' value passes. mErrorMessage is never cleared on success, so it is meaningful only while
    ''' ErrorFound is True.
    ''' </summary>
    Private mErrorFound As Boolean

    Private mCatGroupID As Integer
    Private mTitle As String
    Private mAbbreviation As String
    ''' <summary>
    ''' May be Nothing, which NumLinks, CatLinkID and LinkExists treat as having no links.
    ''' </summary>
    Private mCatLinks() As Integer
    Private Const TITLE_MIN As Integer = 1
    Private Const TITLE_MAX As Integer = 35
    Private Const ABBREVIATION_MIN As Integer = 0
    Private Const ABBREVIATION_MAX As Integer = 5

    Public Sub New()
        MyBase.New()
        mErrorMessage = ""
        mErrorFound = False
    End Sub

    Public Sub New(ByVal aCatGroupID As Integer, ByVal aTitle As String, ByVal aAbbreviation As String, ByVal aCatLinks As Array)
        mCatGroupID = aCatGroupID
        mTitle = aTitle
        mAbbreviation = aAbbreviation
        mCatLinks = aCatLinks
    End Sub

    Public ReadOnly Property MaximumTitleSize() As Integer
        Get
            Return TITLE_MAX
        End Get
    End Property

    Public ReadOnly Property MaximumAbbreviationSize() As Integer
        Get
            Return ABBREVIATION_MAX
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

    Public Property CatGroupID() As Integer
        Get
            Return mCatGroupID
        End Get
        Set(ByVal Value As Integer)
            mCatGroupID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Title() As String
        Get
            Return mTitle
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            ' An empty string fails here and a 36-character one fails below; either way mTitle
            ' keeps its old value. A Nothing value raises NullReferenceException at Value.Length.
            If Value.Length < TITLE_MIN Then
                mErrorMessage = "Title too short"
                Exit Property
            End If
            If Value.Length > TITLE_MAX Then
                mErrorMessage = "Title too long"
                Exit Property
            End If
            mTitle = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Abbreviation() As String
        Get
            Return mAbbreviation
        End Get
        Set(ByVal Value As String)
            mErrorFound = True
            If Value.Length < ABBREVIATION_MIN Then
                mErrorMessage = "Abbreviation too short"
                Exit Property
            End If
            If Value.Length > ABBREVIATION_MAX Then
                mErrorMessage = "Abbreviation too long"
                Exit Property
            End If
            mAbbreviation = Value
            mErrorFound = False
        End Set
    End Property

    Public ReadOnly Property NumLinks() As Integer
        Get
            If IsNothing(mCatLinks) Then Return 0
            ' An empty array has upper bound -1, giving 0.
            Return mCatLinks.GetUpperBound(0) + 1
        End Get
    End Property

    Default Public ReadOnly Property CatLinkID(ByVal index As Integer) As Integer
        Get
            If IsNothing(mCatLinks) Then Return 0
            ' Without an array this returns 0; otherwise an index outside 0 to NumLinks - 1 raises
            ' IndexOutOfRangeException.
            Return mCatLinks(index)
        End Get
    End Property


    Public Property CatLinkArray() As Array
        Get
            Return mCatLinks
        End Get
        Set(ByVal Value As Array)
            ' Only an Integer array passes this cast; any other array type raises
            ' InvalidCastException.
            mCatLinks = CType(Value, Integer())
            mErrorFound = False
        End Set
    End Property

    Public Function LinkExists(ByVal aCatID As Integer) As Boolean
        If IsNothing(mCatLinks) Then Return False

        For i As Integer = 0 To mCatLinks.GetUpperBound(0)
            If mCatLinks(i) = aCatID Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Searches the given collection rather than this instance, and returns the ID of the first
    ''' group whose title equals the name, or -1 when none does.
    ''' </summary>
    Public Function getCatGroupIDFromCatGroupObj(ByVal aCatGroups As CatGroups, ByVal aCatGroupName As String) As Integer
        For i As Integer = 0 To aCatGroups.Count - 1
            If aCatGroups.Item(i).Title = aCatGroupName Then
                Return aCatGroups.Item(i).CatGroupID
            End If
        Next
        Return -1
    End Function

    Public Function CompareTo(ByVal aCatGroup As Object) As Integer Implements System.IComparable.CompareTo
        ' Orders by title, so sorting a list of groups sorts it alphabetically; an argument that
        ' is not a CatGroup makes the cast throw.
        Return (Me.Title.CompareTo(CType(aCatGroup, CatGroup).Title))
    End Function

End Class
