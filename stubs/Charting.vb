' Plain stand-in for System.Windows.Forms.DataVisualization.Charting, whose Mono assembly is not
' implemented. It only draws the first series' points as one line, scaled between the first chart
' area's AxisY.Minimum and AxisY.Maximum (or the points' own range where they are not set): no
' axes, labels or legend.
Namespace System.Windows.Forms.DataVisualization.Charting

    Public Class Chart
        Inherits Control
        Implements ISupportInitialize

        Public ReadOnly Property ChartAreas As New ChartElementCollection(Of ChartArea)(Me)
        Public ReadOnly Property Legends As New ChartElementCollection(Of Legend)(Me)
        Public ReadOnly Property Series As New ChartElementCollection(Of Series)(Me)

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim Ys = Series(0).Points.Select(Function(p) p.YValues(0)).ToList()
            Dim AxisY As Axis = ChartAreas(0).AxisY
            Dim Lo As Double = If(Double.IsNaN(AxisY.Minimum), Ys.Min(), AxisY.Minimum)
            Dim Hi As Double = If(Double.IsNaN(AxisY.Maximum), Ys.Max(), AxisY.Maximum)
            Dim Line(Ys.Count - 1) As PointF
            For i As Integer = 0 To Ys.Count - 1
                Line(i) = New PointF(CSng(i * (Width - 1) / (Ys.Count - 1)), CSng((Hi - Ys(i)) * (Height - 1) / (Hi - Lo)))
            Next
            e.Graphics.DrawLines(Pens.Blue, Line)
        End Sub
    End Class

    Public MustInherit Class ChartElement
        Friend Chart As Chart
        Public Property Name As String
    End Class

    ' Hands each element added the chart it belongs to, so that it can repaint it.
    Public Class ChartElementCollection(Of T As ChartElement)
        Inherits Collection(Of T)
        Private ReadOnly Owner As Chart

        Friend Sub New(ByVal Owner As Chart)
            Me.Owner = Owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            item.Chart = Owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

    Public Class ChartArea
        Inherits ChartElement
        Public ReadOnly Property AxisY As New Axis

        Public Sub RecalculateAxesScale()
            Chart?.Invalidate()
        End Sub
    End Class

    Public Class Axis
        Public Property Minimum As Double = Double.NaN
        Public Property Maximum As Double = Double.NaN
    End Class

    Public Class Legend
        Inherits ChartElement
        Public Property Enabled As Boolean = True
    End Class

    Public Enum SeriesChartType
        Line = 3
    End Enum

    Public Class Series
        Inherits ChartElement
        Public Property ChartArea As String
        Public Property ChartType As SeriesChartType
        Public Property Legend As String
        Public ReadOnly Property Points As New DataPointCollection(Me)
    End Class

    Public Class DataPointCollection
        Inherits Collection(Of DataPoint)
        Private ReadOnly Owner As Series

        Friend Sub New(ByVal Owner As Series)
            Me.Owner = Owner
        End Sub

        ' Replaces the points with one a pair; each x value is kept as its point's label.
        Public Sub DataBindXY(ByVal xValue As IEnumerable, ByVal yValues As IEnumerable)
            Clear()
            Dim Ys As IEnumerator = yValues.GetEnumerator()
            For Each x As Object In xValue
                Ys.MoveNext()
                Add(New DataPoint(0, CDbl(Ys.Current)) With {.AxisLabel = CStr(x)})
            Next
            Owner.Chart?.Invalidate()
        End Sub
    End Class

    Public Class DataPoint
        Public Property YValues As Double()
        Public Property AxisLabel As String = ""

        ' Nothing reads the x value: the points are drawn evenly spaced in their order.
        Public Sub New(ByVal xValue As Double, ByVal yValue As Double)
            YValues = {yValue}
        End Sub
    End Class

End Namespace
