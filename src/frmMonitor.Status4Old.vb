Partial Public Class frmMonitor
    Inherits Form

    '****************************************************************************************
    ' FC800 10kW用 Irradiation Status 4 をチェックする
    '****************************************************************************************
    Private Sub ProcStatus4_Old10kW(ByRef psp As frmMain.PowerSupplyProperty)
        ' Runs on each status update and acts on at most one fault: the ElseIf chain tests the
        ' masks from the most significant bit down, so the first set bit in this order wins.
        ' Reordering the branches changes which fault is shown when several bits are set together.
        If CBool(psp.uintStatus4 And &H80000000UI) Then  'Vline_OVP (bit0)
            ' CBool gives True for any nonzero result of the And. The UI suffix keeps &H80000000
            ' an unsigned UInteger literal, so the test covers the full 32-bit word. The bit
            ' numbers in the trailing notes count from the most significant end: bit n has mask
            ' &H80000000 shifted right by n, so bit0 is &H80000000 and bit1 is &H40000000.
            lblMode.ForeColor = Color.Red
            ' Colour and text are set on every call while this is the first set bit, whether or
            ' not an alarm is raised, so the label follows the highest-priority active fault.
            ' Nothing in this method restores the label when a later word has no tested bit set.
            lblMode.Text = "Vline_OVP"
            ' uintStatus4Old is written only on a new fault and takes the whole word, not just
            ' this bit. With &HC0000000 both bit0 and bit1 are stored. If bit0 then clears while
            ' bit1 stays, the bit1 branch finds its bit already in uintStatus4Old, so it updates
            ' the label but raises no second alarm.
            If CBool(uintStatus4Old And &H80000000UI) = False Then
                ' Stored before the stop calls and the modal box. MessageBox.Show keeps pumping
                ' window messages while it is open, so a status update handled during that time
                ' finds the bit already stored and does not raise the same alarm again.
                uintStatus4Old = psp.uintStatus4
                ' The log entry carries the same code and name as the message box text. It is
                ' written once for each newly raised alarm, before the stop sequence, so further
                ' updates with the bit still set add no more log lines.
                AddLog("E023:Vline_OVP", Color.Red)
                ' In internal mode the running program is left going, but the alarm reset window
                ' and the message box are still shown.
                If frmControl.rbtnInternal.Checked = False Then
                    ' The three calls stay in this order and come before showfrmAlarmReset and the
                    ' message box, so the stop is requested before the operator is asked to
                    ' respond.
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                ' Called before MessageBox.Show, which returns only after OK is pressed.
                frmMain.showfrmAlarmReset()

                ' blnMsgLng True selects the Japanese text. The caption is the assembly name in
                ' both languages.
                If frmMain.blnMsgLng Then
                    ' Both language branches pass the same caption, buttons and icon, and only the
                    ' text differs. The returned DialogResult is not used, because OK is the only
                    ' button.
                    MessageBox.Show("E023:Vline_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E023:Vline_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H40000000UI) Then  'Vline_OVP (bit1)
            ' Bit1 reports the same E023 code and label as bit0 and runs the same sequence. This
            ' branch is reached only when bit0 is clear.
            lblMode.ForeColor = Color.Red
            ' The label is the same as for bit0, so the display does not show which of the two
            ' bits is set. Only the word stored in uintStatus4Old keeps that detail.
            lblMode.Text = "Vline_OVP"
            ' Trace: an update with &HC0000000 takes the bit0 branch and stores &HC0000000. A
            ' later update with &H40000000 reaches here, &HC0000000 And &H40000000 is nonzero, the
            ' test is False, and no alarm follows. Had the first update been &H80000000 alone,
            ' this later update would raise E023 again.
            If CBool(uintStatus4Old And &H40000000UI) = False Then
                ' Overwriting the whole word drops any bits stored by an earlier alarm that are
                ' not in the current word. Those faults can raise their alarm again if they come
                ' back.
                uintStatus4Old = psp.uintStatus4
                AddLog("E023:Vline_OVP", Color.Red)
                ' rbtnInternal is read from frmControl through its default instance. Each branch
                ' in this method makes the same check before its stop calls.
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E023:Vline_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E023:Vline_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H20000000UI) Then  'Iline_Ins_OCP (bit2)
            ' Bits 2 and 3 both report E026.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iline_Ins_OCP"
            ' Bit2 is tested before bit3, so a word of &H30000000 lands here. Once &H30000000 is
            ' stored, an update with only &H10000000 reaches the bit3 branch, finds bit3 already
            ' stored and raises nothing.
            If CBool(uintStatus4Old And &H20000000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E026:Iline_Ins_OCP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E026:Iline_Ins_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E026:Iline_Ins_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H10000000UI) Then  'Iline_Ins_OCP (bit3)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iline_Ins_OCP"
            ' Bit3 raises its own alarm only when bit2 is clear in the current word and bit3 is
            ' clear in the stored word. For example, status &H10000000 after a stored &H20000000
            ' gives zero here, so E026 is logged and shown again and &H10000000 is stored.
            If CBool(uintStatus4Old And &H10000000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E026:Iline_Ins_OCP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E026:Iline_Ins_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E026:Iline_Ins_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H8000000UI) Then 'VPN1_LVP (bit4)
            ' Unlike the paired bits around them, bit4 (E024) and bit5 (E025) each have their own
            ' code.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "VPN1_LVP"
            ' &H8000000 is &H80000000 shifted right by four, which is bit4. Only this bit is
            ' compared with the stored word, so a bit5 (&H4000000) already stored does not hold
            ' back an E024 alarm.
            If CBool(uintStatus4Old And &H8000000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E024:VPN1_LVP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E024:VPN1_LVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E024:VPN1_LVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H4000000UI) Then 'VPN2_LVP (bit5)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "VPN2_LVP"
            ' With &H8000000 stored from a VPN1 alarm, a later word of &H4000000 still raises
            ' E025, because each of these two bits is checked against the stored word on its own.
            If CBool(uintStatus4Old And &H4000000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E025:VPN2_LVP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E025:VPN2_LVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E025:VPN2_LVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H2000000UI) Then 'Vc_F_OVP (bit6)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Vc_F_OVP"
            ' &H2000000 is bit6, which is &H80000000 shifted right by six. This branch is reached
            ' only when bits 0 to 5 are all clear in the current word.
            If CBool(uintStatus4Old And &H2000000UI) = False Then
                ' Trace: &H80000000 is stored from a Vline_OVP alarm, and then a word of &H2000000
                ' raises E027 and stores &H2000000. A later return of &H80000000 therefore raises
                ' E023 again.
                uintStatus4Old = psp.uintStatus4
                AddLog("E027:Vc_F_OVP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E027:Vc_F_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E027:Vc_F_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H1000000UI) Then 'Vout_OVP (bit7)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Vout_OVP"
            ' E028 belongs to this single bit. Any word that reaches this branch has bits 0 to 6
            ' clear, so the word stored below holds bit7 and, at most, bits that come after it.
            If CBool(uintStatus4Old And &H1000000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E028:Vout_OVP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E028:Vout_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E028:Vout_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H800000UI) Then  'Iout_F_OCP (bit8)
            ' Bits 8 and 9 both report E029.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iout_F_OCP"
            ' Bit8 uses &H800000. The bit9 branch below shares the E029 code and label, so the
            ' same alarm can come from either bit of the pair.
            If CBool(uintStatus4Old And &H800000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E029:Iout_F_OCP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E029:Iout_F_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E029:Iout_F_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H400000UI) Then  'Iout_F_OCP (bit9)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iout_F_OCP"
            ' Only bit9 is compared with the stored word here, so an &H800000 stored from bit8
            ' does not hold back this alarm.
            If CBool(uintStatus4Old And &H400000UI) = False Then
                lblMode.Font = New Font("Meiryo UI", 11.25F)
                uintStatus4Old = psp.uintStatus4
                AddLog("E029:Iout_F_OCP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E029:Iout_F_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E029:Iout_F_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H200000UI) Then  'Iout_OPP(bit10)
            ' Bits 10 and 11 both report E030.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iout_OPP"
            ' Bit10 is &H200000, which is &H80000000 shifted right by ten. As with the other
            ' pairs, the first set bit in priority order decides the branch.
            If CBool(uintStatus4Old And &H200000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E030:Iout_OPP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E030:Iout_OPP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E030:Iout_OPP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H100000UI) Then  'Iout_OPP(bit11)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iout_OPP"
            ' Trace: with &H200000 stored, a new word of &H300000 takes the bit10 branch first and
            ' finds bit10 stored. Nothing is raised, and bit11 is not examined on that update.
            If CBool(uintStatus4Old And &H100000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E030:Iout_OPP", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E030:Iout_OPP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E030:Iout_OPP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H8000UI) Then  'Power failuer (bit16)
            ' This mask (&H8000) follows bit11 (&H100000) directly. Bits 12 to 15 (&H80000 to
            ' &H10000) are not tested, so a word with only those bits set matches no branch and
            ' leaves lblMode as it was.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Power failuer"
            ' &H8000 is &H80000000 shifted right by sixteen, which is bit16. Trace: with &H8000
            ' stored, a word of 0 matches no branch and keeps the stored value, so a later &H8000
            ' finds its bit stored and raises nothing.
            If CBool(uintStatus4Old And &H8000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E038:Power failuer", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E038:Power failuer が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E038:Power failuer is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H4000UI) Then  'Power failuer (bit17)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Power failuer"
            ' Bit17 (&H4000) shares E038 with bits 16 and 18, and each of the three is compared
            ' with the stored word on its own.
            If CBool(uintStatus4Old And &H4000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E038:Power failuer", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E038:Power failuer が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E038:Power failuer is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H2000UI) Then  'Power failure (bit18)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Power failure"
            ' Bit18 (&H2000) comes last of the three E038 bits and is reached only when bits 16
            ' and 17 are both clear.
            If CBool(uintStatus4Old And &H2000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E038:Power failure", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E038:Power failure が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E038:Power failure is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H1000UI) Then  'OVR (bit19)
            ' Bits 19, 20 and 21 all report E039.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVR"
            ' Bit19 is &H1000. A word such as &H1C00, with bits 19 to 21 set, lands here. Once it
            ' is stored, the bit20 and bit21 branches find their bits already set in
            ' uintStatus4Old.
            If CBool(uintStatus4Old And &H1000UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E039:OVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E039:OVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E039:OVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H800UI) Then 'OVR (bit20)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVR"
            ' Bit20 (&H800) raises E039 only if bit19 is clear now and bit20 was not stored. For
            ' example, status &H800 after a stored &H1000 raises it.
            If CBool(uintStatus4Old And &H800UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E039:OVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E039:OVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E039:OVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H400UI) Then  'OVR (bit21)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVR"
            ' Bit21 (&H400) is the last of the three E039 bits and is reached only when &H1000 and
            ' &H800 are both clear.
            If CBool(uintStatus4Old And &H400UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E039:OVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E039:OVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E039:OVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H200UI) Then   'UVR (bit22)
            ' Bits 22, 23 and 24 all report E040.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UVR"
            ' Bit22 is &H200. The three UVR bits at &H200, &H100 and &H80 follow the same
            ' first-set-wins and stored-bit rules as the OVR bits above.
            If CBool(uintStatus4Old And &H200UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E040:UVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E040:UVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E040:UVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H100UI) Then   'UVR (bit23)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UVR"
            ' Bit23 (&H100) is checked against the stored word alone, so an &H200 stored from
            ' bit22 does not hold it back.
            If CBool(uintStatus4Old And &H100UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E040:UVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E040:UVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E040:UVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H80UI) Then  'UVR (bit24)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UVR"
            ' Bit24 (&H80) is the last of the three E040 bits.
            If CBool(uintStatus4Old And &H80UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E040:UVR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E040:UVR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E040:UVR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H40UI) Then   'OFR(bit25)
            ' Bits 25 to 28 each have a code of their own, E041 to E044.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OFR"
            ' Bit25 is &H40, which is &H80000000 shifted right by twenty-five.
            If CBool(uintStatus4Old And &H40UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E041:OFR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E041:OFR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E041:OFR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H20UI) Then   'UFR(bit26)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UFR"
            ' This branch is reached only when each higher mask tested above is clear in the
            ' current word.
            If CBool(uintStatus4Old And &H20UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E042:UFR", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E042:UFRが発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E042:UFR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H10UI) Then   'A_I_d_Passive (bit27)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "A_I_d_Passive"
            ' Bit27 uses &H10 and reports E043.
            If CBool(uintStatus4Old And &H10UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E043:A_I_d_Passive", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E043:A_I_d_Passive が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E043:A_I_d_Passive is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf CBool(psp.uintStatus4 And &H8UI) Then    'A_I_d_Active (bit28)
            ' &H8 (bit28) is the last mask tested. Bits 29 to 31 (&H4, &H2, &H1) match no branch.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "A_I_d_Active"
            ' When the word has none of the tested bits set, no branch runs. lblMode,
            ' uintStatus4Old and the running program are all left as they were.
            If CBool(uintStatus4Old And &H8UI) = False Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E044:A_I_d_Active", Color.Red)
                If frmControl.rbtnInternal.Checked = False Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E044:A_I_d_Active が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E044:A_I_d_Active is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub

End Class
