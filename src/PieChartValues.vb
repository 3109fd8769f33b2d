''' <summary>
''' Turns raw signed amounts into a limited number of styled pie slices. PieChartValues collects
''' amounts with AddSliceValue and styles with AddSliceStyle. Setting MaxNumSlices is what computes
''' the output: amounts become absolute values, and when there are too many, the largest are kept
''' and the rest merge into an "Others" slice. getPieSlice then pairs output slice n with style n as
''' a PieSlice, the value object that MyZedPieChart.MyAddPieSlice accepts. PieSlices is a separate
''' typed list of PieSlice objects that can sum their amounts.
''' </summary>
Public Class PieSlice

    Private mAmount As Double
    Private mColor1 As System.Drawing.Color
    Private mColor2 As System.Drawing.Color
    Private mFillAngle As Single
    Private mDisplacement As Single
    Private mLabelText As String

    Public Sub New(ByVal aAmount As Double, ByVal aColor1 As Color, ByVal aColor2 As Color, ByVal aFillAngle As Single, ByVal aDisplacement As Single, ByVal aLabelText As String)
        mAmount = aAmount
        mColor1 = aColor1
        mColor2 = aColor2
        mFillAngle = aFillAngle
        mDisplacement = aDisplacement
        mLabelText = aLabelText
    End Sub

    Public Property Amount() As Double
        Get
            Return mAmount
        End Get
        Set(ByVal Value As Double)
            mAmount = Value
        End Set
    End Property
    Public Property Color1() As System.Drawing.Color
        Get
            Return mColor1
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mColor1 = Value
        End Set
    End Property
    Public Property Color2() As System.Drawing.Color
        Get
            Return mColor2
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mColor2 = Value
        End Set
    End Property
    Public Property FillAngle() As Single
        Get
            Return mFillAngle
        End Get
        Set(ByVal Value As Single)
            mFillAngle = Value
        End Set
    End Property
    Public Property Displacement() As Single
        Get
            Return mDisplacement
        End Get
        Set(ByVal Value As Single)
            mDisplacement = Value
        End Set
    End Property
    Public Property LabelText() As String
        Get
            Return mLabelText
        End Get
        Set(ByVal Value As String)
            mLabelText = Value
        End Set
    End Property

End Class

''' <summary>
''' Typed list on CollectionBase holding PieSlice objects in insertion order.
''' </summary>
Public Class PieSlices
    Inherits CollectionBase

    Public Sub Add(ByVal aPieSlice As PieSlice)
        List.Add(aPieSlice)
    End Sub

    Public Sub Remove(ByVal index As Integer)
        ' Check to see if there is an item at the supplied index.
        If index > Count - 1 Or index < 0 Then
            ' If not, you can not remove it.
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
            ' Remove the item.   
        End If
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As PieSlice
        Get
            Return CType(List.Item(index), PieSlice)
        End Get
    End Property

    ''' <summary>
    ''' Recomputed on each read by summing every Amount; an empty list gives 0.
    ''' </summary>
    Public ReadOnly Property TotalAmount() As Double
        Get
            Dim iPieSlice As Integer
            Dim tTotal As Double

            tTotal = 0
            For iPieSlice = 0 To List.Count - 1
                tTotal += CType(List.Item(iPieSlice), PieSlice).Amount
            Next
            Return (tTotal)

        End Get
    End Property
End Class

Public Class PieChartValues

    ''' <summary>
    ''' Raw input pair; the amount may be negative, and only its absolute value reaches the output
    ''' arrays.
    ''' </summary>
    Private Class SliceValue

        Private mAmount As Decimal
        Private mLabelText As String

        Public Sub New(ByVal aAmount As Decimal, ByVal aLabelText As String)
            mAmount = aAmount
            mLabelText = aLabelText
        End Sub

        Public Property Amount() As Decimal
            Get
                Return mAmount
            End Get
            Set(ByVal Value As Decimal)
                mAmount = Value
            End Set
        End Property
        Public Property LabelText() As String
            Get
                Return mLabelText
            End Get
            Set(ByVal Value As String)
                mLabelText = Value
            End Set
        End Property
    End Class
    Private Class SliceValues
        Inherits CollectionBase

        Public Sub Add(ByVal aSliceValue As SliceValue)
            List.Add(aSliceValue)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            ' Check to see if there is an item at the supplied index.
            If index > Count - 1 Or index < 0 Then
                ' If not, you can not remove it.
                MsgBox("Can't add this item")
            Else
                List.RemoveAt(index)
                ' Remove the item.   
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As SliceValue
            Get
                Return CType(List.Item(index), SliceValue)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' mMaxNumSlices starts at 0 and must be set before getPieSlice gives anything; mNumOuputSlices
    ''' is the smaller of it and the number of stored values.
    ''' </summary>
    Private mMaxNumSlices As Integer
    Private mNumOuputSlices As Integer
    Private mSliceValues As New SliceValues
    ''' <summary>
    ''' Parallel style arrays indexed by style number, each grown one slot per AddSliceStyle;
    ''' mNumStyles holds the last used index, -1 while there are none.
    ''' </summary>
    Private mColor1() As System.Drawing.Color
    Private mColor2() As System.Drawing.Color
    Private mFillAngle() As Single
    Private mDisplacement() As Single
    ''' <summary>
    ''' Output arrays rebuilt only by UpdateAmountAndLabelArrays, indexed from 0 for output slice 1.
    ''' </summary>
    Private mAmount() As Decimal
    Private mLabelText() As String
    Private mWithdrawalsOnly As Boolean = True
    Private mNumStyles As Integer = -1

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only stores the value; the output arrays change only when MaxNumSlices is set again.
    ''' </summary>
    Public Sub AddSliceValue(ByVal aAmount As Decimal, ByVal aLabelText As String)
        Dim tSliceVal As New SliceValue(aAmount, aLabelText)
        mSliceValues.Add(tSliceVal)
    End Sub

    Public ReadOnly Property NumOuputSlices() As Integer
        Get
            Return mNumOuputSlices
        End Get
    End Property

    ''' <summary>
    ''' Setting this recomputes the output from the values added so far, so add every value first.
    ''' </summary>
    Public Property MaxNumSlices() As Integer
        Get
            Return mMaxNumSlices
        End Get
        Set(ByVal Value As Integer)
            mMaxNumSlices = Value
            UpdateAmountAndLabelArrays()
        End Set
    End Property

    Public Property WithdrawalsOnly() As Boolean
        Get
            Return mWithdrawalsOnly
        End Get
        Set(ByVal Value As Boolean)
            mWithdrawalsOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' The first call fills index 0; getPieSlice reads style n-1 for slice n, so there must be at
    ''' least NumOuputSlices styles.
    ''' </summary>
    Public Sub AddSliceStyle(ByVal aColor1 As System.Drawing.Color, ByVal aColor2 As System.Drawing.Color, ByVal aFillAngle As Single, ByVal aDisplacement As Single)
        'Add Colors and numbers to the style arrays 
        mNumStyles += 1
        ReDim Preserve mColor1(mNumStyles)
        mColor1(mNumStyles) = aColor1
        ReDim Preserve mColor2(mNumStyles)
        mColor2(mNumStyles) = aColor2
        ReDim Preserve mFillAngle(mNumStyles)
        mFillAngle(mNumStyles) = aFillAngle
        ReDim Preserve mDisplacement(mNumStyles)
        mDisplacement(mNumStyles) = aDisplacement
    End Sub

    Private Sub UpdateAmountAndLabelArrays()
        Dim tNumSlices As Integer
        Dim i As Integer
        Dim j As Integer, k As Integer
        Dim tAbsAmount As Decimal
        Dim tTotalOfOtherSlices As Decimal
        Dim tSliceValue As SliceValue

        ' For example, 3 slots and 4 values gives 3 output slices.
        tNumSlices = Math.Min(mMaxNumSlices, mSliceValues.Count)
        ReDim mAmount(tNumSlices - 1)
        ReDim mLabelText(tNumSlices - 1)
        mNumOuputSlices = tNumSlices
        ' When everything fits, slices keep input order with their amounts made positive.
        If mSliceValues.Count <= mMaxNumSlices Then
            For i = 0 To tNumSlices - 1
                mAmount(i) = Math.Abs(mSliceValues.Item(i).Amount)
                mLabelText(i) = mSliceValues.Item(i).LabelText
            Next
        Else
            ' Now we really have to work
            tTotalOfOtherSlices = 0
            ' Placeholder below any absolute amount, so the first values always take empty slots.
            For i = 0 To mMaxNumSlices - 1
                mAmount(i) = -999999999999999999D
                mLabelText(i) = ""
            Next
            ' We will put the values in descending order
            ' ignoring all values past the mMaxNumSlices
            For i = 0 To mSliceValues.Count - 1
                tSliceValue = mSliceValues.Item(i)
                tAbsAmount = Math.Abs(tSliceValue.Amount)
                tTotalOfOtherSlices = tTotalOfOtherSlices + tAbsAmount
                For j = 0 To mMaxNumSlices - 2
                    If tAbsAmount > mAmount(j) Then
                        For k = mMaxNumSlices - 2 To j + 1 Step -1
                            mAmount(k) = mAmount(k - 1)
                            mLabelText(k) = mLabelText(k - 1)
                        Next
                        mAmount(j) = tAbsAmount
                        mLabelText(j) = tSliceValue.LabelText
                        Exit For
                    End If
                Next
                tSliceValue = Nothing
            Next
            ' Others is the grand total minus the kept amounts. For example, with 3 slots and
            ' values 5, -8, 2, 1, the kept amounts are 8 and 5, and Others is 16 - 13 = 3. With a
            ' value list this long, the last slot is written, so MaxNumSlices must be at least 1.
            For j = 0 To mMaxNumSlices - 2
                tTotalOfOtherSlices = tTotalOfOtherSlices - mAmount(j)
            Next
            mAmount(mMaxNumSlices - 1) = tTotalOfOtherSlices
            mLabelText(mMaxNumSlices - 1) = "Others"
        End If
    End Sub

    ''' <summary>
    ''' aSliceNum is 1-based: 1 gives the largest kept slice, or the first input when all fit, with
    ''' style 0.
    ''' </summary>
    Public Function getPieSlice(ByVal aSliceNum) As PieSlice
        Dim tPieSlice As New PieSlice(CType(mAmount(aSliceNum - 1), Double), mColor1(aSliceNum - 1), mColor2(aSliceNum - 1), mFillAngle(aSliceNum - 1), mDisplacement(aSliceNum - 1), mLabelText(aSliceNum - 1))
        getPieSlice = tPieSlice
    End Function

End Class
