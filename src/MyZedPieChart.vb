' Shows a pie chart on the graph pane. Both MyAddPieSlice overloads add slices straight to the
' pane. MyRedrawChart only sets the chart fill, the legend and the scale, then repaints. A running
' total of slice amounts rises with each add and goes back to zero in MyRemovePieSlices.
Partial Public Class MyZedPieChart

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub MyRedrawChart()

        Dim tZedgGraphics As Graphics
        With zg.GraphPane

            .Chart.Fill.Type = ZedGraph.FillType.None

            .Legend.Position = ZedGraph.LegendPos.Float
            ' Puts the legend's top-right corner 95% across and 5% down the whole pane, so it
            ' floats in the upper right; IsHStack False stacks the entries vertically.
            .Legend.Location = New ZedGraph.Location(0.95, 0.05, ZedGraph.CoordType.PaneFraction, ZedGraph.AlignH.Right, ZedGraph.AlignV.Top)
            .Legend.FontSpec.Size = 10.0
            .Legend.IsHStack = False

            ' AxisChange uses this Graphics to measure the layout, and it is disposed right after.
            tZedgGraphics = zg.CreateGraphics
            .AxisChange(tZedgGraphics)
            tZedgGraphics.Dispose()

        End With

        zg.Refresh()

    End Sub

    Public Property MyGraphTitle() As String
        Get
            Return zg.GraphPane.Title.Text
        End Get
        Set(ByVal Value As String)
            zg.GraphPane.Title.Text = Value
        End Set
    End Property

    Public Sub MyBackgroundFill(ByVal aColor1 As Color, ByVal aColor2 As Color, ByVal aAngle As Single)
        zg.GraphPane.Fill = New ZedGraph.Fill(aColor1, aColor2, aAngle)
    End Sub

    Private mTotalPieSliceTotal As Double = 0
    ''' <summary>
    ''' The slice goes into the pane at once and is drawn at the next repaint, such as
    ''' MyRedrawChart.
    ''' </summary>
    Public Sub MyAddPieSlice(ByVal aValue As Double, ByVal aSliceColor1 As Color, ByVal aSliceColor2 As Color, ByVal aFillAngle As Single, ByVal aDisplacement As Double, ByVal aLabel As String)
        zg.GraphPane.AddPieSlice(aValue, aSliceColor1, aSliceColor2, aFillAngle, aDisplacement, aLabel)
        mTotalPieSliceTotal += aValue
    End Sub

    ''' <summary>
    ''' Takes the same values from a PieSlice, e.g. one from PieChartValues.getPieSlice; its Single
    ''' displacement widens to Double.
    ''' </summary>
    Public Sub MyAddPieSlice(ByVal aPieSlice As PieSlice)
        zg.GraphPane.AddPieSlice(aPieSlice.Amount, aPieSlice.Color1, aPieSlice.Color2, aPieSlice.FillAngle, aPieSlice.Displacement, aPieSlice.LabelText)
        mTotalPieSliceTotal += aPieSlice.Amount
    End Sub

    ''' <summary>
    ''' Clearing CurveList removes every slice, and the running total resets to match.
    ''' </summary>
    Public Sub MyRemovePieSlices()
        zg.GraphPane.CurveList.Clear()
        mTotalPieSliceTotal = 0
    End Sub

    Public Property MyIsShowPointValues() As Boolean
        Get
            Return zg.IsShowPointValues
        End Get
        Set(ByVal Value As Boolean)
            zg.IsShowPointValues = Value
        End Set
    End Property

End Class
