' Loads a tab-separated program file into the program-edit grid, and drives the link to the power
' supply. InitialSequence and GetTypeParam add requests to qSend only through EnqueSend. DataSend
' takes requests off qSend on a worker thread, sends each one and blocks on receiveDone, reading
' blnRcvTimeOut to decide whether to resend. respDevice lets InitialSequence wait for key replies.
' Setting intAppStat to APP_OFFLINE is the shared stop signal that makes the send loop return.
Imports System.Runtime.InteropServices
Imports System
Imports System.Threading
Imports System.Net.Sockets
Imports System.Text
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports System.Collections.Concurrent
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Works in two passes: it first reads every line into strArg (cycle, mode, name, then three
    ''' fields per step row for rows 0 to PRG_ROW_MAX), closing the reader in Finally, and then
    ''' pushes those strings into frmControl. Returns False on a bad header or a read error and True
    ''' otherwise, even when single cells fail; a mode line that is not a valid index throws
    ''' instead.
    ''' </summary>
    Private Function OpenEditFile_Ext(ByVal filename As String) As Boolean
        Const tabSeparat As String = vbTab   'プログラムＣＳＶファイルの区切り文字
        Dim intRow As Integer
        Dim intArgCol As Integer
        Dim intSPos, intEPos As Integer

        Dim sr As System.IO.StreamReader = Nothing
        Dim sb As New System.Text.StringBuilder(1024)
        Dim ContentsBuf As New System.Text.StringBuilder(1024)
        ' Upper bound 6 + 3*PRG_ROW_MAX gives one slot more than the three header values plus
        ' three per row need; if PRG_ROW_MAX were 2, that is 13 slots for 12 values. Slots never
        ' written stay Nothing, which VB's string <> treats like "", so they are skipped later.
        Dim strArg(6 + 3 * PRG_ROW_MAX) As String

        intSPos = 0
        intEPos = 0
        ' Grid redraws are held from here on; the bad-header, read-error, bad-mode and normal
        ' exits each call EndControlUpdate before leaving.
        BeginControlUpdate(frmControl.DataGridView2)
        Try
            sr = New System.IO.StreamReader(filename, System.Text.Encoding.UTF8)
            'ヘッダーデータチェック
            If Not sr.Peek = -1 Then
                sb.Clear()
                sb.Append(sr.ReadLine)
                ' Both markers only have to appear somewhere on the first line, in either order.
                If sb.ToString.IndexOf("VER1") >= 0 AndAlso sb.ToString.IndexOf("EXT") >= 0 Then
                    'フォーマット一致
                Else
                    If blnMsgLng Then
                        MessageBox.Show("プログラムデータの読み込みに失敗しました。" & vbCrLf &
                                          "プログラムデータのフォーマットが不正です。",
                                          Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Loading of ""Program Data File"" is failed." & vbCrLf &
                                          """Program Data File"" is format error. ",
                                          Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    EndControlUpdate(frmControl.DataGridView2)
                    Return False
                End If
            Else
                ' For an empty file, reading stops before ProgramEditNew2, so the grid is not
                ' cleared, and the second pass runs with every slot still Nothing.
                Exit Try
            End If
            ' The grid is reset only after the header is accepted, so a rejected file leaves the
            ' current program as it was.
            frmControl.ProgramEditNew2()
            'プログラムサイクル
            If Not sr.Peek = -1 Then
                sb.Clear()
                sb.Append(sr.ReadLine)
                strArg(intArgCol) = sb.ToString
                intArgCol += 1
            Else
                ' A missing mode line ends reading here, and all later slots stay Nothing.
                Exit Try
            End If
            'プログラムモード
            If Not sr.Peek = -1 Then
                sb.Clear()
                sb.Append(sr.ReadLine)
                strArg(intArgCol) = sb.ToString
                intArgCol += 1
            Else
                Exit Try
            End If
            'プログラム名称
            If Not sr.Peek = -1 Then
                sb.Clear()
                sb.Append(sr.ReadLine)
                strArg(intArgCol) = sb.ToString
                intArgCol += 1
            Else
                ' A missing name line is stored as "" instead of ending the read; the step loop
                ' then finds no lines.
                strArg(intArgCol) = ""
                intArgCol += 1
            End If

            ''プログラムステップ行
            For intRow = 0 To PRG_ROW_MAX
                If Not sr.Peek = -1 Then
                    sb.Clear()
                    sb.Append(sr.ReadLine)

                    intSPos = 0
                    ' Mode is the text before the first tab. A tab at position 0 and no tab at all
                    ' (-1) both give "", because only intEPos > 0 is taken.
                    intEPos = sb.ToString.IndexOf(tabSeparat)
                    'ムード
                    If intEPos > 0 Then
                        strArg(intArgCol) = sb.ToString.Substring(intSPos, intEPos - intSPos)
                    Else
                        strArg(intArgCol) = ""
                    End If
                    intArgCol += 1
                    'スロープ
                    intSPos = intEPos + 1
                    ' Slope runs from after the first tab up to the second one. With no first tab,
                    ' intSPos becomes 0 and this search fails too, so slope is also "".
                    intEPos = sb.ToString.IndexOfAny(tabSeparat.ToCharArray, intSPos)
                    If intEPos > 0 Then
                        strArg(intArgCol) = sb.ToString.Substring(intSPos, intEPos - intSPos)
                    Else
                        strArg(intArgCol) = ""
                    End If
                    intArgCol += 1
                    'ＩＢ
                    intSPos = intEPos + 1
                    ' IB is the rest of the line, reduced to a keyword. Example:
                    ' "1<TAB>0.5<TAB>SWEEP x" has tabs at 1 and 5, which gives "1", Substring(2,
                    ' 3) = "0.5" and "SWEEP". An empty line skips this step and leaves the slot
                    ' Nothing.
                    intEPos = sb.ToString.Length
                    If intEPos > 0 Then
                        ContentsBuf.Clear()
                        ContentsBuf.Append(sb.ToString.Substring(intSPos, intEPos - intSPos))
                        ' Keywords are tested in this order; text that holds none of them becomes
                        ' "".
                        If ContentsBuf.ToString.IndexOf("STEP") >= 0 Then
                            strArg(intArgCol) = "STEP"
                        ElseIf ContentsBuf.ToString.IndexOf("SWEEP") >= 0 Then
                            strArg(intArgCol) = "SWEEP"
                        ElseIf ContentsBuf.ToString.IndexOf("OUT OFF") >= 0 Then
                            strArg(intArgCol) = "OUT OFF"
                        Else
                            strArg(intArgCol) = ""
                        End If
                    End If
                    intArgCol += 1

                Else
                    ' If the file ends before PRG_ROW_MAX rows, the slots of the remaining rows
                    ' stay Nothing.
                    Exit For
                End If
            Next intRow

        Catch ex As Exception
            ' A read failure is reported and the method returns False; Finally still closes the
            ' reader.
            MessageBox.Show(ex.Message & " OpenEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            EndControlUpdate(frmControl.DataGridView2)
            Return False
        Finally
            If Not sr Is Nothing Then
                sr.Close()
            End If
        End Try

        ' Cell checking is off and blnProgUpdate is on while the values go in. Both are put back
        ' at the end, and also on the bad-mode path below.
        frmControl.blnCheckCell = False
        blnProgUpdate = True
        intArgCol = 0
        ' This pass walks strArg in the same index order the first pass wrote it: cycle, mode,
        ' name, then mode/slope/IB for each row.
        frmControl.txtEddProgCycle2.Text = strArg(intArgCol)
        intArgCol += 1
        ' The mode line must hold an integer index valid for cmbEddProgMode2; anything else
        ' restores the flags and the grid, and throws to the caller, which reports it.
        Try
            frmControl.cmbEddProgMode2.SelectedIndex = CInt(strArg(intArgCol))
        Catch
            blnProgUpdate = False
            frmControl.blnCheckCell = True
            EndControlUpdate(frmControl.DataGridView2)
            Throw
        End Try
        intArgCol += 1
        frmControl.txtEddProgName2.Text = strArg(intArgCol)
        intArgCol += 1

        Try
            For intRow = 0 To PRG_ROW_MAX
                If strArg(intArgCol) <> "" Then
                    ' CellDataCheckExt takes its target cell from intCol and intRow, so both are
                    ' set just before each call. Columns 0, 1 and 2 take mode, slope and IB.
                    frmControl.intCol = 0
                    frmControl.intRow = intRow
                    frmControl.CellDataCheckExt(strArg(intArgCol))
                End If
                intArgCol += 1
                If strArg(intArgCol) <> "" Then
                    frmControl.intCol = 1
                    frmControl.intRow = intRow
                    frmControl.CellDataCheckExt(strArg(intArgCol))
                End If
                intArgCol += 1
                If strArg(intArgCol) <> "" Then
                    frmControl.intCol = 2
                    frmControl.intRow = intRow
                    frmControl.CellDataCheckExt(strArg(intArgCol))
                End If
                intArgCol += 1
            Next intRow
        Catch ex As Exception
            ' A failing cell stops the remaining rows but not the method: the flags are still
            ' restored and True is still returned.
            MessageBox.Show(ex.Message & " OpenEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        blnProgUpdate = False
        frmControl.blnCheckCell = True

        EndControlUpdate(frmControl.DataGridView2)
        frmControl.DataGridView2.Refresh()

        ' Transfer data is rebuilt only while frmProgView is showing.
        If frmProgView.Visible Then
            '転送データ更新
            frmControl.Check_Prog2()
        End If
        Return True
    End Function

    ''' <summary>
    ''' On a match, psp.strName is cut down to the model field and the unit's limits are taken over.
    ''' Any other name takes the link offline, waits for both worker threads to end and shows an
    ''' error in the chosen language.
    ''' </summary>
    Private Sub GetTypeParam(ByRef psp As PowerSupplyProperty)
        Dim intDlmr1 As Integer = 0
        Dim intDlmr2 As Integer = 0

        ' The name needs a second comma after the model field, or Substring gets a negative length
        ' and throws. Example: "TORTENO,RZ-X1,S,V" becomes "RZ-X1".
        If psp.strName.Contains("TORTENO,RZ-X") = True Then
            intDlmr1 = psp.strName.IndexOf(",")
            intDlmr2 = psp.strName.IndexOf(",", intDlmr1 + 1)
            psp.strName = psp.strName.Substring(intDlmr1 + 1, intDlmr2 - intDlmr1 - 1)
            ' After a match, the status label is refreshed, the firmware update menu is disabled
            ' and the address combo is enabled.
            ToolStripStatusLabel1_change()
            tsmFwverUpdata.Enabled = False
            frmControl.cmbAddr.Enabled = True

            ' Limits are read from pspPS(intDevAddr), not from psp. They are kept as integers in
            ' units of 1/10000 of the stored double, so a dblVoltSlew_min of 0.0012 becomes 12.
            ' The digit counts are copied unscaled, and the eleven sdifMin and eleven sdifMax
            ' fields below use the same scaling.
            intVoltSlew_min_Func = CInt(pspPS(intDevAddr).dblVoltSlew_min * 10000)
            intVoltSlew_MAX_Func = CInt(pspPS(intDevAddr).dblVoltSlew_MAX * 10000)
            intVoltSlew_Dig_Func = pspPS(intDevAddr).intVoltSlew_Digit
            intCurrSlew_min_Func = CInt(pspPS(intDevAddr).dblCurrSlew_min * 10000)
            intCurrSlew_MAX_Func = CInt(pspPS(intDevAddr).dblCurrSlew_MAX * 10000)
            intCurrSlew_Dig_Func = pspPS(intDevAddr).intCurrSlew_Digit
            intResInt_min_Func = CInt(pspPS(intDevAddr).dblResInt_min * 10000)
            intResInt_MAX_Func = CInt(pspPS(intDevAddr).dblResInt_MAX * 10000)
            intResInt_Dig_Func = pspPS(intDevAddr).intResInt_Digit

            'safeDischargeMin
            sdifMin.intConfExtTim = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtTim * 10000)
            sdifMin.intConfExtSlewHigh = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewHigh * 10000)
            sdifMin.intConfExtSlewLow = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewLow * 10000)
            sdifMin.intConfExtVoltHigh = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltHigh * 10000)
            sdifMin.intConfExtVoltLow = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltLow * 10000)
            sdifMin.intConfExtCurrLimHigh = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimHigh * 10000)
            sdifMin.intConfExtCurrLimLow = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimLow * 10000)
            sdifMin.intConfExtVoltThrHigh = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrHigh * 10000)
            sdifMin.intConfExtVoltThrLow = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrLow * 10000)
            sdifMin.intConfExtCurrThrHigh = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrHigh * 10000)
            sdifMin.intConfExtCurrThrLow = CInt(pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrLow * 10000)

            'safeDischargeMax
            sdifMax.intConfExtTim = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtTim * 10000)
            sdifMax.intConfExtSlewHigh = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewHigh * 10000)
            sdifMax.intConfExtSlewLow = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewLow * 10000)
            sdifMax.intConfExtVoltHigh = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltHigh * 10000)
            sdifMax.intConfExtVoltLow = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltLow * 10000)
            sdifMax.intConfExtCurrLimHigh = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimHigh * 10000)
            sdifMax.intConfExtCurrLimLow = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimLow * 10000)
            sdifMax.intConfExtVoltThrHigh = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrHigh * 10000)
            sdifMax.intConfExtVoltThrLow = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrLow * 10000)
            sdifMax.intConfExtCurrThrHigh = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrHigh * 10000)
            sdifMax.intConfExtCurrThrLow = CInt(pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrLow * 10000)

            ' Runs only after all the scaled limits and safe-discharge bounds are set.
            frmControl.SetInternalTimeMinMaxFormat()

            frmMonitor.Para_Dev_Set(psp.intPara)
        Else
            '接続機種がRZ-Xシリーズ以外の場合はオフラインに設定し使用できないメッセージを表示する
            intAppStat = AppStateNum.APP_OFFLINE
            ' State goes offline first, so DataSend returns at its next state check. The socket is
            ' then closed, with any error ignored.
            ClosePopupMessage()
            Try
                sockClient.Close()
            Catch ex As Exception

            End Try
            ' Setting receiveDone releases DataSend if it is blocked waiting for a reply. Each
            ' Join then blocks this thread until the send thread and the initial-sequence thread
            ' have ended, and only then is the message shown.
            receiveDone.Set()
            thDataSend.Join()
            thInitSeq.Join()
            If blnMsgLng Then
                MessageBox.Show("本ソフトウェアはRZ-Xシリーズ専用です。" & vbCrLf & "現在接続中の電源装置ではご使用になれません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("This appication can use of RZ-X series only.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs on the send thread. It polls qSend every 5 ms, sends each request and waits on
    ''' receiveDone, resending after a timeout until the retries run out. It returns when intAppStat
    ''' is APP_OFFLINE at the top of the loop, after a SET_LOCAL request, or after giving up.
    ''' </summary>
    Private Sub DataSend()
        ' This one object is reused; each TryDequeue overwrites it.
        Dim sendReq As New SendReq

        Try
            Do While True
                If intAppStat = AppStateNum.APP_OFFLINE Then
                    Return
                End If
                If 0 < qSend.Count Then
                    Dim ret As Boolean = qSend.TryDequeue(sendReq)
                    '送信コマンド取得
                    Dim CmdSnd As String = sendReq.Cmd & vbCrLf
                    '送信状態設定
                    ssnStat = sendReq.State
                    ' The current request is recorded before sending, so it can be read while the
                    ' reply is awaited.
                    strSndCmd = sendReq.Cmd
                    If ssnStat = SendStateNum.REQ_IDN Then
                        ' After each timeout the count goes down, and the request is dropped once
                        ' a timeout happens at 0. So *IDN? is sent at most 5 times and other
                        ' commands at most 6.
                        intRetry = 4
                    Else
                        intRetry = 5
                    End If
                    Do While True
                        ' Timeout per command kind: 10 for *IDN?, 2000 for program transfer and
                        ' range commands, TIM_TMO (100) for the rest.
                        If ssnStat = SendStateNum.REQ_IDN Then
                            blnRcvTimeOut = False
                            tmManage.lngTmo = 10
                        ElseIf ssnStat = SendStateNum.SET_PROG_PRE OrElse ssnStat = SendStateNum.SET_PROG OrElse
                            ssnStat = SendStateNum.SET_PROG_DEL OrElse ssnStat = SendStateNum.SET_VOLT_RANG OrElse
                            ssnStat = SendStateNum.SET_CURR_RANG OrElse ssnStat = SendStateNum.SET_PROG_ROW OrElse
                            ssnStat = SendStateNum.REQ_PROG OrElse ssnStat = SendStateNum.REQ_PROG_SEL Then
                            blnRcvTimeOut = False
                            tmManage.lngTmo = 2000
                        Else
                            blnRcvTimeOut = False
                            tmManage.lngTmo = TIM_TMO
                        End If

                        ' The wait ends only when another thread sets receiveDone; blnRcvTimeOut,
                        ' cleared just above, then decides below between retrying and going on. Both are
                        ' armed before the send, so a reply that comes back at once is not lost.
                        receiveDone.Reset()
                        ' A failed BeginSend is swallowed, and the code below still waits on
                        ' receiveDone.
                        Try
                            ' A SET_PROG request sends the prepared byteSndData (intProgDataSize
                            ' bytes) instead of its command text.
                            If ssnStat = SendStateNum.SET_PROG Then
                                'プログラムデータ送信完了まで待つ
                                sockClient.BeginSend(byteSndData, 0, intProgDataSize, SocketFlags.None, New AsyncCallback(AddressOf SendCallback), sockClient)

                            Else
                                ' ASCII encoding gives one byte per char, so CmdSnd.Length is also
                                ' the byte count.
                                sockClient.BeginSend(System.Text.Encoding.ASCII.GetBytes(CmdSnd), 0, CmdSnd.Length, SocketFlags.None, New AsyncCallback(AddressOf SendCallback), sockClient)
                            End If

                        Catch ex As Exception

                        End Try

                        ' While blnAckOff is set, nothing is awaited or retried: a request counts
                        ' as done right after it is sent. Only sending an ACK_ON request clears
                        ' the flag, and that request is not awaited either.
                        If blnAckOff Then
                            If ssnStat = SendStateNum.ACK_ON Then
                                blnAckOff = False
                            End If
                            Exit Do
                        End If

                        'タイムアウト待ち
                        receiveDone.WaitOne()

                        ' A SET_LOCAL request ends the send thread as soon as its wait ends,
                        ' whatever the outcome, and signals respLocal first.
                        If ssnStat = SendStateNum.SET_LOCAL Then
                            respLocal.Set()
                            Return
                        End If

                        If blnRcvTimeOut Then
                            ' Once the retries are used up, respDevice is set, so a waiting
                            ' InitialSequence wakes with blnRcvTimeOut still true. The state then
                            ' goes offline, and UI changes are posted with BeginInvoke because
                            ' this thread is not the UI thread.
                            If 0 >= intRetry Then

                                respDevice.Set()
                                intAppStat = AppStateNum.APP_OFFLINE
                                Me.BeginInvoke(New MethodInvoker(Sub() ToolStripStatusLabel1.Text = "(Non-connection)"))

                                Dim d1 As New frmControlClosePopupMessageDelegate(AddressOf ClosePopupMessage)
                                Dim d2 As New frmControlcmbAddrDelegate(AddressOf cmbAddr_Access)
                                ' d2 is posted before d1, so the address combo is re-enabled
                                ' before the popup closes.
                                Me.BeginInvoke(d2)
                                Me.BeginInvoke(d1)
                                Return
                            End If
                            ' On the next pass the same request is sent again with a fresh
                            ' timeout.
                            intRetry = intRetry - 1
                        Else
                            Exit Do
                        End If
                    Loop
                Else
                    System.Threading.Thread.Sleep(5)
                End If
            Loop
        Catch ex As Exception
            ' Any unexpected error ends the send thread after the message box.
            MessageBox.Show(ex.Message, "DataSend", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Wrapper called directly by GetTypeParam and posted through BeginInvoke by DataSend.
    ''' </summary>
    Private Sub ClosePopupMessage()
        frmControl.DispPopupMessage(False, 0)
    End Sub

    ''' <summary>
    ''' Wrapper posted through BeginInvoke by DataSend when it gives up.
    ''' </summary>
    Private Sub cmbAddr_Access()
        frmControl.cmbAddr_Enab_True()
    End Sub

    ''' <summary>
    ''' Runs the start-up queries, only while intAppStat is APP_INIT. It waits on respDevice twice,
    ''' after *IDN? and after *OPT?, and queues everything else without waiting; DataSend then sends
    ''' the queued requests in queue order.
    ''' </summary>
    Private Sub InitialSequence()
        If intAppStat = AppStateNum.APP_INIT Then
            ' Reset before *IDN? is queued, so an earlier signal can't end the wait below early.
            respDevice.Reset()

            ' Another thread may have switched to offline since the APP_INIT check.
            If intAppStat = AppStateNum.APP_OFFLINE Then
                Return
            End If
            EnqueSend("*IDN?", SendStateNum.REQ_IDN)
            respDevice.WaitOne()
            ' If DataSend gave up on *IDN?, blnRcvTimeOut is still true here and nothing more is
            ' queued.
            If Not blnRcvTimeOut Then

                respDevice.Reset()
                EnqueSend("SYST:CONF:ACKN:MODE 1", SendStateNum.WAIT_ACK)
                EnqueSend("*OPT?", SendStateNum.REQ_OPT)
                '応答待ち

                ' The *IDN? stage left respDevice set, so it is reset before the queries are
                ' queued; without that this wait would not hold back the option checks below.
                respDevice.WaitOne()
                EnqueSend("OUTP:PROT:CLE", SendStateNum.WAIT_ACK)
                EnqueSend("VOLT:RANG?", SendStateNum.REQ_VOLT_RANG)
                EnqueSend("CURR:RANG?", SendStateNum.REQ_CURR_RANG)
                'Ext Info Fun Permit
                If GetOpt_Enable() Then
                    EnqueSend("CONT:PERM:MODE?", SendStateNum.REQ_CONT_PERM_MODE)

                    'Safe Discharge Function
                    If GetOpt_SafeDischargeEnable() Then
                        ' Each of the eleven safe-discharge settings gets a MIN and a MAX query,
                        ' 22 in all. These are sent only when both option checks pass.
                        EnqueSend("SYST:CONF:EXT:TIM? MIN", SendStateNum.REQ_SYST_CONF_EXT_TIM_MIN)
                        EnqueSend("SYST:CONF:EXT:TIM? MAX", SendStateNum.REQ_SYST_CONF_EXT_TIM_MAX)
                        EnqueSend("SYST:CONF:EXT:SLEW:HIGH? MIN", SendStateNum.REQ_SYST_CONF_EXT_SLEW_HIGH_MIN)
                        EnqueSend("SYST:CONF:EXT:SLEW:HIGH? MAX", SendStateNum.REQ_SYST_CONF_EXT_SLEW_HIGH_MAX)
                        EnqueSend("SYST:CONF:EXT:SLEW:LOW? MIN", SendStateNum.REQ_SYST_CONF_EXT_SLEW_LOW_MIN)
                        EnqueSend("SYST:CONF:EXT:SLEW:LOW? MAX", SendStateNum.REQ_SYST_CONF_EXT_SLEW_LOW_MAX)
                        EnqueSend("SYST:CONF:EXT:VOLT:HIGH? MIN", SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MIN)
                        EnqueSend("SYST:CONF:EXT:VOLT:HIGH? MAX", SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MAX)
                        EnqueSend("SYST:CONF:EXT:VOLT:LOW? MIN", SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MIN)
                        EnqueSend("SYST:CONF:EXT:VOLT:LOW? MAX", SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MAX)
                        EnqueSend("SYST:CONF:EXT:CURR:LIM:HIGH? MIN", SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MIN)
                        EnqueSend("SYST:CONF:EXT:CURR:LIM:HIGH? MAX", SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MAX)
                        EnqueSend("SYST:CONF:EXT:CURR:LIM:LOW? MIN", SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_LOW_MIN)
                        EnqueSend("SYST:CONF:EXT:CURR:LIM:LOW? MAX", SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_LOW_MAX)
                        EnqueSend("SYST:CONF:EXT:VOLT:THR:HIGH? MIN", SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MIN)
                        EnqueSend("SYST:CONF:EXT:VOLT:THR:HIGH? MAX", SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MAX)
                        EnqueSend("SYST:CONF:EXT:VOLT:THR:LOW? MIN", SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_LOW_MIN)
                        EnqueSend("SYST:CONF:EXT:VOLT:THR:LOW? MAX", SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_LOW_MAX)
                        EnqueSend("SYST:CONF:EXT:CURR:THR:HIGH? MIN", SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_HIGH_MIN)
                        EnqueSend("SYST:CONF:EXT:CURR:THR:HIGH? MAX", SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_HIGH_MAX)
                        EnqueSend("SYST:CONF:EXT:CURR:THR:LOW? MIN", SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_LOW_MIN)
                        EnqueSend("SYST:CONF:EXT:CURR:THR:LOW? MAX", SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_LOW_MAX)
                    End If
                End If


                ' Update_Settings runs on this thread right after the queries are queued, while
                ' some of them may not have been sent yet.
                Update_Settings()
                EnqueSend("SYST:CONF:GEN:INP?", SendStateNum.SYST_CONF_GEN_INP)
                EnqueSend("STAT:MEAS:COND?", SendStateNum.REQ_MEAS_STAT)
                EnqueSend("OUTP?", SendStateNum.REQ_OUT)
                EnqueSend("OUTP:PROG?", SendStateNum.REQ_MEAS_RUN_STAT)
                EnqueSend("OUTP:PROG:ROW?", SendStateNum.REQ_PROG_ROW)

                ' Program registers 0 to 19 are queried with a second argument of 0. Each is a
                ' REQ_PROG request, so DataSend gives it the longer 2000 timeout.
                EnqueSend("OUTP:PROG:REG? 0,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 1,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 2,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 3,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 4,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 5,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 6,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 7,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 8,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 9,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 10,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 11,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 12,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 13,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 14,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 15,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 16,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 17,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 18,0", SendStateNum.REQ_PROG)
                EnqueSend("OUTP:PROG:REG? 19,0", SendStateNum.REQ_PROG)

                EnqueSend("OUTP:PROG:SEL?", SendStateNum.REQ_PROG_SEL)
                EnqueSend("OUTP:PROG:STOP?", SendStateNum.REQ_PROG_STOP)
                EnqueSend("OUTP:PROG:LOOP?", SendStateNum.REQ_PROG_LOOP)

                ' Set as soon as everything is queued, not when the replies arrive, since nothing
                ' waits after the *OPT? stage.
                tmManage.lngMeas = 40
            End If
        End If
    End Sub

End Class
