' Refreshes the monitor form from one snapshot of power-supply state. MonitorRenewal clears the
' display when offline, and otherwise fills in the measured values, output state, program
' progress, limit flags and operating mode. It then passes each status word that has changed to a
' handler chosen by model and option. Fields such as intAppStatOld, strunpre and uintStatus1Old to
' uintStatus4Old keep the previous values, so logging, alarm dialogs and program stops happen on
' transitions rather than on every call. ProcStatus1_Old10kW shows the highest-priority alarm bit
' of status word 1 and acts on it only when that bit is newly set.
Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads its measurements and status words from psp and its progress counters from pm. strun is
    ''' a comma-separated run status whose fields 1, 2 and 3 are shown as loop, index and elapsed
    ''' time, and field 0 is not used. Any exception, such as a strun with fewer than four fields,
    ''' ends the update silently, and labels not yet written keep their earlier values.
    ''' </summary>
    Public Sub MonitorRenewal(ByVal app As frmMain.AppStateNum, ByVal psp As frmMain.PowerSupplyProperty, ByVal pm As frmMain.ProgramManage, ByVal strun As String)
        Try
            ' Compares the stored previous state with frmMain.intAppStat, not with the app
            ' parameter. Because intAppStatOld is updated right after, the offline log entry and
            ' status text appear once per drop to offline, not on every call.
            If intAppStatOld <> frmMain.AppStateNum.APP_OFFLINE AndAlso frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then
                AddLog("No responce from RZ-X", Color.Black)
                frmMain.ToolStripStatusLabel1.Text = "(Non-connection)"
                frmControl.cmbAddr.Enabled = True
            End If
            intAppStatOld = frmMain.intAppStat
            ' The offline and init branches return before the status words are processed. Offline
            ' also leaves the timer untouched, while init only makes sure it is running.
            If app = frmMain.AppStateNum.APP_OFFLINE Then
                lblName.Font = New Font("Meiryo UI", 12.0!)
                lblName.Text = "Non-connection"
                lblOut.Text = ""
                lblMeasVolt.Text = ""
                lblMeasCurr.Text = ""
                lblMeasPow.Text = ""
                lblElapsedTime.Text = "- - - -"
                lblPrgIndex.Text = "- - - -"
                lblPrgLoop.Text = "- - - -"
                lblMode.Text = "- - - -"
                lblLimit.Text = "- - - -"
                lblMode.ForeColor = System.Drawing.Color.White
                Return
            ElseIf app = frmMain.AppStateNum.APP_INIT Then
                If Timer.Enabled = False Then
                    Timer.Enabled = True
                End If
                Return
            End If

            ' Restores the larger name font that the offline branch reduced.
            lblName.Font = New Font("Meiryo UI", 14.25!)

            ' Only a 10kW model with blnW_View set shows watts. Every other case shows kW, and the
            ' value is still formatted with intPow_Digit either way.
            If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                lblMonPow.Text = "[W]"
            Else
                lblMonPow.Text = "[kW]"
            End If

            lblName.Text = psp.strName
            ' The digit count builds a fixed-point format, for example intVolt_Digit 2 gives "F2",
            ' so 3.14159 shows as "3.14".
            lblMeasVolt.Text = psp.dblMeasVolt.ToString("F" & psp.intVolt_Digit.ToString)
            lblMeasCurr.Text = psp.dblMeasCurr.ToString("F" & psp.intCurr_Digit.ToString)
            lblMeasPow.Text = psp.dblMeasPow.ToString("F" & psp.intPow_Digit.ToString)
            ' When bit 131072 is set, progress comes from strun and the totals come from frmMain.
            ' For example, strun "x,3,5,0001:02:03" shows loop 3, index 5 and elapsed time
            ' "0001:02:03". Bit 65536 decides OUT ON or OUT OFF in all three branches.
            If 0 < (psp.uintStatus1 And 131072UI) Then
                If 0 = (psp.uintStatus1 And 65536UI) Then
                    lblOut.ForeColor = System.Drawing.Color.DarkGray
                    lblOut.Text = "OUT OFF"
                Else
                    lblOut.ForeColor = System.Drawing.Color.OrangeRed
                    lblOut.Text = "OUT ON"
                End If
                strRunStatus = strun.Split(","c)
                strunpre = strun
                lblPrgLoop.Text = strRunStatus(1) & " / " & frmMain.txtMonProgCycle
                lblPrgIndex.Text = strRunStatus(2) & " / " & frmMain.txtMonProgIndex
                lblElapsedTime.Text = strRunStatus(3)
            ElseIf app = frmMain.AppStateNum.APP_PROGRAM_RUN AndAlso frmControl.rbtnExternal.Checked = True Then
                strunpre = strun
                If 0 = (psp.uintStatus1 And 65536UI) Then
                    lblOut.ForeColor = System.Drawing.Color.DarkGray
                    lblOut.Text = "OUT OFF"
                Else
                    lblOut.ForeColor = System.Drawing.Color.OrangeRed
                    lblOut.Text = "OUT ON"
                End If
                ' A start date equal to Nothing (DateTime.MinValue) means the run has not been
                ' timed yet, so timing starts now.
                If frmMain.mfLogData.dtStartDate = Nothing Then
                    frmMain.mfLogData.dtStartDate = DateTime.Now
                End If
                frmMain.tspnElapsedTime = DateTime.Now.Subtract(frmMain.mfLogData.dtStartDate)
                ' Days are folded into hours so runs longer than a day keep counting. For example,
                ' 1 day 2 h 3 min 4 s gives "0026:03:04". The value is also cached in
                ' strElapsedTime.
                lblElapsedTime.Text = (frmMain.tspnElapsedTime.Hours + (24 * frmMain.tspnElapsedTime.Days)).ToString("0000") + ":" + frmMain.tspnElapsedTime.Minutes.ToString("00") + ":" + frmMain.tspnElapsedTime.Seconds.ToString("00")
                strElapsedTime = lblElapsedTime.Text
                ' intIndex is zero-based, so intIndex 4 with intIndexEnd2 10 shows "5 / 10".
                lblPrgIndex.Text = (pm.intIndex + 1).ToString & " / " & pm.intIndexEnd2.ToString
                strPrgIndex = (pm.intIndex + 1).ToString
                ' A loop end of 0 means an endless run, shown as "n / Loop". strPrgLoop is updated
                ' only for a finite loop count.
                If (pm.lngLoopEnd = 0) Then
                    lblPrgLoop.Text = pm.lngLoop.ToString & " / Loop"
                Else
                    lblPrgLoop.Text = pm.lngLoop.ToString & " / " & pm.lngLoopEnd.ToString
                    strPrgLoop = pm.lngLoop.ToString
                End If

                ' Index text longer than 13 characters gets a smaller font. This method never sets
                ' it back to the larger size.
                If lblPrgIndex.Text.Length > 13 Then
                    lblPrgIndex.Font = New Font("Meiryo UI", 11.25!)
                End If

            Else
                ' In this branch no external run is being timed.
                If 0 = (psp.uintStatus1 And 65536UI) Then
                    lblOut.ForeColor = System.Drawing.Color.DarkGray
                    lblOut.Text = "OUT OFF"
                Else
                    lblOut.ForeColor = System.Drawing.Color.OrangeRed
                    lblOut.Text = "OUT ON"
                End If
                ' The start date is reset on every call here, so when an external run begins, its
                ' elapsed time counts from the last call made before it.
                frmMain.mfLogData.dtStartDate = DateTime.Now
                ' strun is re-parsed only when it has changed. The placeholder check means
                ' progress stays blank after an offline period until another branch writes a real
                ' loop value.
                If strunpre <> strun AndAlso lblPrgLoop.Text <> "- - - -" AndAlso frmControl.rbtnInternal.Checked = True Then
                    strRunStatus = strun.Split(","c)
                    strunpre = strun
                    lblPrgLoop.Text = strRunStatus(1) & " / " & frmMain.txtMonProgCycle
                    lblPrgIndex.Text = strRunStatus(2) & " / " & frmMain.txtMonProgIndex
                    lblElapsedTime.Text = strRunStatus(3)
                ElseIf frmControl.rbtnExternal.Checked = True AndAlso lblPrgLoop.Text <> "- - - -" Then
                    ' In external mode outside a run, pm progress is still shown, following the
                    ' same rules as the run branch.
                    lblPrgIndex.Text = (pm.intIndex + 1).ToString & " / " & pm.intIndexEnd2.ToString
                    strPrgIndex = (pm.intIndex + 1).ToString
                    If (pm.lngLoopEnd = 0) Then
                        lblPrgLoop.Text = pm.lngLoop.ToString & " / Loop"
                    Else
                        lblPrgLoop.Text = pm.lngLoop.ToString & " / " & pm.lngLoopEnd.ToString
                        strPrgLoop = pm.lngLoop.ToString
                    End If
                End If
                If lblPrgIndex.Text.Length > 13 Then
                    lblPrgIndex.Font = New Font("Meiryo UI", 11.25!)
                End If

            End If

            ' Each limit bit from 256 to 8192 adds a tag in a fixed order, joined by commas. For
            ' example, 256 and 4096 together give "UVL,SoPL" in yellow, and no bits give a white
            ' placeholder.
            lblLimit.Text = ""
            If (psp.uintStatus1 And 256UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                lblLimit.Text = "UVL"
            End If
            If (psp.uintStatus1 And 512UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                If lblLimit.Text = "" Then
                    lblLimit.Text = "LVL"
                Else
                    lblLimit.Text = lblLimit.Text & ",LVL"
                End If
            End If
            If (psp.uintStatus1 And 1024UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                If lblLimit.Text = "" Then
                    lblLimit.Text = "SoCL"
                Else
                    lblLimit.Text = lblLimit.Text & ",SoCL"
                End If
            End If
            If (psp.uintStatus1 And 2048UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                If lblLimit.Text = "" Then
                    lblLimit.Text = "SiCL"
                Else
                    lblLimit.Text = lblLimit.Text & ",SiCL"
                End If
            End If
            If (psp.uintStatus1 And 4096UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                If lblLimit.Text = "" Then
                    lblLimit.Text = "SoPL"
                Else
                    lblLimit.Text = lblLimit.Text & ",SoPL"
                End If
            End If
            If (psp.uintStatus1 And 8192UI) > 0 Then
                lblLimit.ForeColor = System.Drawing.Color.Yellow
                If lblLimit.Text = "" Then
                    lblLimit.Text = "SiPL"
                Else
                    lblLimit.Text = lblLimit.Text & ",SiPL"
                End If
            End If
            If lblLimit.Text = "" Then
                lblLimit.ForeColor = System.Drawing.Color.White
                lblLimit.Text = "- - - -"
            End If

            ' Status word 1 is handed to a handler only when it differs from the last processed
            ' value. The handler can read uintStatus1Old to tell a newly set alarm bit from one
            ' that persists.
            If uintStatus1Old <> psp.uintStatus1 Then
                If frmMain.GetOpt_Enable Then
                    ProcStatus1_New10kW100kW(psp)
                Else
                    ProcStatus1_Old10kW(psp)
                End If
                uintStatus1Old = psp.uintStatus1
            End If
            ' The mode is rewritten only while the label shows a normal mode or the placeholder.
            ' Alarm text written by a handler, such as "COMM_ALM_1", therefore stays visible.
            If (lblMode.Text = "CV MODE") OrElse (lblMode.Text = "CC MODE") OrElse (lblMode.Text = "CP MODE") OrElse (lblMode.Text = "CR MODE") OrElse (lblMode.Text = "- - - -") Then
                ' Output off shows the placeholder. Otherwise the first set bit among 268435456
                ' (bit 28), 536870912 (bit 29) and 1073741824 (bit 30) picks CC, CP or CR, and CV
                ' is the fallback.
                If 0 = (psp.uintStatus1 And 65536UI) Then
                    lblMode.ForeColor = System.Drawing.Color.White
                    lblMode.Text = "- - - -"
                ElseIf 0 < (psp.uintStatus1 And 268435456UI) Then
                    lblMode.ForeColor = System.Drawing.Color.HotPink
                    lblMode.Text = "CC MODE"
                ElseIf 0 < (psp.uintStatus1 And 536870912UI) Then
                    lblMode.ForeColor = System.Drawing.Color.Yellow
                    lblMode.Text = "CP MODE"
                ElseIf 0 < (psp.uintStatus1 And 1073741824UI) Then
                    lblMode.ForeColor = System.Drawing.Color.Purple
                    lblMode.Text = "CR MODE"
                Else
                    lblMode.ForeColor = System.Drawing.Color.Lime
                    lblMode.Text = "CV MODE"
                End If
            End If
            ' Status word 2 follows the same change-only dispatch as status word 1.
            If uintStatus2Old <> psp.uintStatus2 Then
                If frmMain.GetOpt_Enable Then
                    ProcStatus2_New10kW100kW(psp)
                Else
                    ProcStatus2_Old10kW(psp)
                End If
                uintStatus2Old = psp.uintStatus2
            End If
            ' Status words 3 and 4 are handled only for non-100kW models without the option. The
            ' new value is still stored in every case, so an unchanged word is not re-examined on
            ' the next call.
            If uintStatus3Old <> psp.uintStatus3 Then
                If frmMain.intEquipmentModel <> frmMain.EquipmentModel.EQUIPMENTMODEL_100kW Then
                    If Not frmMain.GetOpt_Enable Then
                        ProcStatus3_Old10kW(psp)
                    End If
                End If
                uintStatus3Old = psp.uintStatus3
            End If
            If uintStatus4Old <> psp.uintStatus4 Then
                If frmMain.intEquipmentModel <> frmMain.EquipmentModel.EQUIPMENTMODEL_100kW Then
                    If Not frmMain.GetOpt_Enable Then
                        ProcStatus4_Old10kW(psp)
                    End If
                End If
                uintStatus4Old = psp.uintStatus4
            End If
            ' The timer is re-enabled only when the update completes. An exception earlier in the
            ' method leaves the timer in whatever state it had.
            If Timer.Enabled = False Then
                Timer.Enabled = True
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Checks alarm bits of status word 1 in the order 128, 64, 32, 16, 8, 4, so only the first set
    ''' bit is shown. The label is rewritten on every call while that bit stays set. Logging, the
    ''' program stop, the reset form and the dialog happen only when the bit was clear in
    ''' uintStatus1Old.
    ''' </summary>
    Private Sub ProcStatus1_Old10kW(ByRef psp As frmMain.PowerSupplyProperty)
        If 0 < (psp.uintStatus1 And 128UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COMM_ALM_1"
            If 0 = (uintStatus1Old And 128UI) Then
                ' The previous value is recorded before the modal message box opens. A call that
                ' arrives while the box is open then sees the bit as already seen and does not
                ' raise the same alarm again.
                uintStatus1Old = psp.uintStatus1
                AddLog("E045:COMM_ALM_1", System.Drawing.Color.Red)
                ' A running program is stopped and the control form reset only when the internal
                ' option is not selected.
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                ' The alarm-reset form is shown before the dialog in every alarm branch.
                frmMain.showfrmAlarmReset()
                ' blnMsgLng selects the Japanese dialog text, and otherwise the English text is
                ' shown.
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E045:COMM_ALM_1 が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E045:COMM_ALM_1 is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus1 And 64UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COMM_ALM_2"
            If 0 = (uintStatus1Old And 64UI) Then
                uintStatus1Old = psp.uintStatus1
                AddLog("E046:COMM_ALM_2", System.Drawing.Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E046:COMM_ALM_2 が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E046:COMM_ALM_2 is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus1 And 32UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "BST_ALM"
            If 0 = (uintStatus1Old And 32UI) Then
                uintStatus1Old = psp.uintStatus1
                AddLog("BST_ALM", System.Drawing.Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("BST_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("BST_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus1 And 16UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "CONN_ERR"
            If 0 = (uintStatus1Old And 16UI) Then
                uintStatus1Old = psp.uintStatus1
                AddLog("CONN_ERR", System.Drawing.Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("CONN_ERR が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("CONN_ERR is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus1 And 8UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "INIT_ALM"
            If 0 = (uintStatus1Old And 8UI) Then
                uintStatus1Old = psp.uintStatus1
                AddLog("INIT_ALM", System.Drawing.Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("INIT_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("INIT_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus1 And 4UI) Then
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "RANGE_SW_ERR"
            If 0 = (uintStatus1Old And 4UI) Then
                ' The smaller font is used only while this alarm's dialog is open. It is restored
                ' to the normal size when the dialog closes.
                lblMode.Font = New Font("Meiryo UI", 11.25!)
                uintStatus1Old = psp.uintStatus1
                AddLog("E061:RANGE_SW_ERR", System.Drawing.Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E061:RANGE_SW_ERR が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E061:RANGE_SW_ERR is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                lblMode.Font = New Font("Meiryo UI", 14.25!)
            End If
        End If
    End Sub
End Class
