' Turns the fourth and fifth status words of a power supply into what the monitor form shows: a
' red alarm label, a log entry, the alarm-reset form, a popup, and the fan indicator. The two
' new-10kW handlers pass the same record straight on to older handlers with a lower status number.
' The 100kW handler walks the status bits in a fixed priority order and acts only on the highest
' alarm bit that is set. It compares that bit with the form-level uintStatus4Old, so the log,
' alarm-reset form and popup fire only when the bit was clear in the last recorded word, while the
' label is redrawn on every call.
Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

#Region "新旧切り替え用"
    ''' <summary>
    ''' New-10kW status word 4 has the same layout as old-10kW status word 3, so it is handled by
    ''' that routine without change.
    ''' </summary>
    Private Sub ProcStatus4_New10kW(ByRef psp As frmMain.PowerSupplyProperty)
        ' psp is passed on by reference; nothing is read or changed in this file before the call.
        ProcStatus3_Old10kW(psp)
    End Sub

#End Region

    ''' <summary>
    ''' Reads psp.uintStatus4 and never writes it. Only one alarm branch can run per call, so the
    ''' order of the ElseIf chain (bit 24 first, then 23 down to 9, then 4 down to 0) decides which
    ''' alarm the label shows when several bits are set at once. Bits 5 to 8 are not in the chain;
    ''' they drive only the fan indicator at the end. If no chain bit is set, lblMode is left
    ''' exactly as the previous call or other code set it.
    ''' </summary>
    Private Sub ProcStatus4_100kW(ByRef psp As frmMain.PowerSupplyProperty)

        ' VB treats a nonzero result of the bitwise And as True, so each test means "this single
        ' bit is set".
        If psp.uintStatus4 And &H1000000 Then
            ' Colour and text are applied on every call while the bit stays set, not only on the
            ' first detection.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "WDT_ALM"
            ' Edge detection is per bit against the last recorded word. Example: the previous word
            ' was &H1000000 and the new word is &H1000000. The And gives nonzero, so no new log,
            ' form or popup appears.
            If (uintStatus4Old And &H1000000) = 0 Then
                ' Stores the whole word, not just this bit. Any other alarm bits set at the same
                ' moment therefore count as already seen. Example: &H1000001 arrives and bit 24 is
                ' reported. Later bit 24 clears and the word is &H1. Bit 0 now wins the chain, but
                ' uintStatus4Old already holds bit 0, so E0035 is shown on the label with no log
                ' or popup. This method never clears the stored word.
                uintStatus4Old = psp.uintStatus4
                ' Written to the log before the modal popup, so the entry exists even while the
                ' box is still open.
                AddLog("E0272:WDT_ALM", System.Drawing.Color.Red)
                ' The alarm-reset form is opened before the popup. The message box can then appear
                ' over it while the operator still has a way to reset.
                frmMain.showfrmAlarmReset()
                ' frmMain.blnMsgLng picks Japanese text when True and English when False; the code
                ' and name are the same in both.
                If frmMain.blnMsgLng Then
                    ' MessageBox.Show is modal and blocks this thread until dismissed, so the rest
                    ' of the method, including the fan update, waits for the operator.
                    MessageBox.Show("E0272:WDT_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0272:WDT_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H800000 Then    ' Bit23	Bit23	0x00800000	COM failure
            ' Bits 23 down to 20 share the same label text but have separate codes (E0041 to
            ' E0044). Only the log and popup tell them apart.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_FAULT"
            If (uintStatus4Old And &H800000) = 0 Then
                ' Only the COM device fault and loss branches change the label font, and only on
                ' the first detection. The font is not restored anywhere in this method, so later
                ' alarms keep it.
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0041:COM_DEVICE_FAULT", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0041:COM_DEVICE_FAULT が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0041:COM_DEVICE_FAULT is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H400000 Then    ' Bit22	Bit22	0x00400000	COM failure
            ' Same handling as bit 23, with code E0042. The lower bits 21 and 20 follow the same
            ' pattern with E0043 and E0044.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_FAULT"
            If (uintStatus4Old And &H400000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0042:COM_DEVICE_FAULT", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0042:COM_DEVICE_FAULT が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0042:COM_DEVICE_FAULT is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H200000 Then    ' Bit21	Bit21	0x00200000	COM failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_FAULT"
            If (uintStatus4Old And &H200000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0043:COM_DEVICE_FAULT", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0043:COM_DEVICE_FAULT が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0043:COM_DEVICE_FAULT is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H100000 Then    ' Bit20	Bit20	0x00100000	COM failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_FAULT"
            If (uintStatus4Old And &H100000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0044:COM_DEVICE_FAULT", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0044:COM_DEVICE_FAULT が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0044:COM_DEVICE_FAULT is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H80000 Then     ' Bit19	Bit19	0x00080000	COM failure
            ' Bits 19 down to 16 show COM_DEVICE_LOSS with codes E0051 to E0054. They sit below
            ' every fault bit, so a fault in bits 23 to 20 hides a loss on the label.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_LOSS"
            If (uintStatus4Old And &H80000) = 0 Then
                ' As with the fault bits, the font is set only when this bit is new against
                ' uintStatus4Old.
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0051:COM_DEVICE_LOSS", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0051:COM_DEVICE_LOSS が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0051:COM_DEVICE_LOSS is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H40000 Then     ' Bit18	Bit18	0x00040000	COM failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_LOSS"
            If (uintStatus4Old And &H40000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0052:COM_DEVICE_LOSS", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0052:COM_DEVICE_LOSS が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0052:COM_DEVICE_LOSS is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H20000 Then     ' Bit17	Bit17	0x00020000	COM failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_LOSS"
            If (uintStatus4Old And &H20000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0053:COM_DEVICE_LOSS", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0053:COM_DEVICE_LOSS が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0053:COM_DEVICE_LOSS is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H10000 Then     ' Bit16	Bit16	0x00010000	COM failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_DEVICE_LOSS"
            If (uintStatus4Old And &H10000) = 0 Then
                lblMode.Font = New Font("Meiryo UI", 9)
                uintStatus4Old = psp.uintStatus4
                AddLog("E0054:COM_DEVICE_LOSS", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0054:COM_DEVICE_LOSS が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0054:COM_DEVICE_LOSS is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H8000 Then      ' Bit15	Bit15	0x00008000	Alarm detection
            ' Bit 15 and bit 11 both show ALM_DET but log different codes (E0013 and E0014). The
            ' temperature bits 14 to 12 lie between them in priority.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "ALM_DET"
            If (uintStatus4Old And &H8000) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0013:ALM_DET", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0013:ALM_DET が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0013:ALM_DET is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H4000 Then      ' Bit14	Bit14	0x00004000	Temp failure
            ' Bits 14, 13 and 12 all show TEMP_ERR, logged as E0231, E0232 and E0233, with the
            ' higher bit winning when several are set.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "TEMP_ERR"
            If (uintStatus4Old And &H4000) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0231:TEMP_ERR", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0231:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0231:TEMP_ERR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H2000 Then      ' Bit13	Bit13	0x00002000	Temp failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "TEMP_ERR"
            If (uintStatus4Old And &H2000) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0232:TEMP_ERR", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0232:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0232:TEMP_ERR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H1000 Then      ' Bit12	Bit12	0x00001000	Temp failure
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "TEMP_ERR"
            If (uintStatus4Old And &H1000) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0233:TEMP_ERR", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0233:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0233:TEMP_ERR is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H800 Then       ' Bit11	Bit11	0x00000800	Alarm detection
            ' Second ALM_DET source. It is reached only when bits 24 down to 12 are all clear.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "ALM_DET"
            If (uintStatus4Old And &H800) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0014:ALM_DET", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0014:ALM_DET が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0014:ALM_DET is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H400 Then       ' Bit10	Bit10	0x00000400	MOS module alarm detection, heat limit detection
            ' Bit 10 shows DRV_ALM with code E0065. Unlike the COM branches it leaves the label
            ' font unchanged.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "DRV_ALM"
            If (uintStatus4Old And &H400) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0065:DRV_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0065:DRV_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0065:DRV_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H200 Then       ' Bit9	Bit9	0x00000200	Fuse blow-out alarm detection
            ' Bit 9 is the lowest alarm bit before the fan range; FUSE_ALM is logged as E0111.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "FUSE_ALM"
            If (uintStatus4Old And &H200) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0111:FUSE_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0111:FUSE_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0111:FUSE_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H10 Then        ' Bit4	Bit4	0x00000010	Control error
            ' Bits 4 down to 0 all show COM_ALM, logged as E0031 to E0035 from the highest bit to
            ' the lowest. They are checked only after every higher alarm bit is clear.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_ALM"
            If (uintStatus4Old And &H10) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0031:COM_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0031:COM_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0031:COM_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H8 Then         ' Bit3	Bit3	0x00000008	Control error
            ' Same as bit 4 with code E0032. Bit 3 still outranks bits 2 to 0 when several are set
            ' together.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_ALM"
            If (uintStatus4Old And &H8) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0032:COM_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0032:COM_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0032:COM_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H4 Then         ' Bit2	Bit2	0x00000004	Control error
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_ALM"
            If (uintStatus4Old And &H4) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0033:COM_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0033:COM_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0033:COM_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H2 Then         ' Bit1	Bit1	0x00000002	Control error
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_ALM"
            If (uintStatus4Old And &H2) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0034:COM_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0034:COM_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0034:COM_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf psp.uintStatus4 And &H1 Then         ' Bit0	Bit0	0x00000001	Control error
            ' Bit 0 has the lowest priority in the chain. Its popup appears only if it is the
            ' highest set alarm bit and it was clear in the stored word.
            lblMode.ForeColor = System.Drawing.Color.Red
            lblMode.Text = "COM_ALM"
            If (uintStatus4Old And &H1) = 0 Then
                uintStatus4Old = psp.uintStatus4
                AddLog("E0035:COM_ALM", System.Drawing.Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng Then
                    MessageBox.Show("E0035:COM_ALM が発生しました。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E0035:COM_ALM is generated.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

        ' &H1E0 is &H20 + &H40 + &H80 + &H100, that is bits 5 to 8. This check runs after the
        ' alarm chain on every call, whichever branch ran. It also runs when the word holds no
        ' alarms. Example: a word of &H40 sets no alarm but turns the fan status on. A word of
        ' &H200 gives FUSE_ALM, and the fan status is off.
        If psp.uintStatus4 And &H1E0 Then        ' Bit5~8
            SetFanStatus(True)
        Else
            ' The fan state is sent on every call, not only when it changes, so SetFanStatus is
            ' always given the current value.
            SetFanStatus(False)
        End If
    End Sub

#Region "新旧切り替え用"
    ''' <summary>
    ''' New-10kW status word 5 follows the old-10kW status word 4 layout, so it goes through that
    ''' routine unchanged.
    ''' </summary>
    Private Sub ProcStatus5_New10kW(ByRef psp As frmMain.PowerSupplyProperty)
        ' The record is passed on by reference as received; this wrapper adds no state of its own.
        ProcStatus4_Old10kW(psp)
    End Sub
#End Region

End Class
