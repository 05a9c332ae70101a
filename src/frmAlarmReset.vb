''' <summary>
''' Alarm and Buzzer：アラーム発生時に frmMain.showfrmAlarmReset が開く MDI 子フォーム。
''' メニュー（Window > Alarm and Buzzer）のチェックは本フォームの表示に従う。
''' </summary>
Public Class frmAlarmReset

    Private Sub frmAlarmReset_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        frmMain.chkAlarm.Checked = Me.Visible
    End Sub

    Private Sub frmAlarmReset_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        frmMain.chkAlarm.Checked = False
    End Sub

    ' Alarm Clear（モニタの警報表示も戻す）
    Private Sub btnAlarmClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAlarmClear.Click
        ' The alarm is cleared first, then the monitor display is reset, and closing comes last,
        ' which also unchecks the menu item through FormClosed.
        frmMain.SetAlmCle()
        frmMonitor.ClearlblMode()
        Me.Close()
    End Sub

    ' Buzzer Stop
    Private Sub btnBuzzerStop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBuzzerStop.Click
        ' Unlike Alarm Clear, this leaves the form open, so the alarm can still be cleared
        ' afterwards.
        frmMain.SetBuzzerStop()
    End Sub

End Class
