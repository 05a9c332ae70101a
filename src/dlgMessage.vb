''' <summary>
''' 待機メッセージ（モードレス）：運転準備入り／待機状態への移行中に表示し、frmControl が閉じる。
''' </summary>
Public Class dlgMessage

    ''' <summary>
    ''' 表示するメッセージ
    ''' </summary>
    Public Property Message As String
        Get
            Return lblMessage.Text
        End Get
        Set(ByVal value As String)
            lblMessage.Text = value
        End Set
    End Property

End Class
