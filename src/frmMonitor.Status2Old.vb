' Turns one status word from a power supply into operator alarms on the monitor form.
' ProcStatus2_Old10kW tests the word's flag masks in a fixed order and shows the first set flag's
' name in red on lblMode. A flag counts as a new alarm only when its mask was clear in the form's
' uintStatus2Old field. A new alarm is logged through AddLog, may stop the running program through
' frmMain, opens the alarm reset form and then shows a modal message box. uintStatus2Old is the
' only state carried between calls, and this method only ever overwrites it when a new alarm
' fires.
Imports System.Drawing.Imaging

Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one reading of psp.uintStatus2; the word is only read here, so ByRef changes
    ''' nothing. The If/ElseIf chain stops at the first mask that is set, so each call acts on at
    ''' most one flag, in the order written from &amp;H8000000 down to &amp;H1. For example, a word
    ''' of &amp;H8001000 is handled only as IL_OCP, and the &amp;H1000 PS_ALM flag in it is not
    ''' looked at during that call.
    ''' </summary>
    Private Sub ProcStatus2_Old10kW(ByRef psp As frmMain.PowerSupplyProperty)
        'STATUS2
        If Not ((psp.uintStatus2 And &H8000000UI) = 0UL) Then
            'IL_OCP(BIT31)
            lblMode.ForeColor = Color.Red
            ' The label is rewritten on every call while this flag is set, not only when it first
            ' appears, so it keeps naming the highest-priority active flag even after the alarm
            ' itself was already raised.
            lblMode.Text = "IL_OCP"
            ' Edge test: the alarm actions run only when this mask was clear in the word stored at
            ' the last alarm. With uintStatus2Old = 0 and a word of &H8000000 the block runs once;
            ' on later calls the stored word still holds &H8000000, so only the label is
            ' refreshed.
            If ((uintStatus2Old And &H8000000UI) = 0UL) Then
                ' The whole current word is stored, not just this flag, and it is stored before
                ' anything that can block. Example: stored &H1000 and a new word &H8001000 give a
                ' stored &H8001000, so if the chain later falls back to &H1000 it will not repeat
                ' that PS_ALM alert.
                uintStatus2Old = psp.uintStatus2
                ' The log entry is written before any program stop or dialog, so it is recorded
                ' even while the message box below is still waiting for the operator.
                AddLog("E004:IL_OCP", Color.Red)
                ' The running program is stopped only when frmControl's rbtnInternal is not
                ' checked. With it checked, the alarm is still logged, the reset form requested
                ' and the message shown, but the three frmMain calls below are skipped.
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                ' The alarm reset form is requested whatever the rbtnInternal setting, and before
                ' the message box is shown.
                frmMain.showfrmAlarmReset()
                ' True selects the Japanese text and False the English text; both carry the same
                ' error code, and the box title is the assembly name. MessageBox.Show is modal and
                ' keeps pumping window messages until dismissed. Because the word was stored
                ' earlier, a call that reaches this code while the box is open finds the mask
                ' already recorded and opens no second box.
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E004:IL_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E004:IL_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H4000000UI) = 0UL) Then
            'IL_OCP(BIT30)
            lblMode.ForeColor = Color.Red
            ' Same name and same E004 code as the &H8000000 branch, so the label, log and dialog
            ' cannot tell the four IL_OCP masks apart; only the stored word keeps the exact mask.
            lblMode.Text = "IL_OCP"
            ' Each branch checks only its own mask in the stored word. With stored &H8000000 and a
            ' new word of &H4000000, this test passes and the alert fires again under the same
            ' E004 code. The stored word then becomes &H4000000, dropping the earlier flag.
            If ((uintStatus2Old And &H4000000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E004:IL_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E004:IL_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E004:IL_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H2000000UI) = 0UL) Then
            'IL_OCP(BIT29)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "IL_OCP"
            ' Third IL_OCP mask; it is reached only when neither &H8000000 nor &H4000000 is set in
            ' the current word.
            If ((uintStatus2Old And &H2000000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E004:IL_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E004:IL_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E004:IL_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H1000000UI) = 0UL) Then
            'IL_OCP(BIT28)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "IL_OCP"
            ' Last of the four E004 masks, which together take the top of the priority order.
            If ((uintStatus2Old And &H1000000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E004:IL_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E004:IL_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E004:IL_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H800000UI) = 0UL) Then
            'Iline_OCP(BIT27)
            lblMode.ForeColor = Color.Red
            ' From here the label reads Iline_OCP, shared by the &H800000 and &H400000 masks.
            lblMode.Text = "Iline_OCP"
            If ((uintStatus2Old And &H800000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                ' Logged as E001 although it is tested after the E004 masks; the chain's order
                ' follows the masks, not the error numbers.
                AddLog("E001:Iline_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E001:Iline_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E001:Iline_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H400000UI) = 0UL) Then
            'Iline_OCP(BIT26)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "Iline_OCP"
            ' If both Iline masks were set when &H800000 fired, the stored word already holds
            ' &H400000 too. When &H800000 later clears, this branch only updates the label and
            ' raises no second E001.
            If ((uintStatus2Old And &H400000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E001:Iline_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E001:Iline_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E001:Iline_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H200000UI) = 0UL) Then
            'Iout_H_OCP(BIT25)
            lblMode.ForeColor = Color.Red
            ' Iout_H_OCP has a single mask, &H200000, and the code E006.
            lblMode.Text = "Iout_H_OCP"
            If ((uintStatus2Old And &H200000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E006:Iout_H_OCP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E006:Iout_H_OCP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E006:Iout_H_OCP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H80000UI) = 0UL) Then
            'VPN2_OVP(BIT23)
            lblMode.ForeColor = Color.Red
            ' &H100000 is not tested anywhere in the chain. A word whose only set flag is &H100000
            ' matches no branch and leaves the label and the stored word as they were.
            lblMode.Text = "VPN2_OVP"
            If ((uintStatus2Old And &H80000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                ' E003 goes with &H80000 and E002 with the next mask, &H40000, so here too the
                ' lower mask carries the lower code.
                AddLog("E003:VPN2_OVP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E003:VPN2_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E003:VPN2_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H40000UI) = 0UL) Then
            'VPN1_OVP(BIT22)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "VPN1_OVP"
            If ((uintStatus2Old And &H40000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E002:VPN1_OVP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E002:VPN1_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E002:VPN1_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H10000UI) = 0UL) Then
            'Vc_H_OVP(BIT20)
            lblMode.ForeColor = Color.Red
            ' &H20000 is not tested either, so Vc_H_OVP at &H10000 is the next mask checked after
            ' &H40000.
            lblMode.Text = "Vc_H_OVP"
            If ((uintStatus2Old And &H10000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E005:Vc_H_OVP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E005:Vc_H_OVP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E005:Vc_H_OVP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H8000UI) = 0UL) Then
            'OTP(BIT15)
            lblMode.ForeColor = Color.Red
            ' OTP at &H8000 begins the lower half of the word. From here the masks are tested one
            ' bit at a time down to &H1, except &H200 and &H100, which no branch tests.
            lblMode.Text = "OTP"
            If ((uintStatus2Old And &H8000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E007:OTP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E007:OTP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E007:OTP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H4000UI) = 0UL) Then
            'FUSE_ALM(BIT14)
            lblMode.ForeColor = Color.Red
            ' FUSE_ALM: mask &H4000, code E008.
            lblMode.Text = "FUSE_ALM"
            If ((uintStatus2Old And &H4000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E008:FUSE_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E008:FUSE_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E008:FUSE_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H2000UI) = 0UL) Then
            'EXT_TRIP(BIT13)
            lblMode.ForeColor = Color.Red
            ' EXT_TRIP logs E014. Every branch repeats the same steps, so a change to the alarm
            ' handling must be made in all twenty-four branches to keep them alike.
            lblMode.Text = "EXT_TRIP"
            If ((uintStatus2Old And &H2000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E014:EXT_TRIP", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E014:EXT_TRIP が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E014:EXT_TRIP is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H1000UI) = 0UL) Then
            'PS_ALM(BIT12)
            lblMode.ForeColor = Color.Red
            ' First of seven masks reported as PS_ALM with code E009: &H1000 and &H800 here, and
            ' &H10 through &H1 further down.
            lblMode.Text = "PS_ALM"
            If ((uintStatus2Old And &H1000UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H800UI) = 0UL) Then
            'PS_ALM(BIT11)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' Because the PS_ALM masks share one code, a move from &H1000 to &H800, with &H800 not
            ' yet stored, raises a second E009 alert with identical text.
            If ((uintStatus2Old And &H800UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H400UI) = 0UL) Then
            'CPU2_ALM(BIT10)
            lblMode.ForeColor = Color.Red
            ' CPU2_ALM at &H400 is the last mask before the chain jumps to &H80.
            lblMode.Text = "CPU2_ALM"
            If ((uintStatus2Old And &H400UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E017:CPU2_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E017:CPU2_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E017:CPU2_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H80UI) = 0UL) Then
            'PMW3_ALM(BIT7)
            lblMode.ForeColor = Color.Red
            ' PMW3_ALM at &H80 logs E013. The two masks below it log E012 and E011, so the error
            ' numbers fall as the masks fall.
            lblMode.Text = "PMW3_ALM"
            If ((uintStatus2Old And &H80UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E013:PMW3_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E013:PMW3_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E013:PMW3_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H40UI) = 0UL) Then
            'PWM2_ALM(BIT6)
            lblMode.ForeColor = Color.Red
            ' PWM2_ALM: mask &H40, code E012.
            lblMode.Text = "PWM2_ALM"
            If ((uintStatus2Old And &H40UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E012:PWM2_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E012:PWM2_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E012:PWM2_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H20UI) = 0UL) Then
            'PWM1_ALM(BIT5)
            lblMode.ForeColor = Color.Red
            ' PWM1_ALM: mask &H20, code E011.
            lblMode.Text = "PWM1_ALM"
            If ((uintStatus2Old And &H20UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E011:PWM1_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E011:PWM1_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E011:PWM1_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H10UI) = 0UL) Then
            'PS_ALM(BIT4)
            lblMode.ForeColor = Color.Red
            ' The four lowest masks, &H10 to &H1, are PS_ALM with E009 again. They rank below the
            ' PWM and CPU2 flags even though they share a code with &H1000 and &H800.
            lblMode.Text = "PS_ALM"
            If ((uintStatus2Old And &H10UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H8UI) = 0UL) Then
            'PS_ALM(BIT3)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' With stored &H10 and a word of &H18, the &H10 branch matches first and raises
            ' nothing. Once &H10 clears and the word is &H8, this test finds &H8 missing from the
            ' stored &H10, so the E009 alert fires.
            If ((uintStatus2Old And &H8UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H4UI) = 0UL) Then
            'PS_ALM(BIT2)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' Reached only when every higher mask, including the three other low PS_ALM masks
            ' above it, is clear in the current word.
            If ((uintStatus2Old And &H4UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H2UI) = 0UL) Then
            'PS_ALM(BIT1)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' Same E009 handling; the stored word becomes the full current word, so any
            ' higher-priority flags set alongside this one are also recorded.
            If ((uintStatus2Old And &H2UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf Not ((psp.uintStatus2 And &H1UI) = 0UL) Then
            'PS_ALM(BIT0)
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' Last mask tested. If no branch matches, for example a word of 0, the method changes
            ' nothing: the label keeps its previous text and colour, and uintStatus2Old is not
            ' cleared. A flag still recorded there will therefore not alert again through this
            ' method when it reappears.
            If ((uintStatus2Old And &H1UI) = 0UL) Then
                uintStatus2Old = psp.uintStatus2
                AddLog("E009:PS_ALM", Color.Red)
                If Not frmControl.rbtnInternal.Checked Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E009:PS_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E009:PS_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If
    End Sub
End Class
