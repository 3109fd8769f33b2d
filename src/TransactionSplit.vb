' Defines one split of a transaction, holding a category, an amount and a comment, along with a
' typed list that holds such splits. Setting CategoryID or Amount clears the error flag. Setting
' Comment checks its length first, and when the value is rejected it records a message in
' ErrorMessage and keeps the old comment. Callers read ErrorFound and ErrorMessage after a set to
' learn whether it took effect.
Option Strict Off
Option Explicit On

<Serializable()> Public Class TransactionSplits
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Add(ByVal aTransactionSplit As TransactionSplit)
        List.Add(aTransactionSplit)
    End Sub

    ''' <summary>
    ''' An out-of-range index shows a message box and removes nothing instead of throwing, and on an
    ''' empty list that covers every index.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    ''' <summary>
    ''' The stored object is cast back to TransactionSplit, and an index outside 0 to Count-1 throws
    ''' from the underlying list.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal index As Integer) As TransactionSplit
        Get
            Item = CType(List(index), TransactionSplit)
        End Get
    End Property

End Class


<Serializable()> Public Class TransactionSplit

    Private mErrorMessage As String
    Private mErrorFound As Boolean
    Private mCategoryID As Integer
    Private mAmount As Decimal
    Private mComment As String

    Private Const COMMENT_MIN As Integer = 0
    Private Const COMMENT_MAX As Integer = 255

    Public Sub New()
        MyBase.New()
        mErrorMessage = ""
        mErrorFound = False
    End Sub

    ''' <summary>
    ''' This constructor stores the values directly and applies no length check to the comment.
    ''' </summary>
    Public Sub New(ByVal aCategoryID As Integer, _
        ByVal aAmount As Decimal, _
        ByVal aComment As String)

        mCategoryID = aCategoryID
        mAmount = aAmount
        mComment = aComment
    End Sub


    ''' <summary>
    ''' Returns an empty string whatever the split holds.
    ''' </summary>
    Public Function OKToSave() As String
        Return ("")
    End Function

    Public ReadOnly Property ErrorMessage() As String
        Get
            ErrorMessage = mErrorMessage
        End Get
    End Property
    Public ReadOnly Property ErrorFound() As Boolean
        Get
            ErrorFound = mErrorFound
        End Get
    End Property


    Public Property CategoryID() As Integer
        Get
            CategoryID = mCategoryID
        End Get
        Set(ByVal Value As Integer)
            mCategoryID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Amount() As Decimal
        Get
            Amount = mAmount
        End Get
        Set(ByVal Value As Decimal)
            mAmount = Value
            mErrorFound = False
        End Set
    End Property

    Public Property Comment() As String
        Get
            Return (mComment)
        End Get
        Set(ByVal Value As String)
            ' The flag is set first so that each early exit leaves ErrorFound True, and only a
            ' value that passes both checks is stored and clears it. For example, a 300-character
            ' comment sets "Comment too long" and the previous comment stays in place.
            mErrorFound = True
            If Value.Length < COMMENT_MIN Then
                mErrorMessage = "Comment too short"
                Exit Property
            End If
            If Value.Length > COMMENT_MAX Then
                mErrorMessage = "Comment too long"
                Exit Property
            End If
            mComment = Value
            mErrorFound = False
        End Set
    End Property

End Class
