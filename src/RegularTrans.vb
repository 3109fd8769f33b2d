''' <summary>
''' Stores the per-occurrence entries (RegularTransInd) of repeating transaction series, builds a
''' date-sorted list of upcoming occurrences, and supplies the fixed table of repeat frequencies.
''' RegularTransIndColl gives each new entry an ID one above the highest it has seen, and answers
''' lookups by ID, by series, by replaced date and for a series' earliest new date. FutureTransColl
''' walks every series in GlobalObj.RegularTransSeries, asks each for its occurrences one at a time,
''' and keeps those inside a date range as FutureTrans items. It then sorts them by due date through
''' FutureTrans.CompareTo. Frequencies seeds nine Frequency entries, whose interval letter DateInt
''' turns into a DateInterval.
''' </summary>
<Serializable()> _
Public Class RegularTransIndColl
    Inherits CollectionBase

    ''' <summary>
    ''' Set to -999 by the constructor and changed only by NextNewDate, which stores the ID of the
    ''' earliest entry it finds, so read NextTransID right after NextNewDate for the same series.
    ''' </summary>
    Private mNextTransID As Integer
    ''' <summary>
    ''' Highest ID seen so far, whether generated or supplied. Example: after entries with IDs 3 and
    ''' 8 are added, an entry with ID 0 gets 9.
    ''' </summary>
    Private mLastIncrementValue As Integer
    Private Const TABLENAME As String = "RegularTransInd"

    Public Sub New()
        mNextTransID = -999
    End Sub

    Private Sub Add(ByVal aException As RegularTransInd)
        ' An ID of zero or below marks a new entry. The counter starts at 0 for each collection,
        ' so the first generated ID is 1. A positive ID is kept as supplied, and new IDs follow it.
        If aException.RegularTransIndID <= 0 Then
            aException.RegularTransIndID = getAndsetNextIncrementValue()
        End If
        ' Max keeps the counter at or above every ID added here, so a generated ID is always
        ' larger than, and never equal to, any ID already added through this method.
        mLastIncrementValue = Math.Max(mLastIncrementValue, aException.RegularTransIndID)
        List.Add(aException)
    End Sub

    ''' <summary>
    ''' Replaces the stored entry that has the same positive ID, in place so its list position is
    ''' kept; otherwise it appends the entry through Add. It returns the entry's ID, which for a new
    ''' entry is the one Add wrote into the passed object itself.
    ''' </summary>
    Public Function AddEditException(ByVal aTransInd As RegularTransInd) As Integer

        ' Entries added here always carry a positive ID, so an ID of zero or below can't match one
        ' and the search is skipped.
        If aTransInd.RegularTransIndID > 0 Then
            Dim i As Integer
            For i = 0 To List.Count - 1
                If CType(List.Item(i), RegularTransInd).RegularTransIndID = aTransInd.RegularTransIndID Then
                    List.Item(i) = aTransInd
                    Return aTransInd.RegularTransIndID
                End If
            Next
        End If
        ' A positive ID with no match is stored as supplied and, if it is larger, raises the
        ' counter.
        Add(aTransInd)
        Return aTransInd.RegularTransIndID
    End Function

    Public Function AddEditException(ByVal aRegularTransIndID As Integer, ByVal aRegularTransSeriesID As Integer, ByVal aNewDate As Date, ByVal aReplacedDate As Date, ByVal aAccountID As Integer, ByVal aCategoryID As Integer, ByVal aComment As String, ByVal aAmount As Decimal) As Integer
        ' The arguments are passed in a different order from this method's own parameters: account
        ' and category come before the two dates.
        Dim iAddTransInd As New RegularTransInd(aRegularTransIndID, aRegularTransSeriesID, aAccountID, aCategoryID, aNewDate, aReplacedDate, aComment, aAmount)
        Return AddEditException(iAddTransInd)
    End Function

    ''' <summary>
    ''' An index outside 0 to Count-1 shows a message box and removes nothing; no exception reaches
    ''' the caller.
    ''' </summary>
    Public Sub Remove(ByVal index As Integer)
        If (index > (Count - 1)) Or (index < 0) Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Public Sub Remove(ByVal aRegularTransIndID As String)
        Dim i As Integer
        ' Val reads the leading number of the text, so "12abc" gives 12, and text without leading
        ' digits gives 0, which matches no entry added through this class.
        Dim iTransID As Integer = Val(aRegularTransIndID)
        For i = 0 To (List.Count - 1)
            If CType(List.Item(i), RegularTransInd).RegularTransIndID = iTransID Then
                ' Exit For matters because removing shifts later items down while the loop bound
                ' was fixed when the loop started; only the first match is removed.
                Remove(i)
                Exit For
            End If
        Next
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As RegularTransInd
        Get
            Return CType(List.Item(index), RegularTransInd)
        End Get
    End Property

    ''' <summary>
    ''' Uses the same numeric matching as Remove and returns Nothing when no entry has the ID.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal sRegularTransIndID As String) As RegularTransInd
        Get
            Dim i As Integer
            For i = 0 To List.Count - 1
                If CType(List.Item(i), RegularTransInd).RegularTransIndID = Val(sRegularTransIndID) Then
                    Return CType(List.Item(i), RegularTransInd)
                End If
            Next
        End Get
    End Property

    Private Function getAndsetNextIncrementValue() As Integer
        mLastIncrementValue += 1
        Return mLastIncrementValue
    End Function

    ''' <summary>
    ''' Returns the earliest NewDate among the series' entries, comparing by day only, or the date
    ''' 300 years ahead when the series has no entry. As a side effect it stores the winning entry's
    ''' ID for NextTransID; when nothing matches, that field keeps its previous value.
    ''' </summary>
    Public ReadOnly Property NextNewDate(ByVal aRegularTransSeriesID As Integer) As Date
        Get
            '' To start lets set the next new date for 300 years time
            Dim dNextDate As Date = DateAdd(DateInterval.Year, 300, Now())
            Dim i As Integer
            For i = 0 To List.Count - 1
                With CType(List.Item(i), RegularTransInd)
                    If .RegularTransSeriesID = aRegularTransSeriesID Then
                        ' Only a strictly later running date is replaced, so on a tie the first
                        ' entry in list order wins. Example: entries on day 10, then day 4, then
                        ' day 4 again: the running date drops to day 4, the second entry's ID is
                        ' kept, and the third fails the test.
                        If dNextDate.Date > .NewDate.Date Then
                            dNextDate = .NewDate
                            mNextTransID = .RegularTransIndID
                        End If
                    End If
                End With
            Next
            Return dNextDate
        End Get
    End Property

    ''' <summary>
    ''' Holds -999 until NextNewDate has found a matching entry; otherwise it holds the ID from the
    ''' most recent NextNewDate that found one.
    ''' </summary>
    Public ReadOnly Property NextTransID() As Integer
        Get
            Return mNextTransID
        End Get
    End Property

    ''' <summary>
    ''' Returns the ID of the first entry in the series whose ReplacedDate falls on the same day as
    ''' the search date, ignoring time of day; 0 means none, since entries added here always have a
    ''' positive ID.
    ''' </summary>
    Public Function IndTransIDForAReplacedDate(ByVal aSeriesID As Integer, ByVal aDateToSearch As Date) As Integer
        Dim i As Integer
        For i = 0 To List.Count - 1
            With CType(List.Item(i), RegularTransInd)
                If .RegularTransSeriesID = aSeriesID Then
                    If .ReplacedDate.Date = aDateToSearch.Date Then
                        Return .RegularTransIndID
                    End If
                End If
            End With
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Full scan of the list; gives 0 for a series with no entries.
    ''' </summary>
    Public Function NumExceptions(ByVal aRegularTransSeriesID As Integer) As Integer
        Dim i As Integer
        Dim iNumExceptions As Integer = 0
        For i = 0 To List.Count - 1
            With CType(List.Item(i), RegularTransInd)
                If .RegularTransSeriesID = aRegularTransSeriesID Then
                    iNumExceptions += 1
                End If
            End With
        Next
        Return iNumExceptions
    End Function

End Class

''' <summary>
''' One computed occurrence of a series, filled from that series' Future values by FutureTransColl.
''' </summary>
<Serializable()> _
Public Class FutureTrans
    Implements IComparable
    Private mDateDue As Date
    Private mAccountID As Integer
    Private mCategoryID As Integer
    Private mAmount As Decimal
    Private mComment As String
    Private mRegularTransSeriesID As Integer
    Private mRegularTransIndID As Integer
    Public Property DateDue() As Date
        Get
            Return mDateDue
        End Get
        Set(ByVal Value As Date)
            mDateDue = Value
        End Set
    End Property
    Public Property AccountID() As Integer
        Get
            Return mAccountID
        End Get
        Set(ByVal Value As Integer)
            mAccountID = Value
        End Set
    End Property
    Public Property CategoryID() As Integer
        Get
            Return mCategoryID
        End Get
        Set(ByVal Value As Integer)
            mCategoryID = Value
        End Set
    End Property
    Public Property Amount() As Decimal
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Decimal)
            mAmount = Value
        End Set
    End Property
    Public Property Comment() As String
        Get
            Return mComment
        End Get
        Set(ByVal Value As String)
            mComment = Value
        End Set
    End Property
    Public Property RegularTransSeriesID() As Integer
        Get
            Return mRegularTransSeriesID
        End Get
        Set(ByVal Value As Integer)
            mRegularTransSeriesID = Value
        End Set
    End Property
    Public Property RegularTransIndID() As Integer
        Get
            Return mRegularTransIndID
        End Get
        Set(ByVal Value As Integer)
            mRegularTransIndID = Value
        End Set
    End Property
    ''' <summary>
    ''' Orders by DateDue alone, time of day included, so sorting puts the earliest due first; an
    ''' argument that is not a FutureTrans makes the cast throw.
    ''' </summary>
    Public Function CompareTo(ByVal aFutureTrans As Object) As Integer Implements IComparable.CompareTo
        Dim iCompareTo As Integer = Me.DateDue.CompareTo(CType(aFutureTrans, FutureTrans).DateDue)
        Return iCompareTo
    End Function
End Class

''' <summary>
''' Filled once at construction; afterwards items can only be removed, since Add is private.
''' </summary>
<Serializable()> _
Public Class FutureTransColl
    Inherits CollectionBase

    Private mFutureTrans() As Array

    ''' <summary>
    ''' Both range bounds are inclusive and compared by day only.
    ''' </summary>
    Public Sub New(ByVal aStartDate As Date, ByVal aEndDate As Date)

        ' Populate the collection with all future events from the supplied start date to the supplied end date
        Dim i As Integer
        Dim iNext As Integer
        For i = 0 To GlobalObj.RegularTransSeries.Count - 1
            Dim bFinished As Boolean = False
            iNext = 0
            ' iNext counts occurrences from 1; the Future values are read right after a call that
            ' returned True, and False ends this series.
            Do While bFinished = False
                iNext += 1
                With GlobalObj.RegularTransSeries.Item(i)
                    If .CalculateFutureTransVars(False, iNext) = False Then
                        bFinished = True
                    Else
                        ' An occurrence before the start is skipped and the loop goes on, but the
                        ' first occurrence after the end stops this series, so later occurrences
                        ' of it are never examined.
                        If aStartDate.Date <= .FutureTransDate.Date Then
                            If aEndDate.Date >= .FutureTransDate.Date Then
                                Dim iFutureTrans As New FutureTrans
                                iFutureTrans.AccountID = .FutureAccountID
                                iFutureTrans.Amount = .FutureAmount
                                iFutureTrans.CategoryID = .FutureCategoryID
                                iFutureTrans.Comment = .FutureComment
                                iFutureTrans.DateDue = .FutureTransDate
                                iFutureTrans.RegularTransIndID = .FutureIndID
                                iFutureTrans.RegularTransSeriesID = .RegularTransSeriesID
                                Me.Add(iFutureTrans)
                            Else
                                bFinished = True
                            End If
                        End If
                    End If
                End With
            Loop
        Next

        ' Sort the collection in order of the future transaction due date
        Sort()

    End Sub

    Private Sub Add(ByVal aFutureTrans As FutureTrans)
        List.Add(aFutureTrans)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If (index > (Count - 1)) Or (index < 0) Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As FutureTrans
        Get
            Return CType(List.Item(index), FutureTrans)
        End Get
    End Property

    ''' <summary>
    ''' ArrayList.Sort relies on FutureTrans.CompareTo; the sort is not stable, so items due at the
    ''' same moment may come out in any order.
    ''' </summary>
    Public Sub Sort()
        InnerList.Sort()
    End Sub

End Class

''' <summary>
''' Describes one repeat interval: a letter code that DateInt maps to a DateInterval, plus
''' IntervalValue, for example 7 for Weekly in Frequencies.
''' </summary>
<Serializable()> _
Public Class Frequency

    Private mErrorMessage As String = ""
    ''' <summary>
    ''' Each property setter resets this to False.
    ''' </summary>
    Private mErrorFound As Boolean = False
    Private mFrequencyID As Byte
    Private mFrequencyDesc As String
    Private mFrequencyOrder As Byte
    Private mVBdateInterval As String
    Private mIntervalValue As Integer

    Public Sub New()
    End Sub

    Public Sub New(ByVal aFrequencyID As Byte, ByVal aFrequencyDesc As String, ByVal aFrequencyOrder As String, _
                        ByVal aVBdateInterval As String, ByVal aIntervalValue As Integer)
        mFrequencyID = aFrequencyID
        mFrequencyDesc = aFrequencyDesc
        mFrequencyOrder = aFrequencyOrder
        mVBdateInterval = aVBdateInterval
        mIntervalValue = aIntervalValue
    End Sub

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

    Public Property FrequencyID() As Byte
        Get
            Return mFrequencyID
        End Get
        Set(ByVal Value As Byte)
            mFrequencyID = Value
            mErrorFound = False
        End Set
    End Property

    Public Property FrequencyDesc() As String
        Get
            Return mFrequencyDesc
        End Get
        Set(ByVal Value As String)
            mFrequencyDesc = Value
            mErrorFound = False
        End Set
    End Property

    Public Property FrequencyOrder() As Byte
        Get
            Return mFrequencyOrder
        End Get
        Set(ByVal Value As Byte)
            mFrequencyOrder = Value
            mErrorFound = False
        End Set
    End Property

    Public Property VBdateInterval() As String
        Get
            Return mVBdateInterval
        End Get
        Set(ByVal Value As String)
            mVBdateInterval = Value
            mErrorFound = False
        End Set
    End Property

    Public Property IntervalValue() As Integer
        Get
            Return mIntervalValue
        End Get
        Set(ByVal Value As Integer)
            mIntervalValue = Value
            mErrorFound = False
        End Set
    End Property

    ''' <summary>
    ''' Maps "m" to Month, "y" to Year, and anything else, including "d" and the One-Off "x", to
    ''' Day. An empty argument means this frequency's own letter is used. Example: Quarterly ("m",
    ''' 3) gives Month.
    ''' </summary>
    Public ReadOnly Property DateInt(Optional ByVal aVBdateInterval As String = "") As DateInterval
        Get
            Dim iDateInt As DateInterval
            If aVBdateInterval = "" Then
                aVBdateInterval = Me.VBdateInterval
            End If
            Select Case aVBdateInterval
                Case "m"
                    iDateInt = DateInterval.Month
                Case "y"
                    iDateInt = DateInterval.Year
                Case Else
                    iDateInt = DateInterval.Day
            End Select
            Return iDateInt
        End Get
    End Property

End Class

''' <summary>
''' The constructor seeds nine frequencies whose IDs and order values both run from 1 to 9 in list
''' order.
''' </summary>
<Serializable()> _
Public Class Frequencies
    Inherits CollectionBase

    Public Sub New()
        ' One-Off has letter "x" and value 0, and DateInt treats its letter as Day.
        Add(New Frequency(1, "One-Off", 1, "x", 0))
        Add(New Frequency(2, "Daily", 2, "d", 1))
        Add(New Frequency(3, "Weekly", 3, "d", 7))
        Add(New Frequency(4, "Fortnightly", 4, "d", 14))
        Add(New Frequency(5, "4 Weekly", 5, "d", 28))
        Add(New Frequency(6, "Monthly", 6, "m", 1))
        Add(New Frequency(7, "Quarterly", 7, "m", 3))
        Add(New Frequency(8, "Half-Yearly", 8, "m", 6))
        Add(New Frequency(9, "Yearly", 9, "y", 1))
    End Sub

    Public Sub Add(ByVal aFrequency As Frequency)
        List.Add(aFrequency)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        If (index > (Count - 1)) Or (index < 0) Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As Frequency
        Get
            Return CType(List.Item(index), Frequency)
        End Get
    End Property

    ''' <summary>
    ''' Val turns the text into a number that is compared with the Byte ID; Nothing is returned when
    ''' none matches, as for "10".
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal sFrequencyID As String) As Frequency
        Get
            Dim i As Integer
            For i = 0 To List.Count - 1
                If CType(List.Item(i), Frequency).FrequencyID = Val(sFrequencyID) Then
                    Return CType(List.Item(i), Frequency)
                End If
            Next
        End Get
    End Property

End Class
