' Handles the control form's buttons and periodic work: clearing the two program editors, asking
' to confirm start-up, standby and output requests before queuing commands through
' frmMain.EnqueSend, and enabling or colouring the buttons. A click sets blnPressingBtnStartUp or
' blnPressingBtnStandby after the command is queued. ProcCheckStatusACDC later reads the status
' values and maps them to one of four eAcdcState values. From that state it sets the buttons,
' shows or closes the wait popup and clears those flags. Timer_Tick compares the values in pspCtrl
' with cached fields and passes only changed ones to frmMain's setters. frmMain.intAppStat gates
' most actions, and frmMain.blnMsgLng picks the Japanese or English text.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports WindowsApplication.frmMain

Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

#Region ""

#End Region

#Region "Form Event"
#Region "Form Control Clear"
    '2013.04.18 ADD ---------------------------------------------------------->>>>>
    Public Sub ProgramEditNew1()
        ' Paired with EndControlUpdate at the end of the method, so an early exit added between
        ' them would skip the closing call.
        BeginControlUpdate(DataGridView1)
        '-- Program Edit --------------------------------------
        Dim i As Integer
        ' Clears columns 0 to 2 of the first frmMain.intProgRows rows and resets column 0 to
        ' white; rows beyond that count keep their contents.
        For i = 0 To frmMain.intProgRows - 1
            DataGridView1(0, i).Value = ""
            DataGridView1(0, i).Style.BackColor = Color.White
            DataGridView1(1, i).Value = ""
            DataGridView1(2, i).Value = ""
        Next
        txtEddProgCycle.Text = "0"
        txtEddProgName.Text = ""

        ' During APP_INIT the tab is left alone, so clearing the editor at start-up does not
        ' change the visible page; later calls switch to tab 1.
        If frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then
            tabControl.SelectedIndex = 1
        End If
        DataGridView1.Focus()
        DataGridView1.CurrentCell = DataGridView1(0, 0)
        EndControlUpdate(DataGridView1)
    End Sub

    Public Sub ProgramEditNew2()
        BeginControlUpdate(DataGridView2)
        '-- Program Edit --------------------------------------
        Dim i As Integer
        ' DataGridView2's cells are not written here; instead three arrays are cleared over
        ' indexes 0 to 1024*1024-1 (1,048,576 entries each), so each of DataGridCol0, DataGridCol1
        ' and DataGridCol2 must hold at least that many entries.
        For i = 0 To 1024 * 1024 - 1           '2015.06.15 add
            DataGridCol0(i) = Nothing
            DataGridCol1(i) = Nothing
            DataGridCol2(i) = Nothing
        Next
        txtEddProgCycle2.Text = "0"
        txtEddProgName2.Text = ""

        ' Same rule as the first editor, but this editor's page is tab 2.
        If frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then

            tabControl.SelectedIndex = 2
        End If
        DataGridView2.Focus()
        DataGridView2.CurrentCell = DataGridView2(0, 0)
        EndControlUpdate(DataGridView2)
    End Sub

#End Region

#Region "Set Location"
    Public Sub DefaultLocation()
        ' X is frmMonitor's width, not its right edge, so the forms sit side by side only when
        ' frmMonitor is at x = 0; for example, a 900-pixel-wide monitor form places this form at
        ' (900, 0).
        Me.Location = New System.Drawing.Point(frmMonitor.Width, 0)
    End Sub
#End Region

#Region "Startup/Standby"
    ''' <summary>
    ''' Checks run in a fixed order: an active alarm returns silently, then external
    ''' start-up/standby control shows an error, then APP_INIT or APP_OFFLINE does nothing, and only
    ''' then does the user confirm "CONT:PERM:COND 1".
    ''' </summary>
    Private Sub btnStartUp_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnStartUp.Click
        Dim strMessage As String
        ' Only the Start Up and Output On handlers check the alarm flag; the Standby and Output
        ' Off handlers still act during an alarm.
        If frmMain.blnAlarmOccurring Then '警報発生状態
            Return
        End If


        ' Both the option and blnExtContStanbyStartup must be true to block the button; with the
        ' option disabled, the flag alone has no effect.
        If frmMain.GetOpt_Enable() AndAlso frmMain.blnExtContStanbyStartup Then
            '2014-4-7 メッセージ統一 プロジェクト名を表示するように
            If frmMain.blnMsgLng Then
                strMessage = "汎用入力ポートでのSTANDBY/START UP制御が有効のため、" + Chr(13) + Chr(10) + "画面からのSTANDBY/START UP制御はできません。"
            Else
                strMessage = "STANDBY/START UP control is not available on the PC," + Chr(13) + Chr(10) + "since the control has been enabled at the External Contact Input."
            End If
            ' Every error box in this file takes its title from the assembly name.
            MessageBox.Show(strMessage, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' In APP_INIT the whole block is skipped, so the click has no effect and shows no message.
        If frmMain.intAppStat <> AppStateNum.APP_INIT Then
            If (frmMain.intAppStat = AppStateNum.APP_OFFLINE) Then
                Exit Sub
            End If

            If frmMain.blnMsgLng Then
                strMessage = "接続装置の運転準備を入れますか?"
            Else
                strMessage = "Are you sure you want to turn on the Ready of the system?"
            End If
            If MessageBox.Show(strMessage, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                frmMain.EnqueSend("CONT:PERM:COND 1", frmMain.SendStateNum.CONT_PERM_COND)
                ' Set only after the user answers Yes. ProcCheckStatusACDC keeps the Start Up
                ' button from being enabled again while this is true and clears it when the status
                ' first reaches ACDC_STATE4.
                blnPressingBtnStartUp = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same guard order as Start Up, except for the alarm check, and stops a running
    ''' program before "CONT:PERM:COND 0" is queued.
    ''' </summary>
    Private Sub btnStandby_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnStandby.Click
        Dim strMessage As String

        If frmMain.GetOpt_Enable() AndAlso frmMain.blnExtContStanbyStartup Then
            '2014-4-7 メッセージ統一 プロジェクト名を表示するように
            If frmMain.blnMsgLng Then
                strMessage = "汎用入力ポートでのSTANDBY/START UP制御が有効のため、" + Chr(13) + Chr(10) + "画面からのSTANDBY/START UP制御はできません。"
            Else
                strMessage = "STANDBY/START UP control is not available on the PC," + Chr(13) + Chr(10) + "since the control has been enabled at the External Contact Input."
            End If
            MessageBox.Show(strMessage, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If frmMain.intAppStat <> AppStateNum.APP_INIT Then
            If (frmMain.intAppStat = AppStateNum.APP_OFFLINE) Then
                Exit Sub
            End If
            If frmMain.blnMsgLng Then
                strMessage = "接続装置の運転準備を切りますか?"
            Else
                strMessage = "Are you sure you want to turn off the Ready of the system?"
            End If
            If MessageBox.Show(strMessage, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then
                ' Start disabled with Stop enabled counts as a running program. The stop is
                ' requested first, so it comes before the standby command, either as a queued
                ' "OUTP:RUN 0" in internal mode or as direct frmMain calls otherwise.
                If btnPrgStart.Enabled = False AndAlso _
                    btnPrgStop.Enabled = True Then
                    If rbtnInternal.Checked Then
                        frmMain.EnqueSend("OUTP:RUN 0", frmMain.SendStateNum.WAIT_ACK)
                    Else
                        ' In the non-internal case no run-off command is queued; ProgramStop,
                        ' ProgCont_Enable_True and ProgramEndTofrmControl are called in that
                        ' order.
                        frmMain.ProgramStop()               '2015.01.09 add
                        frmMain.ProgCont_Enable_True()      '2015.11.09 add
                        frmMain.ProgramEndTofrmControl()
                    End If
                End If
                frmMain.EnqueSend("CONT:PERM:COND 0", frmMain.SendStateNum.CONT_PERM_COND)
                ' Read by ProcCheckStatusACDC, which will not enable the Standby button while this
                ' is true and clears it on the first poll that moves into ACDC_STATE1.
                blnPressingBtnStandby = True
            End If
        End If
    End Sub

#End Region

#Region "Output/STOP"
    Private Sub btnOutOn_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOutOn.Click
        Dim strMessage As String

        If frmMain.blnAlarmOccurring Then '警報発生状態
            Return
        End If

        ' When external control is active, the Japanese text depends on intExtContType (2 means
        ' program RUN/STOP control, any other value means output ON/OFF control). The English text
        ' is the same for both.
        If frmMain.blnExtCont = True Then
            '2014-4-7 メッセージ統一 プロジェクト名を表示するように
            If frmMain.blnMsgLng Then
                If frmMain.intExtContType = 2 Then
                    MessageBox.Show("汎用入力ポートでのプログラムのRUN/STOP制御が有効のため、" + Chr(13) + Chr(10) + "画面からの出力ON/OFF制御はできません。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("汎用入力ポートでの出力ON/OFF制御が有効のため、" + Chr(13) + Chr(10) + "画面からの出力ON/OFF制御はできません。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else
                '2014-4-7 メッセージ統一 "Output ON/OFF control is not available on the screen," を"Output ON/OFF control is not available on the PC," に変更
                MessageBox.Show("Output ON/OFF control is not available on the PC," + Chr(13) + Chr(10) + "since the control has been enabled at the External Contact Input.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If


        ' Both language branches do the same work and differ only in the prompt, so a change to
        ' one must be repeated in the other.
        If frmMain.blnMsgLng Then
            If frmMain.intAppStat <> AppStateNum.APP_INIT AndAlso (frmMain.intAppStat <> AppStateNum.APP_OFFLINE) Then

                If MessageBox.Show("接続装置の出力をONにしますか?", Me.GetType().Assembly.GetName().Name, _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then

                    'プログラムON表示、開始クリア
                    frmMonitor.ResetLabelProg()


                    ' Data logging is enabled before "OUTP 1" is queued and even if that command
                    ' later fails, so the flag shows that the user asked for output, not that
                    ' output is on.
                    frmMain.mfLogData.blnMeasFileEna = True        'データログ実行可能にする

                    ' Output on waits in the OUTP_ON send state, while output off uses WAIT_ACK.
                    frmMain.EnqueSend("OUTP 1", frmMain.SendStateNum.OUTP_ON)

                End If
            End If
        Else
            If frmMain.intAppStat <> AppStateNum.APP_INIT AndAlso (frmMain.intAppStat <> AppStateNum.APP_OFFLINE) Then

                If MessageBox.Show("Are you sure you want to turn on the output of the system?", Me.GetType().Assembly.GetName().Name, _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.Yes Then

                    'プログラムON表示、開始クリア
                    frmMonitor.ResetLabelProg()

                    frmMain.mfLogData.blnMeasFileEna = True        'データログ実行可能にする

                    frmMain.EnqueSend("OUTP 1", frmMain.SendStateNum.OUTP_ON)

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike Output On, this has no alarm check, no confirmation and no application-state check.
    ''' Once external control is off, every click clears blnMeasFileEna and queues "OUTP 0", even in
    ''' APP_INIT or APP_OFFLINE.
    ''' </summary>
    Private Sub btnOutOff_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnOutOff.Click
        Dim strMessage As String

        If frmMain.blnExtCont = True Then
            '2014-4-7 メッセージ統一 プロジェクト名を表示するように
            If frmMain.blnMsgLng Then
                If frmMain.intExtContType = 2 Then
                    MessageBox.Show("汎用入力ポートでのプログラムのRUN/STOP制御が有効のため、" + Chr(13) + Chr(10) + "画面からの出力ON/OFF制御はできません。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("汎用入力ポートでの出力ON/OFF制御が有効のため、" + Chr(13) + Chr(10) + "画面からの出力ON/OFF制御はできません。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                '2014-4-7 メッセージ統一 "Output ON/OFF control is not available on the screen," を"Output ON/OFF control is not available on the PC," に変更
                MessageBox.Show("Output ON/OFF control is not available on the PC," + Chr(13) + Chr(10) + "since the control has been enabled at the External Contact Input.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If


        ' Logging is turned off before the off command is queued, so no further measurement file
        ' data is enabled from this point.
        frmMain.mfLogData.blnMeasFileEna = False        'データログ実行不可にする

        frmMain.EnqueSend("OUTP 0", frmMain.SendStateNum.WAIT_ACK)

    End Sub

#End Region

#Region "Button Control"

    ''' <summary>
    ''' Start Up and Standby are always shown or hidden together.
    ''' </summary>
    Public Sub SetVisibleButtonStartupStandby(ByVal blnVisible As Boolean)
        btnStartUp.Visible = blnVisible
        btnStandby.Visible = blnVisible
    End Sub

    ''' <summary>
    ''' All six setters use the same scheme: disabled is LightGray, while the Start Up, Output On
    ''' and Program Start buttons turn LightPink and the Standby, Output Off and Program Stop
    ''' buttons turn PowderBlue when enabled.
    ''' </summary>
    Public Sub SetEnableButtonStartup(ByVal bEnable As Boolean)
        Dim col As Color = Color.LightGray
        If bEnable Then col = Color.LightPink
        btnStartUp.BackColor = col
        btnStartUp.Enabled = bEnable
    End Sub

    Public Sub SetEnableButtonStandby(ByVal bEnable As Boolean)
        Dim col As Color = System.Drawing.Color.LightGray
        If bEnable Then col = Color.PowderBlue
        btnStandby.BackColor = col
        btnStandby.Enabled = bEnable
    End Sub

    Private Sub SetEnableButtonOutOn(ByVal bEnable As Boolean)
        Dim col As Color = Color.LightGray
        If bEnable Then col = Color.LightPink
        btnOutOn.BackColor = col
        btnOutOn.Enabled = bEnable
    End Sub

    Private Sub SetEnableButtonOutOff(ByVal bEnable As Boolean)
        Dim col As Color = Color.LightGray
        If bEnable Then col = Color.PowderBlue
        btnOutOff.BackColor = col
        btnOutOff.Enabled = bEnable
    End Sub

    Private Sub SetEnableButtonPrgStart(ByVal bEnable As Boolean)
        Dim col As Color = System.Drawing.Color.LightGray
        If bEnable Then col = Color.LightPink
        btnPrgStart.BackColor = col
        btnPrgStart.Enabled = bEnable
    End Sub

    Private Sub SetEnableButtonPrgStop(ByVal bEnable As Boolean)
        Dim col As Color = Color.LightGray
        If bEnable Then col = Color.PowderBlue
        btnPrgStop.BackColor = col
        btnPrgStop.Enabled = bEnable
    End Sub
#End Region

#Region "Wait Message"
    ''' <summary>
    ''' With bDisp False, any open popup is closed, disposed and released. With bDisp True, a popup
    ''' opens only if none exists, so a second call with a different intOperation keeps the old text
    ''' until the popup is closed.
    ''' </summary>
    Public Sub DispPopupMessage(ByVal bDisp As Boolean, Optional ByVal intOperation As Integer = 0)
        Dim strMessage As String

        If bDisp = False Then
            If Not (dlgPopupMsg Is Nothing) Then
                dlgPopupMsg.Close()
                dlgPopupMsg.Dispose()
                dlgPopupMsg = Nothing
            End If
        Else
            If Not (dlgPopupMsg Is Nothing) Then
                ' ProcCheckStatusACDC calls this on every poll in ACDC_STATE2 or ACDC_STATE3, and
                ' this early return keeps those repeated calls from stacking dialogs.
                Return
            End If
            dlgPopupMsg = New dlgMessage()
            ' Only 1 selects the ready-on text; 2, the default 0 and any other value all show the
            ' standby text.
            Select Case intOperation
                Case 2
                    If frmMain.blnMsgLng = True Then
                        strMessage = "待機状態へ移行しています。しばらくお待ちください。"
                    Else
                        strMessage = "Switching to the standby state. Please wait."
                    End If
                Case 1
                    If frmMain.blnMsgLng = True Then
                        strMessage = "運転準備入りへ移行しています。しばらくお待ちください。"
                    Else
                        strMessage = "Switching to the Ready on. Please wait."
                    End If
                Case Else
                    If frmMain.blnMsgLng = True Then
                        strMessage = "待機状態へ移行しています。しばらくお待ちください。"
                    Else
                        strMessage = "Switching to the standby state. Please wait."
                    End If
            End Select
            dlgPopupMsg.Message = strMessage
            ' Show opens the dialog without blocking, so the status polling keeps running while it
            ' is displayed.
            dlgPopupMsg.Show()

        End If
    End Sub

    ''' <summary>
    ''' Brings an existing visible popup to the front; does nothing when none is open or it is
    ''' hidden.
    ''' </summary>
    Public Sub SelectPopupMessage()
        If (dlgPopupMsg Is Nothing) Then
            Return
        End If
        If dlgPopupMsg.Visible Then
            dlgPopupMsg.Select()
        End If
    End Sub

#End Region

#Region "ButtonControl and Status ACDC"
    ''' <summary>
    ''' Maps two status values to four states. ACDC 0 with standby 0 is STATE1 (only Start Up
    ''' usable). ACDC 0 with standby non-zero is STATE2 (ready-on popup). Any non-zero ACDC with
    ''' standby 0 is STATE3 (standby popup). Both non-zero is STATE4 (run controls usable).
    ''' </summary>
    Public Sub ProcCheckStatusACDC()

        If (frmMain.intAppStat <> AppStateNum.APP_INIT) Then
            If (frmMain.intAppStat = AppStateNum.APP_OFFLINE) Then
                Exit Sub
            End If

            ' ACDC状態の取得
            If frmMain.GetOpt_Enable() = False Then
                Exit Sub
            End If
            Dim iAcDcStatus As Integer
            Dim iStandbyStatus As Integer
            iAcDcStatus = frmMain.GetSts_ACDC_STATUS()
            iStandbyStatus = frmMain.GetSts_STANDBY_START_UP()
            If iAcDcStatus = 0 Then
                If iStandbyStatus = 0 Then
                    ' eAcdcState still holds the previous poll's state here, so the standby flag
                    ' is cleared only on entry into STATE1. For example, after a Standby click the
                    ' status passes through STATE3 and then 0/0, so STATE3 is not STATE1 and the
                    ' flag is cleared.
                    If eAcdcState <> AcdcStateNum.ACDC_STATE1 Then
                        If blnPressingBtnStandby Then
                            blnPressingBtnStandby = False
                        End If
                    End If
                    ' Each setter is called only when Enabled must change, so repeated polls do
                    ' not rewrite colour and state that are already correct.
                    If btnOutOn.Enabled Then
                        SetEnableButtonOutOn(False)
                    End If
                    If btnOutOff.Enabled Then
                        SetEnableButtonOutOff(False)
                    End If
                    If btnPrgStart.Enabled Then
                        SetEnableButtonPrgStart(False)
                    End If
                    If btnPrgStop.Enabled Then
                        SetEnableButtonPrgStop(False)
                    End If
                    If btnStandby.Enabled Then
                        SetEnableButtonStandby(False)
                    End If
                    ' A pending Start Up press keeps the button disabled, so it cannot be clicked
                    ' again before the status reaches STATE4.
                    If btnStartUp.Enabled = False AndAlso blnPressingBtnStartUp = False Then
                        SetEnableButtonStartup(True)
                    End If
                    DispPopupMessage(False)
                    eAcdcState = AcdcStateNum.ACDC_STATE1
                Else ' 0 <> iStandbyStatus
                    ' Opens the popup with the ready-on text; if a popup is already open, its
                    ' existing text stays.
                    DispPopupMessage(True, 1)
                    eAcdcState = AcdcStateNum.ACDC_STATE2
                End If
            Else '1 = iAcDcStatus
                If iStandbyStatus = 0 Then
                    ' Uses the default operation 0, which shows the standby text.
                    DispPopupMessage(True)
                    eAcdcState = AcdcStateNum.ACDC_STATE3
                Else ' 0 <> iStandbyStatus
                    ' As with the standby flag in STATE1, the start-up flag is cleared only on the
                    ' first poll that enters STATE4.
                    If eAcdcState <> AcdcStateNum.ACDC_STATE4 Then
                        If blnPressingBtnStartUp Then
                            blnPressingBtnStartUp = False
                        End If
                    End If
                    ' This branch only turns buttons on. While a program runs, only Stop is made
                    ' usable; otherwise Start is enabled, plus Output Off when output is on or
                    ' Output On when it is not.
                    If frmMain.intAppStat = AppStateNum.APP_PROGRAM_RUN Then

                        If btnPrgStop.Enabled = False Then
                            SetEnableButtonPrgStop(True)
                        End If
                    Else
                        If Me.btnPrgStart.Enabled = False Then
                            SetEnableButtonPrgStart(True)
                        End If

                        If frmMain.intAppStat = AppStateNum.APP_OUTPUT_ON Then
                            If btnOutOff.Enabled = False Then
                                SetEnableButtonOutOff(True)
                            End If
                        Else
                            If btnOutOn.Enabled = False Then
                                SetEnableButtonOutOn(True)
                            End If
                        End If
                    End If
                    If btnStartUp.Enabled Then
                        SetEnableButtonStartup(False)
                    End If
                    ' A pending Standby press keeps the Standby button from being enabled again
                    ' here.
                    If btnStandby.Enabled = False AndAlso blnPressingBtnStandby = False Then
                        SetEnableButtonStandby(True)
                    End If
                    DispPopupMessage(False)
                    eAcdcState = AcdcStateNum.ACDC_STATE4
                End If
            End If
        End If

    End Sub
#End Region

#Region " Control Load - 機器設定"
    ''' <summary>
    ''' Colours txtPreset orange when its number lies outside the enabled soft limit for the
    ''' selected mode and white when it is inside or no limit is active. Index 1 uses the current
    ''' limits, 2 the power limits, 3 the resistance limits, and any other index the voltage limits.
    ''' </summary>
    Public Sub SWLimit_Property_check()
        If Me.cmbOpeMode.SelectedIndex = 1 Then
            If frmMain.SWLimit.blnSoftCurrLim = True Then
                ' Empty or non-numeric text is skipped and keeps its previous color.
                If IsNumeric(Me.txtPreset.Text) Then
                    ' The text is converted to a number for each comparison; the bounds are
                    ' inclusive, so a value equal to MAX or min stays white.
                    If frmMain.SWLimit.dblSoftCurrMAX < Me.txtPreset.Text Then
                        Me.txtPreset.BackColor = Color.Orange
                    ElseIf Me.txtPreset.Text < frmMain.SWLimit.dblSoftCurrmin Then
                        Me.txtPreset.BackColor = Color.Orange
                    Else
                        Me.txtPreset.BackColor = Color.White
                    End If
                End If
            Else
                Me.txtPreset.BackColor = Color.White
            End If
        ElseIf Me.cmbOpeMode.SelectedIndex = 2 Then
            If frmMain.SWLimit.blnSoftPowLim = True Then
                If IsNumeric(Me.txtPreset.Text) Then
                    ' With blnW_View set, the power limits are multiplied by 1000 before the
                    ' comparison; for example, a max of 2.5 becomes 2500, so an entry of "2600"
                    ' turns orange and "2400" stays white.
                    If frmMain.blnW_View Then
                        If frmMain.SWLimit.dblSoftPowMAX * 1000 < Me.txtPreset.Text Then
                            Me.txtPreset.BackColor = Color.Orange
                        ElseIf Me.txtPreset.Text < frmMain.SWLimit.dblSoftPowmin * 1000 Then
                            Me.txtPreset.BackColor = Color.Orange
                        Else
                            Me.txtPreset.BackColor = Color.White
                        End If
                    Else
                        If frmMain.SWLimit.dblSoftPowMAX < Me.txtPreset.Text Then
                            Me.txtPreset.BackColor = Color.Orange
                        ElseIf Me.txtPreset.Text < frmMain.SWLimit.dblSoftPowmin Then
                            Me.txtPreset.BackColor = Color.Orange
                        Else
                            Me.txtPreset.BackColor = Color.White
                        End If
                    End If
                End If
            Else
                Me.txtPreset.BackColor = Color.White
            End If
        ElseIf Me.cmbOpeMode.SelectedIndex = 3 Then
            If frmMain.SWLimit.blnSoftResLim = True Then
                If IsNumeric(Me.txtPreset.Text) Then

                    If frmMain.SWLimit.dblSoftResMAX < Me.txtPreset.Text Then
                        Me.txtPreset.BackColor = Color.Orange
                    ElseIf Me.txtPreset.Text < frmMain.SWLimit.dblSoftResmin Then
                        Me.txtPreset.BackColor = Color.Orange
                    Else
                        Me.txtPreset.BackColor = Color.White
                    End If

                End If
            Else
                Me.txtPreset.BackColor = Color.White
            End If
        Else
            If frmMain.SWLimit.blnSoftVoltLim = True Then
                If IsNumeric(Me.txtPreset.Text) Then

                    If frmMain.SWLimit.dblSoftVoltMAX < Me.txtPreset.Text Then
                        Me.txtPreset.BackColor = Color.Orange
                    ElseIf Me.txtPreset.Text < frmMain.SWLimit.dblSoftVoltmin Then
                        Me.txtPreset.BackColor = Color.Orange
                    Else
                        Me.txtPreset.BackColor = Color.White
                    End If

                End If
            Else
                Me.txtPreset.BackColor = Color.White
            End If
        End If
    End Sub

#End Region

#Region "Timer Event"
    ''' <summary>
    ''' Runs only outside APP_INIT and APP_OFFLINE. Each setter is called only when the value in
    ''' pspCtrl differs from the cached copy, and the cache is updated first, so one change produces
    ''' one call.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As System.Object, ByVal e As EventArgs) Handles Timer.Tick
        'Control画面、前回から変更があったら値を保持する
        '  pspCtrl          ... Control画面の表示値

        If (frmMain.intAppStat <> AppStateNum.APP_INIT) Then
            If (frmMain.intAppStat = AppStateNum.APP_OFFLINE) Then
                Return
            End If

            ' The counter resets only while cmbAddr is enabled. It grows on ticks where Stop is
            ' disabled and frmFunction is hidden, and holds its value otherwise; on the 11th such
            ' tick (count above 10) the combo box is enabled again.
            If cmbAddr.Enabled Then
                intCmbdisCnt = 0
            ElseIf (Not btnPrgStop.Enabled) AndAlso Not (frmFunction.Visible) Then

                intCmbdisCnt = intCmbdisCnt + 1
                If intCmbdisCnt > 10 Then
                    cmbAddr.Enabled = True
                End If
            End If

            '-- Voltage --
            If (txtPreset.Text <> "----") AndAlso (frmMain.intAppStat <> AppStateNum.APP_PROGRAM_RUN) Then

                ' Only the setpoint for the selected mode is sent; a changed value for another
                ' mode is neither cached nor sent until that mode is chosen. It is skipped while
                ' the preset shows "----" or a program is running.
                Select Case cmbOpeMode.SelectedIndex
                    Case 1
                        If dblCurr <> pspCtrl.dblCurr Then
                            dblCurr = pspCtrl.dblCurr
                            frmMain.SetCc(pspCtrl.dblCurr)
                        End If
                    Case 2
                        If (dblPow <> pspCtrl.dblPow) Then
                            dblPow = pspCtrl.dblPow
                            frmMain.SetCp(pspCtrl.dblPow)
                        End If
                    Case 3
                        If dblRes <> pspCtrl.dblRes Then
                            dblRes = pspCtrl.dblRes
                            frmMain.SetCr(pspCtrl.dblRes)
                        End If
                    Case Else
                        If (dblVolt <> pspCtrl.dblVolt) Then
                            dblVolt = pspCtrl.dblVolt
                            frmMain.SetCv(pspCtrl.dblVolt)
                        End If
                End Select
            End If

            '-- OVP --
            If (dblOvp <> pspCtrl.dblOvp) Then
                dblOvp = pspCtrl.dblOvp
                frmMain.SetOvp(pspCtrl.dblOvp)
            End If

            '-- POCP --
            If (dblPocp <> pspCtrl.dblPocp) Then
                dblPocp = pspCtrl.dblPocp
                frmMain.SetPocp(pspCtrl.dblPocp)
            End If
            '-- NOCP --
            If (dblNocp <> pspCtrl.dblNocp) Then
                dblNocp = pspCtrl.dblNocp
                frmMain.SetNocp(pspCtrl.dblNocp)
            End If
            '-- POPP --
            If (dblPopp <> pspCtrl.dblPopp) Then
                dblPopp = pspCtrl.dblPopp
                frmMain.SetPopp(pspCtrl.dblPopp)
            End If
            '-- NOPP --
            If (dblNopp <> pspCtrl.dblNopp) Then
                dblNopp = pspCtrl.dblNopp
                frmMain.SetNopp(pspCtrl.dblNopp)
            End If

            '-- UVL --

            If (dblUvl <> pspCtrl.dblUvl) Then
                frmMain.SetUvl(pspCtrl.dblUvl)
            End If


            '-- LVL --

            If (dblLvl <> pspCtrl.dblLvl) Then
                frmMain.SetLvl(pspCtrl.dblLvl)
            End If


            '-- Positive Current Limit --
            If (dblPcl <> pspCtrl.dblPcl) Then
                dblPcl = pspCtrl.dblPcl
                frmMain.SetPcl(pspCtrl.dblPcl)
            End If
            '-- Negative Current limit --
            If (dblNcl <> pspCtrl.dblNcl) Then
                dblNcl = pspCtrl.dblNcl
                frmMain.SetNcl(pspCtrl.dblNcl)
            End If
            '-- Positive Power limit --
            If (dblPpl <> pspCtrl.dblPpl) Then
                dblPpl = pspCtrl.dblPpl
                frmMain.SetPpl(pspCtrl.dblPpl)
            End If
            '-- Negative Power limit --
            If (dblNpl <> pspCtrl.dblNpl) Then
                dblNpl = pspCtrl.dblNpl
                frmMain.SetNpl(pspCtrl.dblNpl)
            End If
            '-- Loop --
            If (intLoop <> pspCtrl.intLoop) Then
                intLoop = pspCtrl.intLoop
                frmMain.SetLoop(pspCtrl.intLoop)
            End If
        End If

    End Sub
#End Region
#End Region

End Class
