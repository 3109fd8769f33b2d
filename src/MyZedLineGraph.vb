' Plots a series of dated amounts as a filled line on the graph pane, with dates as labels on a
' text X axis. Callers add points with AddLineGraphValue, which only stores them in the private
' LineGraphEntries list. MyRedrawGraph then has SetupLineGraphLine turn that list into matching
' label and value arrays and add a curve using the stored colour and fill, before it fixes the X
' range and repaints. The title, grid and fill members change the pane directly.
' ClearAllValuesAndCurves empties the stored entries and the points of every curve, and turns
' automatic X scaling back on.
Partial Public Class MyZedLineGraph

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '==========================================
    '
    ' This control just deals with the display 
    ' of the graph
    ' All of the data entry objects are stored 
    ' in this class.  (Not the ZedGraph's 
    ' CurvePoints)
    '==========================================

    Dim mLineGraphEntries As New LineGraphEntries
    ''' <summary>
    ''' Read only in SetupLineGraphLine, so a new colour shows on curves added at the next redraw,
    ''' not on curves already drawn.
    ''' </summary>
    Dim mGraphLineColor As Color = Color.Black
    ''' <summary>
    ''' Starts as a white-to-yellow gradient at 45 degrees; the same Fill object goes to each curve
    ''' SetupLineGraphLine creates until MyCurrentLineFill replaces it.
    ''' </summary>
    Dim mCurrentLineFill As ZedGraph.Fill = New ZedGraph.Fill(Color.White, Color.Yellow, 45)

    ''' <summary>
    ''' Each call adds another curve built from all stored entries, then sets the scales and
    ''' repaints.
    ''' </summary>
    Public Sub MyRedrawGraph()

        SetupLineGraphLine()

        zg.GraphPane.XAxis.Scale.Align = ZedGraph.AlignP.Center
        ' This AxisChange computes the automatic scale, so XAxis.Scale.Max below holds the computed
        ' value; it must stay before the next two lines.
        Using lGraphics As Graphics = zg.CreateGraphics
            zg.GraphPane.AxisChange(lGraphics)
        End Using

        ' Assigning Min and Max fixes them and turns off their automatic flags, so later
        ' AxisChange calls keep these values until ClearAllValuesAndCurves turns MinAuto and
        ' MaxAuto back on; for example, a computed max of 6 becomes 5.5 with the min at 2.
        zg.GraphPane.XAxis.Scale.Min = 2
        zg.GraphPane.XAxis.Scale.Max = zg.GraphPane.XAxis.Scale.Max - 0.5

        ' This second AxisChange recomputes the settings still on automatic against the fixed
        ' range before the repaint.
        zg.AxisChange()
        zg.Refresh()

    End Sub

    Public Sub MyMainGraphFill(ByVal aColor1 As Color, ByVal aColor2 As Color, ByVal aAngle As Single)
        zg.GraphPane.Chart.Fill = New ZedGraph.Fill(aColor1, aColor2, aAngle)
    End Sub

    Public Sub MyBackgroundFill(ByVal aColor1 As Color, ByVal aColor2 As Color, ByVal aAngle As Single)
        zg.GraphPane.Fill = New ZedGraph.Fill(aColor1, aColor2, aAngle)
    End Sub

    ''' <summary>
    ''' Only stores the fill; it reaches the graph when the next redraw adds a curve.
    ''' </summary>
    Public Sub MyCurrentLineFill(ByVal aColor1 As Color, ByVal aColor2 As Color, ByVal aAngle As Single)
        mCurrentLineFill = New ZedGraph.Fill(aColor1, aColor2, aAngle)
    End Sub

    Public Property MyXaxisTitle() As String
        Get
            Return zg.GraphPane.XAxis.Title.Text
        End Get
        Set(ByVal Value As String)
            zg.GraphPane.XAxis.Title.Text = Value
        End Set
    End Property

    Public Property MyYaxisTitle() As String
        Get
            Return zg.GraphPane.YAxis.Title.Text
        End Get
        Set(ByVal Value As String)
            zg.GraphPane.YAxis.Title.Text = Value
        End Set
    End Property

    Public Property MyGraphTitle() As String
        Get
            Return zg.GraphPane.Title.Text
        End Get
        Set(ByVal Value As String)
            zg.GraphPane.Title.Text = Value
        End Set
    End Property

    Public Property MyXaxisGridColor() As Color
        Get
            Return zg.GraphPane.XAxis.MajorGrid.Color
        End Get
        Set(ByVal Value As Color)
            zg.GraphPane.XAxis.MajorGrid.Color = Value
        End Set
    End Property
    Public Property MyYaxisGridColor() As Color
        Get
            Return zg.GraphPane.YAxis.MajorGrid.Color
        End Get
        Set(ByVal Value As Color)
            zg.GraphPane.YAxis.MajorGrid.Color = Value
        End Set
    End Property
    ''' <summary>
    ''' Write-only, and like the line fill it takes effect only at the next MyRedrawGraph.
    ''' </summary>
    Public WriteOnly Property MyGraphLineColor() As Color
        Set(ByVal Value As Color)
            mGraphLineColor = Value
        End Set
    End Property

    Public Property MyIsShowPointValues() As Boolean
        Get
            Return zg.IsShowPointValues
        End Get
        Set(ByVal Value As Boolean)
            zg.IsShowPointValues = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is drawn here; entries keep insertion order, which becomes the left-to-right order
    ''' on the X axis.
    ''' </summary>
    Public Sub AddLineGraphValue(ByVal aEntryDate As Date, ByVal aEntryValue As Decimal)
        Dim tEntry As New LineGraphEntry(aEntryDate, aEntryValue)
        mLineGraphEntries.Add(tEntry)
    End Sub

    ''' <summary>
    ''' Clears the points but leaves the curve objects in CurveList, so a later redraw adds a new
    ''' curve next to the emptied ones.
    ''' </summary>
    Public Sub ClearAllValuesAndCurves()
        'Clear the points from the curvelist
        Dim iCurveIndex As Integer
        With zg.GraphPane
            For iCurveIndex = 0 To .CurveList.Count - 1
                .CurveList(iCurveIndex).Clear()
            Next
        End With

        'Clear the points from the LineGraphEntries
        mLineGraphEntries.Clear()

        ' Turns back on the automatic X scaling that MyRedrawGraph switched off by assigning Min
        ' and Max.
        zg.GraphPane.XAxis.Scale.MinAuto = True
        zg.GraphPane.XAxis.Scale.MaxAuto = True
    End Sub

    Private Sub SetupLineGraphLine()

        Dim fValueArray As Double()
        Dim aLineItem As ZedGraph.LineItem
        ' Both arrays come from the same list in the same order, so label i names value i; with no
        ' entries both are Nothing.
        fValueArray = CType(mLineGraphEntries.getValueArray, Double())

        With zg.GraphPane
            ' A text axis places points by position and labels them from TextLabels, which is why
            ' AddCurve gets Nothing for the X values.
            .XAxis.Type = ZedGraph.AxisType.Text
            .XAxis.Scale.TextLabels = CType(mLineGraphEntries.getLabelArray, String())
            ' SymbolType.None draws the line without point markers; the returned item is kept only
            ' to set its fill.
            aLineItem = .AddCurve("", Nothing, fValueArray, mGraphLineColor, ZedGraph.SymbolType.None)
            aLineItem.Line.Fill = mCurrentLineFill
        End With

    End Sub

    ''' <summary>
    ''' The date becomes an axis label and the amount becomes the Y value.
    ''' </summary>
    Private Class LineGraphEntry

        Private mEntryDate As Date
        Private mEntryValue As Decimal

        Public Sub New(ByVal aEntryDate As Date, ByVal aEntryValue As Decimal)
            mEntryDate = aEntryDate
            mEntryValue = aEntryValue
        End Sub

        Public Property EntryDate() As Date
            Get
                Return mEntryDate
            End Get
            Set(ByVal Value As Date)
                mEntryDate = Value
            End Set
        End Property

        Public Property EntryValue() As Decimal
            Get
                Return mEntryValue
            End Get
            Set(ByVal Value As Decimal)
                mEntryValue = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Typed list on CollectionBase that keeps entries in insertion order; its two array functions
    ''' feed SetupLineGraphLine.
    ''' </summary>
    Private Class LineGraphEntries
        Inherits CollectionBase

        Public Sub Add(ByVal aLineGraphEntry As LineGraphEntry)
            List.Add(aLineGraphEntry)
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

        Default Public ReadOnly Property Item(ByVal index As Integer) As LineGraphEntry
            Get
                Return CType(List.Item(index), LineGraphEntry)
            End Get
        End Property

        ''' <summary>
        ''' Formats each date as "d MMM", e.g. 7 March gives "7 Mar" under an English culture; an
        ''' empty list returns Nothing, not a zero-length array.
        ''' </summary>
        Public Function getLabelArray() As System.Array
            'Get the xAxis Labels
            If List.Count > 0 Then
                Dim TextLabels(List.Count - 1) As String
                Dim i As Integer
                For i = 0 To List.Count - 1
                    TextLabels(i) = Format(CType(List.Item(i), LineGraphEntry).EntryDate, "d MMM")
                Next
                Return TextLabels
            Else
                Return Nothing
            End If

        End Function

        ''' <summary>
        ''' Converts each Decimal amount to Double for the curve, e.g. 12.50 becomes 12.5; an empty
        ''' list returns Nothing.
        ''' </summary>
        Public Function getValueArray() As System.Array
            'Get the values
            If List.Count > 0 Then
                Dim ValueArray(List.Count - 1) As Double
                Dim i As Integer
                For i = 0 To List.Count - 1
                    ValueArray(i) = CType(List.Item(i), LineGraphEntry).EntryValue
                Next
                Return ValueArray
            Else
                Return Nothing
            End If

        End Function

    End Class

End Class
