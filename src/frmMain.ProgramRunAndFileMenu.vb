' Runs a stepped output program on a power supply, keeps the app state in step with the device,
' and handles the program-file menu items. ControlManager loops every 10 ms until the state
' becomes offline. On each pass it moves a running program on through ProgramRun, sends one of
' five measurement queries in turn through EnqueSend, and hands log samples on by filling
' mfLogData and setting fileReady. Timer_Tick handles the form timer: it counts down the receive
' timeout and maps the device's output and program-run flags in pspPS onto intAppStat and the
' frmControl enable states. When ProgramRun reaches its final loop it queues
' ProgramEndTofrmControl with BeginInvoke, and blnProgEndPending makes it return early until that
' method clears the flag.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set just before ProgramEndTofrmControl is queued and cleared at its end. While it is True,
    ''' ProgramRun returns at once, so the end-of-program commands are not sent again before the
    ''' form's thread runs the queued call.
    ''' </summary>
    Private blnProgEndPending As Boolean = False

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' <summary>
    ''' プログラム制御処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProgramRun()

        Dim cpeDelegate As ProgramEndDelegate

        If blnProgEndPending Then
            Return
        End If

        ' lngpreDateTime holds the absolute tick deadline of the current step. Once DateTime.Now
        ' reaches it the program moves to the next step; before that, only sweep updates run.
        If lngpreDateTime <= DateTime.Now.Ticks Then ' ２つ以上の行の処理

            ' The index is at the last step when it equals intIndexEnd2 - 1. Here the program
            ' either finishes or wraps back to step 0 for another loop.
            If pmPrgManage.intIndex = pmPrgManage.intIndexEnd2 - 1 Then ' プログラム終了

                ' A positive lngLoopEnd is a fixed loop count. Zero or less loops without end, and
                ' lngLoop then only counts up and stops at Long.MaxValue so it cannot overflow.
                If 0 < pmPrgManage.lngLoopEnd Then  ' 端ループ繰り返し回数設定


                    ' The program finishes only once the loop counter has reached lngLoopEnd.
                    ' Otherwise the counter is raised below and the index wraps to 0.
                    If pmPrgManage.lngLoop = pmPrgManage.lngLoopEnd Then


                        ' The last step's preset is sent as the final setpoint, with the command
                        ' picked by intMode (0 voltage, 1 current, anything else power). It is
                        ' formatted with the device's digit count in invariant culture, so the
                        ' decimal separator is always a dot; e.g. preset 12.5 with intVolt_Digit 2
                        ' gives "VOLT 12.50".
                        If pmPrgManage.intMode = 0 Then
                            EnqueSend(String.Concat("VOLT ", prPrgData(pmPrgManage.intIndex).dblPreset.ToString("F" + pspPS(intDevAddr).intVolt_Digit.ToString, System.Globalization.CultureInfo.InvariantCulture)), SendStateNum.WAIT_ACK)
                        ElseIf pmPrgManage.intMode = 1 Then
                            EnqueSend(String.Concat("CURR ", prPrgData(pmPrgManage.intIndex).dblPreset.ToString("F" + pspPS(intDevAddr).intCurr_Digit.ToString, System.Globalization.CultureInfo.InvariantCulture)), SendStateNum.WAIT_ACK)
                        Else
                            If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
                                EnqueSend(String.Concat("POW ", prPrgData(pmPrgManage.intIndex).dblPreset.ToString("F" + pspPS(intDevAddr).intPow_Digit.ToString, System.Globalization.CultureInfo.InvariantCulture)), SendStateNum.WAIT_ACK)
                            Else
                                ' For models other than 100kW the preset is multiplied by 1000
                                ' before sending, so preset 1.5 with intPow_Digit 1 gives "POW
                                ' 1500.0". The 100kW model sends the value unscaled.
                                EnqueSend(String.Concat("POW ", (prPrgData(pmPrgManage.intIndex).dblPreset * 1000).ToString("F" + pspPS(intDevAddr).intPow_Digit.ToString, System.Globalization.CultureInfo.InvariantCulture)), SendStateNum.WAIT_ACK)
                            End If
                        End If

                        blnControl_Ena = False

                        ' The end handling changes frmControl controls, so it is posted with
                        ' BeginInvoke to run on the form's thread. The pending flag is set before
                        ' posting so no later call can enter this branch first.
                        cpeDelegate = AddressOf ProgramEndTofrmControl
                        blnProgEndPending = True
                        Me.BeginInvoke(cpeDelegate)
                        Return

                    End If
                    pmPrgManage.lngLoop = pmPrgManage.lngLoop + 1
                ElseIf pmPrgManage.lngLoop < Long.MaxValue Then
                    pmPrgManage.lngLoop = pmPrgManage.lngLoop + 1
                End If
                pmPrgManage.intIndex = 0
            Else
                ' For an ordinary step, the current step's preset is copied into the pspPS
                ' setpoint field picked by intMode before the index advances.
                If pmPrgManage.intMode = 0 Then
                    pspPS(intDevAddr).dblVolt = prPrgData(pmPrgManage.intIndex).dblPreset
                ElseIf pmPrgManage.intMode = 1 Then
                    pspPS(intDevAddr).dblCurr = prPrgData(pmPrgManage.intIndex).dblPreset
                Else
                    pspPS(intDevAddr).dblPow = prPrgData(pmPrgManage.intIndex).dblPreset
                End If
                pmPrgManage.intIndex += 1
            End If
            ' The deadline advances from the previous deadline, not from Now, so late passes do
            ' not add up over many steps. dblTime is in seconds and a tick is 100 ns, so dblTime
            ' 2.5 adds 25,000,000 ticks. After a wrap this uses step 0's time.
            lngpreDateTime = lngpreDateTime + CLng(prPrgData(pmPrgManage.intIndex).dblTime * 10000000)
            ' swProgram restarts on each step, so the sweep timing below counts from the start of
            ' the new step; lngLap takes its starting reading.
            swProgram.Reset()
            swProgram.Start()
            pmPrgManage.lngLap = swProgram.ElapsedMilliseconds
            ProgramControl(prPrgData(pmPrgManage.intIndex))

        Else
            ' In a sweep step (intCtrl 2) with slew off, ProgramControlSweep moves the setpoint
            ' about every 98 ms of swProgram time instead of once per step. lngLap holds the
            ' reading at the last update.
            If (pspPS(intDevAddr).blnSlew_Ena = False) And (prPrgData(pmPrgManage.intIndex).intCtrl = 2) Then ' SWEEPなとき
                If (swProgram.ElapsedMilliseconds - pmPrgManage.lngLap) >= 98 Then
                    ProgramControlSweep(prPrgData(pmPrgManage.intIndex))
                    pmPrgManage.lngLap = swProgram.ElapsedMilliseconds
                End If
            End If
        End If
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub ProgramEndTofrmControl()


        ' With chkProgStop checked, the end of the program also turns the output off and stops
        ' logging. Otherwise the state follows the device's current output flag, and logging stops
        ' only if the output is already off.
        If frmControl.chkProgStop.Checked Then
            mfLogData.blnMeasFileEna = False
            SetOutput(0)
            intAppStat = AppStateNum.APP_OUTPUT_OFF
            frmControl.Control_Enable_OFF()

        Else
            If pspPS(intDevAddr).intOutput = 1 Then
                intAppStat = AppStateNum.APP_OUTPUT_ON
                frmControl.Control_Enable_ON()
            Else

                mfLogData.blnMeasFileEna = False
                intAppStat = AppStateNum.APP_OUTPUT_OFF
                frmControl.Control_Enable_OFF()

            End If
        End If

        ' The pending flag is cleared last, after frmControl is updated, so ProgramRun stays idle
        ' until the end handling is complete.
        frmControl.Get_PrgStop()
        blnProgEndPending = False

    End Sub
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick

        ' swMainTimer restarts at the start of each tick, so its elapsed time counts from the
        ' latest tick.
        swMainTimer.Reset()
        swMainTimer.Start()
        ' タイマーチェック
        If 0 < tmManage.lngTmo Then
            tmManage.lngTmo = tmManage.lngTmo - 1
            If tmManage.lngTmo <= 0 Then
                blnRcvTimeOut = True
                receiveDone.Set()
            End If
        End If
        ' 出力チェック
        If (intAppStat = AppStateNum.APP_INIT) OrElse (intAppStat = AppStateNum.APP_OFFLINE) Then
            ' なにもしない

        Else
            ' This branch runs when the device's program-run flag differs from the last value
            ' applied, or on every tick while the external radio is chosen and a program is
            ' running. The Old fields record what was last applied, so each change is acted on
            ' once.
            If (pspPS(intDevAddr).intProgRunOld <> pspPS(intDevAddr).intProgRun) OrElse _
               ((frmControl.rbtnExternal.Checked = True) AndAlso (intAppStat = AppStateNum.APP_PROGRAM_RUN)) Then ' 内部/外部リモート状態

                ' A run flag of 1 puts the app into PROGRAM_RUN whatever radio is chosen, turns
                ' logging on and records the output flag as seen.
                If 1 = pspPS(intDevAddr).intProgRun Then ' 外部リモート開始指令
                    intAppStat = AppStateNum.APP_PROGRAM_RUN
                    pspPS(intDevAddr).intProgRunOld = 1
                    If 1 = pspPS(intDevAddr).intOutput Then
                        pspPS(intDevAddr).intOutputOld = 1
                    Else
                        pspPS(intDevAddr).intOutputOld = 0
                    End If
                    mfLogData.blnMeasFileEna = True
                    frmControl.Control_Enable_RUN()
                ElseIf frmControl.rbtnInternal.Checked = True Then

                    If 1 = pspPS(intDevAddr).intOutput Then
                        intAppStat = AppStateNum.APP_OUTPUT_ON
                        pspPS(intDevAddr).intProgRunOld = 0
                        pspPS(intDevAddr).intOutputOld = 1
                        mfLogData.blnMeasFileEna = True
                        frmControl.Control_Enable_ON()
                    Else
                        intAppStat = AppStateNum.APP_OUTPUT_OFF
                        pspPS(intDevAddr).intProgRunOld = 0
                        pspPS(intDevAddr).intOutputOld = 0
                        mfLogData.blnMeasFileEna = False
                        frmControl.Control_Enable_OFF()
                    End If
                Else ' External

                    If False = mfLogData.blnMeasFileEna Then
                        mfLogData.blnMeasFileEna = True
                        frmControl.Control_Enable_RUN()
                    End If
                    If 1 = pspPS(intDevAddr).intOutput Then
                        pspPS(intDevAddr).intOutputOld = 1
                    Else
                        pspPS(intDevAddr).intOutputOld = 0
                    End If

                End If

            Else ' 出力切り替え

                ' Output switches are followed only outside PROGRAM_RUN, so a running program's
                ' state is not changed by the output flag.
                If (pspPS(intDevAddr).intOutputOld <> pspPS(intDevAddr).intOutput) AndAlso
                    (intAppStat <> AppStateNum.APP_PROGRAM_RUN) Then ' Output状態

                    If 1 = pspPS(intDevAddr).intOutput Then
                        intAppStat = AppStateNum.APP_OUTPUT_ON
                        pspPS(intDevAddr).intProgRunOld = 0
                        pspPS(intDevAddr).intOutputOld = 1
                        mfLogData.blnMeasFileEna = True
                        frmControl.Control_Enable_ON()
                    Else
                        intAppStat = AppStateNum.APP_OUTPUT_OFF
                        pspPS(intDevAddr).intProgRunOld = 0
                        pspPS(intDevAddr).intOutputOld = 0
                        mfLogData.blnMeasFileEna = False
                        frmControl.Control_Enable_OFF()
                    End If

                End If
            End If
        End If

        If intAppStat = AppStateNum.APP_OFFLINE Then
            ' 通信不能状態
            frmControl.DispPopupMessage(False, 0)
            frmControl.eAcdcState = frmControl.AcdcStateNum.ACDC_STATE1
        Else
            ' ステータスエラーチェック
            If (GetOpt_Enable() = True) Then


                ' Any of the five lowest bits of uintStatus1 (together, a mask of 31) shows the
                ' popup and sets ACDC_STATE1. Bit &H10000000 of uintStatus2 is checked only when
                ' none of them is set, and ProcCheckStatusACDC runs only when neither test
                ' matched.
                If (0 < (pspPS(intDevAddr).uintStatus1 And 16UI)) OrElse
                    (0 < (pspPS(intDevAddr).uintStatus1 And 8UI)) OrElse
                    (0 < (pspPS(intDevAddr).uintStatus1 And 4UI)) OrElse
                    (0 < (pspPS(intDevAddr).uintStatus1 And 2UI)) OrElse
                    (0 < (pspPS(intDevAddr).uintStatus1 And 1UI)) Then

                    ' Alarmが出力中の場合ポップアップメッセージ表示
                    frmControl.DispPopupMessage(False, 0)
                    frmControl.eAcdcState = frmControl.AcdcStateNum.ACDC_STATE1

                ElseIf 0 < (pspPS(intDevAddr).uintStatus2 And &H10000000UI) Then
                    frmControl.DispPopupMessage(True, 2)
                Else
                    ' Alarmが出力中でない場合ポップアップメッセージの消去+ANDのリセット
                    frmControl.ProcCheckStatusACDC()
                End If
            End If
        End If
    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' <summary>
    ''' 処理制御
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlManager()
        Dim ctrlperiod As Integer
        Dim difft As Integer
        Dim sw As System.Diagnostics.Stopwatch
        Try
            ctrlperiod = TIM_MEAS
            sw = System.Diagnostics.Stopwatch.StartNew
            ' The loop runs until intAppStat becomes APP_OFFLINE or an exception ends it. Each
            ' pass runs the state step, a possible measurement query and the logging step, then
            ' sleeps.
            Do While True
                ' 処理周期でのシーケンス
                If intAppStat = AppStateNum.APP_OFFLINE Then
                    Return ' 通信制御で終了
                Else
                    Select Case intAppStat
                        Case AppStateNum.APP_INIT

                        ' In output on or off, a pending CTRL_START with blnProgBtnOn moves to
                        ' PROGRAM_RUN. Any other pending control is reset to CTRL_NONE so it
                        ' cannot act later.
                        Case AppStateNum.APP_OUTPUT_OFF, AppStateNum.APP_OUTPUT_ON

                            If True = blnProgBtnOn Then
                                Select Case pmPrgManage.pcProgramCtrl
                                    Case ProgramCtrlNum.CTRL_START
                                        intAppStat = AppStateNum.APP_PROGRAM_RUN
                                    Case Else
                                        pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_NONE
                                End Select
                            End If
                        ' While running, a STOP request calls ProgramRunToStop and the same pass
                        ' goes on to the START check. A START request then runs ProgramRunOnce,
                        ' and otherwise the normal ProgramRun step runs. Each request is cleared
                        ' before its handler, so it is acted on once.
                        Case AppStateNum.APP_PROGRAM_RUN

                            If True = blnProgBtnOn Then
                                If pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_STOP Then
                                    pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_NONE
                                    ProgramRunToStop()
                                End If

                                If pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_START Then
                                    pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_NONE
                                    ProgramRunOnce()
                                Else
                                    ProgramRun()
                                End If

                            End If

                    End Select
                End If

                ' 計測要求
                If intAppStat <> AppStateNum.APP_INIT Then
                    ' One query goes out per TIM_MEAS ms. difft carries the overshoot of the last
                    ' period so the average stays on TIM_MEAS: if TIM_MEAS were 100 and a query
                    ' went out at 105 ms, difft becomes 5 and the next is sent at 94 ms or later.
                    ' difft starts at 0, so the first threshold is TIM_MEAS - 1.
                    If (TIM_MEAS - difft - 1 <= CInt(sw.ElapsedMilliseconds)) Then
                        difft = CInt(sw.ElapsedMilliseconds) - TIM_MEAS
                        sw.Reset()
                        sw.Start()

                        ' ssnMeas cycles through voltage, current, power, status condition and
                        ' program-run status, one per period, so each reading refreshes once every
                        ' five periods.
                        Select Case ssnMeas
                            Case SendStateNum.REQ_MEAS_VOLT
                                EnqueSend("MEAS:VOLT?", SendStateNum.REQ_MEAS_VOLT)
                                ssnMeas = SendStateNum.REQ_MEAS_CURR
                            Case SendStateNum.REQ_MEAS_CURR
                                EnqueSend("MEAS:CURR?", SendStateNum.REQ_MEAS_CURR)
                                ssnMeas = SendStateNum.REQ_MEAS_POW
                            Case SendStateNum.REQ_MEAS_POW
                                EnqueSend("MEAS:POW?", SendStateNum.REQ_MEAS_POW)
                                ssnMeas = SendStateNum.REQ_MEAS_STAT
                            Case SendStateNum.REQ_MEAS_STAT
                                EnqueSend("STAT:MEAS:COND?", SendStateNum.REQ_MEAS_STAT)
                                ssnMeas = SendStateNum.REQ_MEAS_RUN_STAT
                            Case SendStateNum.REQ_MEAS_RUN_STAT
                                EnqueSend("OUTP:PROG?", SendStateNum.REQ_MEAS_RUN_STAT)
                                ssnMeas = SendStateNum.REQ_MEAS_VOLT
                        End Select
                    End If
                End If

                ' データロギング
                If (intAppStat <> AppStateNum.APP_OFFLINE) AndAlso
                    (intAppStat <> AppStateNum.APP_INIT) AndAlso
                    (pspPS(intDevAddr).strRunStatus <> "") Then

                    ' Logging also needs both the per-run enable and the file-save setting. The
                    ' first pass after enabling resets the file index to 1 and the sample count to
                    ' 0.
                    If (mfLogData.blnMeasFileEna = True) And (cpConfig.blnFileSave = True) Then
                        If mfLogData.blnInitDone = False Then
                            mfLogData.blnInitDone = True
                            mfLogData.intFileIndex = 1
                            mfLogData.lngCount = 0
                        End If

                        Dim buffer As String
                        ' buffer keeps the text after the last comma of strRunStatus, e.g.
                        ' "1,0,0001:02:03" gives "0001:02:03". With no comma, LastIndexOf returns
                        ' -1 and the whole string is kept.
                        buffer = pspPS(intDevAddr).strRunStatus.Substring(pspPS(intDevAddr).strRunStatus.LastIndexOf(",") + 1, pspPS(intDevAddr).strRunStatus.Length - pspPS(intDevAddr).strRunStatus.LastIndexOf(",") - 1)
                        ' A sample is due once Now reaches lngsaveDateTime. It is taken only if a
                        ' running program's field changed, the application choice is 2, choice 3
                        ' is set with the output on, or a running program shows "0000:00:00".
                        If lngsaveDateTime <= DateTime.Now.Ticks Then
                            ' プログラム実行中状態が変化した場合、またはサンプリング対象の場合
                            If ((intAppStat = AppStateNum.APP_PROGRAM_RUN) AndAlso (strPreRunStatus <> buffer)) OrElse
                                (frmControl.intApplicationChecked = 2) OrElse
                                ((frmControl.intApplicationChecked = 3) AndAlso (intAppStat = AppStateNum.APP_OUTPUT_ON)) OrElse
                                ((intAppStat = AppStateNum.APP_PROGRAM_RUN) AndAlso (buffer = "0000:00:00")) Then

                                mfLogData.dtSamplingDate = DateTime.Now
                                ' サンプル間隔判定
                                lngsaveDateTime += 10000000L * cpConfig.intSampSec

                                mfLogData.dblMeasVolt = pspPS(intDevAddr).dblMeasVolt
                                mfLogData.dblMeasCurr = pspPS(intDevAddr).dblMeasCurr
                                ' Power is stored unscaled only when blnW_View is set on the 10kW
                                ' model; in every other case the reading is multiplied by 1000.
                                If blnW_View AndAlso intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
                                    mfLogData.dblMeasPow = pspPS(intDevAddr).dblMeasPow
                                Else
                                    mfLogData.dblMeasPow = pspPS(intDevAddr).dblMeasPow * 1000
                                End If
                                mfLogData.uintStatus1 = pspPS(intDevAddr).uintStatus1
                                strPreRunStatus = buffer
                                mfLogData.strRunStatus = pspPS(intDevAddr).strRunStatus
                                ' With application choice 2 the step is stored 1-based, so index 0
                                ' logs as 1, together with the current loop count. Other choices
                                ' log step 1, loop 1.
                                If frmControl.intApplicationChecked = 2 Then
                                    mfLogData.intPrgIndex = pmPrgManage.intIndex + 1
                                    mfLogData.intPrgLoop = pmPrgManage.lngLoop
                                Else
                                    mfLogData.intPrgIndex = 1
                                    mfLogData.intPrgLoop = 1
                                End If
                                ' fileReady is set last, after every mfLogData field for this
                                ' sample is filled.
                                fileReady.Set()
                            End If

                        End If
                    Else
                        ' While logging is off, the due time is kept 1,000,000 ticks (100 ms)
                        ' ahead and strPreRunStatus tracks the current field. So when logging
                        ' turns on, the first sample waits about 100 ms and a change is judged
                        ' against the status from before the start. blnInitDone and fileReady are
                        ' cleared for the next start.
                        lngsaveDateTime = DateTime.Now.Ticks + 1000000
                        strPreRunStatus = pspPS(intDevAddr).strRunStatus.Substring(pspPS(intDevAddr).strRunStatus.LastIndexOf(",") + 1, pspPS(intDevAddr).strRunStatus.Length - pspPS(intDevAddr).strRunStatus.LastIndexOf(",") - 1)
                        mfLogData.blnInitDone = False
                        fileReady.Reset()
                    End If
                Else
                    lngsaveDateTime = DateTime.Now.Ticks + 1000000
                End If
                ' The sleep limits how often the loop runs; the measurement and sample timers
                ' above use elapsed time, not pass counts.
                System.Threading.Thread.Sleep(10)
            Loop

        Catch ex As Exception
            ' The Try wraps the whole loop, so any exception shows its message and ends
            ' ControlManager.
            MessageBox.Show(ex.Message, "CtrlMan", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Each of the About, Config and Function items shows its form's default instance centred on
    ''' the screen, non-modally.
    ''' </summary>
    Private Sub tsmiAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiAbout.Click
        frmAbout.StartPosition = FormStartPosition.CenterScreen
        frmAbout.Show()

    End Sub

    Private Sub tsmiConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiConfig.Click
        frmConfig.StartPosition = FormStartPosition.CenterScreen
        frmConfig.Show()

    End Sub

    Private Sub tsmiFunction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFunction.Click
        frmFunction.StartPosition = FormStartPosition.CenterScreen
        frmFunction.Show()

    End Sub


    ''' <summary>
    ''' New does nothing while initialising. It refuses with an error in Japanese or English (chosen
    ''' by blnMsgLng) when txtEddProgCycle is disabled, which is taken to mean the internal table's
    ''' program is running.
    ''' </summary>
    Private Sub tsmiNewInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNewInt.Click
        If intAppStat = AppStateNum.APP_INIT Then
            ' 制御にまかせる
        ElseIf frmControl.txtEddProgCycle.Enabled = False Then
            ' 運転中につき変更不可
            If blnMsgLng = True Then
                MessageBox.Show("選択中のプログラムデータがRUN中のため、プログラムデータの新規作成ができません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Can not created new Program Data because the currently selected program is in operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else

            ' Unsaved edits prompt only when frmFunction is hidden: Yes saves through
            ' tsmiSaveInt_Click, Cancel aborts, No discards. Past this point the edit flag is
            ' cleared either way.
            If (frmControl.blnIntEdit = True) AndAlso (Not frmFunction.Visible) Then
                Dim dlgrs As DialogResult

                If blnMsgLng = True Then
                    dlgrs = MessageBox.Show("編集中のプログラムデータを保存しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)


                Else
                    dlgrs = MessageBox.Show("Are you sure you want to save the edited Program Data?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                End If

                If dlgrs = DialogResult.Yes Then
                    tsmiSaveInt_Click(sender, e)
                ElseIf dlgrs = DialogResult.Cancel Then
                    Return
                Else
                    ' 何もしない
                End If
                frmControl.blnIntEdit = False
            End If
            ' blnProgUpdate stays True while the table is reset and redrawn, and the program view
            ' is rechecked only if it is open. The title then shows "untitled" for the internal
            ' table.
            blnProgUpdate = True
            frmControl.ProgramEditNew1()
            frmControl.DataGridView1.Refresh()
            If frmProgView.Visible Then
                frmControl.Check_Prog()
            End If
            blnProgUpdate = False
            FormRename("untitled", "")
        End If
    End Sub

    ''' <summary>
    ''' Same flow as tsmiNewInt_Click for the external table, using txtEddProgCycle2, blnExtEdit,
    ''' tsmiSaveExt_Click, ProgramEditNew2 and DataGridView2, and renaming the second title part.
    ''' </summary>
    Private Sub tsmiNewExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNewExt.Click
        If intAppStat = AppStateNum.APP_INIT Then
            ' 制御にまかせる
        ElseIf frmControl.txtEddProgCycle2.Enabled = False Then
            ' 運転中につき変更不可
            If blnMsgLng = True Then
                MessageBox.Show("プログラムデータがRUN中のため、プログラムデータの新規作成ができません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Can not created new Program Data because the currently selected program is in operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else

            If (frmControl.blnExtEdit = True) AndAlso (Not frmFunction.Visible) Then
                Dim dlgrs As DialogResult

                If blnMsgLng = True Then
                    dlgrs = MessageBox.Show("編集中のプログラムデータを保存しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Else
                    dlgrs = MessageBox.Show("Are you sure you want to save the edited Program Data?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                End If

                If dlgrs = DialogResult.Yes Then
                    tsmiSaveExt_Click(sender, e)
                ElseIf dlgrs = DialogResult.Cancel Then
                    Return
                Else
                    ' 何もしない
                End If
                frmControl.blnExtEdit = False
            End If
            blnProgUpdate = True
            frmControl.ProgramEditNew2()
            frmControl.DataGridView2.Refresh()
            If frmProgView.Visible Then
                frmControl.Check_Prog2()
            End If
            blnProgUpdate = False

            FormRename("", "untitled")
        End If
    End Sub

    ''' <summary>
    ''' Opening an internal program file uses the same guards as New. The save prompt here is Yes/No
    ''' only, so the file dialog always opens next.
    ''' </summary>
    Private Sub tsmiOpenInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenInt.Click

        If intAppStat = AppStateNum.APP_INIT Then
            ' 制御にまかせる
        ElseIf frmControl.txtEddProgCycle.Enabled = False Then
            ' 運転中につき変更不可
            If blnMsgLng = True Then
                MessageBox.Show("選択中のプログラムがRUN中のため、プログラムを変更できません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Can not opened the Program Data because the currently selected Program Data is in operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' 編集中判定
            Dim ofd As New OpenFileDialog

            If frmControl.blnIntEdit = True Then
                Dim dlgrs As DialogResult

                If blnMsgLng = True Then
                    dlgrs = MessageBox.Show("編集されたプログラムデータを保存しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Else
                    dlgrs = MessageBox.Show("Are you sure you want to save the edited Program Data?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End If

                If dlgrs = DialogResult.Yes Then
                    tsmiSaveInt_Click(sender, e)
                Else
                    ' 何もしない
                End If
            End If
            ' The dialog accepts only existing paths, starts in cpConfig.strFilePath with a .csv
            ' filter, and is disposed in Finally on every path, including exceptions.
            Try

                ofd.FileName = ""
                ofd.InitialDirectory = cpConfig.strFilePath
                ofd.Filter = "Program Data(*.csv)|*.csv"
                ofd.FilterIndex = 1
                ofd.Title = "Open Program Data (Internal Step)"
                ofd.RestoreDirectory = True

                ofd.CheckFileExists = True
                ofd.CheckPathExists = True

                If DialogResult.OK = ofd.ShowDialog() Then

                    ' The stored file name and the title change only when OpenEditFile_Int reports
                    ' success; the edit flag is then set True.
                    If OpenEditFile_Int(ofd.FileName) = True Then
                        sbProgramFileName.Clear()
                        sbProgramFileName.Append(ofd.FileName)
                        FormRename(sbProgramFileName.ToString, "")
                        frmControl.blnIntEdit = True
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message & " OpenFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ofd.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirrors tsmiOpenInt_Click for the external table, using txtEddProgCycle2, blnExtEdit,
    ''' tsmiSaveExt_Click and OpenEditFile_Ext, and renaming the second title part.
    ''' </summary>
    Private Sub tsmiOpenExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiOpenExt.Click

        If intAppStat = AppStateNum.APP_INIT Then
            ' 制御にまかせる
        ElseIf frmControl.txtEddProgCycle2.Enabled = False Then
            ' 運転中につき変更不可
            If blnMsgLng = True Then
                MessageBox.Show("プログラムがRUN中のため、プログラムを変更できません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Can not opened the Program Data because the currently selected Program Data is in operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            ' 編集中判定
            Dim ofd As New OpenFileDialog

            If frmControl.blnExtEdit = True Then
                Dim dlgrs As DialogResult

                If blnMsgLng = True Then
                    dlgrs = MessageBox.Show("編集されたプログラムデータを保存しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Else
                    dlgrs = MessageBox.Show("Are you sure you want to save the edited Program Data?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End If

                If dlgrs = DialogResult.Yes Then
                    tsmiSaveExt_Click(sender, e)
                Else
                    ' 何もしない
                End If
            End If
            Try
                ' 選択中のプログラムデータのオープン
                ofd.FileName = ""
                ofd.InitialDirectory = cpConfig.strFilePath
                ofd.Filter = "Program Data(*.csv)|*.csv"
                ofd.FilterIndex = 1
                ofd.Title = "Open Program Data (External Step)"
                ofd.RestoreDirectory = True

                ofd.CheckFileExists = True
                ofd.CheckPathExists = True

                If DialogResult.OK = ofd.ShowDialog() Then
                    'ファイル選択

                    If OpenEditFile_Ext(ofd.FileName) = True Then
                        sbProgramFileName.Clear()
                        sbProgramFileName.Append(ofd.FileName)
                        FormRename("", sbProgramFileName.ToString)
                        frmControl.blnExtEdit = True
                    End If
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message & " OpenFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ofd.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saving is skipped only in the init state; there is no running-program check here. The New
    ''' and Open handlers also call this when the user chooses to save.
    ''' </summary>
    Private Sub tsmiSaveInt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveInt.Click

        If intAppStat = AppStateNum.APP_INIT Then
            ' 制御にまかせる
        Else
            Dim sfd As New SaveFileDialog

            ' The suggested name appends the current time as yyyyMMdd_HHmmss, so saves at
            ' different seconds get different names. OverwritePrompt asks before an existing file
            ' is replaced.
            Try
                ' 選択中のプログラムデータの保存

                sfd.FileName = "Program Data(Internal Step)" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ".csv"
                sfd.InitialDirectory = cpConfig.strFilePath
                sfd.Filter = "Program Data(*.csv)|*.csv"
                sfd.FilterIndex = 1
                sfd.Title = "Save Program Data with name (Internal Step)"
                sfd.RestoreDirectory = True
                sfd.OverwritePrompt = True
                sfd.CheckPathExists = True

                ' The name is stored and the edit flag cleared only after SaveEditFile returns. If
                ' it throws, the message box shows the error and the flag stays as it was.
                ' sbProgramFileName is shared with the internal and external open paths.
                If DialogResult.OK = sfd.ShowDialog() Then
                    'ファイル選択
                    SaveEditFile(sfd.FileName)
                    sbProgramFileName.Clear()
                    sbProgramFileName.Append(sfd.FileName)
                    FormRename(sbProgramFileName.ToString, "")
                    frmControl.blnIntEdit = False
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message & " SaveFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                sfd.Dispose()
            End Try
        End If
    End Sub

End Class
