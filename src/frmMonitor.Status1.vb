' Turns the status-1 word of a power supply reading into the monitor's alarm display and
' reactions. ProcStatus1_New10kW100kW tests the alarm bits in a fixed priority and shows the first
' one found in lblMode in red. It compares against uintStatus1Old so that logging, program
' stopping, the alarm-reset form and the warning box happen once per newly set bit, not on every
' call while the bit stays set. Bit 0x20 is handled separately and updates the fan indicator on
' every call.
Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

    '---------------------------------------------------------------
    '　機能：　状態値１の処理
    ' 引数：　psp　データ通信クラス変数
    '             0 0 0 1 → OVP
    '             0 0 1 0 → OCP
    '             0 1 0 0 → OPP
    '             1 0 0 0 → OHP
    ' 戻り値：　なし
    '---------------------------------------------------------------
    Private Sub ProcStatus1_New10kW100kW(ByRef psp As frmMain.PowerSupplyProperty)

        '＜10kW/100kWコード＞
        If ((psp.uintStatus1 And &H8) > 0) Then
            ' Bits are tested in the order 0x8, 0x4, 0x2, 0x1, 0x10, and only the first set one is
            ' handled per call. For example, a status of &H0A has 0x8 and 0x2 set, so it shows and
            ' reacts to OHP only, and OCP is not reached until bit 0x8 is clear.
            lblMode.ForeColor = Color.Red

            lblMode.Text = "OHP"
            ' The reaction runs only on a rising edge, when the bit is clear in uintStatus1Old. If
            ' Old is &H0 and the new value is &H8, it runs. On the next call with &H8 again, Old
            ' already holds the bit, so only the label is refreshed.
            If (&H0 = (uintStatus1Old And &H8)) Then
                ' The whole status word is stored, not just this bit, so other bits set at the
                ' same moment will already look old to their own edge tests.
                uintStatus1Old = psp.uintStatus1

                AddLog("OHP", Color.Red)

                ' When the internal option on frmControl is not selected, the running program is
                ' stopped, its controls are re-enabled and frmControl is told the program ended,
                ' all before the alarm-reset form appears.
                If (Not frmControl.rbtnInternal.Checked) Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                ' Shown for every new alarm, whichever option frmControl has selected.
                Call frmMain.showfrmAlarmReset()

                ' blnMsgLng picks the Japanese or English text, and the caption is the assembly
                ' name. MessageBox.Show is modal, so this method does not return until OK is
                ' clicked.
                If (frmMain.blnMsgLng = True) Then
                    MessageBox.Show("OHP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("OHP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf ((psp.uintStatus1 And &H4) > 0) Then
            ' Reached only when bit 0x8 is clear, and handled the same way as the OHP branch.
            lblMode.ForeColor = Color.Red

            lblMode.Text = "OPP"
            If (&H0 = (uintStatus1Old And &H4)) Then
                uintStatus1Old = psp.uintStatus1

                AddLog("OPP", Color.Red)

                If (Not frmControl.rbtnInternal.Checked) Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                Call frmMain.showfrmAlarmReset()
                If (frmMain.blnMsgLng = True) Then
                    MessageBox.Show("OPP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("OPP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf ((psp.uintStatus1 And &H2) > 0) Then
            lblMode.ForeColor = Color.Red

            lblMode.Text = "OCP"
            If (&H0 = (uintStatus1Old And &H2)) Then
                uintStatus1Old = psp.uintStatus1

                AddLog("OCP", Color.Red)

                If (Not frmControl.rbtnInternal.Checked) Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                Call frmMain.showfrmAlarmReset()
                If (frmMain.blnMsgLng = True) Then
                    MessageBox.Show("OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf ((psp.uintStatus1 And &H1) > 0) Then
            lblMode.ForeColor = Color.Red

            lblMode.Text = "OVP"
            If (&H0 = (uintStatus1Old And &H1)) Then
                uintStatus1Old = psp.uintStatus1

                AddLog("OVP", Color.Red)

                If (Not frmControl.rbtnInternal.Checked) Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                Call frmMain.showfrmAlarmReset()
                If (frmMain.blnMsgLng = True) Then
                    MessageBox.Show("OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf ((psp.uintStatus1 And &H10) > 0) Then
            ' Bit 0x10 has the lowest priority and is handled only when none of bits 0x1 to 0x8 is
            ' set.
            lblMode.ForeColor = Color.Red

            lblMode.Text = "ALM_DET"
            If (&H0 = (uintStatus1Old And &H10)) Then
                uintStatus1Old = psp.uintStatus1

                AddLog("ALM_DET", Color.Red)

                If (Not frmControl.rbtnInternal.Checked) Then
                    frmMain.ProgramStop()
                    frmMain.ProgCont_Enable_True()
                    frmMain.ProgramEndTofrmControl()
                End If
                Call frmMain.showfrmAlarmReset()
                If (frmMain.blnMsgLng = True) Then
                    MessageBox.Show("ALM_DET が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("ALM_DET is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If

        ' Checked independently of the alarm chain, so the fan indicator follows bit 0x20 even
        ' while an alarm is displayed.
        If ((psp.uintStatus1 And &H20) > 0) Then
            SetFanStatus(True)
        Else
            SetFanStatus(False)
        End If

    End Sub

End Class
