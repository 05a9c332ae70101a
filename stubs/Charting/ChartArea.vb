' A stand-in for the framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' for running under Mono. Chart areas, their axes and what hangs off an axis.

Public Class ChartArea
    Inherits ChartNamedElement

    Public ReadOnly Property AxisX As New Axis(isVertical:=False)
    ''' <summary>Stored only: no series is drawn against the secondary X axis.</summary>
    Public ReadOnly Property AxisX2 As New Axis(isVertical:=False)
    Public ReadOnly Property AxisY As New Axis(isVertical:=True)
    Public ReadOnly Property AxisY2 As New Axis(isVertical:=True)
    Public Property BackColor As Color = Color.Empty
    ''' <summary>Solid draws a black frame round the plot.</summary>
    Public Property BorderDashStyle As ChartDashStyle = ChartDashStyle.NotSet
    Public ReadOnly Property CursorY As New Cursor
    ''' <summary>The plot inside the area, in percent of the area.</summary>
    Public ReadOnly Property InnerPlotPosition As New ElementPosition
    ''' <summary>The area in percent of the chart; areas left on Auto share the chart's height.</summary>
    Public ReadOnly Property Position As New ElementPosition
    Public Property Visible As Boolean = True
End Class

''' <summary>
''' Minimum, Maximum and the intervals are NaN or 0 when not set; the chart then scales the axis
''' from the points of the series drawn against it.
''' </summary>
Public Class Axis
    Friend Sub New(isVertical As Boolean)
        Me.IsVertical = isVertical
    End Sub

    Friend ReadOnly IsVertical As Boolean
    ''' <summary>Whole range and visible range, set by the chart each time it lays out.</summary>
    Friend Lo, Hi, ViewLo, ViewHi, AutoInterval As Double

    Public Property Interval As Double
    Public Property IsLabelAutoFit As Boolean = True
    Public Property IsMarginVisible As Boolean = True
    Public Property IsReversed As Boolean
    Public Property LabelAutoFitMaxFontSize As Integer = 10
    Public Property LabelAutoFitMinFontSize As Integer = 6
    Public ReadOnly Property LabelStyle As New LabelStyle
    Public ReadOnly Property MajorGrid As New Grid With {.Enabled = True}
    Public ReadOnly Property MajorTickMark As New TickMark With {.Enabled = True}
    Public Property Maximum As Double = Double.NaN
    Public Property MaximumAutoSize As Single = 75
    Public Property Minimum As Double = Double.NaN
    Public ReadOnly Property MinorGrid As New Grid
    Public ReadOnly Property MinorTickMark As New TickMark
    ''' <summary>Position and Size narrow the visible range; there is no scroll bar to move it.</summary>
    Public ReadOnly Property ScaleView As New AxisScaleView
    Public ReadOnly Property ScrollBar As New AxisScrollBar
    ''' <summary>Each strip is drawn once, from IntervalOffset to IntervalOffset + StripWidth.</summary>
    Public ReadOnly Property StripLines As New Collection(Of StripLine)
    Public Property TitleForeColor As Color = Color.Black

    ''' <summary>Pixel position of value along the plot rectangle.</summary>
    Friend Function ToPixel(value As Double, plot As RectangleF) As Single
        Dim f = (value - ViewLo) / (ViewHi - ViewLo)
        If IsVertical Xor IsReversed Then f = 1 - f
        Dim p = If(IsVertical, plot.Top + f * plot.Height, plot.Left + f * plot.Width)
        Return CSng(Math.Max(-1000000.0, Math.Min(1000000.0, p)))
    End Function
End Class

Public Class Grid
    Public Property Enabled As Boolean
    ''' <summary>0 or NaN: the axis interval (a fifth of it for a minor grid).</summary>
    Public Property Interval As Double
    Public Property IntervalOffset As Double
    Public Property LineColor As Color = Color.Black
    Public Property LineDashStyle As ChartDashStyle = ChartDashStyle.Solid
End Class

''' <summary>Stored only: tick marks are not drawn.</summary>
Public Class TickMark
    Inherits Grid

    Public Property Size As Single = 1
    Public Property TickMarkStyle As TickMarkStyle
End Class

Public Class LabelStyle
    Public Property Enabled As Boolean = True
    Public Property Font As Font
    Public Property ForeColor As Color = Color.Black
    ''' <summary>0 or NaN: the axis interval.</summary>
    Public Property Interval As Double
    Public Property TruncatedLabels As Boolean
End Class

Public Class AxisScaleView
    Public Property Position As Double = Double.NaN
    Public Property Size As Double = Double.NaN
    Public Property SmallScrollSize As Double = Double.NaN
End Class

''' <summary>Stored only.</summary>
Public Class AxisScrollBar
    Public Property BackColor As Color
    Public Property ButtonColor As Color
    Public Property ButtonStyle As ScrollBarButtonStyles
    Public Property Enabled As Boolean = True
    Public Property IsPositionedInside As Boolean = True
    Public Property Size As Double = 14
End Class

''' <summary>Stored only.</summary>
Public Class Cursor
    Public Property AxisType As AxisType
End Class

''' <summary>A rectangle in percent of its container. Setting any side turns Auto off.</summary>
Public Class ElementPosition
    Private _x, _y, _width, _height As Single

    Public Property Auto As Boolean = True

    Public Property X As Single
        Get
            Return _x
        End Get
        Set(value As Single)
            _x = value : Auto = False
        End Set
    End Property

    Public Property Y As Single
        Get
            Return _y
        End Get
        Set(value As Single)
            _y = value : Auto = False
        End Set
    End Property

    Public Property Width As Single
        Get
            Return _width
        End Get
        Set(value As Single)
            _width = value : Auto = False
        End Set
    End Property

    Public Property Height As Single
        Get
            Return _height
        End Get
        Set(value As Single)
            _height = value : Auto = False
        End Set
    End Property

    ''' <summary>The rectangle within outer.</summary>
    Friend Function Within(outer As RectangleF) As RectangleF
        Return New RectangleF(outer.X + outer.Width * _x / 100, outer.Y + outer.Height * _y / 100,
                              outer.Width * _width / 100, outer.Height * _height / 100)
    End Function
End Class

''' <summary>
''' A band across the plot at IntervalOffset, StripWidth thick (at least one pixel, drawn grey),
''' carrying Text at its upper edge, placed by TextAlignment.
''' </summary>
Public Class StripLine
    Public Property Font As Font
    Public Property IntervalOffset As Double
    Public Property StripWidth As Double
    ''' <summary>Stored only: widths are in axis units.</summary>
    Public Property StripWidthType As DateTimeIntervalType
    Public Property Text As String = ""
    Public Property TextAlignment As StringAlignment = StringAlignment.Far
End Class
