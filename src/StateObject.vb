''' <summary>
''' Holds one socket's receive state: the socket, a 64 KiB raw byte buffer and a StringBuilder for
''' assembling received text.
''' </summary>
Public Class StateObject
    Public sock As System.Net.Sockets.Socket = Nothing  'ソケット
    Public Const buffsize As Integer = 65535            '受信バッファ2の大きさ
    Public bytBuff(64 * 1024 - 1) As Byte               '受信バッファ2
    Public sb As System.Text.StringBuilder = New System.Text.StringBuilder(8000)   '受信データを構築するためのString型
End Class
