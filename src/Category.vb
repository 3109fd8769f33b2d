Option Explicit On
Option Strict On

''' <summary>
''' used generically by Category Group and filters
''' </summary>
''' <remarks></remarks>
Public Class CategoryGroupListItem
    Implements IComparable
    Private mTransactionID As Integer
    Private mAccountID As Integer
    Private mCategoryID As Integer
    Private mEntryDate As Date
    Private mAmount As Decimal
    Private mComment As String
    Private mChequeNumber As String
    Private mTransStatus As Byte

    Public Sub New(ByVal aTransactionID As Integer, _
                   ByVal aAccountID As Integer, _
                   ByVal aCategoryID As Integer, _
                   ByVal aEntryDate As Date, _
                   ByVal aAmount As Decimal, _
                   ByVal aComment As String, _
                   ByVal aChequeNumber As String, _
                   ByVal aTransStatus As Byte)
        ' Values are stored exactly as given and nothing is validated here.
        mTransactionID = aTransactionID
        mAccountID = aAccountID
        mCategoryID = aCategoryID
        mEntryDate = aEntryDate
        mAmount = aAmount
        mComment = aComment
        mChequeNumber = aChequeNumber
        mTransStatus = aTransStatus
    End Sub

    Public Property TransactionID() As Integer
        Get
            Return mTransactionID
        End Get
        Set(ByVal aTransactionID As Integer)
            mTransactionID = aTransactionID
        End Set
    End Property
    Public Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal aAccountID As Integer)
            mAccountID = aAccountID
        End Set
    End Property
    Public Property CategoryID() As Integer
        Get
            Return mCategoryID
        End Get
        Set(ByVal aCategoryID As Integer)
            mCategoryID = aCategoryID
        End Set
    End Property
    Public Property EntryDate() As Date
        Get
            Return mEntryDate
        End Get
        Set(ByVal aEntryDate As Date)
            mEntryDate = aEntryDate
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mAmount
        End Get
        Set(ByVal aAmount As Decimal)
            mAmount = aAmount
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal aComment As String)
            mComment = aComment
        End Set
    End Property
    Public Property ChequeNumber() As String
        Get
            Return mChequeNumber
        End Get
        Set(ByVal aChequeNumber As String)
            mChequeNumber = aChequeNumber
        End Set
    End Property
    Public Property TransStatus() As Byte
        Get
            Return mTransStatus
        End Get
        Set(ByVal aTransStatus As Byte)
            mTransStatus = aTransStatus
        End Set
    End Property

    ''' <summary>
    ''' default sorting and if no field is given its the entry date
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CompareTo(ByVal obj As Object) As Integer Implements System.IComparable.CompareTo
        'CompareTo should return a negative number if this object is
        'less than obj, 0 if equal, 
        'positive if this object is greater than obj.
        If obj Is Nothing Then Return 1
        ' obj must be a CategoryGroupListItem; any other type throws InvalidCastException here.
        Dim other As CategoryGroupListItem = CType(obj, CategoryGroupListItem)
        ' Only the entry date is compared, so items on the same date compare equal, and
        ' ArrayList.Sort, being unstable, may leave them in any order.
        Return Me.EntryDate.CompareTo(other.EntryDate)
    End Function

End Class

''' <summary>
''' used generically by Category Group and filters
''' </summary>
''' <remarks></remarks>
Public Class CategoryGroupList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.new()
    End Sub

    Public Sub Add(ByVal aCategoryGroupListItem As CategoryGroupListItem)
        ' No duplicate check is made, so the same transaction can be added more than once.
        List.Add(aCategoryGroupListItem)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        'Make sure the index is not too big or small
        If index > Count - 1 Or index < 0 Then
            ' An out-of-range index only shows a message box; nothing is removed and no exception
            ' reaches the caller.
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public ReadOnly Property Item(ByVal index As Integer) As CategoryGroupListItem
        Get
            ' Unlike Remove, the index is not checked here, so a bad index makes the list throw
            ' ArgumentOutOfRangeException.
            Return CType(List(index), CategoryGroupListItem)
        End Get
    End Property

    ''' <summary>
    ''' Orders by CompareTo, so the list ends up with the oldest entry date first.
    ''' </summary>
    Public Sub Sort()
        'Simplest way to sort the list, let the array list handle it
        InnerList.Sort()
    End Sub

End Class
