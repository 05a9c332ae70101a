' A stand-in for the framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' for running under Mono. Only the enumeration values that the program uses are declared.

Public Enum AxisType
    Primary
    Secondary
End Enum

Public Enum ChartColorPalette
    SemiTransparent
End Enum

Public Enum ChartDashStyle
    NotSet
    Dot
    Solid
End Enum

Public Enum ChartElementType
    [Nothing]
    DataPoint
End Enum

Public Enum DateTimeIntervalType
    Number
    Seconds
End Enum

''' <summary>Legends are always drawn above their area or the chart.</summary>
Public Enum Docking
    Top
End Enum

Public Enum ScrollBarButtonStyles
    SmallScroll
End Enum

''' <summary>Line and FastLine are drawn as polylines, Area as filled polygons.</summary>
Public Enum SeriesChartType
    Line
    FastLine
    Area
End Enum

Public Enum TickMarkStyle
    None
End Enum
