' Turns the 32-bit Status3 word of a power-supply reading into an on-screen alarm for the monitor
' form. It tests the bits from bit 31 down to bit 0 in one If/ElseIf chain, so each call shows
' only the highest set bit. Every one of the 32 bits maps to exactly one branch, and each branch
' paints lblMode red with a short alarm name. The form field uintStatus3Old holds the status word
' as it stood when the last alarm was raised. A branch logs, calls frmMain.showfrmAlarmReset and
' shows a warning box only when its own bit was clear in that stored word, and the wording
' language follows frmMain.blnMsgLng.
Partial Public Class frmMonitor
    Inherits Form

    '共通エラー
    Private Sub ProcStatus3_100kW(ByRef psp As frmMain.PowerSupplyProperty)
        'ALM_DET
        If 0 < (psp.uintStatus3 And &H80000000UI) Then
            'Enable
            lblMode.ForeColor = Color.Red
            ' The label is rewritten on every call in which bit 31 is set, not only when the bit
            ' first appears, so the display keeps showing the top active alarm for as long as the
            ' reading reports it.
            lblMode.Text = "ALM_DET"
            ' This is an edge test. uintStatus3Old is the word saved when the last alarm fired, so
            ' the log, reset call and message box run only when bit 31 was clear then. With the
            ' bit held high across many readings, they run once.
            If 0 = (uintStatus3Old And &H80000000UI) Then
                ' The whole word is saved, not just this bit, so any lower bit that is also set
                ' now counts as already reported. For example, a reading of &H80000040 saves both
                ' bit 31 and bit 6, and a later reading of &H40 alone shows OVP without a new log
                ' entry or box.
                uintStatus3Old = psp.uintStatus3
                ' The log line carries the numeric code. It is the only output that tells apart
                ' bits sharing the same label text.
                AddLog("E0011:ALM_DET", Color.Red)
                ' This is called before the modal box, so whatever it does has already happened by
                ' the time the warning appears.
                frmMain.showfrmAlarmReset()
                ' True selects the Japanese wording and False the English. Both carry the same
                ' code and alarm name, and both use the running assembly's name as the box title.
                If frmMain.blnMsgLng = True Then
                    ' MessageBox.Show is modal and returns only when OK is pressed, so this method
                    ' holds until then. uintStatus3Old is already updated above, so any call made
                    ' while the box is open finds bit 31 set and does not raise a second box.
                    MessageBox.Show("E0011:ALM_DET が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0011:ALM_DET is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            'DRV_ALM
        ElseIf 0 < (psp.uintStatus3 And &H40000000) Then
            'Enable
            lblMode.ForeColor = Color.Red
            ' Bits 30 to 27 all show DRV_ALM and differ only in code, from E0061 for bit 30 down
            ' to E0064 for bit 27. The label alone cannot tell which of the four fired.
            lblMode.Text = "DRV_ALM"
            ' Only bit 30 of the stored word is checked here. If bit 31 fired earlier and has
            ' since cleared, a reading of &H40000000 still alerts, because bit 30 was clear in the
            ' saved &H80000000.
            If 0 = (uintStatus3Old And &H40000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0061:DRV_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0061:DRV_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0061:DRV_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

        ElseIf 0 < (psp.uintStatus3 And &H20000000) Then
            'DRV_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "DRV_ALM"
            ' With bits 30 and 29 both set (&H60000000), the bit 30 branch wins and E0062 is not
            ' raised. Because the saved word then includes bit 29, E0062 also stays silent after
            ' bit 30 clears, until another alarm saves a word without bit 29.
            If 0 = (uintStatus3Old And &H20000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0062:DRV_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0062:DRV_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0062:DRV_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H10000000) Then
            'DRV_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "DRV_ALM"
            If 0 = (uintStatus3Old And &H10000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0063:DRV_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0063:DRV_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0063:DRV_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H8000000) Then
            'DRV_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "DRV_ALM"
            If 0 = (uintStatus3Old And &H8000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0064:DRV_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0064:DRV_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0064:DRV_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            'ALM_DET
        ElseIf 0 < (psp.uintStatus3 And &H4000000) Then
            'Enable
            lblMode.ForeColor = Color.Red
            ' Bit 26 is a second ALM_DET source, with code E0012. It sits below the four DRV_ALM
            ' bits, so any of those hides it on screen.
            lblMode.Text = "ALM_DET"
            If 0 = (uintStatus3Old And &H4000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0012:ALM_DET", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0012:ALM_DET が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0012:ALM_DET is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
            'WDT_ALM
        ElseIf 0 < (psp.uintStatus3 And &H2000000) Then
            'Enable
            lblMode.ForeColor = Color.Red
            ' Bit 25 is the only bit mapped to WDT_ALM, with code E0271.
            lblMode.Text = "WDT_ALM"
            If 0 = (uintStatus3Old And &H2000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0271:WDT_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0271:WDT_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0271:WDT_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H1000000) Then
            'PWM_ALM
            lblMode.ForeColor = Color.Red
            ' Bits 24 to 21 share the PWM_ALM label, with codes E0191 through E0194, highest bit
            ' first.
            lblMode.Text = "PWM_ALM"
            If 0 = (uintStatus3Old And &H1000000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0191:PWM_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0191:PWM_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0191:PWM_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H800000) Then
            'PWM_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PWM_ALM"
            If 0 = (uintStatus3Old And &H800000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0192:PWM_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0192:PWM_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0192:PWM_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H400000) Then
            'PWM_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PWM_ALM"
            ' The edge rule applies to each bit on its own. A reading that moves from &H800000 to
            ' &H400000 alerts again with E0193, since bit 22 was clear in the word saved for bit
            ' 23.
            If 0 = (uintStatus3Old And &H400000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0193:PWM_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0193:PWM_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0193:PWM_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H200000) Then
            'PWM_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PWM_ALM"
            If 0 = (uintStatus3Old And &H200000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0194:PWM_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0194:PWM_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0194:PWM_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H100000) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            ' Bits 20 to 16 show PS_ALM with codes E0182 to E0186. The fifth PS_ALM source, E0181,
            ' is bit 7 further down, below all the OCP bits.
            lblMode.Text = "PS_ALM"
            If 0 = (uintStatus3Old And &H100000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0182:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0182:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0182:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H80000) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            If 0 = (uintStatus3Old And &H80000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0183:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0183:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0183:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H40000) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            ' The saved word is replaced only when a new alarm fires. So if bit 18 is reported,
            ' the reading drops to zero, and bit 18 then comes back, no second E0184 is raised.
            If 0 = (uintStatus3Old And &H40000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0184:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0184:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0184:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H20000) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            If 0 = (uintStatus3Old And &H20000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0185:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0185:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0185:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H10000) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "PS_ALM"
            If 0 = (uintStatus3Old And &H10000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0186:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0186:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0186:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H8000) Then
            'OCP
            lblMode.ForeColor = Color.Red
            ' Bits 15 to 8 are the eight OCP sources, E0151 for bit 15 through E0158 for bit 8.
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H8000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0151:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0151:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0151:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H4000) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H4000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0152:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0152:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0152:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H2000) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            ' Suppose a reading of &H3000 sets bits 13 and 12. The &H2000 branch matches first, so
            ' E0153 is raised and E0154 is not. The saved &H3000 then keeps E0154 from alerting
            ' while it remains the stored word.
            If 0 = (uintStatus3Old And &H2000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0153:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0153:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0153:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H1000) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H1000) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0154:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0154:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0154:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H800) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H800) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0155:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0155:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0155:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H400) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H400) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0156:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0156:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0156:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H200) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H200) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0157:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0157:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0157:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H100) Then
            'OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus3Old And &H100) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0158:OCP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0158:OCP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0158:OCP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H80) Then
            'PS_ALM
            lblMode.ForeColor = Color.Red
            ' Bit 7 breaks the grouping: it is PS_ALM with code E0181. It is checked here because
            ' the chain follows bit order, not code order.
            lblMode.Text = "PS_ALM"
            If 0 = (uintStatus3Old And &H80) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0181:PS_ALM", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0181:PS_ALM が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0181:PS_ALM is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H40) Then
            'OVP
            lblMode.ForeColor = Color.Red
            ' Bits 6 to 0 are the seven OVP sources, E0171 for bit 6 down to E0177 for bit 0.
            lblMode.Text = "OVP"
            If 0 = (uintStatus3Old And &H40) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0171:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0171:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0171:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H20) Then
            'OVP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus3Old And &H20) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0172:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0172:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0172:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H10) Then
            'OVP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            ' Going from &H40 to &H50 raises nothing new, since bit 6 still wins the chain and was
            ' already set in the saved word. E0173 for bit 4 appears only after bit 6 clears, and
            ' only if bit 4 was clear when the word was last saved.
            If 0 = (uintStatus3Old And &H10) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0173:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0173:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0173:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H8) Then
            'OVP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus3Old And &H8) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0174:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0174:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0174:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H4) Then
            'OVP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus3Old And &H4) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0175:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0175:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0175:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H2) Then
            'OVP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus3Old And &H2) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0176:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0176:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0176:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        ElseIf 0 < (psp.uintStatus3 And &H1) Then
            'OVP
            lblMode.ForeColor = Color.Red
            ' Bit 0 is tested last, so it shows only when all 31 higher bits are clear. If the
            ' whole word is zero, no branch runs at all: the label keeps its last text and colour,
            ' and uintStatus3Old is left unchanged.
            lblMode.Text = "OVP"
            ' A reading of &H40000001 alerts as E0061 and saves &H40000001. If the next reading is
            ' &H1, this branch shows OVP but skips the log and box, because bit 0 is already set
            ' in the saved word.
            If 0 = (uintStatus3Old And &H1) Then
                uintStatus3Old = psp.uintStatus3
                AddLog("E0177:OVP", Color.Red)
                frmMain.showfrmAlarmReset()
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show("E0177:OVP が発生しました。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("E0177:OVP is generated.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        End If
    End Sub

End Class
