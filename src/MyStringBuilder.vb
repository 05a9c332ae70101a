' Buffers text fragments and returns one complete line per SetData call, without its CRLF, while
' keeping any text after it for later calls.
Imports System.Text

Public Class MyStringBuilder

    Private sb As System.Text.StringBuilder

    Public Sub New()
        sb = New StringBuilder(1024)
        sb.Length = 0
    End Sub

    Public Function Length() As Integer
        Return sb.Length
    End Function

    Public Function SetData(ByVal data As String) As String
        'String型データをStringBuilderの末尾に追加
        sb.Append(data)
        Dim ret As Integer
        ret = sb.ToString.IndexOf(vbCrLf)    '末尾にCr+Lfの位置を検索
        If 0 <= ret Then
            Dim line As String
            line = sb.ToString.Substring(0, ret)    'Cr+Lfの前まで、一行を取り出す
            ' Removes ret + 2 characters so the CRLF goes too; for example "ab" & vbCrLf & "cd"
            ' returns "ab" and leaves "cd" buffered.
            sb.Remove(0, ret + 2)                   'Cr+lfまで、一行を削除
            Return line                             '一行を返す
        Else
            Return vbNullChar
        End If
    End Function
End Class
