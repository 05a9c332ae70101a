' Turns a power supply's third status word into alarm display, logging, program shutdown and a fan
' indicator on the monitor form. ProcStatus3_Old10kW walks an If/ElseIf chain of alarm bits from
' the highest down and paints lblMode for the first set bit it finds. It runs the one-time alarm
' actions only when that bit was clear in the form's uintStatus3Old field, which it then
' overwrites with the current word. Those actions ask frmMain to stop the running program, unless
' frmControl's internal option is selected, then open the alarm-reset form and show a modal
' message in Japanese or English. After the chain, bit &H40 drives SetFanStatus on every call, and
' ProcStatus3_New10kW hands its psp to ProcStatus2_Old10kW.
Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

#Region "ProcStatus2"
    Private Sub ProcStatus2_New10kW100kW(ByRef psp As frmMain.PowerSupplyProperty)

    End Sub
#End Region
#Region "ProcStatus3"
    ''' <summary>
    ''' Only psp.uintStatus3 is read and psp is never written, though it is passed ByRef. Because of
    ''' the ElseIf chain, at most one alarm branch runs per call: when several bits are set, only
    ''' the highest checked one is shown and acted on. The checked bits are 31 down to 18, bit 10,
    ''' and bits 3 down to 0. Bits 17 to 11 and 9 to 4 raise no alarm here, and bit 6 feeds only the
    ''' fan indicator.
    ''' </summary>
    Private Sub ProcStatus3_Old10kW(ByRef psp As frmMain.PowerSupplyProperty)

        If (0 < (psp.uintStatus3 And &H80000000UI)) Then
            ' Colour and text are reapplied on every call while the bit stays set, whether or not
            ' the alarm is new; only the block below is limited to the first call that sees the
            ' bit.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "MC1_ALM"
            ' This is a rising-edge test against the word stored at the last new alarm. With
            ' uintStatus3Old = 0 and a status of &H80000000 the block runs once. On the next call
            ' uintStatus3Old holds &H80000000, the And is nonzero, and only the label is
            ' refreshed.
            If (0 = (uintStatus3Old And &H80000000UI)) Then
                ' The word is stored before the stop calls and the modal box, so a call arriving
                ' while MessageBox.Show is processing messages already sees this bit as recorded.
                ' The whole word is stored, so other bits set right now also count as seen if they
                ' later win the chain. This method never clears uintStatus3Old.
                uintStatus3Old = psp.uintStatus3
                AddLog("E032:MC1_ALM", Color.Red)

                ' The stop sequence runs only when frmControl.rbtnInternal is unchecked; with it
                ' checked, the alarm is still logged and announced. Every branch makes the three
                ' frmMain calls in this same order.
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                ' The alarm-reset form is requested before the message box appears.
                ' MessageBox.Show is modal, so this method, including the fan update at its end,
                ' does not continue until the operator presses OK.
                frmMain.showfrmAlarmReset()
                ' When blnMsgLng is True the Japanese text is used; otherwise the English text is.
                ' The caption is the running assembly's name.
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E032:MC1_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E032:MC1_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H40000000UI)) Then
            ' Bit &H40000000 gives the same label, log code and message as bit &H80000000, and is
            ' reached only when bit 31 is clear.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "MC1_ALM"
            If (0 = (uintStatus3Old And &H40000000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E032:MC1_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E032:MC1_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E032:MC1_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H20000000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Sequence1_ALM"
            If (0 = (uintStatus3Old And &H20000000UI)) Then
                ' Only the Sequence and Seri_Para branches set font size 11.25, and only
                ' LOST_PHASE and DELTA_FREQ set 9. The font changes only on a new alarm and is
                ' never restored here, so a later alarm whose branch sets no font keeps the size
                ' last chosen.
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E034:Sequence1_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E034:Sequence1_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E034:Sequence1_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H10000000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Sequence3_ALM"
            If (0 = (uintStatus3Old And &H10000000UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E035:Sequence3_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E035:Sequence3_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E035:Sequence3_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H8000000UI)) Then
            ' Chain order, not the E-code, sets priority: E036 at bit 27 outranks E033 at bits 26
            ' and 25, and E034 at bit 29 outranks E035 at bit 28.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "VEQ_ALM"
            If (0 = (uintStatus3Old And &H8000000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E036:VEQ_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E036:VEQ_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E036:VEQ_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H4000000UI)) Then
            ' Bits 26 and 25 both map to MC2_ALM with log code E033; bit 25 is reached only when
            ' bit 26 is clear.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "MC2_ALM"
            If (0 = (uintStatus3Old And &H4000000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E033:MC2_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E033:MC2_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E033:MC2_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H2000000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "MC2_ALM"
            If (0 = (uintStatus3Old And &H2000000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E033:MC2_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E033:MC2_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E033:MC2_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H1000000UI)) Then
            ' Sequence2_ALM at bit 24 ranks below Sequence1 at bit 29 and Sequence3 at bit 28, so
            ' a status of &H11000000 shows Sequence3_ALM.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Sequence2_ALM"
            If (0 = (uintStatus3Old And &H1000000UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E037:Sequence2_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E037:Sequence2_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E037:Sequence2_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H800000UI)) Then
            ' Bits 23 and 22 both map to E2P_ALM with log code E031.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "E2P_ALM"
            If (0 = (uintStatus3Old And &H800000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E031:E2P_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E031:E2P_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E031:E2P_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H400000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "E2P_ALM"
            If (0 = (uintStatus3Old And &H400000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E031:E2P_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E031:E2P_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E031:E2P_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H200000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "INPUT_ALM"
            If (0 = (uintStatus3Old And &H200000UI)) Then
                uintStatus3Old = psp.uintStatus3
                ' The log and message use code E032, the same code MC1_ALM uses, so only the name
                ' part tells the two apart in the log.
                AddLog("E032:INPUT_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E032:INPUT_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E032:INPUT_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H100000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "LOST_PHASE_ALM"
            If (0 = (uintStatus3Old And &H100000UI)) Then
                ' Size 9 is used here and for DELTA_FREQ_ALM, the two longest labels in the chain.
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus3Old = psp.uintStatus3
                AddLog("E021:LOST_PHASE_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E021:LOST_PHASE_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E021:LOST_PHASE_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H80000UI)) Then
            lblMode.ForeColor = Color.Red
            ' The label reads ALM_PHASE while the log and message read PHASE_ALM, so search for
            ' both when tracing this alarm.
            lblMode.Text = "ALM_PHASE"
            If (0 = (uintStatus3Old And &H80000UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E019:PHASE_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E019:PHASE_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E019:PHASE_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H40000UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "DELTA_FREQ_ALM"
            If (0 = (uintStatus3Old And &H40000UI)) Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus3Old = psp.uintStatus3
                AddLog("E020:DELTA_FREQ_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E020:DELTA_FREQ_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E020:DELTA_FREQ_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H400UI)) Then
            ' Bit 10 is the only bit checked between bit 18 and bit 3. A status of &H00000400 with
            ' no higher checked bit set lands here.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PLL_ALM"
            If (0 = (uintStatus3Old And &H400UI)) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E018:PLL_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E018:PLL_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E018:PLL_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H8UI)) Then
            ' Bits 3 to 0 all give Seri_Para_ALM with code E015 and are checked from bit 3 down. A
            ' status of &H5 is handled by the bit-2 branch, and the whole word &H5 is stored. If
            ' bit 0 is later set alone, it finds its bit already in uintStatus3Old and raises no
            ' new log.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Seri_Para_ALM"
            If (0 = (uintStatus3Old And &H8UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E015:Seri_Para_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E015:Seri_Para_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E015:Seri_Para_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H4UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Seri_Para_ALM"
            If (0 = (uintStatus3Old And &H4UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E015:Seri_Para_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E015:Seri_Para_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E015:Seri_Para_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H2UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Seri_Para_ALM"
            If (0 = (uintStatus3Old And &H2UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E015:Seri_Para_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E015:Seri_Para_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E015:Seri_Para_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf (0 < (psp.uintStatus3 And &H1UI)) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Seri_Para_ALM"
            If (0 = (uintStatus3Old And &H1UI)) Then
                lblMode.Font = New Font("Meiryo UI", 11.25)
                uintStatus3Old = psp.uintStatus3
                AddLog("E015:Seri_Para_ALM", Color.Red)

                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If

                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E015:Seri_Para_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E015:Seri_Para_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        '不具合　ステータス3のP2をセットさせる　20111011

        If (0 < (psp.uintStatus3 And &H40UI)) Then
            ' This is evaluated on every call, after the alarm chain and apart from it, so the fan
            ' indicator follows bit &H40 even during an alarm. For example, &H40000040 shows
            ' MC1_ALM and also sets the fan on.
            SetFanStatus(True)
        Else
            ' Any word without bit &H40, including 0, turns the fan indicator off.
            SetFanStatus(False)
        End If

    End Sub
#End Region

#Region "New 10kW"
    Private Sub ProcStatus3_New10kW(ByRef psp As frmMain.PowerSupplyProperty)
        ' Passes the same psp by reference to ProcStatus2_Old10kW and does nothing else;
        ' ProcStatus3_Old10kW is not called on this path.
        ProcStatus2_Old10kW(psp)
    End Sub
#End Region

End Class
