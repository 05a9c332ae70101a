''' <summary>
''' プログラム送信中（モーダル）：frmControl の登録で表示し、送信が終わると（blnSndProg = False）閉じる。
''' 接続が切れた場合も閉じる。
''' </summary>
Public Class Dialog1

    Private Sub Dialog1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If frmMain.blnMsgLng = True Then
            lblMessage.Text = "プログラムデータを送信しています。しばらくお待ちください。"
        Else
            lblMessage.Text = "Sending the program data. Please wait."
        End If
        ' Polling begins only once the form has loaded.
        Timer.Start()
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' Either condition alone closes the dialog: the send has finished, or the connection has
        ' gone offline.
        If frmMain.blnSndProg = False OrElse frmMain.GetAppStat() = frmMain.AppStateNum.APP_OFFLINE Then
            Timer.Stop()
            Me.Close()
        End If
    End Sub

End Class
