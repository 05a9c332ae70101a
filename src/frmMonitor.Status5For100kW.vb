Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

    ' 100kW:LND-CC2／2kW,16kWS-II／20kWL-S,12kW周波数帯電源用 Status5 ------------------
    Private Sub ProcStatus5_100kW(ByRef psp As frmMain.PowerSupplyProperty)

        ' The ElseIf chain tests bits from &H8000000 downward, so each pass shows, logs or
        ' announces only the highest set bit. Lower faults that are active at the same time wait
        ' until every higher bit clears. Example: status &H4010000 shows OVP and logs E1171, and
        ' &H4010000 is stored. When the word drops to &H10000, LVP turns red but is not logged or
        ' announced, because &H10000 is already in the stored word. If none of the tested bits is
        ' set, nothing here changes and the label keeps its last text and colour.
        If 0 < (psp.uintStatus5 And &H8000000) Then        '2014.11.18
            ' The label is rewritten on every pass while the bit stays set. The log entry, the
            ' alarm-reset window and the message box happen only once per new fault.
            lblMode.ForeColor = Color.Red
            ' Every branch sets the label to red and none sets another colour. After any fault the
            ' label therefore stays red, even when a later word has none of the tested bits set.
            lblMode.Text = "FREQ_ERR"
            ' A bit counts as new only if it is clear in the stored word, not in the previous
            ' poll. The masked value is either zero or the mask, so a zero result means the bit
            ' was clear.
            If 0 = (uintStatus5Old And &H8000000) Then
                ' The stored word is replaced before the modal message box opens. Anything that
                ' runs this method again while the box is open finds the bit already announced and
                ' does not open a second box.
                uintStatus5Old = psp.uintStatus5
                ' The log entry is written and showfrmAlarmReset is called before the box. The box
                ' blocks until OK is pressed, so both are in place while the operator reads it.
                AddLog("E1101:FREQ_ERR", Color.Red)

                ' This call sits inside the new-fault test. A fault that stays set for many polls
                ' calls it once, when it is first announced, not on every pass.
                Call frmMain.showfrmAlarmReset()

                ' blnMsgLng True selects the Japanese text and False the English. Both carry the
                ' same code.
                If frmMain.blnMsgLng Then
                    ' The dialog caption is the running assembly's name.
                    MessageBox.Show("E1101:FREQ_ERR が発生しました。", Me.GetType.Assembly.GetName.Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' Me.GetType.Assembly is the assembly that declares frmMonitor, so the caption
                    ' is that assembly's name whichever form is shown. GetName.Name here and
                    ' GetName().Name in later branches are the same call, because Visual Basic
                    ' allows the empty parentheses to be left out.
                    MessageBox.Show("E1101:FREQ_ERR is generated.", Me.GetType.Assembly.GetName.Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H4000000) Then     '2014.11.18
            ' This branch is reached only when &H8000000 is clear. A word with both &H8000000 and
            ' &H4000000 set, such as &HC000000, shows FREQ_ERR and logs E1101, and OVP appears
            ' only after the higher bit drops.
            lblMode.ForeColor = Color.Red
            ' OVP is shown for &H4000000, &H100000 and &H80000. They are logged as E1171, E1172
            ' and E1173.
            lblMode.Text = "OVP"
            ' This method writes the stored word only when it announces a fault and never clears
            ' it. Example: OVP is announced with word &H4000000, which is stored. The word then
            ' falls to 0 and later returns to &H4000000. The stored word still has the bit, so no
            ' second log entry or box appears.
            If 0 = (uintStatus5Old And &H4000000) Then
                ' Replacing the stored word with the current one also removes bits that are clear
                ' now, and those faults become new again. Example: stored &H2000000 from an
                ' earlier LVP, then word &H4000000 is stored here. If LVP later returns as
                ' &H2000000, its bit is clear in the stored word, so E1141 is logged and announced
                ' a second time.
                uintStatus5Old = psp.uintStatus5
                ' The log text begins with the same E code and name that the message box shows, so
                ' a log line can be matched to the dialog the operator saw.
                AddLog("E1171:OVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1171:OVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1171:OVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H2000000) Then     '2014.11.18
            ' &H2000000 is the third mask tested. LVP from this bit outranks the FREQ_ERR bits
            ' &H1000000 and &H800000, but gives way to OVP &H4000000 and FREQ_ERR &H8000000.
            lblMode.ForeColor = Color.Red
            ' LVP is shown for &H2000000, &H10000, &H8000, &H4000 and &H2000. They are logged as
            ' E1141 to E1145.
            lblMode.Text = "LVP"
            ' Only this bit's mask is checked against the stored word. An earlier announcement
            ' that stored a word with &H2000000 already set blocks E1141 here, even though E1141
            ' itself was never logged.
            If 0 = (uintStatus5Old And &H2000000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1141:LVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1141:LVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1141:LVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H1000000) Then
            ' The masks are tested in bit order, not grouped by fault name. FREQ_ERR from
            ' &H1000000 can therefore be hidden behind LVP or OVP, while FREQ_ERR from &H8000000
            ' outranks both.
            lblMode.ForeColor = Color.Red
            ' &H1000000 and &H800000 also show FREQ_ERR, as does &H8000000. Only the logged code
            ' separates them: E1101, E1102 or E1103.
            lblMode.Text = "FREQ_ERR"
            ' Example: word &H9000000 logs E1101 and stores &H9000000. When it drops to &H1000000
            ' the label still reads FREQ_ERR, but E1102 is not logged because its bit is already
            ' stored, so the display gives no sign that the cause changed.
            If 0 = (uintStatus5Old And &H1000000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1102:FREQ_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1102:FREQ_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1102:FREQ_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H800000) Then
            ' Reached only when every mask from &H8000000 to &H1000000 is clear. &H800000 is the
            ' lowest of the three FREQ_ERR bits.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "FREQ_ERR"
            If 0 = (uintStatus5Old And &H800000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1103:FREQ_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1103:FREQ_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1103:FREQ_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H400000) Then
            ' ISLANDING from &H400000 sits between the FREQ_ERR bits and the second and third OVP
            ' bits. OVP &H100000 and &H80000 therefore rank below it, while OVP &H4000000 ranks
            ' above it.
            lblMode.ForeColor = Color.Red
            ' ISLANDING is shown for &H400000 and &H200000. They are logged as E1131 and E1132.
            lblMode.Text = "ISLANDING"
            ' Example: word &H600000 logs E1131 and stores &H600000. A later &H200000 alone shows
            ' ISLANDING again, but E1132 stays unlogged until some announcement stores a word
            ' without &H200000.
            If 0 = (uintStatus5Old And &H400000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1131:ISLANDING", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1131:ISLANDING が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1131:ISLANDING is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H200000) Then
            ' Reached only when &H400000 and every higher tested mask are clear in the current
            ' word.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "ISLANDING"
            If 0 = (uintStatus5Old And &H200000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1132:ISLANDING", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1132:ISLANDING が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1132:ISLANDING is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H100000) Then
            ' OVP from &H100000 ranks below both ISLANDING bits. A word such as &H500000 shows
            ' ISLANDING and logs E1131, not E1172.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus5Old And &H100000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1172:OVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1172:OVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1172:OVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H80000) Then
            ' &H80000 is the lowest OVP bit. It is reported only when &H4000000, &H100000 and
            ' every tested mask between them are clear.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"
            If 0 = (uintStatus5Old And &H80000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1173:OVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1173:OVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1173:OVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H40000) Then
            ' OCP from &H40000 ranks below every OVP bit and above the LVP bits &H10000, &H8000,
            ' &H4000 and &H2000.
            lblMode.ForeColor = Color.Red
            ' OCP is shown for &H40000 and &H20000. They are logged as E1151 and E1152.
            lblMode.Text = "OCP"
            ' A higher bit that arrives after a lower one is still announced. Example: stored
            ' &H20000 after E1152, then word &H60000. &H40000 is clear in the stored word, so
            ' E1151 is logged and &H60000 is stored.
            If 0 = (uintStatus5Old And &H40000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1151:OCP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1151:OCP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1151:OCP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H20000) Then
            ' Reached only when &H40000 and every higher tested mask are clear. The label reads
            ' OCP for both OCP bits, so the log code is the only sign of which one fired.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"
            If 0 = (uintStatus5Old And &H20000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1152:OCP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1152:OCP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1152:OCP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H10000) Then
            ' LVP is split across the chain. &H2000000 ranks above FREQ_ERR &H1000000, while
            ' &H10000 ranks below both OCP bits.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "LVP"
            If 0 = (uintStatus5Old And &H10000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1142:LVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1142:LVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1142:LVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H8000) Then
            ' &H8000, &H4000 and &H2000 are adjacent LVP bits tested in that order. When more than
            ' one is set, the label reads LVP and only the highest has its code logged.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "LVP"
            If 0 = (uintStatus5Old And &H8000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1143:LVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1143:LVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1143:LVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H4000) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "LVP"
            ' Example: word &HE000 logs E1143 and stores &HE000. As it falls to &H6000 and then
            ' &H2000, the label keeps reading LVP, but E1144 and E1145 are never logged because
            ' their bits were stored with the first announcement.
            If 0 = (uintStatus5Old And &H4000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1144:LVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1144:LVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1144:LVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H2000) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "LVP"
            ' &H2000 is the lowest LVP bit. It is announced only if the stored word lacks it, and
            ' that holds only when no earlier announcement stored a word with this bit set.
            If 0 = (uintStatus5Old And &H2000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1145:LVP", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1145:LVP が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1145:LVP is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H1000) Then
            ' SEQ1_ERR from &H1000 outranks every other SEQ1_ERR bit and every TEMP_ERR bit tested
            ' below it.
            lblMode.ForeColor = Color.Red
            ' SEQ1_ERR is shown for each mask from &H1000 down to &H10 in this chain. They are
            ' logged as E1211 to E1218 in that order.
            lblMode.Text = "SEQ1_ERR"
            ' Eight masks share the SEQ1_ERR label, each with its own log code. The stored word
            ' and the new-fault test treat them as independent faults even though the label never
            ' changes between them.
            If 0 = (uintStatus5Old And &H1000) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1211:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1211:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1211:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H800) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            If 0 = (uintStatus5Old And &H800) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1212:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1212:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1212:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H400) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            ' Example: word &H1C00 (bits &H1000, &H800 and &H400) logs E1211 and stores &H1C00.
            ' When it drops to &H400 the label still reads SEQ1_ERR and E1213 is not logged.
            If 0 = (uintStatus5Old And &H400) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1213:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1213:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1213:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H200) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            If 0 = (uintStatus5Old And &H200) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1214:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1214:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1214:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H100) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            ' Reached only when every mask from &H8000000 down to &H200 is clear. Storing the word
            ' here removes all of those higher bits from the stored word, so any of them is
            ' announced again if it returns later.
            If 0 = (uintStatus5Old And &H100) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1215:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1215:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1215:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H80) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            If 0 = (uintStatus5Old And &H80) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1216:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1216:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1216:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H40) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            If 0 = (uintStatus5Old And &H40) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1217:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1217:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1217:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H10) Then
            ' &H10 is the lowest SEQ1_ERR mask. A word with only &H10 set logs E1218.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ1_ERR"
            If 0 = (uintStatus5Old And &H10) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1218:SEQ1_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1218:SEQ1_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1218:SEQ1_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H80) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "E2P_ALM"
            If 0 = (uintStatus5Old And &H80) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1071:E2P_ALM", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1071:E2P_ALM が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1071:E2P_ALM is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H40) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "E2P_ALM"
            If 0 = (uintStatus5Old And &H40) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1072:E2P_ALM", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1072:E2P_ALM が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1072:E2P_ALM is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H10) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "TEMP_ERR"
            If 0 = (uintStatus5Old And &H10) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1231:TEMP_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1231:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1231:TEMP_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H8) Then
            ' TEMP_ERR is shown for &H8, &H4 and &H2. They are logged as E1232, E1233 and E1234.
            lblMode.ForeColor = Color.Red
            ' TEMP_ERR from &H8 is reported only when every higher tested mask, including all
            ' eight SEQ1_ERR masks, is clear in the current word.
            lblMode.Text = "TEMP_ERR"
            If 0 = (uintStatus5Old And &H8) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1232:TEMP_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1232:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1232:TEMP_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H4) Then
            lblMode.ForeColor = Color.Red
            lblMode.Text = "TEMP_ERR"
            ' Example: word &HC logs E1232 and stores &HC. When it falls to &H4 the label still
            ' reads TEMP_ERR, but E1233 is not logged until a stored word without &H4 is in place.
            If 0 = (uintStatus5Old And &H4) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1233:TEMP_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1233:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("E1233:TEMP_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        ElseIf 0 < (psp.uintStatus5 And &H2) Then
            ' &H2 is the last mask in the chain. Reaching it means every mask tested above is
            ' clear, so TEMP_ERR from this bit is the only fault reported on this pass.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "TEMP_ERR"
            ' Because every higher tested mask is clear whenever this branch runs, the word stored
            ' on announcement holds none of those higher bits. Each of them is treated as new
            ' again if it appears later.
            If 0 = (uintStatus5Old And &H2) Then
                uintStatus5Old = psp.uintStatus5
                AddLog("E1234:TEMP_ERR", Color.Red)

                Call frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show("E1234:TEMP_ERR が発生しました。", Me.GetType.Assembly.GetName().Name, _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    ' Like every other box here, this one is modal and blocks the poll that called
                    ' this method until OK is pressed. The label text and log entry are already in
                    ' place by then.
                    MessageBox.Show("E1234:TEMP_ERR is generated.", Me.GetType.Assembly.GetName().Name, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        End If

    End Sub

End Class
