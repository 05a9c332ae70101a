''' <summary>
''' Mutable holder for a single integer, set at construction and then read or replaced through Val.
''' </summary>
Public Class CMyData
    Private _data As Integer
    Public Sub New(data As Integer)
        _data = data
    End Sub
    Public Property Val() As Integer
        Get
            Return _data
        End Get
        Set(ByVal value As Integer)
            _data = value
        End Set
    End Property
End Class
