' Drives a networked instrument from the main form. Every device command goes through EnqueSend
' together with a SendStateNum tag, so nothing in this file writes to the socket directly. The
' setters first record the value in pspPS(intDevAddr) and then queue a command formatted with that
' parameter's digit count. Reconnect closes the socket, waits for the worker threads to end,
' rebuilds them and clears the run and stop-event state. Program runs use ProgramRunOnce to pick
' the control mode and apply row 0, ProgramControl to switch output per row, and
' ProgramControlSweep to ramp toward a row's preset using swProgram.
Imports System.Collections.Concurrent
Imports System.Threading
Imports System.Net.Sockets

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Macro
    Private Sub Update_Settings()
        ' Queues queries for the maximum value, the minimum value and the present value of each
        ' setting, each with its own SendStateNum tag. The queue keeps this order, so replies come
        ' back grouped in the same sequence.
        EnqueSend("VOLT? MAX", SendStateNum.REQ_VOLT_MAX)
        EnqueSend("VOLT?", SendStateNum.REQ_VOLT)
        EnqueSend("CURR? MAX", SendStateNum.REQ_CURR_MAX)
        EnqueSend("CURR? MIN", SendStateNum.REQ_CURR_MIN)
        EnqueSend("CURR?", SendStateNum.REQ_CURR)
        EnqueSend("POW? MAX", SendStateNum.REQ_POW_MAX)
        EnqueSend("POW? MIN", SendStateNum.REQ_POW_MIN)
        EnqueSend("POW?", SendStateNum.REQ_POW)

        ' Voltage, current and power limit queries follow, with source and sink kept as separate
        ' groups.
        EnqueSend("VOLT:LIM:HIGH? MAX", SendStateNum.REQ_UVL_MAX)
        EnqueSend("VOLT:LIM:HIGH? MIN", SendStateNum.REQ_UVL_MIN)
        EnqueSend("VOLT:LIM:HIGH?", SendStateNum.REQ_UVL)
        EnqueSend("VOLT:LIM:LOW? MAX", SendStateNum.REQ_LVL_MAX)
        EnqueSend("VOLT:LIM:LOW? MIN", SendStateNum.REQ_LVL_MIN)
        EnqueSend("VOLT:LIM:LOW?", SendStateNum.REQ_LVL)
        EnqueSend("CURR:LIM:SOUR? MAX", SendStateNum.REQ_SoCL_MAX)
        EnqueSend("CURR:LIM:SOUR? MIN", SendStateNum.REQ_SoCL_MIN)
        EnqueSend("CURR:LIM:SOUR?", SendStateNum.REQ_SoCL)
        EnqueSend("CURR:LIM:SINK? MAX", SendStateNum.REQ_SiCL_MAX)
        EnqueSend("CURR:LIM:SINK? MIN", SendStateNum.REQ_SiCL_MIN)
        EnqueSend("CURR:LIM:SINK?", SendStateNum.REQ_SiCL)
        EnqueSend("POW:LIM:SOUR? MAX", SendStateNum.REQ_SoPL_MAX)
        EnqueSend("POW:LIM:SOUR? MIN", SendStateNum.REQ_SoPL_MIN)
        EnqueSend("POW:LIM:SOUR?", SendStateNum.REQ_SoPL)
        EnqueSend("POW:LIM:SINK? MAX", SendStateNum.REQ_SiPL_MAX)
        EnqueSend("POW:LIM:SINK? MIN", SendStateNum.REQ_SiPL_MIN)
        EnqueSend("POW:LIM:SINK?", SendStateNum.REQ_SiPL)


        ' Protection thresholds follow the same MAX, MIN, present-value pattern as the limits.
        EnqueSend("VOLT:PROT? MAX", SendStateNum.REQ_OVP_MAX)
        EnqueSend("VOLT:PROT? MIN", SendStateNum.REQ_OVP_MIN)
        EnqueSend("VOLT:PROT?", SendStateNum.REQ_OVP)
        EnqueSend("CURR:PROT:SOUR? MAX", SendStateNum.REQ_SoOCP_MAX)
        EnqueSend("CURR:PROT:SOUR? MIN", SendStateNum.REQ_SoOCP_MIN)
        EnqueSend("CURR:PROT:SOUR?", SendStateNum.REQ_SoOCP)
        EnqueSend("CURR:PROT:SINK? MAX", SendStateNum.REQ_SiOCP_MAX)
        EnqueSend("CURR:PROT:SINK? MIN", SendStateNum.REQ_SiOCP_MIN)
        EnqueSend("CURR:PROT:SINK?", SendStateNum.REQ_SiOCP)
        EnqueSend("POW:PROT:SOUR? MAX", SendStateNum.REQ_SoOPP_MAX)
        EnqueSend("POW:PROT:SOUR? MIN", SendStateNum.REQ_SoOPP_MIN)
        EnqueSend("POW:PROT:SOUR?", SendStateNum.REQ_SoOPP)
        EnqueSend("POW:PROT:SINK? MAX", SendStateNum.REQ_SiOPP_MAX)
        EnqueSend("POW:PROT:SINK? MIN", SendStateNum.REQ_SiOPP_MIN)
        EnqueSend("POW:PROT:SINK?", SendStateNum.REQ_SiOPP)

        ' For resistance and the slew rates only some bounds are queried, not a present value. The
        ' output mode query comes last.
        EnqueSend("RES:INT? MAX", SendStateNum.REQ_RES_INT_MAX)
        EnqueSend("VOLT:SLEW:RIS? MAX", SendStateNum.REQ_VOLT_SLEW_RIS_MAX)
        EnqueSend("VOLT:SLEW:RIS? MIN", SendStateNum.REQ_VOLT_SLEW_RIS_MIN)
        EnqueSend("CURR:SLEW:RIS? MAX", SendStateNum.REQ_CURR_SLEW_RIS_MAX)
        EnqueSend("CURR:SLEW:RIS? MIN", SendStateNum.REQ_CURR_SLEW_RIS_MIN)
        EnqueSend("OUTP:MODE?", SendStateNum.REQ_MODE)

    End Sub



    ' App 機種設定
    ' Switch フラグ End

    ' Switch フラグ　Start

    ' ローカル制御に戻してから終了処理へ
    Public Sub SetLocal()
        ' In the offline state nothing is queued, because no reply could arrive. Otherwise
        ' respLocal is reset before queuing, so an earlier signal cannot end the wait, and the
        ' wait then blocks for at most 5000 ms.
        If intAppStat <> AppStateNum.APP_OFFLINE Then
            respLocal.Reset()
            EnqueSend("SYST:LOC", SendStateNum.SET_LOCAL)
            respLocal.WaitOne(5000)
        End If

        ' BeginInvoke places frmClose_Access on the form's thread and returns without waiting for
        ' it. This lets SetLocal be called from a thread other than the form's.
        Dim dlgClose As New frmControlCloseMainDelegate(AddressOf frmClose_Access)
        Me.BeginInvoke(dlgClose)
    End Sub

    ' 終了時にSETLOCALされているかどうかの判定
    Private Sub frmClose_Access()
        ' Closes the form only when blnEndSetLocal is set. In every other case it reconnects
        ' instead of closing.
        If Me.blnEndSetLocal Then
            Me.Close()
        Else
            Reconnect()
        End If
    End Sub


    ' Reconnectを行う
    Public Sub Reconnect()

        ' Receives and discards the items removed from qSend when the queue is drained further
        ' down.
        Dim txd As SendReq = Nothing

        ' Returns while already in APP_INIT. That is the state this method itself sets once the
        ' old threads have stopped.
        If intAppStat = AppStateNum.APP_INIT Then
            Exit Sub
        Else
            frmControl.cmbAddr.Enabled = False
        End If

        ' The state is set to offline before the socket is closed and the threads are joined.
        intAppStat = AppStateNum.APP_OFFLINE

        ' Popupメッセージをクローズ
        ClosePopupMessage()


        ' クローズ
        Try
            ' The empty Catch lets the restart go on even when closing the socket throws.
            sockClient.Close()
        Catch
        End Try

        ' コンボボックスから遷移先サーバーのアドレスとポート番号を取得
        cpConfig.strHostIp = arrayIPAddr(frmControl.cmbAddr.SelectedIndex)
        ' Needs an item selected in cmbAddr: a SelectedIndex of -1 would make both array lookups
        ' throw.
        cpConfig.intHostPort = CInt(arrayPortNum(frmControl.cmbAddr.SelectedIndex))

        ' スレッドの終了
        receiveDone.Set()

        ' Each Join blocks until that thread ends, so Reconnect does not get past here until all
        ' three have finished. thMeasFile is aborted rather than joined.
        thDataSend.Join()
        thCtrlMan.Join()
        thInitSeq.Join()
        thMeasFile.Abort()

        ' Moves to APP_INIT only after the old threads are gone, so the new ones start from the
        ' initial state.
        intAppStat = AppStateNum.APP_INIT

        ' Switch フラグ　Start
        blnAlarmOccurring = False ' Alarm 発生中　フラグをFalseにする
        ' Switch フラグ　End

        ' スレッドのインスタンス化
        thCtrlMan = New Thread(AddressOf ControlManager)
        ' New Thread objects are needed because a .NET Thread that has already run cannot be
        ' started again.
        thDataSend = New Thread(AddressOf DataSend)
        thInitSeq = New Thread(AddressOf InitialSequence)
        thMeasFile = New Thread(AddressOf MeasFile)


        ' オンライン（イニシャル用スレッド生成・開始以外）
        TcpClient_Initialize(cpConfig.strHostIp, cpConfig.intHostPort)


        ' qSend キューは、データ処理系のスレッドの内部にて処理しているので
        ' 共有データでなくなった。 2013/12/11 V1.3.0
        Do
            ' The body runs at least once, which is harmless on an empty queue because TryDequeue
            ' just returns False. Any queued commands are discarded, not sent.
            qSend.TryDequeue(txd)
        Loop While qSend.Count <> 0

        ' スレッド生成・開始（オフラインでも動かす）
        thCtrlMan.Priority = ThreadPriority.AboveNormal
        ' Start order is the control manager, sender, initial sequence, then measurement file.
        ' Sender gets Highest priority, the control manager and measurement file AboveNormal.
        thCtrlMan.Name = "thCtrlMan"
        thCtrlMan.Start()
        thDataSend.Priority = ThreadPriority.Highest
        thDataSend.Name = "thDataSend"
        thDataSend.Start()
        thInitSeq.Name = "thInitSeq"
        thInitSeq.Start()
        thMeasFile.Name = "thMeasFile"
        thMeasFile.Priority = ThreadPriority.AboveNormal
        thMeasFile.Start()


        ' Timerの再起動
        Timer.Enabled = True

        ' 測定の待機時間
        tmManage.lngMeas = 0

        ' Program Controlをクリア
        pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_NONE ' Program Run Control 2013/1/12

        ' Stopイベント　クリア
        seStopEvent.blnStopEvent_Ena = False    '　Stop Engble マスク
        ' The stop-event masks and the active flag are cleared, and a fresh Stopwatch replaces the
        ' old one, so no timing carries over into the new connection.
        seStopEvent.blnVoltLower_Ena = False ' UVL のマスク
        seStopEvent.blnVoltUpper_Ena = False
        seStopEvent.blnVoltLower_Act = False ' UVL 発生中　フラグをFalseにする
        seStopEvent.swElapsedTime = New Stopwatch ' Stopwatch

    End Sub


    ' 電源のDigitを無視してコマンドを送る関数たち
    '------------------------------------------------------
    Public Sub SetDevAddr(ByVal addr As Integer)
        ' Selects which pspPS element every setter and Reset function below reads and writes.
        intDevAddr = addr
    End Sub

    ' CV(VOLT)
    Public Sub SetCv(ByVal volt As Double)
        ' The value is stored before it is queued, so pspPS already holds the new setpoint even
        ' though the device has not yet answered.
        pspPS(intDevAddr).dblVolt = volt
        ' The format string is "F" followed by the digit count. For example, volt = 12.3456 with
        ' intVolt_Digit = 2 gives "VOLT 12.35". InvariantCulture keeps the decimal point a dot
        ' under any system culture.
        EnqueSend("VOLT " & volt.ToString("F" & (CStr(pspPS(intDevAddr).intVolt_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
    End Sub

    ' CC(CURR)
    Public Sub SetCc(ByVal curr As Double)
        pspPS(intDevAddr).dblCurr = curr
        ' Uses the same digit-count formatting as SetCv, but with intCurr_Digit.
        EnqueSend("CURR " & curr.ToString("F" & (CStr(pspPS(intDevAddr).intCurr_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
    End Sub

    ' CP(POW)
    Public Sub SetCp(ByVal pow As Double) 'V1.6.0
        ' ComboBoxで(k)を選んでいる場合は、入力値を書き込む
        pspPS(intDevAddr).dblPow = pow

        '基本、V1.6.0以前の処理をそのまま使う
        '  ただし、V1.6.0のコンボボックス設定切替機能が設定されているときはそれを優先

        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
            ' When blnW_View is set or the model is 100 kW, the entered number is sent unscaled.
            EnqueSend("POW " & pow.ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        Else
            ' Otherwise the number is multiplied by 1000 before formatting, while dblPow keeps the
            ' unscaled entry. For example, pow = 2.5 with intPow_Digit = 1 sends "POW 2500.0".
            EnqueSend("POW " & (pow * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        End If
    End Sub

    ' CR(RES)
    Public Sub SetCr(ByVal res As Double)
        pspPS(intDevAddr).dblRes = res
        ' Same store-then-queue pattern as SetCv, using intRes_Digit for the digits.
        EnqueSend("RES " & res.ToString("F" & (CStr(pspPS(intDevAddr).intRes_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

    End Sub

    ' OVP
    Public Sub SetOvp(ByVal ovp As Double)
        pspPS(intDevAddr).dblOvp = ovp
        ' Queued with WAIT_ACK, like most of the setters here.
        EnqueSend("VOLT:PROT " & ovp.ToString("F" & (CStr(pspPS(intDevAddr).intOvp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

    End Sub

    ' +側OCP(SOUR:OCP)
    Public Sub SetPocp(ByVal pocp As Double)
        pspPS(intDevAddr).dblPocp = pocp
        ' Source-side protection uses intPocp_Digit; the sink-side setter below uses its own digit
        ' count.
        EnqueSend("CURR:PROT:SOUR " & pocp.ToString("F" & (CStr(pspPS(intDevAddr).intPocp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
    End Sub

    ' -側OCP(SINK:OCP)
    Public Sub SetNocp(ByVal nocp As Double)
        pspPS(intDevAddr).dblNocp = nocp
        EnqueSend("CURR:PROT:SINK " & nocp.ToString("F" & (CStr(pspPS(intDevAddr).intNocp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
    End Sub

    ' +側OPP(SOUR:OPP)
    Public Sub SetPopp(ByVal popp As Double)

        '値を保持
        pspPS(intDevAddr).dblPopp = popp


        '基本、V1.6.0以前の処理をそのまま使う
        '  ただし、V1.6.0のコンボボックス設定切替機能が設定されているときはそれを優先

        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
            ' Uses the same ×1000 rule as SetCp: the value is unscaled under blnW_View or the 100
            ' kW model, and scaled otherwise.
            EnqueSend("POW:PROT:SOUR " & popp.ToString("F" & (CStr(pspPS(intDevAddr).intPopp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
        Else
            EnqueSend("POW:PROT:SOUR " & (popp * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPopp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
        End If

    End Sub

    ' -側OPP(SINK:OPP)
    Public Sub SetNopp(ByVal nopp As Double)

        ' dblNopp keeps the entered value. Only the queued text is scaled.
        pspPS(intDevAddr).dblNopp = nopp

        '基本、V1.6.0以前の処理をそのまま使う
        '  ただし、V1.6.0のコンボボックス設定切替機能が設定されているときはそれを優先

        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
            ' Uses the same scaling choice as SetPopp, but for the sink side.
            EnqueSend("POW:PROT:SINK " & nopp.ToString("F" & (CStr(pspPS(intDevAddr).intNopp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        Else
            EnqueSend("POW:PROT:SINK " & (nopp * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intNopp_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        End If

    End Sub

    ' UVL
    Public Sub SetUvl(ByVal uvl As Double)
        pspPS(intDevAddr).dblUvl = uvl
        ' The upper voltage limit is tagged SET_UVL instead of WAIT_ACK, so its reply is handled
        ' under its own state.
        EnqueSend("VOLT:LIM:HIGH " & uvl.ToString("F" & (CStr(pspPS(intDevAddr).intUvl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.SET_UVL)
    End Sub

    ' LVL
    Public Sub SetLvl(ByVal lvl As Double)
        pspPS(intDevAddr).dblLvl = lvl
        ' The lower voltage limit is likewise tagged SET_LVL.
        EnqueSend("VOLT:LIM:LOW " & lvl.ToString("F" & (CStr(pspPS(intDevAddr).intLvl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.SET_LVL)
    End Sub

    ' + side current limit
    Public Sub SetPcl(ByVal pcl As Double)
        pspPS(intDevAddr).dblPcl = pcl
        ' The source-side current limit uses the plain WAIT_ACK pattern.
        EnqueSend("CURR:LIM:SOUR " & pcl.ToString("F" & (CStr(pspPS(intDevAddr).intPcl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

    End Sub

    ' - side current limit
    Public Sub SetNcl(ByVal ncl As Double)
        pspPS(intDevAddr).dblNcl = ncl
        ' The sink-side counterpart of SetPcl, with its own digit count.
        EnqueSend("CURR:LIM:SINK " & ncl.ToString("F" & (CStr(pspPS(intDevAddr).intNcl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

    End Sub

    ' + side power limit
    Public Sub SetPpl(ByVal ppl As Double)
        pspPS(intDevAddr).dblPpl = ppl

        '基本、V1.6.0以前の処理をそのまま使う
        '  ただし、V1.6.0のコンボボックス設定切替機能が設定されているときはそれを優先

        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
            ' The power limits follow the same ×1000 rule as SetCp.
            EnqueSend("POW:LIM:SOUR " & ppl.ToString("F" & (CStr(pspPS(intDevAddr).intPpl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        Else
            EnqueSend("POW:LIM:SOUR " & (ppl * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPpl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        End If

    End Sub

    ' - side power limit
    Public Sub SetNpl(ByVal npl As Double)
        pspPS(intDevAddr).dblNpl = npl

        '基本、V1.6.0以前の処理をそのまま使う
        '  ただし、V1.6.0のコンボボックス設定切替機能が設定されているときはそれを優先
        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
            EnqueSend("POW:LIM:SINK " & npl.ToString("F" & (CStr(pspPS(intDevAddr).intNpl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        Else
            ' Scaled send: npl = 1.2 with intNpl_Digit = 0 gives "POW:LIM:SINK 1200".
            EnqueSend("POW:LIM:SINK " & (npl * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intNpl_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        End If

    End Sub

    ' Loop
    Public Sub SetLoop(ByVal lp As Integer)
        pspPS(intDevAddr).intLoop = lp
        ' "F0" gives the integer without decimals, so lp = 3 sends "OUTP:PROG:LOOP 3".
        EnqueSend("OUTP:PROG:LOOP " & lp.ToString("F" & "0"), SendStateNum.WAIT_ACK)

    End Sub

    ' Output
    Public Sub SetOutput(ByVal out As Integer)
        ' intOutput stores the raw argument. Any nonzero value, 2 for example, counts as on below.
        pspPS(intDevAddr).intOutput = out

        ' Turning off moves intAppStat to APP_OUTPUT_OFF right away. Turning on leaves intAppStat
        ' unchanged and tags the send OUTP_ON instead.
        If out = 0 Then
            EnqueSend("OUTP 0", SendStateNum.WAIT_ACK)
            intAppStat = AppStateNum.APP_OUTPUT_OFF
        Else
            EnqueSend("OUTP 1", SendStateNum.OUTP_ON)
            ' Records when output was switched on, for stop-event timing.
            seStopEvent.dtStartTime = DateTime.Now ' Stop event 用の出力開始時間を設定  2012/12/07
        End If
    End Sub

    ' Alarm Reset ボタンのポップアップ
    Public Sub showfrmAlarmReset()
        ' The flag is raised even when the popup is already showing.
        blnAlarmOccurring = True

        ' The popup is attached to the MDI parent and shown only when hidden, so repeated alarms
        ' do not call Show again.
        If frmAlarmReset.Visible = False Then
            frmAlarmReset.MdiParent = Me
            frmAlarmReset.Show()
        End If
    End Sub

    ' Alarmクリア
    Public Sub SetAlmCle()
        ' The alarm flag is cleared before the clear command is queued, without waiting for its
        ' reply.
        blnAlarmOccurring = False
        EnqueSend("OUTP:PROT:CLE", SendStateNum.WAIT_ACK)

    End Sub

    ' Buzzer Stop
    Public Sub SetBuzzerStop()
        EnqueSend("OUTP:PROT:BUZZ", SendStateNum.WAIT_ACK)
    End Sub


    '-------------------------------

    ' Scroll中に座標が前と変わってしまう不具合
    ' 測定値や設定値の値を上げたり下げたりするボタンでInvokeを使う場所を読んだ瞬間のVALにキャッシュするための関数たち
    '---------------------------------

    ' CV
    Public Function ResetCv() As Double
        ' Returns the setpoint currently held in dblVolt. SetCv, ProgramControl and
        ' ProgramControlSweep all write this value.
        Dim volt As Double
        volt = pspPS(intDevAddr).dblVolt
        Return volt
    End Function

    ' CC
    Public Function ResetCc() As Double
        Dim curr As Double
        ' Like ResetCv, but reads the current setpoint dblCurr.
        curr = pspPS(intDevAddr).dblCurr
        Return curr
    End Function

    ' CP
    Public Function ResetCp() As Double
        Dim pow As Double
        ' Returns dblPow unscaled, as entered, not the ×1000 value that may have been sent.
        pow = pspPS(intDevAddr).dblPow
        Return pow
    End Function

    '---------------------------------

    ' PCT用
    '----------------------------

    ' フリーコマンド送信
    Public Sub SetFreeCmd(ByVal cmd As String)
        ' The string is queued exactly as given, with no formatting, tagged REQ_FREE.
        EnqueSend(cmd, SendStateNum.REQ_FREE)
    End Sub

    ' Program 設定Table
    Public Sub SetProgramParam(ByVal pm As ProgramManage, ByVal pr() As ProgramRow)
        Dim inti As Integer
        ' Replaces the program settings, then copies the first intIndexEnd2 rows into prPrgData.
        ' When intIndexEnd2 is 0, no rows are copied.
        pmPrgManage = pm
        For inti = 0 To pm.intIndexEnd2 - 1
            ' Both pr and prPrgData must hold at least intIndexEnd2 elements, or this indexing
            ' throws.
            prPrgData(inti) = pr(inti)
        Next

    End Sub

    ' Program Start
    Public Sub ProgramStart()

        ' Only sets a control request in pmPrgManage and sends nothing itself. States without a
        ' branch here leave the request unchanged.
        Select Case intAppStat
            Case AppStateNum.APP_INIT

            Case AppStateNum.APP_OUTPUT_OFF, AppStateNum.APP_OUTPUT_ON

                ' Even when output is on or off, a start is requested only while blnProgBtnOn is
                ' set.
                If blnProgBtnOn Then
                    pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_START ' Program Run Control 2013/1/12
                End If

            ' A running program ignores Start. The APP_ALARM branch is empty too.
            Case AppStateNum.APP_PROGRAM_RUN
                'Program連続動作中には何もしない　この下の処理はProgramStop

            Case AppStateNum.APP_ALARM

        End Select

    End Sub

    ' Program Stop
    Public Sub ProgramStop()

        ' A stop is requested only while a program is running; in any other state this method does
        ' nothing.
        Select Case intAppStat
            Case AppStateNum.APP_INIT

            Case AppStateNum.APP_PROGRAM_RUN
                'Program連続動時
                pmPrgManage.pcProgramCtrl = ProgramCtrlNum.CTRL_STOP ' Program Run Control 2013/1/12
            Case AppStateNum.APP_ALARM

        End Select
    End Sub

    ' Program実行コントロール
    Public Sub ProgramControl(ByVal row As ProgramRow)

        ' intCtrl 0 turns output off, 1 turns it on, and 2 resends the current setpoint. Any other
        ' value does nothing. In each case pmPrgManage.intMode picks the quantity: 0 for voltage,
        ' 1 for current, anything else for power.
        Select Case row.intCtrl
            Case 0
                ' .OFF
                ' CM Parameter Table CV_CC_Mode Enable=1
                If pmPrgManage.intMode = 0 Then
                    ' Voltage Control
                    pspPS(intDevAddr).dblVolt = row.dblPreset
                    ' The row's preset is stored as the new setpoint and sent before the output
                    ' command, so the queue delivers the value first.
                    EnqueSend("VOLT " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intVolt_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                ElseIf pmPrgManage.intMode = 1 Then
                    ' Current Control
                    pspPS(intDevAddr).dblCurr = row.dblPreset

                    EnqueSend("CURR " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intCurr_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                Else
                    ' Power Control

                    pspPS(intDevAddr).dblPow = row.dblPreset

                    ' Unlike SetCp, only the model is checked here, so blnW_View has no effect on
                    ' program rows.
                    If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
                        EnqueSend("POW " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    Else
                        EnqueSend("POW " & (row.dblPreset * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    End If

                End If

                ' The off row sends OUTP 0 whatever the stored output state is.
                pspPS(intDevAddr).intOutput = 0
                EnqueSend("OUTP 0", SendStateNum.WAIT_ACK)

            Case 1
                ' .ON
                ' CM Parameter Table CV_CC_Mode Enable=1
                If pmPrgManage.intMode = 0 Then
                    ' Voltage Control
                    pspPS(intDevAddr).dblVolt = row.dblPreset
                    EnqueSend("VOLT " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intVolt_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                ElseIf pmPrgManage.intMode = 1 Then
                    ' Current Control
                    pspPS(intDevAddr).dblCurr = row.dblPreset
                    ' 2012/11/15 CURR command 追加
                    EnqueSend("CURR " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intCurr_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                Else
                    pspPS(intDevAddr).dblPow = row.dblPreset

                    If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
                        EnqueSend("POW " & row.dblPreset.ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    Else
                        EnqueSend("POW " & (row.dblPreset * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    End If
                End If
                ' OUTP 1 is sent only when the stored state is off, so consecutive ON rows do not
                ' resend it.
                If pspPS(intDevAddr).intOutput = 0 Then
                    pspPS(intDevAddr).intOutput = 1
                    EnqueSend("OUTP 1", SendStateNum.WAIT_ACK)
                End If

            ' The Change row takes no value from row.dblPreset. It resends whatever setpoint pspPS
            ' holds at that moment.
            Case 2
                ' .Change
                ' CM Parameter Table CV_CC_Mode Enable=1

                ' CV/CC の値が自動変更されているかの判定が必要

                If pmPrgManage.intMode = 0 Then
                    ' Voltage Control
                    EnqueSend("VOLT " & pspPS(intDevAddr).dblVolt.ToString("F" & (CStr(pspPS(intDevAddr).intVolt_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                ElseIf pmPrgManage.intMode = 1 Then
                    ' Current Control
                    EnqueSend("CURR " & pspPS(intDevAddr).dblCurr.ToString("F" & (CStr(pspPS(intDevAddr).intCurr_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
                Else
                    ' Power Control
                    If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
                        EnqueSend("POW " & pspPS(intDevAddr).dblPow.ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    Else
                        EnqueSend("POW " & (pspPS(intDevAddr).dblPow * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

                    End If

                End If

                ' Same as the ON row: output is switched on only if it is stored as off.
                If pspPS(intDevAddr).intOutput = 0 Then
                    pspPS(intDevAddr).intOutput = 1
                    EnqueSend("OUTP 1", SendStateNum.WAIT_ACK)
                End If

        End Select
    End Sub

    ' Program実行コントロールSweep
    Private Sub ProgramControlSweep(ByVal row As ProgramRow)

        ' Each call moves the setpoint by one step toward row.dblPreset.
        Dim dblDelta As Double

        ' CV/CC の値が自動変更されているかの判定が必要
        If pmPrgManage.intMode = 0 Then

            ' 目標値を全体量から、残時間[x100]で等分にして(Δ)、targetに向かって進める
            ' record[0]から[recordEnd]まで0.1秒ごとにeventでブロードキャストして、各targetに向けて進行

            ' 0除算回避処理

            If (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 = 0 Or (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 <= 0 Then
                ' When the time left for the row, counted in 100 ms steps, is zero or negative,
                ' the setpoint jumps straight to the preset and no division takes place.
                pspPS(intDevAddr).dblVolt = row.dblPreset
            Else
                ' The step is the remaining distance divided by the number of 100 ms steps left.
                ' For example, dblTime = 5 with 3000 ms elapsed leaves (5000 − 3000) / 100 = 20
                ' steps; from 6 V toward a 10 V preset that gives a step of 0.2, so the next value
                ' is 6.2.
                dblDelta = (row.dblPreset - pspPS(intDevAddr).dblVolt) / ((row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100)
                ' A value at or below the preset takes the rising branch, and after the step it is
                ' capped at the preset.
                If pspPS(intDevAddr).dblVolt <= row.dblPreset Then
                    '正方向
                    pspPS(intDevAddr).dblVolt = pspPS(intDevAddr).dblVolt + dblDelta
                    If row.dblPreset < pspPS(intDevAddr).dblVolt Then
                        ' If rounding carries a rising value past the preset, the preset value is
                        ' used instead.
                        pspPS(intDevAddr).dblVolt = row.dblPreset ' 2014/5/13 0.1秒ピッタリごとに処理しているなら、条件が発生するなどおかしい。dblCurr最大値 最小値と値が前後するときのための処理
                    End If
                Else
                    '負方向
                    pspPS(intDevAddr).dblVolt = pspPS(intDevAddr).dblVolt + dblDelta
                    ' A falling voltage is held at the preset so a large negative step cannot go
                    ' past it.
                    If pspPS(intDevAddr).dblVolt < row.dblPreset Then
                        pspPS(intDevAddr).dblVolt = row.dblPreset
                    End If
                End If
            End If

            ' Whichever path was taken, the resulting setpoint is queued on every call.
            EnqueSend("VOLT " & pspPS(intDevAddr).dblVolt.ToString("F" & (CStr(pspPS(intDevAddr).intVolt_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

        ElseIf pmPrgManage.intMode = 1 Then

            ' Current uses the same zero-or-negative remaining-time test as voltage.
            If (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 = 0 Or (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 <= 0 Then
                pspPS(intDevAddr).dblCurr = row.dblPreset
            Else

                ' Same step rule as voltage: the remaining distance is divided by the 100 ms steps
                ' left.
                dblDelta = (row.dblPreset - pspPS(intDevAddr).dblCurr) / ((row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100)
                If pspPS(intDevAddr).dblCurr <= row.dblPreset Then
                    '正方向
                    pspPS(intDevAddr).dblCurr = pspPS(intDevAddr).dblCurr + dblDelta
                    If row.dblPreset < pspPS(intDevAddr).dblCurr Then
                        ' Caps a rising current at the preset.
                        pspPS(intDevAddr).dblCurr = row.dblPreset ' 2014/5/13 0.1秒ピッタリごとに処理しているなら、条件が発生するなどおかしい。dblCurr最大値 最小値と値が前後するときのための処理
                    End If
                Else
                    '負方向
                    pspPS(intDevAddr).dblCurr = pspPS(intDevAddr).dblCurr + dblDelta
                    If pspPS(intDevAddr).dblCurr < row.dblPreset Then
                        ' Floors a falling current at the preset.
                        pspPS(intDevAddr).dblCurr = row.dblPreset
                    End If
                End If
            End If

            ' The ramped current is queued with intCurr_Digit digits.
            EnqueSend("CURR " & pspPS(intDevAddr).dblCurr.ToString("F" & (CStr(pspPS(intDevAddr).intCurr_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)
        Else
            ' Power Control

            If (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 = 0 Or (row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100 <= 0 Then
                ' Power jumps to the preset once the row's time is used up.
                pspPS(intDevAddr).dblPow = row.dblPreset
            Else
                ' The step is computed on the unscaled power value; the ×1000 applies only when
                ' sending.
                dblDelta = (row.dblPreset - pspPS(intDevAddr).dblPow) / ((row.dblTime * 1000 - swProgram.ElapsedMilliseconds) / 100)
                If pspPS(intDevAddr).dblPow <= row.dblPreset Then
                    '正方向
                    pspPS(intDevAddr).dblPow = pspPS(intDevAddr).dblPow + dblDelta
                    If row.dblPreset < pspPS(intDevAddr).dblPow Then
                        ' Caps a rising power value at the preset.
                        pspPS(intDevAddr).dblPow = row.dblPreset ' 2014/5/13 0.1秒ピッタリごとに処理しているなら、条件が発生するなどおかしい。dblCurr最大値 最小値と値が前後するときのための処理
                    End If
                Else
                    '負方向
                    pspPS(intDevAddr).dblPow = pspPS(intDevAddr).dblPow + dblDelta
                    If pspPS(intDevAddr).dblPow < row.dblPreset Then
                        ' Floors a falling power value at the preset.
                        pspPS(intDevAddr).dblPow = row.dblPreset
                    End If
                End If
            End If

            If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then
                ' The 100 kW model sends the power value unscaled, and other models multiply it by
                ' 1000.
                EnqueSend("POW " & pspPS(intDevAddr).dblPow.ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

            Else
                EnqueSend("POW " & (pspPS(intDevAddr).dblPow * 1000).ToString("F" & (CStr(pspPS(intDevAddr).intPow_Digit)), System.Globalization.CultureInfo.InvariantCulture), SendStateNum.WAIT_ACK)

            End If
        End If
    End Sub

    ' Program Pause
    Private Sub ProgramRunToPause()
        ' Stop freezes swProgram with its elapsed time kept, so the sweep's remaining-time math
        ' can resume from there.
        swProgram.Stop()
    End Sub

    ' Program Stop
    Public Sub ProgramRunToStop()
        ' Reset both stops swProgram and sets its elapsed time back to zero.
        swProgram.Reset()
    End Sub

    ' Program Run Once
    Private Sub ProgramRunOnce()

        pmPrgManage.intIndex = 0
        ' When no elapsed time has built up, the log start date is stamped, and the first row's
        ' end time is measured from that stamp. Otherwise it is measured from now.
        If tspnElapsedTime = TimeSpan.Zero Then
            ' データログのStart Timeを記録
            mfLogData.dtStartDate = DateTime.Now
            ' One second is 10^7 ticks. For example, dblTime = 2.5 adds 25,000,000 ticks to the
            ' start.
            lngpreDateTime = mfLogData.dtStartDate.Ticks + CLng(prPrgData(pmPrgManage.intIndex).dblTime * 10.0 ^ 7)
        Else
            lngpreDateTime = DateTime.Now.Ticks + CLng(prPrgData(pmPrgManage.intIndex).dblTime * 10.0 ^ 7)
        End If

        pmPrgManage.intIndex = 0
        ' The loop count starts at 1. swProgram is restarted from zero, so lngLap begins near 0
        ' ms.
        pmPrgManage.lngLoop = 1
        swProgram.Reset()
        swProgram.Start()
        pmPrgManage.lngLap = swProgram.ElapsedMilliseconds

        ' Voltage/Current/Power Controlの選択
        If pmPrgManage.intMode = 0 Then
            ' The mode command is queued before row 0 is applied, so the device receives the
            ' control mode before the first preset.
            EnqueSend("OUTP:MODE 0", SendStateNum.WAIT_ACK)
        ElseIf pmPrgManage.intMode = 1 Then
            EnqueSend("OUTP:MODE 1", SendStateNum.WAIT_ACK)
        Else
            ' Power Control
            EnqueSend("OUTP:MODE 2", SendStateNum.WAIT_ACK)

        End If

        ' Applies the first row immediately through ProgramControl, which queues its preset and
        ' output command.
        ProgramControl(prPrgData(pmPrgManage.intIndex))

    End Sub

End Class
