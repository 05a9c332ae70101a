' A stand-in for the framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' for running under Mono. Series and their data points.

Public Class Series
    Inherits ChartNamedElement
    Implements IDisposable

    Public Sub New()
    End Sub

    Public Sub New(name As String)
        Me.Name = name
    End Sub

    Public Property BorderWidth As Integer = 1
    ''' <summary>Name of the chart area it is drawn on; empty means the first area.</summary>
    Public Property ChartArea As String = ""
    ''' <summary>Line here by default (the real control's default, Column, is not provided).</summary>
    Public Property ChartType As SeriesChartType = SeriesChartType.Line
    ''' <summary>Empty means a colour picked by the series' position in the chart.</summary>
    Public Property Color As Color = Color.Empty
    Public Property Enabled As Boolean = True
    Public Property IsVisibleInLegend As Boolean = True
    Public Property Legend As String = ""
    Public ReadOnly Property Points As New DataPointCollection
    Public Property YAxisType As AxisType = AxisType.Primary

    Public Sub Dispose() Implements IDisposable.Dispose
        Points.Clear()
    End Sub
End Class

Public Class DataPoint
    Friend Sub New(x As Double, y As Double)
        XValue = x
        YValues = {y}
    End Sub

    Public ReadOnly Property XValue As Double
    Public ReadOnly Property YValues As Double()
End Class

''' <summary>
''' A series' points. When every X value is 0 (as after InsertY) the points are drawn at X = 1, 2,
''' 3 ... by position. A NaN Y value leaves a gap.
''' </summary>
Public Class DataPointCollection
    Inherits Collection(Of DataPoint)
    Implements IDisposable

    Friend Sub New()
    End Sub

    Public Function AddXY(xValue As Double, yValue As Double) As Integer
        Add(New DataPoint(xValue, yValue))
        Return Count - 1
    End Function

    Public Sub InsertY(index As Integer, yValue As Double)
        Insert(index, New DataPoint(0, yValue))
    End Sub

    ''' <summary>
    ''' The chart repaints from a UI-thread timer, never in the middle of a caller's batch of
    ''' changes, so there is nothing to hold back here.
    ''' </summary>
    Public Sub SuspendUpdates()
    End Sub

    Public Sub ResumeUpdates()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Clear()
    End Sub

    Friend ReadOnly Property IsIndexed As Boolean
        Get
            Return Items.All(Function(p) p.XValue = 0)
        End Get
    End Property
End Class
