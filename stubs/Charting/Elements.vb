' A stand-in for the framework's chart control (System.Windows.Forms.DataVisualization.Charting),
' for running under Mono. Named elements, their collections, the legend and the tooltip event.

''' <summary>Base of chart areas, series and legends: an element found by name.</summary>
Public MustInherit Class ChartNamedElement
    Public Property Name As String = ""
End Class

''' <summary>
''' A list of named elements, indexed by position or by name. Names are unique; an element added
''' without one is named after its type ("Series1", "ChartArea2" ...).
''' </summary>
Public Class ChartNamedElementCollection(Of T As ChartNamedElement)
    Inherits Collection(Of T)

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Get throws ArgumentException for an unknown name. Set adds the element when neither the
    ''' name nor the element is present, replaces the element of that name when the element is
    ''' not present, and throws when the element is present under another name.
    ''' </summary>
    Default Public Overloads Property Item(name As String) As T
        Get
            Dim index = IndexOf(name)
            If index < 0 Then Throw New ArgumentException($"A chart element with the name '{name}' could not be found in the '{GetType(T).Name}Collection'.")
            Return Me(index)
        End Get
        Set(value As T)
            Dim nameIndex = IndexOf(name)
            Dim itemIndex = IndexOf(value)
            If nameIndex < 0 AndAlso itemIndex < 0 Then
                Add(value)
            ElseIf itemIndex < 0 Then
                Me(nameIndex) = value
            ElseIf nameIndex <> itemIndex Then
                Throw New ArgumentException($"A chart element with the name '{name}' already exists in the '{GetType(T).Name}Collection'.")
            End If
        End Set
    End Property

    Private Overloads Function IndexOf(name As String) As Integer
        For i = 0 To Count - 1
            If Me(i).Name = name Then Return i
        Next
        Return -1
    End Function

    Protected Overrides Sub InsertItem(index As Integer, item As T)
        If String.IsNullOrEmpty(item.Name) Then
            Dim n = Count + 1
            While IndexOf(GetType(T).Name & n) >= 0
                n += 1
            End While
            item.Name = GetType(T).Name & n
        ElseIf IndexOf(item.Name) >= 0 Then
            Throw New ArgumentException($"A chart element with the name '{item.Name}' already exists in the '{GetType(T).Name}Collection'.")
        End If
        MyBase.InsertItem(index, item)
    End Sub

    Protected Overrides Sub SetItem(index As Integer, item As T)
        Dim other = IndexOf(item.Name)
        If other >= 0 AndAlso other <> index Then Throw New ArgumentException($"A chart element with the name '{item.Name}' already exists in the '{GetType(T).Name}Collection'.")
        MyBase.SetItem(index, item)
    End Sub
End Class

''' <summary>
''' Lists the visible series whose Legend names it (or is empty, for the first legend), in one row
''' above the chart area named by DockedToChartArea, or above the chart when that is empty.
''' </summary>
Public Class Legend
    Inherits ChartNamedElement

    Public Property Alignment As StringAlignment = StringAlignment.Near
    Public Property BackColor As Color = Color.Empty
    Public Property DockedToChartArea As String = ""
    Public Property Docking As Docking = Docking.Top
    Public Property Enabled As Boolean = True
    Public Property IsDockedInsideChartArea As Boolean = True
    Public Property IsTextAutoFit As Boolean = True
    Public Property TitleFont As Font
End Class

Public Class ToolTipEventArgs
    Inherits EventArgs

    Friend Sub New(result As HitTestResult)
        HitTestResult = result
    End Sub

    Public ReadOnly Property HitTestResult As HitTestResult
End Class

''' <summary>What lies under the mouse: a data point (with its series and index) or nothing.</summary>
Public Class HitTestResult
    Friend Sub New(type As ChartElementType, series As Series, pointIndex As Integer)
        ChartElementType = type
        Me.Series = series
        Me.PointIndex = pointIndex
    End Sub

    Public ReadOnly Property ChartElementType As ChartElementType
    Public ReadOnly Property PointIndex As Integer
    Public ReadOnly Property Series As Series
End Class
