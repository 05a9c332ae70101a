' Drives a monitoring window that shows status labels and a color-coded, timestamped log. On load
' it restores the saved position, applies fonts and fills the labels with the "- - - -"
' placeholder, which the reset methods write back later. The window's class style disables its
' close button. A timer hands each refresh to frmMain.MonitorRenewal, while AddLog and ClearLog
' manage the shared rich text log.
Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

    Private Sub SetFanStatus(ByVal blnSet As Boolean)
        Dim FanColor As System.Drawing.Color
        Dim FanStatus As String

        ' True shows "FAN STATUS" in red; False blanks the label and sets its color back to black.
        If blnSet = True Then
            ' 吸気ファン有効
            FanColor = System.Drawing.Color.Red
            FanStatus = "FAN STATUS"
        Else
            ' 吸気ファン無効 (電源は入っている)
            FanColor = System.Drawing.Color.Black
            FanStatus = ""
        End If

        ' ラベル表示設定
        lblFanStatus.ForeColor = FanColor
        lblFanStatus.Text = FanStatus

    End Sub

    ''' <summary>
    ''' ウィンドウのクラススタイルを設定する
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Const CS_NOCLOSE As Integer = &H200 ' 閉じるボタンを無効にするスタイル
            Dim param As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' OR adds the no-close flag while keeping every class style bit the base form already
            ' set; the property is read when the window handle is created.
            param.ClassStyle = param.ClassStyle Or CS_NOCLOSE
            Return param
        End Get
    End Property

    ''' <summary>
    ''' 初期処理
    ''' </summary>
    Private Sub frmMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 描画をダブルバッファにする
        Me.DoubleBuffered = True

        'フォームの位置の設定
        Me.Location = My.Settings.frmMonitorLocation

        ' フォントの設定
        lblName.Font = New Font("Meiryo UI", 12)

        ' 初期化
        lblName.Text = "Non-connection"
        lblElapsedTime.Text = "- - - -"
        lblPrgIndex.Text = "- - - -"
        lblPrgLoop.Text = "- - - -"
        lblMode.Text = "- - - -"
        lblLimit.Text = "- - - -"
        richTextBox.Text = ""
        lblFanStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Blanks LblParaDev and gives lblPrgIndex the same 14 pt font that ResetLabelProg uses.
    ''' </summary>
    Public Sub Para_Dev_Set(ByVal intPara As Integer)
        LblParaDev.Text = ""
        lblPrgIndex.Font = New Font("Meiryo UI", 14)
    End Sub

    ''' <summary>
    ''' デフォルトの監視ウィンドウの場所に移動する
    ''' </summary>
    Public Sub DefaultLocation()
        ' For a top-level form this is the screen's top-left corner.
        Me.Location = New Point(0, 0)
    End Sub

    ''' <summary>
    ''' プログラム系監視項目のリセット
    ''' </summary>
    Public Sub ResetLabelProg()
        lblElapsedTime.Text = "- - - -"
        lblPrgIndex.Text = "- - - -"
        lblPrgLoop.Text = "- - - -"
        lblPrgIndex.Font = New Font("Meiryo UI", 14)
    End Sub

    ''' <summary>
    ''' タイマーで呼び出し
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' The timer's interval decides how often frmMain refreshes this window.
        frmMain.MonitorRenewal()
    End Sub

    ''' <summary>
    ''' ログ追加
    ''' </summary>
    ''' <remarks>コントロールを外部からアクセスし、他のプロパティを変更することはThread unsafe。</remarks>
    Public Sub AddLog(ByVal strLogtext As String, ByVal LogtxtColor As Color)
        richTextBox.SelectionLength = 0
        ' 先頭行でない場合改行
        If 0 < richTextBox.Text.Length Then
            ' The newline goes only between entries, so the first entry has no blank line above
            ' it.
            richTextBox.AppendText(Environment.NewLine)
        End If
        ' 時間の追記
        richTextBox.SelectionColor = Color.Black
        ' Each SelectionColor applies to the text appended after it, so AddLog("Start",
        ' Color.Blue) writes "<now> : " in black and "Start" in blue.
        richTextBox.AppendText(System.DateTime.Now.ToString() + " : ")
        ' 内容の追記
        richTextBox.SelectionColor = LogtxtColor
        richTextBox.AppendText(strLogtext)
        ' テキストを追加したらスクロール
        richTextBox.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' ログクリア
    ''' </summary>
    Public Sub ClearLog()
        ' With the text empty, the next AddLog skips its leading newline.
        richTextBox.Text = ""
    End Sub

    Public Sub ClearlblMode()
        ' EmergencyStop
        If lblMode.ForeColor = Color.Red Then
            ' The reset happens only while lblMode is red; any other mode text stays as it is.
            lblMode.Font = New Font("Meiryo UI", 14.25)
            lblMode.Text = "- - - -"
        End If
    End Sub

End Class
