''' <summary>
''' Exception for invalid CSV input; the row and column constructors build a message naming that
''' position, in Japanese, or in English when the overload with a third string argument is used.
''' </summary>
Public Class InvalidCsvFoundException
    Inherits Exception
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal row As Integer, col As Integer)
        MyBase.New(col & "列の" & row & "行目に不正な値があります。" + vbCrLf + "該当箇所の値を確認してください")
    End Sub

    Public Sub New(ByVal row As Integer, col As Integer, ByVal en As String)
        MyBase.New("There is format error in the " & col & " line of " & row & " row." + vbCrLf + "Please check the Preset value.")
    End Sub
End Class
