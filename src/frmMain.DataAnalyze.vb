Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 受信データ解析：ReceiveCallback から UI スレッドで一行ずつ呼ばれる。
    ''' 送信中のコマンドの状態（ssnStat）で振り分け、タイムアウトを解除して receiveDone で次の送信を許可する。
    ''' REQ_PROG では str がヘッダー、本体は byteRcvData にある。
    ''' </summary>
    Private Sub DataAnalyze(ByVal str As String)
        ' The state is read once into a local, so the Select below and Rcv_Function both work from
        ' the same snapshot of the command being answered.
        Dim ssn As SendStateNum = ssnStat
        ' Val parses only the leading numeric part and gives 0 for text that does not start with a
        ' number: "12.5" gives 12.5, "3,1" gives 3, "abc" gives 0. It is computed for every reply,
        ' even in branches that use only the text.
        Dim dbl As Double = Val(str)

        ' Any exception raised in a branch is swallowed, and Finally still clears the timeout and
        ' sets receiveDone. Without this, a single malformed reply would leave the next send
        ' waiting.
        Try
            ' The branch is chosen by the state of the command that was sent, not by the reply
            ' text. A state with no Case here has no effect beyond the Finally block.
            Select Case ssn
                ' 初期化
                Case SendStateNum.REQ_IDN
                    ' The identification text is kept both globally and in the record of the
                    ' device at intDevAddr.
                    strDevice_Info = str
                    pspPS(intDevAddr).strName = str
                    ' モニタのタイマーを起動
                    MonitorRenewal()
                    ' Only the REQ_IDN and REQ_OPT branches set respDevice.
                    respDevice.Set()
                Case SendStateNum.REQ_OPT
                    ' If the reply is not an unsigned number, TryParse leaves uintOptRes at 0. In
                    ' that case blnOptSupport becomes False and the startup/standby buttons are
                    ' hidden.
                    UInteger.TryParse(str, uintOptRes)
                    blnOptSupport = (uintOptRes <> 0)
                    frmControl.SetVisibleButtonStartupStandby(blnOptSupport)
                    respDevice.Set()
                Case SendStateNum.REQ_VOLT_RANG
                    ' Only the exact text "1" counts as True; "1.0" or " 1" give False. The same
                    ' rule holds for the current range and the permission mode below.
                    pspPS(intDevAddr).blnVRange = (str = "1")
                    frmControl.blnPrerbtnVRange = pspPS(intDevAddr).blnVRange
                Case SendStateNum.REQ_CURR_RANG
                    pspPS(intDevAddr).blnCRange = (str = "1")
                    frmControl.blnPrerbtnCRange = pspPS(intDevAddr).blnCRange
                Case SendStateNum.REQ_CONT_PERM_MODE
                    blnExtContStanbyStartup = (str = "1")

                ' 上下限値・設定値（電力は表示単位へ）
                Case SendStateNum.REQ_VOLT_MAX : pspPS(intDevAddr).dblVolt_MAX = dbl
                Case SendStateNum.REQ_VOLT : pspPS(intDevAddr).dblVolt = dbl
                Case SendStateNum.REQ_CURR_MAX : pspPS(intDevAddr).dblCurr_MAX = dbl
                Case SendStateNum.REQ_CURR_MIN : pspPS(intDevAddr).dblCurr_min = dbl
                Case SendStateNum.REQ_CURR : pspPS(intDevAddr).dblCurr = dbl
                ' Power values pass through PowUnit before storage. For example, 5000 is stored as
                ' 5 when kW display applies, and as 5000 otherwise.
                Case SendStateNum.REQ_POW_MAX : pspPS(intDevAddr).dblPow_MAX = PowUnit(dbl)
                Case SendStateNum.REQ_POW_MIN : pspPS(intDevAddr).dblPow_min = PowUnit(dbl)
                Case SendStateNum.REQ_POW : pspPS(intDevAddr).dblPow = PowUnit(dbl)
                Case SendStateNum.REQ_UVL_MAX : pspPS(intDevAddr).dblUvl_MAX = dbl
                Case SendStateNum.REQ_UVL_MIN : pspPS(intDevAddr).dblUvl_min = dbl
                Case SendStateNum.REQ_UVL : pspPS(intDevAddr).dblUvl = dbl
                Case SendStateNum.REQ_LVL_MAX : pspPS(intDevAddr).dblLvl_MAX = dbl
                Case SendStateNum.REQ_LVL_MIN : pspPS(intDevAddr).dblLvl_min = dbl
                Case SendStateNum.REQ_LVL : pspPS(intDevAddr).dblLvl = dbl
                ' The SoCL replies fill the Pcl fields and the SiCL replies fill the Ncl fields.
                ' The So/Si pairs in this block map to P/N fields in the same way.
                Case SendStateNum.REQ_SoCL_MAX : pspPS(intDevAddr).dblPcl_MAX = dbl
                Case SendStateNum.REQ_SoCL_MIN : pspPS(intDevAddr).dblPcl_min = dbl
                Case SendStateNum.REQ_SoCL : pspPS(intDevAddr).dblPcl = dbl
                Case SendStateNum.REQ_SiCL_MAX : pspPS(intDevAddr).dblNcl_MAX = dbl
                Case SendStateNum.REQ_SiCL_MIN : pspPS(intDevAddr).dblNcl_min = dbl
                Case SendStateNum.REQ_SiCL : pspPS(intDevAddr).dblNcl = dbl
                Case SendStateNum.REQ_SoPL_MAX : pspPS(intDevAddr).dblPpl_MAX = PowUnit(dbl)
                Case SendStateNum.REQ_SoPL_MIN : pspPS(intDevAddr).dblPpl_min = PowUnit(dbl)
                Case SendStateNum.REQ_SoPL : pspPS(intDevAddr).dblPpl = PowUnit(dbl)
                Case SendStateNum.REQ_SiPL_MAX : pspPS(intDevAddr).dblNpl_MAX = PowUnit(dbl)
                Case SendStateNum.REQ_SiPL_MIN : pspPS(intDevAddr).dblNpl_min = PowUnit(dbl)
                Case SendStateNum.REQ_SiPL : pspPS(intDevAddr).dblNpl = PowUnit(dbl)
                Case SendStateNum.REQ_OVP_MAX : pspPS(intDevAddr).dblOvp_MAX = dbl
                Case SendStateNum.REQ_OVP_MIN : pspPS(intDevAddr).dblOvp_min = dbl
                Case SendStateNum.REQ_OVP : pspPS(intDevAddr).dblOvp = dbl
                Case SendStateNum.REQ_SoOCP_MAX : pspPS(intDevAddr).dblPocp_MAX = dbl
                Case SendStateNum.REQ_SoOCP_MIN : pspPS(intDevAddr).dblPocp_min = dbl
                Case SendStateNum.REQ_SoOCP : pspPS(intDevAddr).dblPocp = dbl
                Case SendStateNum.REQ_SiOCP_MAX : pspPS(intDevAddr).dblNocp_MAX = dbl
                Case SendStateNum.REQ_SiOCP_MIN : pspPS(intDevAddr).dblNocp_min = dbl
                Case SendStateNum.REQ_SiOCP : pspPS(intDevAddr).dblNocp = dbl
                Case SendStateNum.REQ_SoOPP_MAX : pspPS(intDevAddr).dblPopp_MAX = PowUnit(dbl)
                Case SendStateNum.REQ_SoOPP_MIN : pspPS(intDevAddr).dblPopp_min = PowUnit(dbl)
                Case SendStateNum.REQ_SoOPP : pspPS(intDevAddr).dblPopp = PowUnit(dbl)
                Case SendStateNum.REQ_SiOPP_MAX : pspPS(intDevAddr).dblNopp_MAX = PowUnit(dbl)
                Case SendStateNum.REQ_SiOPP_MIN : pspPS(intDevAddr).dblNopp_min = PowUnit(dbl)
                Case SendStateNum.REQ_SiOPP : pspPS(intDevAddr).dblNopp = PowUnit(dbl)
                Case SendStateNum.REQ_RES_INT_MAX : pspPS(intDevAddr).dblResInt_MAX = dbl
                Case SendStateNum.REQ_VOLT_SLEW_RIS_MAX : pspPS(intDevAddr).dblVoltSlew_MAX = dbl
                Case SendStateNum.REQ_VOLT_SLEW_RIS_MIN : pspPS(intDevAddr).dblVoltSlew_min = dbl
                Case SendStateNum.REQ_CURR_SLEW_RIS_MAX : pspPS(intDevAddr).dblCurrSlew_MAX = dbl
                Case SendStateNum.REQ_CURR_SLEW_RIS_MIN : pspPS(intDevAddr).dblCurrSlew_min = dbl
                Case SendStateNum.REQ_MODE
                    ' Update_Settings の最後の応答：機種確認（初期化時のみ）と、コントロール画面への反映
                    pspPS(intDevAddr).intOutMode = CInt(dbl)
                    If intAppStat = AppStateNum.APP_INIT Then GetTypeParam(pspPS(intDevAddr)) Else ToolStripStatusLabel1_change()
                    ' While offline, the control form is left untouched.
                    If intAppStat <> AppStateNum.APP_OFFLINE Then
                        frmControl.cmbOpeMode.SelectedIndex = pspPS(intDevAddr).intOutMode
                        frmControl.frmControlInitialize(pspPS(intDevAddr))
                    End If

                ' セーフディスチャージ上下限
                Case SendStateNum.REQ_SYST_CONF_EXT_TIM_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtTim = dbl
                ' Each MIN reply fills safeDischargeMin and each MAX reply fills safeDischargeMax,
                ' field for field.
                Case SendStateNum.REQ_SYST_CONF_EXT_TIM_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtTim = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_SLEW_HIGH_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_SLEW_HIGH_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_SLEW_LOW_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_SLEW_LOW_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MIN
                    pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltHigh = dbl
                    ' The voltage thresholds are also kept as integers scaled by 10000 in
                    ' sdifMin/sdifMax, with CInt rounding: 1.2345 gives 12345. A value too large
                    ' for Integer throws after the Double field is already set.
                    sdifMin.intConfExtVoltHigh = CInt(dbl * 10000)
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MAX
                    pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltHigh = dbl
                    sdifMax.intConfExtVoltHigh = CInt(dbl * 10000)
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MIN
                    pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltLow = dbl
                    sdifMin.intConfExtVoltLow = CInt(dbl * 10000)
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MAX
                    pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltLow = dbl
                    sdifMax.intConfExtVoltLow = CInt(dbl * 10000)
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_LOW_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_LIM_LOW_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_LOW_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_VOLT_THR_LOW_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_HIGH_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_HIGH_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrHigh = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_LOW_MIN : pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrLow = dbl
                Case SendStateNum.REQ_SYST_CONF_EXT_CURR_THR_LOW_MAX : pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrLow = dbl

                ' 出力・計測・ステータス
                Case SendStateNum.REQ_OUT
                    ' The output flag is read from the reply as a number, e.g. "1" gives 1.
                    pspPS(intDevAddr).intOutput = CInt(dbl)
                Case SendStateNum.OUTP_ON
                    ' The reply to the output-on command is not parsed; the flag is set to 1
                    ' whatever the reply text is.
                    pspPS(intDevAddr).intOutput = 1
                Case SendStateNum.REQ_MEAS_VOLT
                    pspPS(intDevAddr).dblMeasVolt = dbl
                Case SendStateNum.REQ_MEAS_CURR
                    pspPS(intDevAddr).dblMeasCurr = dbl
                Case SendStateNum.REQ_MEAS_POW
                    pspPS(intDevAddr).dblMeasPow = PowUnit(dbl)
                    ' 電力が一巡の最後：開いているリアルタイムビューアへ V/I/P を 1 点渡し、5 点（約 1 秒）ごとに描画させる
                    If IsOpen("frmRealTimeViewer") Then
                        With frmRealTimeViewer
                            ' The point is written at intArraySetCnt, which is reset when it
                            ' reaches 5, so only indices 0 to 4 are written.
                            .dblVoltProt(.intArraySetCnt) = pspPS(intDevAddr).dblMeasVolt
                            .dblCurrProt(.intArraySetCnt) = pspPS(intDevAddr).dblMeasCurr
                            .dblPowProt(.intArraySetCnt) = pspPS(intDevAddr).dblMeasPow
                            .intArraySetCnt += 1
                            If .intArraySetCnt = 5 Then
                                .intArraySetCnt = 0
                                ' After the fifth point, the count goes from 4 to 5 and is reset
                                ' to 0. The arrays are then copied so the viewer reads a snapshot
                                ' while the next points overwrite the originals, and viewerReady
                                ' signals the viewer.
                                .dblVoltProt.CopyTo(.dblVoltProtCopy, 0)
                                .dblCurrProt.CopyTo(.dblCurrProtCopy, 0)
                                .dblPowProt.CopyTo(.dblPowProtCopy, 0)
                                .viewerReady.Set()
                            End If
                        End With
                    End If
                Case SendStateNum.REQ_MEAS_STAT
                    ' "XXXXXXXX,XXXXXXXX,..."：8桁16進のワード（MeasFile は文字列のまま記録する）
                    Dim strWord() As String = str.Split(","c)
                    ' The array has six elements (indices 0 to 5). Missing words stay 0 and words
                    ' beyond the sixth are ignored. A non-hex word throws before sbPsStatus and
                    ' the status fields are changed, so they keep their previous values.
                    Dim uintWord(5) As UInteger
                    For i As Integer = 0 To Math.Min(strWord.Length, 6) - 1
                        uintWord(i) = Convert.ToUInt32(strWord(i), 16)
                    Next
                    ' Setting Length to 0 empties the builder so it can be reused instead of
                    ' replaced.
                    sbPsStatus.Length = 0
                    sbPsStatus.Append(str)
                    pspPS(intDevAddr).uintStatus1 = uintWord(0)
                    pspPS(intDevAddr).uintStatus2 = uintWord(1)
                    pspPS(intDevAddr).uintStatus3 = uintWord(2)
                    pspPS(intDevAddr).uintStatus4 = uintWord(3)
                    pspPS(intDevAddr).uintStatus5 = uintWord(4)
                    pspPS(intDevAddr).uintStatus6 = uintWord(5)
                    ' The output flag is taken from the OUTPUT_STS bit of the first word. This
                    ' overrides any value set earlier by REQ_OUT.
                    pspPS(intDevAddr).intOutput = If((uintWord(0) And OUTPUT_STS) <> 0, 1, 0)
                Case SendStateNum.REQ_MEAS_RUN_STAT
                    ' "実行中,繰返し回数,実行位置,経過時間"
                    pspPS(intDevAddr).strRunStatus = str
                    ' Only the first comma field is used: "1,3,5,00:10" gives intProgRun = 1.
                    pspPS(intDevAddr).intProgRun = CInt(Val(str.Split(","c)(0)))

                ' 外部制御（初期化時の問い合わせ、ファンクション画面の問い合わせ）
                Case SendStateNum.SYST_CONF_GEN_INP
                    ' The same state is used for the set command. Only a query (text containing
                    ' "?") is treated as a reading.
                    If IsQuery() Then
                        intExtContType = CInt(dbl)
                        ' Types 1 and 2 set blnExtCont. When it is set, rbtnInternal on the
                        ' control form is checked.
                        blnExtCont = (intExtContType = 1 OrElse intExtContType = 2)
                        If blnExtCont Then frmControl.rbtnInternal.Checked = True
                        If IsOpen("frmFunction") Then frmFunction.Rcv_Syst_Conf_Gen_Inp(str)
                    End If

                ' プログラム
                Case SendStateNum.REQ_PROG_ROW
                    ' The program arrays are sized before the grid is restyled. IndexOf returns -1
                    ' when the count is not in the list, and SelectedIndex -1 clears the
                    ' selection.
                    intProgRows = CInt(dbl)
                    ProgArrayInit(intProgRows)
                    frmControl.SetDataGridViewStyle()
                    frmControl.cmbProgRows.SelectedIndex = frmControl.cmbProgRows.Items.IndexOf(intProgRows.ToString)
                Case SendStateNum.REQ_PROG
                    ' 本体の後ろの残りを受信バッファから捨てる
                    sbRcvData = New MyStringBuilder
                    ' The body length is the number after the last comma in the header: "a,b,12"
                    ' passes 12. With no comma, LastIndexOf gives -1 and the whole header goes to
                    ' Val.
                    Regist_Program_Data(str, byteRcvData, CInt(Val(str.Substring(str.LastIndexOf(","c) + 1))))
                    ' During initialization the program combos are not refreshed here.
                    If intAppStat <> AppStateNum.APP_INIT Then
                        frmControl.cmbEddProgNum_Change()
                        frmControl.cmbSelProgNum_Change()
                    End If
                Case SendStateNum.REQ_PROG_SEL
                    ' The device numbers programs from 1, the combo from 0: "3" selects index 2.
                    ' The value is stored in intPrecmbSelProgNum before the combos are changed.
                    frmControl.intPrecmbSelProgNum = CInt(dbl) - 1
                    frmControl.cmbSelProgNum.SelectedIndex = frmControl.intPrecmbSelProgNum
                    frmControl.cmbSelProgNum_Change()
                    frmControl.cmbEddProgNum.SelectedIndex = frmControl.intPrecmbSelProgNum
                Case SendStateNum.REQ_PROG_STOP
                    ' The stop checkbox is checked only for the exact reply "1".
                    frmControl.chkProgStop.Checked = (str = "1")
                Case SendStateNum.REQ_PROG_LOOP
                    pspPS(intDevAddr).intLoop = CInt(dbl)
                    ' The control form is initialized again here so it also shows the loop count.
                    frmControl.frmControlInitialize(pspPS(intDevAddr))
                    ' 初期化の最後の応答：出力状態に合わせて運転へ（出力OFFは Timer_Tick が切り替える）
                    If intAppStat = AppStateNum.APP_INIT Then
                        ' The choice depends on intOutput as set by earlier replies in the same
                        ' initialization sequence, such as REQ_OUT or REQ_MEAS_STAT.
                        If pspPS(intDevAddr).intOutput = 1 Then
                            intAppStat = AppStateNum.APP_OUTPUT_ON
                            frmControl.Control_Enable_ON()
                        Else
                            intAppStat = AppStateNum.APP_OUTPUT_OFF
                        End If
                    End If
                Case SendStateNum.SET_PROG_PRE
                    ' ヘッダーの応答の後に、byteSndData のプログラム本体を送る
                    If blnSndProg Then EnqueSend("", SendStateNum.SET_PROG)
                Case SendStateNum.SET_PROG, SendStateNum.SET_PROG_HEAD
                    ' 登録完了（Dialog1 は blnSndProg で閉じる）。装置に登録された内容を読み直す
                    blnSndProg = False
                    frmControl.Program_Name_Refresh(strProgHead)
                    ' The program number is the first comma field of strProgHead: a header
                    ' starting "5," queues "OUTP:PROG:REG? 5,0".
                    EnqueSend("OUTP:PROG:REG? " & strProgHead.Split(","c)(0) & ",0", SendStateNum.REQ_PROG)
                Case SendStateNum.SET_PROG_DEL
                    ' The number is taken from the text after the last space of the command just
                    ' sent. For a command ending in " 7", this queues "OUTP:PROG:REG? 7,0".
                    EnqueSend("OUTP:PROG:REG? " & strSndCmd.Substring(strSndCmd.LastIndexOf(" "c) + 1) & ",0", SendStateNum.REQ_PROG)
                Case SendStateNum.SET_PROG_ROW
                    ' 装置は全プログラムを削除する：行数とプログラム、選択中の番号（番号の一覧が作り直される）を読み直す
                    EnqueSend("OUTP:PROG:ROW?", SendStateNum.REQ_PROG_ROW)
                    ' Twenty slots, numbered 0 to 19, are queried. Because the queue is filled in
                    ' order, the selection query is answered after the row count and all programs.
                    For i As Integer = 0 To 19
                        EnqueSend("OUTP:PROG:REG? " & i & ",0", SendStateNum.REQ_PROG)
                    Next
                    EnqueSend("OUTP:PROG:SEL?", SendStateNum.REQ_PROG_SEL)

                ' 設定の応答
                Case SendStateNum.SET_UVL
                    ' The value held in pspCtrl is copied to the form only after the device has
                    ' answered the set command.
                    frmControl.dblUvl = frmControl.pspCtrl.dblUvl
                Case SendStateNum.SET_LVL
                    frmControl.dblLvl = frmControl.pspCtrl.dblLvl
                Case SendStateNum.SET_VOLT_RANG
                    ' The range comes from the last character of the sent command, not from the
                    ' reply. Update_Settings then reads all settings again.
                    pspPS(intDevAddr).blnVRange = strSndCmd.EndsWith("1")
                    frmControl.blnPrerbtnVRange = pspPS(intDevAddr).blnVRange
                    Update_Settings()
                Case SendStateNum.SET_CURR_RANG
                    pspPS(intDevAddr).blnCRange = strSndCmd.EndsWith("1")
                    frmControl.blnPrerbtnCRange = pspPS(intDevAddr).blnCRange
                    Update_Settings()
                Case SendStateNum.REQ_PRES
                    ' The preset reply is parsed entirely by the control form.
                    frmControl.Analyze_Preset_Data(str)
                Case SendStateNum.REQ_FREE
                    If IsOpen("frmFreeCmd") Then
                        ' The delegate is invoked directly, so AddLog runs synchronously on this
                        ' thread.
                        Dim dlgFreeCmd As New FreeCmdDelegate(AddressOf frmFreeCmd.AddLog)
                        dlgFreeCmd(str)
                    End If

                ' ファンクション設定（設定コマンドの応答は読出し値ではないため渡さない）
                Case SendStateNum.VOLT_SLEW_RIS To SendStateNum.SYST_CONF_EXT_CURR_THR_LOW
                    ' This range relies on the enum declaration order: any state declared between
                    ' these two is routed here. Set-command replies are dropped, and Rcv_Function
                    ' ignores states it does not list.
                    If IsQuery() AndAlso IsOpen("frmFunction") Then Rcv_Function(ssn, str)
            End Select
        Catch ex As Exception
            ' 解析できない応答は捨てる
        Finally
            ' These steps run for every reply, including unmatched ones and replies that failed to
            ' parse.
            tmManage.lngTmo = 0
            receiveDone.Set()
        End Try
    End Sub

    ''' <summary>
    ''' 電力値の表示単位：W表示または100kW機はそのまま、それ以外は kW
    ''' </summary>
    Private Function PowUnit(ByVal dblW As Double) As Double
        ' Otherwise the value is divided by 1000: 2500 gives 2.5.
        If blnW_View OrElse intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_100kW Then Return dblW
        Return dblW / 1000.0#
    End Function

    ''' <summary>
    ''' 応答中のコマンドが問い合わせ（?付き）か
    ''' </summary>
    Private Function IsQuery() As Boolean
        ' The check looks for "?" anywhere in the last sent command text, not only at its end.
        Return strSndCmd.Contains("?")
    End Function

    ''' <summary>
    ''' フォームが開いているか（既定インスタンスを作らずに調べる）
    ''' </summary>
    Private Function IsOpen(ByVal strName As String) As Boolean
        ' OpenForms is indexed by each form's Name property, so this check depends on the form
        ' names matching the strings passed in.
        Return Application.OpenForms(strName) IsNot Nothing
    End Function

    ''' <summary>
    ''' ファンクション設定の問い合わせ応答を frmFunction の受信処理へ渡す
    ''' </summary>
    Private Sub Rcv_Function(ByVal ssn As SendStateNum, ByVal str As String)
        ' Each state maps to exactly one frmFunction handler; IPAD1 and GAT1 go to the handlers
        ' named without the 1. States not listed are ignored. The caller has already checked for a
        ' query and an open frmFunction.
        Select Case ssn
            Case SendStateNum.VOLT_SLEW_RIS : frmFunction.Rcv_Volt_Slew_Ris(str)
            Case SendStateNum.VOLT_SLEW_FALL : frmFunction.Rcv_Volt_Slew_Fall(str)
            Case SendStateNum.CURR_SLEW_RIS : frmFunction.Rcv_Curr_Slew_Ris(str)
            Case SendStateNum.CURR_SLEW_FALL : frmFunction.Rcv_Curr_Slew_Fall(str)
            Case SendStateNum.VOLT_EXT_SOUR : frmFunction.Rcv_Volt_Ext_Sour(str)
            Case SendStateNum.VOLT_EXT_RANG : frmFunction.Rcv_Volt_Ext_Rang(str)
            Case SendStateNum.CURR_EXT_SOUR : frmFunction.Rcv_Curr_Ext_Sour(str)
            Case SendStateNum.CURR_EXT_RANG : frmFunction.Rcv_Curr_Ext_Rang(str)
            Case SendStateNum.SYST_CONF_GEN : frmFunction.Rcv_Syst_Conf_Gen(str)
            Case SendStateNum.SYST_CONF_GEN_PO1 : frmFunction.Rcv_Syst_Conf_Gen_Po1(str)
            Case SendStateNum.SYST_CONF_GEN_PO2 : frmFunction.Rcv_Syst_Conf_Gen_Po2(str)
            Case SendStateNum.SYST_CONF_GEN_PO3 : frmFunction.Rcv_Syst_Conf_Gen_Po3(str)
            Case SendStateNum.SYST_CONF_GEN_PO4 : frmFunction.Rcv_Syst_Conf_Gen_Po4(str)
            Case SendStateNum.SYST_CONF_GEN_PO5 : frmFunction.Rcv_Syst_Conf_Gen_Po5(str)
            Case SendStateNum.RES_INT : frmFunction.Rcv_Res_Int(str)
            Case SendStateNum.SYST_CONF_AISL : frmFunction.Rcv_Syst_Conf_Aisl(str)
            Case SendStateNum.OUTP_PON : frmFunction.Rcv_Outp_Pon(str)
            Case SendStateNum.SYST_KLOC_MODE : frmFunction.Rcv_Syst_Kloc_Mode(str)
            Case SendStateNum.SYST_COMM_LAN_IPAD1 : frmFunction.Rcv_Syst_Comm_Lan_Ipad(str)
            Case SendStateNum.SYST_COMM_LAN_SMAS : frmFunction.Rcv_Syst_Comm_Lan_Smas(str)
            Case SendStateNum.SYST_COMM_LAN_GAT1 : frmFunction.Rcv_Syst_Comm_Lan_Gat(str)
            Case SendStateNum.SYST_COMM_LAN_PORT : frmFunction.Rcv_Syst_Comm_Lan_Port(str)
            Case SendStateNum.CONT_PERM_MODE : frmFunction.Rcv_Cont_Perm_Mode(str)
            Case SendStateNum.SYST_CONF_EXT_TRIP : frmFunction.Rcv_Syst_Conf_Ext_Trip(str)
            Case SendStateNum.SYST_CONF_EXT_TIM : frmFunction.Rcv_Syst_Conf_Ext_Tim(str)
            Case SendStateNum.SYST_CONF_EXT_SLEW_HIGH : frmFunction.Rcv_Syst_Conf_Ext_Slew_High(str)
            Case SendStateNum.SYST_CONF_EXT_SLEW_LOW : frmFunction.Rcv_Syst_Conf_Ext_Slew_Low(str)
            Case SendStateNum.SYST_CONF_EXT_VOLT_HIGH : frmFunction.Rcv_Syst_Conf_Ext_Volt_High(str)
            Case SendStateNum.SYST_CONF_EXT_VOLT_LOW : frmFunction.Rcv_Syst_Conf_Ext_Volt_Low(str)
            Case SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH : frmFunction.Rcv_Syst_Conf_Ext_Curr_Lim_High(str)
            Case SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW : frmFunction.Rcv_Syst_Conf_Ext_Curr_Lim_Low(str)
            Case SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH : frmFunction.Rcv_Syst_Conf_Ext_Volt_Thr_High(str)
            Case SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW : frmFunction.Rcv_Syst_Conf_Ext_Volt_Thr_Low(str)
            Case SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH : frmFunction.Rcv_Syst_Conf_Ext_Curr_Thr_High(str)
            Case SendStateNum.SYST_CONF_EXT_CURR_THR_LOW : frmFunction.Rcv_Syst_Conf_Ext_Curr_Thr_Low(str)
        End Select
    End Sub

End Class
