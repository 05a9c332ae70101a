' Handles the control form's program register, program delete, operating-mode and program-select
' controls by checking UI and application state and then queuing text commands through
' frmMain.EnqueSend. Registration packs the grid rows into frmMain.byteSndData as 8-byte records
' followed by a 4-byte additive checksum, keeps a header in strProgHead and queues OUTP:PROG:REG
' with a send state chosen by blnIntEdit. The handlers share state on frmMain: intAppStat
' suppresses work during APP_INIT (and APP_OFFLINE for all but the mode handler),
' blnAlarmOccurring blocks changes, and blnMsgLng set to True picks the Japanese message text. The
' two combo handlers remember their last accepted index so that an alarm can put the selection
' back.
Partial Public Class frmControl

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the grid, asks for confirmation, builds the binary program image and then queues the
    ''' register command. Each failed check shows a message and returns before anything is queued.
    ''' </summary>
    Private Sub btnPrgRegist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrgRegist.Click
        Dim i As Integer
        Dim dlgResult As DialogResult
        Dim bytTmp As Byte()
        Dim decMagnification As Decimal
        ' Running checksum. VB zero-initialises locals, so each click starts from 0.
        Dim ulngSum As ULong
        Dim j As Integer
        Dim intRowNum As Integer
        Dim strOrdinal As String

        Try
            If My.Forms.frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE OrElse My.Forms.frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then
                Exit Sub
            End If
            If My.Forms.frmMain.blnAlarmOccurring Then
                Exit Sub
            End If

            ' Column 0's back colour is read as a range flag. Red gives the rated-value message
            ' and orange the software-limiter message, and the first flagged row among intProgRows
            ' stops registration.
            For i = 0 To My.Forms.frmMain.intProgRows - 1
                If DataGridView1(0, i).Style.BackColor = Color.Red Then
                    If My.Forms.frmMain.blnMsgLng Then
                        MessageBox.Show("装置定格を超えた値が設定されています。" & vbCrLf & "設定値を再度確認してください。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show("Preset value is over the Rated Value of RZ-X." & vbCrLf & "Please checking the Preset value.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                    Exit Sub
                End If
                If DataGridView1(0, i).Style.BackColor = Color.Orange Then
                    If My.Forms.frmMain.blnMsgLng Then
                        MessageBox.Show("ソフトウェアリミッターを超えた値が設定されています。" & vbCrLf & "設定値を再度確認してください。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Else
                        MessageBox.Show("Preset value is over the Software Limiter." & vbCrLf & "Please check the Preset value.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    End If
                    Exit Sub
                End If
            Next

            ' A zero from GetProgramIndexEnd is treated as no valid rows, so no image is built.
            If GetProgramIndexEnd() = 0 Then
                If My.Forms.frmMain.blnMsgLng Then
                    MessageBox.Show("有効なデータがありません。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    MessageBox.Show("No valid Program data.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
                Exit Sub
            End If

            ' An intErrRowNum of 0 is taken as no format error. Any other value is a zero-based
            ' row, shown to the user as that number plus one.
            If My.Forms.frmMain.intErrRowNum = 0 Then
                If My.Forms.frmMain.blnMsgLng Then
                    dlgResult = MessageBox.Show("プログラムデータを登録しますか?", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Else
                    dlgResult = MessageBox.Show("Are you sure you want to register the Program Data?", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                End If

                If dlgResult = DialogResult.Yes Then
                    ' Preset values go out as fixed-point integers: value × 65536, converted with
                    ' CInt, which rounds with ties to even. 1.5 becomes 98304. A product outside
                    ' Int32 range throws, the Catch shows a message, and nothing is queued.
                    decMagnification = 65536
                    bytTmp = New Byte() {}
                    ' Clears room for all intProgRows rows plus the checksum, so no bytes from an
                    ' earlier registration remain. The size actually reported counts only
                    ' pmCtrl.intIndexEnd rows: 3 rows give 3*8+4 = 28 bytes.
                    Array.Clear(My.Forms.frmMain.byteSndData, 0, My.Forms.frmMain.intProgRows * 8 + 4)
                    My.Forms.frmMain.intProgDataSize = pmCtrl.intIndexEnd * 8 + 4

                    ' Program mode index 2 on the 10kW model scales column 0 by 2048000 instead of
                    ' 65536.
                    If cmbEddProgMode.SelectedIndex = 2 AndAlso My.Forms.frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        decMagnification = 2048000
                    End If

                    ' Each row j fills bytes j*8 to j*8+7. Bytes 0–3 hold the scaled column 0
                    ' value and bytes 4–6 hold the first three bytes of column 1 times
                    ' intInternalMagnification. Byte 7 holds a step code. Both 4-byte words are
                    ' added to the checksum.
                    For j = 0 To pmCtrl.intIndexEnd - 1
                        bytTmp = ToByteArray(BitConverter.ToString(BitConverter.GetBytes(CInt(CDbl(DataGridView1(0, j).Value) * CDbl(decMagnification)))))
                        My.Forms.frmMain.byteSndData(j * 8) = bytTmp(0)
                        My.Forms.frmMain.byteSndData(j * 8 + 1) = bytTmp(1)
                        My.Forms.frmMain.byteSndData(j * 8 + 2) = bytTmp(2)
                        My.Forms.frmMain.byteSndData(j * 8 + 3) = bytTmp(3)
                        ' The mask keeps the sum modulo 2^32, so 4294967295 plus 1 wraps to 0.
                        ulngSum = (ulngSum + BitConverter.ToUInt32(bytTmp.Take(4).ToArray(), 0)) And 4294967295UL

                        ' Only bytTmp(0) to bytTmp(2) are stored. bytTmp(3) is then overwritten
                        ' with the step code, so the checksum word equals bytes j*8+4 to j*8+7
                        ' exactly as stored.
                        bytTmp = ToByteArray(BitConverter.ToString(BitConverter.GetBytes(CInt(CDbl(DataGridView1(1, j).Value) * intInternalMagnification))))
                        My.Forms.frmMain.byteSndData(j * 8 + 6) = bytTmp(2)
                        My.Forms.frmMain.byteSndData(j * 8 + 5) = bytTmp(1)
                        My.Forms.frmMain.byteSndData(j * 8 + 4) = bytTmp(0)
                        ' Column 2 text maps STEP to 1, SWEEP to 2 and anything else to 3. A cell
                        ' whose Value is Nothing throws here and ends in the Catch.
                        If DataGridView1(2, j).Value.ToString() = "STEP" Then
                            My.Forms.frmMain.byteSndData(j * 8 + 7) = 1
                            bytTmp(3) = 1
                        ElseIf DataGridView1(2, j).Value.ToString() = "SWEEP" Then
                            My.Forms.frmMain.byteSndData(j * 8 + 7) = 2
                            bytTmp(3) = 2
                        Else
                            My.Forms.frmMain.byteSndData(j * 8 + 7) = 3
                            bytTmp(3) = 3
                        End If
                        ulngSum = (ulngSum + BitConverter.ToUInt32(bytTmp.Take(4).ToArray(), 0)) And 4294967295UL
                    Next

                    ' The checksum is written right after the last row, at intIndexEnd*8, which is
                    ' where the +4 in the data size comes from. For example, words 1 and 2 give a
                    ' checksum of 3.
                    bytTmp = ToByteArray(BitConverter.ToString(BitConverter.GetBytes(ulngSum)))
                    My.Forms.frmMain.byteSndData(pmCtrl.intIndexEnd * 8) = bytTmp(0)
                    My.Forms.frmMain.byteSndData(pmCtrl.intIndexEnd * 8 + 1) = bytTmp(1)
                    My.Forms.frmMain.byteSndData(pmCtrl.intIndexEnd * 8 + 2) = bytTmp(2)
                    My.Forms.frmMain.byteSndData(pmCtrl.intIndexEnd * 8 + 3) = bytTmp(3)

                    ' Joins the program index, the first two characters of the mode item, the
                    ' cycle, the name and the data size with commas, with the name left unquoted.
                    ' Substring(0, 2) throws for a mode item shorter than two characters, and the
                    ' Catch handles it.
                    My.Forms.frmMain.strProgHead = cmbEddProgNum.SelectedIndex.ToString() & "," & cmbEddProgMode.SelectedItem.ToString().Substring(0, 2) & "," & txtEddProgCycle.Text & "," & txtEddProgName.Text & "," & My.Forms.frmMain.intProgDataSize.ToString()

                    ' With blnIntEdit set, the command carries the real data size, sets
                    ' blnSndProg, uses SET_PROG_PRE and shows Dialog1 modally. Otherwise it sends
                    ' size 0 with SET_PROG_HEAD.
                    If blnIntEdit Then
                        My.Forms.frmMain.blnSndProg = True
                        ' The name is sent in double quotes with inner quotes doubled, so a"b goes
                        ' out as "a""b".
                        My.Forms.frmMain.EnqueSend("OUTP:PROG:REG " & cmbEddProgNum.SelectedIndex.ToString() & "," & cmbEddProgMode.SelectedItem.ToString().Substring(0, 2) & "," & txtEddProgCycle.Text & ",""" & txtEddProgName.Text.Replace("""", """""") & """," & My.Forms.frmMain.intProgDataSize.ToString(), frmMain.SendStateNum.SET_PROG_PRE)
                        My.Forms.Dialog1.ShowDialog()
                    Else
                        My.Forms.frmMain.EnqueSend("OUTP:PROG:REG " & cmbEddProgNum.SelectedIndex.ToString() & "," & cmbEddProgMode.SelectedItem.ToString().Substring(0, 2) & "," & txtEddProgCycle.Text & ",""" & txtEddProgName.Text.Replace("""", """""") & """,0", frmMain.SendStateNum.SET_PROG_HEAD)
                    End If
                End If
            ElseIf My.Forms.frmMain.blnMsgLng Then
                MessageBox.Show((My.Forms.frmMain.intErrRowNum + 1).ToString() & "行目にフォーマットエラーがあります。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                ' Builds an English ordinal for the one-based row. Rows 1–9 get st/nd/rd/th, a
                ' tens digit of 1 forces th (11th, 112th), and otherwise the last digit decides
                ' (22nd, 31st). A row number at or above intProgRows takes th before any of these
                ' tests.
                intRowNum = My.Forms.frmMain.intErrRowNum + 1
                strOrdinal = "1st"
                If My.Forms.frmMain.intProgRows <= intRowNum Then
                    strOrdinal = intRowNum.ToString() & "th"
                ElseIf 1 <= intRowNum AndAlso intRowNum <= 9 Then
                    If intRowNum = 1 Then
                        strOrdinal = "1st"
                    ElseIf intRowNum = 2 Then
                        strOrdinal = "2nd"
                    ElseIf intRowNum = 3 Then
                        strOrdinal = "3rd"
                    Else
                        strOrdinal = intRowNum.ToString() & "th"
                    End If
                ElseIf intRowNum.ToString().Substring(intRowNum.ToString().Length - 2, 1) = "1" Then
                    strOrdinal = intRowNum.ToString() & "th"
                ElseIf intRowNum.ToString().Substring(intRowNum.ToString().Length - 1, 1) = "1" Then
                    strOrdinal = intRowNum.ToString() & "st"
                ElseIf intRowNum.ToString().Substring(intRowNum.ToString().Length - 1, 1) = "2" Then
                    strOrdinal = intRowNum.ToString() & "nd"
                ElseIf intRowNum.ToString().Substring(intRowNum.ToString().Length - 1, 1) = "3" Then
                    strOrdinal = intRowNum.ToString() & "rd"
                Else
                    strOrdinal = intRowNum.ToString() & "th"
                End If
                MessageBox.Show("There is format error in " & strOrdinal & " line.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        Catch ex As Exception
            ' Any exception above ends here, such as a non-numeric cell in CDbl or an Int32
            ' overflow in CInt. byteSndData may already be partly rewritten at that point.
            If My.Forms.frmMain.blnMsgLng Then
                MessageBox.Show("プログラムデータの登録に失敗しました。" & vbCrLf & ex.Message, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Failed to register the Program Data." & vbCrLf & ex.Message, Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, queues a delete for the program chosen in cmbEddProgNum. The offline,
    ''' initialising and alarm states do nothing.
    ''' </summary>
    Private Sub btnPrgDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrgDel.Click
        If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_OFFLINE Then
            If My.Forms.frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then
                Exit Sub
            End If
            If My.Forms.frmMain.blnAlarmOccurring Then
                Exit Sub
            End If

            Dim dlgResult As DialogResult
            If My.Forms.frmMain.blnMsgLng Then
                dlgResult = MessageBox.Show("プログラムデータを削除しますか?", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                dlgResult = MessageBox.Show("Are you sure you want to delete the Program Data?", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

            If dlgResult = DialogResult.Yes Then
                ' Sends the zero-based SelectedIndex, as OUTP:PROG:REG does, whereas OUTP:PROG:SEL
                ' adds one.
                My.Forms.frmMain.EnqueSend("OUTP:PROG:DEL " & cmbEddProgNum.SelectedIndex.ToString(), frmMain.SendStateNum.SET_PROG_DEL)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the preset box and unit label for the chosen mode and queues OUTP:MODE with the
    ''' matching number. During APP_INIT it only syncs the UI and sends nothing.
    ''' </summary>
    Private Sub cmbOpeMode_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOpeMode.SelectedValueChanged
        If My.Forms.frmMain.blnAlarmOccurring Then
            ' Putting the index back can raise this handler again. With the alarm still set it
            ' assigns the same index, so nothing further changes.
            cmbOpeMode.SelectedIndex = intPrecmbOpeMode
            Exit Sub
        End If

        Select Case cmbOpeMode.SelectedIndex
            Case 1
                ' Each preset value uses its own digit count, so dblCurr 1.5 with intCurr_Digit 2
                ' shows as 1.50.
                txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString())
                lblPreset.Text = "[A]"
                txtPreset.BackColor = SystemColors.Window
                If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then
                    My.Forms.frmMain.EnqueSend("OUTP:MODE 1", frmMain.SendStateNum.WAIT_ACK)
                End If
                txtUvl.Visible = True
                txtLvl.Visible = True
                dummyUvl.Visible = False
                dummyLvl.Visible = False
            Case 2
                txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString())
                ' [W] is shown only when blnW_View is set on the 10kW model. The value text is the
                ' same in both cases.
                If My.Forms.frmMain.blnW_View AndAlso My.Forms.frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                    lblPreset.Text = "[W]"
                Else
                    lblPreset.Text = "[kW]"
                End If
                txtPreset.BackColor = SystemColors.Window
                If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then
                    My.Forms.frmMain.EnqueSend("OUTP:MODE 2", frmMain.SendStateNum.WAIT_ACK)
                End If
                txtUvl.Visible = True
                txtLvl.Visible = True
                dummyUvl.Visible = False
                dummyLvl.Visible = False
            Case 3
                txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString())
                lblPreset.Text = "[Ω]"
                txtPreset.BackColor = SystemColors.Window
                If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then
                    My.Forms.frmMain.EnqueSend("OUTP:MODE 3", frmMain.SendStateNum.WAIT_ACK)
                End If
                txtUvl.Visible = True
                txtLvl.Visible = True
                dummyUvl.Visible = False
                dummyLvl.Visible = False
            ' Index 0, and any other index including -1 for no selection, is handled as voltage
            ' mode and sends OUTP:MODE 0. Only this branch hides txtUvl and txtLvl behind the
            ' dummy boxes.
            Case Else
                txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString())
                lblPreset.Text = "[V]"
                txtPreset.BackColor = SystemColors.Window
                If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT Then
                    My.Forms.frmMain.EnqueSend("OUTP:MODE 0", frmMain.SendStateNum.WAIT_ACK)
                End If
                txtUvl.Visible = False
                txtLvl.Visible = False
                dummyUvl.Visible = True
                dummyLvl.Visible = True
        End Select

        ' Recorded only after the mode is applied, so an alarm revert returns to the last accepted
        ' mode. SWLimit_Property_check runs once the new mode is in place.
        intPrecmbOpeMode = cmbOpeMode.SelectedIndex
        SWLimit_Property_check()
    End Sub

    ''' <summary>
    ''' Selects the active program on the device. Offline, APP_INIT and a cleared selection (-1) are
    ''' ignored.
    ''' </summary>
    Private Sub cmbSelProgNum_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSelProgNum.SelectedValueChanged
        If My.Forms.frmMain.intAppStat <> frmMain.AppStateNum.APP_OFFLINE Then
            If My.Forms.frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then
                Exit Sub
            End If
            If cmbSelProgNum.SelectedIndex = -1 Then
                Exit Sub
            End If
            If My.Forms.frmMain.blnAlarmOccurring Then
                cmbSelProgNum.SelectedIndex = intPrecmbSelProgNum
                Exit Sub
            End If

            ' The accepted index is saved before cmbSelProgNum_Change and the send, so a later
            ' alarm can restore it. The device number is one-based: index 0 sends OUTP:PROG:SEL 1.
            intPrecmbSelProgNum = cmbSelProgNum.SelectedIndex
            cmbSelProgNum_Change()
            My.Forms.frmMain.EnqueSend("OUTP:PROG:SEL " & (cmbSelProgNum.SelectedIndex + 1).ToString(), frmMain.SendStateNum.WAIT_ACK)
        End If
    End Sub
End Class
