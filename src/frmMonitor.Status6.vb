Imports System.IO.Ports
Imports System.Management

Imports System.Drawing
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmMonitor
    Inherits System.Windows.Forms.Form

#Region "Proc Status6"

    ''' <summary>
    ''' Decodes status word 6 and reports at most one fault per call. The ElseIf chain runs from bit
    ''' 31 down, so only the highest set bit is shown, logged or announced. Lower bits set at the
    ''' same time are ignored until the higher ones clear.
    ''' </summary>
    Private Sub ProcStatus6_100kW(ByRef psp As frmMain.PowerSupplyProperty)

        ' &H1 << 31 is a negative Integer. And with the UInteger widens both sides to Long, and
        ' the result still holds only bit 31, so the test matches that bit alone. The nonzero Long
        ' is taken as True, which compiles only with Option Strict Off.
        If psp.uintStatus6 And (&H1 << 31) Then 'E1146:LVP
            ' The label is set on every call while the bit is set, whether or not the fault is
            ' new. With a word of 0 no branch runs, and the label keeps its last fault text and
            ' red colour.
            lblMode.ForeColor = Color.Red
            ' Only bit 31 maps to LVP, so unlike the OVP, OCP and other shared labels below, this
            ' label text on its own identifies the code E1146. The colour and text change together
            ' on the same call, before the stored word is checked.
            lblMode.Text = "LVP"

            ' A fault counts as new only when its bit is clear in the word stored at the last
            ' announcement. This method never clears uintStatus6Old, so the same bit is announced
            ' again only after another fault's announcement has overwritten it. Example: bit 31,
            ' then bit 30 alone, then bit 31 again gives three announcements. Bit 31, then a word
            ' of 0, then bit 31 again gives one.
            If ((uintStatus6Old And (&H1 << 31)) = 0) Then
                ' The whole current word is stored, not just this bit, so bits that have cleared
                ' are dropped and bits set alongside are marked as seen. Example: the word goes 0,
                ' then &H88000000 (bits 31 and 27), then &H08000000. The first change announces
                ' E1146 and stores &H88000000. At the third, bit 27 is already in the stored word,
                ' so E1153 appears on the label but is never logged or announced.
                uintStatus6Old = psp.uintStatus6
                ' uintStatus6Old is updated before the log entry, the reset window and the modal
                ' box. MessageBox.Show keeps pumping messages, so if this method runs again before
                ' the operator closes the box, the bit is already recorded and no second box
                ' opens.
                AddLog("E1146:LVP", Color.Red)
                ' This runs before the message box, so it happens whether or not the operator has
                ' acknowledged the box yet.
                frmMain.showfrmAlarmReset()

                ' blnMsgLng True selects the Japanese text and False the English. The box title is
                ' the assembly name in both cases.
                If frmMain.blnMsgLng Then
                    ' MessageBox.Show is modal and blocks this method until the operator presses
                    ' OK. The label, the log and the reset window have already been updated by
                    ' then.
                    MessageBox.Show( _
                    "E1146:LVP が発生しました。", _
                    Me.GetType.Assembly.GetName.Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    ' The English text is the log string E1146:LVP followed by "is generated." The
                    ' code appears in three places: AddLog, the Japanese text and this text. If a
                    ' code changes, all three must change together, or the log and the box will
                    ' disagree.
                    MessageBox.Show( _
                    "E1146:LVP is generated.", _
                    Me.GetType.Assembly.GetName.Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 30) Then 'E1174:OVP
            ' Bits 30, 29 and 28 all show OVP, so the label alone does not tell them apart; only
            ' the code in the log entry and the message does. The OCP, OPP, SEQ2_ERR, RANGE_ERR,
            ' UNIT_RECOGNITION and BST_ALM groups work the same way.
            lblMode.ForeColor = Color.Red
            ' Reaching this branch means bit 31 is clear in the current word, because the ElseIf
            ' chain stops at the first match. The label therefore changes from LVP to OVP on the
            ' first call after bit 31 clears, whether or not an announcement follows.
            lblMode.Text = "OVP"

            ' &H1 << 30 is &H40000000 (1073741824), a positive Integer, so no sign bit is involved
            ' here. The And gives 0 unless bit 30 is present in the stored word.
            If ((uintStatus6Old And (&H1 << 30)) = 0) Then
                ' psp.uintStatus6 is only read in this method and never written. The stored word
                ' is refreshed only on this announcing path, not on every call. Example: the
                ' stored word is &H40000000 and the word becomes &H40000001. Bit 30 still wins, so
                ' nothing is stored and bit 0 stays unrecorded. When bit 30 later clears to
                ' &H00000001, the bit 0 branch finds bit 0 clear in the stored word and announces
                ' E1025.
                uintStatus6Old = psp.uintStatus6
                ' Each log entry carries the full code, so the log shows which of the OVP bits was
                ' first announced.
                AddLog("E1174:OVP", Color.Red)
                ' This call sits inside the new-fault check. A fault that stays set across many
                ' calls therefore reaches showfrmAlarmReset once, not once per call.
                frmMain.showfrmAlarmReset()

                ' The language flag is read at announcement time, so switching it affects only
                ' later boxes. The AddLog text above and the label text do not depend on it; both
                ' are the same in either language.
                If frmMain.blnMsgLng Then
                    ' The Japanese text is the same code followed by が発生しました, which says the fault
                    ' has occurred. The two boxes share the same title, button and icon, so only
                    ' the text differs.
                    MessageBox.Show( _
                    "E1174:OVP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    ' GetName().Name here and GetName.Name in the LVP branch call the same method.
                    ' Visual Basic lets the empty parentheses be left out.
                    MessageBox.Show( _
                    "E1174:OVP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 29) Then 'E1175:OVP
            ' Only a word with bits 31 and 30 both clear and bit 29 set reaches this point.
            ' Example: &H30000000 (bits 29 and 28) lands here, not in the bit 28 branch.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"

            ' &H1 << 29 is &H20000000. Example: the word goes from &H40000000 to &H20000000. The
            ' label stays OVP, and the stored word &H40000000 lacks bit 29, so E1175 is announced
            ' and &H20000000 is stored.
            If ((uintStatus6Old And (&H1 << 29)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1175:OVP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    ' Suppose this method runs again while the box is open and the word now has
                    ' bit 31 or 30 set. That bit is missing from the stored word, so a further
                    ' announcement and box follow. The same-bit guard does not cover a different,
                    ' higher bit.
                    MessageBox.Show( _
                    "E1175:OVP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    ' Both message calls pass the same arguments apart from the text. With
                    ' MessageBoxButtons.OK the call can only return DialogResult.OK, and the
                    ' return value is not used.
                    MessageBox.Show( _
                    "E1175:OVP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 28) Then 'E1176:OVP
            ' Bit 28 is the last OVP code tested. It is reached only when bits 31 to 29 are clear,
            ' for example with &H10000000.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OVP"

            ' &H1 << 28 is &H10000000.
            If ((uintStatus6Old And (&H1 << 28)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1176:OVP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1176:OVP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1176:OVP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 27) Then 'E1153:OCP
            ' The OCP group starts at bit 27, which is &H08000000. Any LVP or OVP bit set
            ' alongside it keeps this branch from running, so an OCP that arrives during an OVP is
            ' shown only after the OVP bits clear.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"

            ' Example: the stored word is &H04000000 from E1154 and the word is now &H0C000000
            ' (bits 27 and 26). Bit 27 wins and the stored word lacks it, so E1153 is announced
            ' and &H0C000000 is stored. When bit 27 later clears, E1154 is not announced again,
            ' because bit 26 is in the stored word.
            If ((uintStatus6Old And (&H1 << 27)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                ' As in every branch, the stored word decides whether this OCP is new, not the
                ' label text. OCP on the label from bit 26 does not suppress an announcement for
                ' bit 27.
                AddLog("E1153:OCP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1153:OCP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1153:OCP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 26) Then 'E1154:OCP
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OCP"

            ' &H1 << 26 is &H04000000.
            If ((uintStatus6Old And (&H1 << 26)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1154:OCP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1154:OCP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1154:OCP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 25) Then 'E1161:OPP
            ' The OPP codes use bits 25 and 24 (&H02000000 and &H01000000). Bit 25 is tested
            ' first, so it takes precedence when both are set.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OPP"

            If ((uintStatus6Old And (&H1 << 25)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1161:OPP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1161:OPP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1161:OPP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 24) Then 'E1162:OPP
            ' E1162 is reached only when bits 31 to 25 are all clear, for example with &H01000000.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "OPP"

            If ((uintStatus6Old And (&H1 << 24)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1162:OPP", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1162:OPP が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1162:OPP is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 23) Then 'E1221:SEQ2_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ2_ERR"

            ' &H1 << 23 is &H00800000. Example: the word &H00880000 (bits 23 and 19) announces
            ' only E1221 and stores both bits. E1225 then stays silent after bit 23 clears, unless
            ' another announcement replaces the stored word first.
            If ((uintStatus6Old And (&H1 << 23)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                ' The SEQ2_ERR codes span bits 23 to 19. The highest one set wins, so E1221 hides
                ' E1222 to E1225 while bit 23 is set.
                AddLog("E1221:SEQ2_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1221:SEQ2_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1221:SEQ2_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 22) Then 'E1222:SEQ2_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ2_ERR"

            ' &H1 << 22 is &H00400000.
            If ((uintStatus6Old And (&H1 << 22)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1222:SEQ2_ERR", Color.Red)
                ' showfrmAlarmReset runs once for each newly announced SEQ2_ERR code. Example:
                ' &H00800000 announces E1221, then &H00400000 finds bit 22 missing from the stored
                ' &H00800000, so E1222 calls it a second time.
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1222:SEQ2_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1222:SEQ2_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 21) Then 'E1223:SEQ2_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ2_ERR"

            ' &H1 << 21 is &H00200000.
            If ((uintStatus6Old And (&H1 << 21)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1223:SEQ2_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1223:SEQ2_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1223:SEQ2_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 20) Then 'E1224:SEQ2_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ2_ERR"

            ' &H1 << 20 is &H00100000.
            If ((uintStatus6Old And (&H1 << 20)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1224:SEQ2_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1224:SEQ2_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1224:SEQ2_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 19) Then 'E1225:SEQ2_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "SEQ2_ERR"

            ' &H1 << 19 is &H00080000, the lowest SEQ2_ERR bit. It is announced only when bits 31
            ' to 20 are all clear in the current word.
            If ((uintStatus6Old And (&H1 << 19)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1225:SEQ2_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1225:SEQ2_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1225:SEQ2_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 18) Then 'E1201:RANGE_ERR
            lblMode.ForeColor = Color.Red
            lblMode.Text = "RANGE_ERR"

            ' &H1 << 18 is &H00040000. Example: the word &H00060000 sets both RANGE_ERR bits, so
            ' this branch announces E1201 and stores &H00060000.
            If ((uintStatus6Old And (&H1 << 18)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                ' The RANGE_ERR codes use bits 18 and 17. Bit 18 takes precedence when both are
                ' set.
                AddLog("E1201:RANGE_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1201:RANGE_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1201:RANGE_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 17) Then 'E1202:RANGE_ERR
            ' Any word whose highest tested set bit is 17 reaches E1202, for example &H00020000 or
            ' &H00020001.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "RANGE_ERR"

            ' &H1 << 17 is &H00020000.
            If ((uintStatus6Old And (&H1 << 17)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1202:RANGE_ERR", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1202:RANGE_ERR が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1202:RANGE_ERR is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 16) Then 'E1241:UNIT_RECOGNITION
            ' The text is set before the font check below. On the announcing call the label
            ' therefore shows the new text and then takes the new font, both before the modal box
            ' blocks.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 16)) = 0) Then
                ' The font is changed only in the UNIT_RECOGNITION branches and only on first
                ' appearance. Nothing here sets it back, so later faults from other groups keep
                ' Meiryo UI 9 pt. If UNIT_RECOGNITION is shown again without a new announcement,
                ' the font is not applied again.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1241:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    ' The Japanese box gives the code in the same form passed to AddLog, followed
                    ' by the phrase saying it has occurred.
                    MessageBox.Show( _
                    "E1241:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1241:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 15) Then 'E1242:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            ' &H1 << 15 is &H00008000. Example: the word &H00018000 (bits 16 and 15) announces
            ' E1241 and sets the font. When bit 16 clears, this branch sets the label, but bit 15
            ' is already stored, so neither the font step nor an announcement follows.
            If ((uintStatus6Old And (&H1 << 15)) = 0) Then
                ' Each announcement here builds a new Font with the same family and size and
                ' assigns it. All nine UNIT_RECOGNITION branches therefore leave the label in the
                ' same font.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1242:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1242:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1242:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 14) Then 'E1243:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 14)) = 0) Then
                ' &H1 << 14 is &H00004000.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1243:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1243:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1243:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 13) Then 'E1244:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 13)) = 0) Then
                ' &H1 << 13 is &H00002000.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1244:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1244:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1244:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 12) Then 'E1245:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 12)) = 0) Then
                ' &H1 << 12 is &H00001000.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1245:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1245:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1245:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 11) Then 'E1246:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 11)) = 0) Then
                ' &H1 << 11 is &H00000800.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1246:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1246:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1246:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 10) Then 'E1247:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 10)) = 0) Then
                ' &H1 << 10 is &H00000400.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1247:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1247:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1247:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 9) Then 'E1248:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            If ((uintStatus6Old And (&H1 << 9)) = 0) Then
                ' &H1 << 9 is &H00000200.
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1248:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1248:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1248:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 8) Then 'E1249:UNIT_RECOGNITION
            lblMode.ForeColor = Color.Red
            lblMode.Text = "UNIT_RECOGNITION"

            ' &H1 << 8 is &H00000100, the lowest UNIT_RECOGNITION bit. E1249 is announced only
            ' when bits 31 to 9 are all clear.
            If ((uintStatus6Old And (&H1 << 8)) = 0) Then
                lblMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
                uintStatus6Old = psp.uintStatus6
                AddLog("E1249:UNIT_RECOGNITION", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1249:UNIT_RECOGNITION が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1249:UNIT_RECOGNITION is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 7) Then 'E1021:BST_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "BST_ALM"

            ' &H1 << 7 is &H00000080. Example: the word &H00000081 (bits 7 and 0) announces E1021
            ' and stores &H81. When bit 7 clears to &H01, the bit 0 branch finds bit 0 already
            ' stored, so the label stays BST_ALM and there is no announcement.
            If ((uintStatus6Old And (&H1 << 7)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                ' The BST_ALM codes use bit 7 and bits 3 to 0. E1021 on bit 7 outranks the rest
                ' because it is tested first.
                AddLog("E1021:BST_ALM", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1021:BST_ALM が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1021:BST_ALM is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 3) Then 'E1022:BST_ALM
            ' The chain steps from bit 7 straight to bit 3. Bits 6 to 4 are not tested, so a word
            ' with only those bits set leaves the label and uintStatus6Old unchanged.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "BST_ALM"

            ' &H1 << 3 is &H00000008. A word such as &H00000078 (bits 6 to 3) reaches this branch
            ' through bit 3, since the other three bits are not tested.
            If ((uintStatus6Old And (&H1 << 3)) = 0) Then
                ' Example: the stored word is &H00000080 from E1021 and the word is now
                ' &H00000008. Bit 3 is clear in the stored word, so E1022 is announced and
                ' &H00000008 is stored.
                uintStatus6Old = psp.uintStatus6
                AddLog("E1022:BST_ALM", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1022:BST_ALM が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1022:BST_ALM is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 2) Then 'E1023:BST_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "BST_ALM"

            ' &H1 << 2 is &H00000004.
            If ((uintStatus6Old And (&H1 << 2)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1023:BST_ALM", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1023:BST_ALM が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1023:BST_ALM is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 1) Then 'E1024:BST_ALM
            lblMode.ForeColor = Color.Red
            lblMode.Text = "BST_ALM"

            ' &H1 << 1 is &H00000002. Example: the word &H00000006 (bits 2 and 1) announces E1023
            ' from the bit 2 branch and stores &H06. E1024 therefore stays silent when bit 2 later
            ' clears.
            If ((uintStatus6Old And (&H1 << 1)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1024:BST_ALM", Color.Red)
                frmMain.showfrmAlarmReset()

                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1024:BST_ALM が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    MessageBox.Show( _
                    "E1024:BST_ALM is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        ElseIf psp.uintStatus6 And (&H1 << 0) Then 'E1025:BST_ALM
            ' Bit 0 has the lowest priority. It is reported only when no other tested bit is set.
            lblMode.ForeColor = Color.Red
            lblMode.Text = "BST_ALM"

            ' &H1 << 0 is &H00000001. This is the last test in the chain, so E1025 needs bits 31
            ' to 7 and 3 to 1 all clear.
            If ((uintStatus6Old And (&H1 << 0)) = 0) Then
                uintStatus6Old = psp.uintStatus6
                AddLog("E1025:BST_ALM", Color.Red)
                frmMain.showfrmAlarmReset()

                ' For this last code too, the language check only picks the box text. The log
                ' entry and the label are the same in both languages.
                If frmMain.blnMsgLng Then
                    MessageBox.Show( _
                    "E1025:BST_ALM が発生しました。", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                Else
                    ' After this box returns, the method ends with no further tests. The call that
                    ' reaches this point opens no other box itself.
                    MessageBox.Show( _
                    "E1025:BST_ALM is generated.", _
                    Me.GetType.Assembly.GetName().Name, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation _
                    )
                End If
            End If
        End If
    End Sub

#End Region

End Class
