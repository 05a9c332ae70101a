' Holds the main form's connection and lifetime logic: the status-bar range text, resizing, the
' shutdown sequence, default device parameters, program buffer sizing, accessors for the shared
' configuration and stop-event state, and opening a serial or TCP link. Closing runs in two
' passes. Form1_Closing confirms with the user, saves window settings, starts SetLocal on its own
' thread and cancels the close. blnEndSetLocal then lets the next close pass straight through to
' Form1_FormClosed, which marks the app offline, releases the waiting events and joins the worker
' threads. Serial input is handed to DataAnalyze on the UI thread through BeginInvoke, and a TCP
' connect finishes in ConnectCallback, which starts receiving.
Option Strict On
Option Explicit On
Imports System.Threading
Imports System.Net.Sockets
Imports System.Net
Imports System.IO
Imports System.IO.Ports
Imports System.Xml.XPath
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '***************************************************************
    '　機能：共通ステータスバー表示（電圧範囲、電流範囲情報)
    '　備考：なし
    '***************************************************************
    Sub ToolStripStatusLabel1_change()

        ' Nothing is appended while offline, so the label keeps whatever connection text was set
        ' last, such as "(Non-connection)".
        If intAppStat <> AppStateNum.APP_OFFLINE Then
            ' Strips the range suffix left by an earlier call so that repeated calls do not stack
            ' copies of it.
            If ToolStripStatusLabel1.Text.Contains("/") Then
                ' Cuts at one character before the "/" to drop the space that precedes it. For
                ' example, "COM1 / 0.000V to ..." has "/" at index 5, so Substring(0, 4) leaves
                ' "COM1".
                ToolStripStatusLabel1.Text = ToolStripStatusLabel1.Text.Substring(0, ToolStripStatusLabel1.Text.IndexOf("/") - 1)
            End If
            ' The format string is built from the digit count. With intVolt_Digit = 3 and
            ' dblVolt_MAX = 60 it reads "F3", giving "60.000V".
            ToolStripStatusLabel1.Text += " / " & pspPS(intDevAddr).dblVolt_min.ToString("F" & pspPS(intDevAddr).intVolt_Digit.ToString) & "V to " & pspPS(intDevAddr).dblVolt_MAX.ToString("F" & pspPS(intDevAddr).intVolt_Digit.ToString) & "V"
            ' Software limits are always shown with four decimals in parentheses, whatever digit
            ' count the device range uses.
            If (SWLimit.blnSoftVoltLim = True) Then
                ToolStripStatusLabel1.Text += "(" & SWLimit.dblSoftVoltmin.ToString("F4") & "V" & " to " & SWLimit.dblSoftVoltMAX.ToString("F4") & "V)"
            End If

            ' The voltage, current and power parts are joined with ", ", and only the first
            ' separator is " / ", which is what the strip above searches for.
            ToolStripStatusLabel1.Text += ", "
            ToolStripStatusLabel1.Text += pspPS(intDevAddr).dblCurr_min.ToString("F" & pspPS(intDevAddr).intCurr_Digit.ToString) & "A to " & pspPS(intDevAddr).dblCurr_MAX.ToString("F" & pspPS(intDevAddr).intCurr_Digit.ToString) & "A"
            If (SWLimit.blnSoftCurrLim = True) Then
                ToolStripStatusLabel1.Text += "(" & SWLimit.dblSoftCurrmin.ToString("F4") & "A" & " to " & SWLimit.dblSoftCurrMAX.ToString("F4") & "A)"
            End If

            ToolStripStatusLabel1.Text += ", "
            ' Watts are shown only when the W view is on and the model is the 10 kW one; every
            ' other combination falls through to kW.
            If blnW_View = True AndAlso intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
                '10KWは下表示ON　かつ Wが選択されている場合は　W単位にする
                ToolStripStatusLabel1.Text += pspPS(intDevAddr).dblPow_min.ToString("F" & pspPS(intDevAddr).intPow_Digit.ToString) & "W to " & pspPS(intDevAddr).dblPow_MAX.ToString("F" & pspPS(intDevAddr).intPow_Digit.ToString) & "W"
                If (SWLimit.blnSoftPowLim = True) Then
                    ToolStripStatusLabel1.Text += "(" & SWLimit.dblSoftPowmin.ToString("F4") & "kW" & " to " & SWLimit.dblSoftPowMAX.ToString("F4") & "kW)"
                End If
            Else
                'kW単位
                ToolStripStatusLabel1.Text += pspPS(intDevAddr).dblPow_min.ToString("F" & pspPS(intDevAddr).intPow_Digit.ToString) & "kW to " & pspPS(intDevAddr).dblPow_MAX.ToString("F" & pspPS(intDevAddr).intPow_Digit.ToString) & "kW"
                If (SWLimit.blnSoftPowLim = True) Then
                    ToolStripStatusLabel1.Text += "(" & SWLimit.dblSoftPowmin.ToString("F4") & "kW" & " to " & SWLimit.dblSoftPowMAX.ToString("F4") & "kW)"
                End If
            End If
        End If
    End Sub
    '***************************************************************
    '　機能：
    '　備考：なし
    '***************************************************************
    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Keeps the label 38 pixels narrower than the form at a fixed height of 18. An
        ' 800-pixel-wide form gives a 762-pixel label.
        ToolStripStatusLabel1.Size = New Size(Me.Size.Width - 38, 18)
    End Sub
    '***************************************************************
    '　機能：終了時処理
    '　備考：なし
    '***************************************************************
    Private Sub Form1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' blnEndSetLocal is set just before the SetLocal thread starts, so any later close request
        ' skips the prompts, the saving and the local-mode hand-off, and is allowed through.
        If blnEndSetLocal = True Then Return
        '****************************************************************************************************************
        'ライセンスキー未選択での終了防止
        If intAppStat = AppStateNum.APP_INIT And cpConfig.strLicenseKey <> "" Then
            ' This cancels during initialisation when a license key is present, but the method
            ' does not exit here. Settings are still saved below, and the local-mode step is
            ' skipped because the state is APP_INIT.
            e.Cancel = True
        End If
        '****************************************************************************************************************
        'プログラム運転制御
        If intAppStat = AppStateNum.APP_PROGRAM_RUN Then  'プログラム運転中の場合
            ' With External Step selected, the box offers only OK, so acknowledging the warning
            ' always cancels the close.
            If frmControl.rbtnExternal.Checked Then
                'external Stepの場合
                If blnMsgLng Then
                    ' blnMsgLng True selects the Japanese text and False the English text. Both
                    ' branches act the same.
                    If MessageBox.Show("接続装置のプログラム運転がRUN中です。" & Chr(13) & Chr(10) & "External StepでのRUN中は、アプリケーションを終了できません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("Program Operation for the connected system is in operation." & Chr(13) & Chr(10) & _
                                        "The application cannot be terminated during RUN in External Step.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            Else
                'internal Step/Continuousの場合
                If blnMsgLng = True Then
                    ' For internal step or continuous runs, any answer other than OK keeps the
                    ' application open. OK lets shutdown continue with the program still running
                    ' on the device.
                    If MessageBox.Show("接続装置のプログラム運転がRUN中です。" & Chr(13) & Chr(10) & _
                                        "RUNを継続したまま、アプリケーションを終了しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                        Exit Sub
                    End If
                Else
                    If MessageBox.Show("Program Operation for the connected system is in operation." & Chr(13) & Chr(10) & _
                                        "Are you sure you want to end the application while the Program Operation is ongoing?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If
        ElseIf intAppStat = AppStateNum.APP_OUTPUT_ON Then  '出力ON中の場合
            ' While output is ON, the same OK/Cancel rule applies: only OK continues the shutdown.
            If blnMsgLng = True Then
                If MessageBox.Show("接続装置の出力がON中です。" & Chr(13) & Chr(10) & _
                                    "出力ONを継続したまま、アプリケーションを終了しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                If MessageBox.Show("Output of the connected system is ON." & Chr(13) & Chr(10) & _
                                    "Are you sure you want to end the application while the Output of the system is ON?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.OK Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        '****************************************************************************************************************
        '設定保持
        My.Settings.Item("chkProgWindow") = chkProgview.Checked
        ' The checkbox states are written back to the settings even when the close was cancelled
        ' above. Every path that cancels via a prompt leaves the method first, so this does not
        ' happen for prompt cancellations.
        My.Settings.Item("chkRealWindow") = chkRealview.Checked

        ' The location is saved only when the window is not minimized, so a minimized window's
        ' position never replaces the last normal one.
        If frmControl.WindowState <> FormWindowState.Minimized Then
            My.Settings.Item("frmControlLocation") = frmControl.Location
        End If
        If frmMonitor.WindowState <> FormWindowState.Minimized Then
            My.Settings.Item("frmMonitorLocation") = frmMonitor.Location
        End If
        ' Nothing written through My.Settings.Item is persisted until Save is called.
        My.Settings.Save()

        '****************************************************************************************************************
        'ローカルモードセット
        If intAppStat <> AppStateNum.APP_OFFLINE AndAlso intAppStat <> AppStateNum.APP_INIT Then

            ' The flag is set before the thread starts so that a close request arriving while
            ' SetLocal runs already takes the early return.
            blnEndSetLocal = True

            ' SetLocal runs on a separate lowest-priority thread rather than on the UI thread that
            ' is handling this event.
            thSetLocal = New Thread(AddressOf SetLocal)
            thSetLocal.Name = "thSetLocal"
            thSetLocal.Priority = ThreadPriority.Lowest
            thSetLocal.Start()
            ' This first close is cancelled so the form stays alive while SetLocal runs. Only a
            ' second close, let through by blnEndSetLocal, reaches FormClosed.
            e.Cancel = True
        End If

    End Sub
    '***************************************************************
    '　機能：終了時処理　(オブジェクト破棄後）
    '　備考：なし
    '***************************************************************
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The state is set to offline before the socket is closed, so code that checks intAppStat,
        ' such as ToolStripStatusLabel1_change, treats the application as disconnected from here
        ' on.
        If intAppStat <> AppStateNum.APP_OFFLINE Then
            intAppStat = AppStateNum.APP_OFFLINE
            ClosePopupMessage()
            Try
                ' Any exception from Close is ignored, including when no socket was ever created,
                ' so the thread shutdown below still runs.
                sockClient.Close()
            Catch ex As Exception

            End Try
        End If
        ' receiveDone is signalled before the joins so that any worker waiting on that event is
        ' released. Otherwise Join could wait indefinitely.
        receiveDone.Set()
        ' Join is called only on threads that were started, since joining a thread that was never
        ' started throws ThreadStateException.
        If thDataSend.ThreadState <> ThreadState.Unstarted Then
            thDataSend.Join()
        End If
        If thInitSeq.ThreadState <> ThreadState.Unstarted Then
            thInitSeq.Join()
        End If
        ' fileReady is released the same way before thMeasFile is joined.
        fileReady.Set()
        If thMeasFile.ThreadState <> ThreadState.Unstarted Then
            thMeasFile.Join()
        End If

    End Sub
    '***************************************************************
    '　機能：パラメータ初期化
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub InitPsParam()
        '**********************************************************************************************************
        'パラメータ初期化
        intDevAddr = 1
        ' Only the pspPS slot at index 1 is reset, because intDevAddr is forced to 1 just above.
        ' Any other index keeps its values.
        pspPS(intDevAddr).dblVolt = 0.0
        pspPS(intDevAddr).dblCurr = 0.0
        pspPS(intDevAddr).dblPow = 0.0
        pspPS(intDevAddr).dblRes = 0.0
        pspPS(intDevAddr).dblOvp = 0.0
        pspPS(intDevAddr).dblPocp = 0.0
        pspPS(intDevAddr).dblNocp = 0.0
        pspPS(intDevAddr).dblPopp = 0.0
        pspPS(intDevAddr).dblNopp = 0.0
        pspPS(intDevAddr).dblUvl = 0.0
        pspPS(intDevAddr).dblLvl = 0.0
        pspPS(intDevAddr).dblPcl = 0.0
        pspPS(intDevAddr).dblNcl = 0.0
        pspPS(intDevAddr).dblPpl = 0.0
        pspPS(intDevAddr).dblNpl = 0.0

        pspPS(intDevAddr).intLoop = 0

        ' These three range and application flags start False on every reset.
        pspPS(intDevAddr).blnVRange = False     '32桁エラー用
        pspPS(intDevAddr).blnCRange = False     '32桁エラー用
        pspPS(intDevAddr).blnAplication = False     '32桁エラー用

        pspPS(intDevAddr).intOutput = 0
        ' intOutput and intOutputOld start unequal (0 and 1), while intProgRun and intProgRunOld
        ' both start at 0. A comparison of the pairs right after a reset therefore sees a
        ' difference only for output.
        pspPS(intDevAddr).intOutputOld = 1
        pspPS(intDevAddr).intProgRun = 0
        pspPS(intDevAddr).intProgRunOld = 0
        pspPS(intDevAddr).intOutMode = 0

        ' Every digit count defaults to 3 decimals until real values replace them.
        ' ToolStripStatusLabel1_change uses these counts to build its "F" formats.
        pspPS(intDevAddr).intVolt_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intCurr_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intPow_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intRes_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intOvp_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intPocp_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intNocp_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intPopp_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intNopp_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intUvl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intLvl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intPcl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intNcl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intPpl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intNpl_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intResInt_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intVoltSlew_Digit = 3 '小数点以下の桁数
        pspPS(intDevAddr).intCurrSlew_Digit = 3 '小数点以下の桁数

        ' Positive quantities default to the range 0 to 9999.999.
        pspPS(intDevAddr).dblVolt_MAX = 9999.999
        pspPS(intDevAddr).dblCurr_MAX = 9999.999
        pspPS(intDevAddr).dblPow_MAX = 9999.999
        pspPS(intDevAddr).dblRes_MAX = 9999.999
        pspPS(intDevAddr).dblOvp_MAX = 9999.999
        pspPS(intDevAddr).dblPocp_MAX = 9999.999
        ' The negative-side parameters (Nocp, Nopp, Ncl, Npl) are mirrored instead: maximum 0 and,
        ' below, minimum -9999.999.
        pspPS(intDevAddr).dblNocp_MAX = 0   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblPopp_MAX = 9999.999
        pspPS(intDevAddr).dblNopp_MAX = 0   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblUvl_MAX = 9999.999
        pspPS(intDevAddr).dblLvl_MAX = 9999.999
        pspPS(intDevAddr).dblPcl_MAX = 9999.999
        pspPS(intDevAddr).dblNcl_MAX = 0   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblPpl_MAX = 9999.999
        pspPS(intDevAddr).dblNpl_MAX = 0   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblResInt_MAX = 9999.999
        pspPS(intDevAddr).dblVoltSlew_MAX = 9999.999
        pspPS(intDevAddr).dblCurrSlew_MAX = 9999.999

        pspPS(intDevAddr).dblVolt_min = 0
        pspPS(intDevAddr).dblCurr_min = 0
        pspPS(intDevAddr).dblPow_min = 0
        pspPS(intDevAddr).dblRes_min = 0
        pspPS(intDevAddr).dblOvp_min = 0
        pspPS(intDevAddr).dblPocp_min = 0
        pspPS(intDevAddr).dblNocp_min = -9999.999   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblPopp_min = 0
        pspPS(intDevAddr).dblNopp_min = -9999.999   'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblUvl_min = 0
        pspPS(intDevAddr).dblLvl_min = 0
        pspPS(intDevAddr).dblPcl_min = 0
        pspPS(intDevAddr).dblNcl_min = -9999.999    'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblPpl_min = 0
        pspPS(intDevAddr).dblNpl_min = -9999.999    'Pythonの仕様に合わせた
        pspPS(intDevAddr).dblResInt_min = 0
        pspPS(intDevAddr).dblVoltSlew_min = 0
        pspPS(intDevAddr).dblCurrSlew_min = 0
        ' The safe-discharge limits get the same defaults as the positive quantities: maxima
        ' 9999.999 here and minima 0 below.
        pspPS(intDevAddr).safeDischargeMax.dblConfExtTim = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewHigh = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtSlewLow = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltHigh = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltLow = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimHigh = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrLimLow = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrHigh = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtVoltThrLow = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrHigh = 9999.999
        pspPS(intDevAddr).safeDischargeMax.dblConfExtCurrThrLow = 9999.999

        pspPS(intDevAddr).safeDischargeMin.dblConfExtTim = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewHigh = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtSlewLow = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltHigh = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltLow = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimHigh = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrLimLow = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrHigh = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtVoltThrLow = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrHigh = 0
        pspPS(intDevAddr).safeDischargeMin.dblConfExtCurrThrLow = 0

        ' intPara starts at 1 and strName at the text "NON".
        pspPS(intDevAddr).intPara = 1
        pspPS(intDevAddr).strName = "NON"
        blnAckOff = False
    End Sub
    '***************************************************************
    '　機能：プログラムデータ配列の初期化
    '　引数：Integer intRows 初期化する行数
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Private Sub ProgArrayInit(ByVal intRows As Integer)
        ' The byte buffers hold 8 bytes per row plus 4 extra. For intRows = 100 that is 804
        ' elements, with an upper bound of 803.
        ReDim Preserve byteRcvData(intRows * 8 + 4 - 1)
        ReDim Preserve byteSndData(intRows * 8 + 4 - 1)
        ' Each of the twenty string arrays gets intRows + 10 elements: 110 for 100 rows, and 10
        ' when intRows is 0.
        ReDim Preserve strProgArray1(intRows + 10 - 1)
        ReDim Preserve strProgArray2(intRows + 10 - 1)
        ReDim Preserve strProgArray3(intRows + 10 - 1)
        ReDim Preserve strProgArray4(intRows + 10 - 1)
        ReDim Preserve strProgArray5(intRows + 10 - 1)
        ReDim Preserve strProgArray6(intRows + 10 - 1)
        ReDim Preserve strProgArray7(intRows + 10 - 1)
        ReDim Preserve strProgArray8(intRows + 10 - 1)
        ReDim Preserve strProgArray9(intRows + 10 - 1)
        ReDim Preserve strProgArray10(intRows + 10 - 1)
        ReDim Preserve strProgArray11(intRows + 10 - 1)
        ReDim Preserve strProgArray12(intRows + 10 - 1)
        ReDim Preserve strProgArray13(intRows + 10 - 1)
        ReDim Preserve strProgArray14(intRows + 10 - 1)
        ReDim Preserve strProgArray15(intRows + 10 - 1)
        ReDim Preserve strProgArray16(intRows + 10 - 1)
        ReDim Preserve strProgArray17(intRows + 10 - 1)
        ReDim Preserve strProgArray18(intRows + 10 - 1)
        ReDim Preserve strProgArray19(intRows + 10 - 1)
        ReDim Preserve strProgArray20(intRows + 10 - 1)

        ' ReDim Preserve keeps the old contents, so every array is explicitly cleared over its
        ' full new length. Bytes become 0 and strings become Nothing.
        Array.Clear(byteRcvData, 0, intRows * 8 + 4)
        Array.Clear(byteSndData, 0, intRows * 8 + 4)
        Array.Clear(strProgArray1, 0, intRows + 10)
        Array.Clear(strProgArray2, 0, intRows + 10)
        Array.Clear(strProgArray3, 0, intRows + 10)
        Array.Clear(strProgArray4, 0, intRows + 10)
        Array.Clear(strProgArray5, 0, intRows + 10)
        Array.Clear(strProgArray6, 0, intRows + 10)
        Array.Clear(strProgArray7, 0, intRows + 10)
        Array.Clear(strProgArray8, 0, intRows + 10)
        Array.Clear(strProgArray9, 0, intRows + 10)
        Array.Clear(strProgArray10, 0, intRows + 10)
        Array.Clear(strProgArray11, 0, intRows + 10)
        Array.Clear(strProgArray12, 0, intRows + 10)
        Array.Clear(strProgArray13, 0, intRows + 10)
        Array.Clear(strProgArray14, 0, intRows + 10)
        Array.Clear(strProgArray15, 0, intRows + 10)
        Array.Clear(strProgArray16, 0, intRows + 10)
        Array.Clear(strProgArray17, 0, intRows + 10)
        Array.Clear(strProgArray18, 0, intRows + 10)
        Array.Clear(strProgArray19, 0, intRows + 10)
        Array.Clear(strProgArray20, 0, intRows + 10)


    End Sub
    '***************************************************************
    '　機能：コンフィグパラメータ格納
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub SetConfig(ByVal obj As ConfigParam)
        ' Replaces cpConfig as a whole. GetConfig returns the same field.
        cpConfig = obj
    End Sub
    '***************************************************************
    '　機能：コンフィグパラメータ取得
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub GetConfig(ByRef obj As ConfigParam)
        ' The result is returned through the ByRef argument rather than as a return value.
        obj = cpConfig
    End Sub
    '***************************************************************
    '　機能：ストップイベントパラメータ格納
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub SetStopEvent(ByVal obj As StopEvent)
        ' Only the listed fields are copied into seStopEvent. Elapsed time is stored both as a
        ' TimeSpan and as a Long, and both are copied.
        seStopEvent.blnVoltUpper_Ena = obj.blnVoltUpper_Ena
        seStopEvent.dblVoltUpper = obj.dblVoltUpper
        seStopEvent.blnVoltLower_Ena = obj.blnVoltLower_Ena
        seStopEvent.dblVoltLower = obj.dblVoltLower
        seStopEvent.blnCurrUpper_Ena = obj.blnCurrUpper_Ena
        seStopEvent.dblCurrUpper = obj.dblCurrUpper
        seStopEvent.blnElapsedTime_Ena = obj.blnElapsedTime_Ena
        seStopEvent.tsElapsedTime = obj.tsElapsedTime
        seStopEvent.lngElapsedTime = obj.lngElapsedTime

    End Sub
    '***************************************************************
    '　機能：ストップイベントパラメータ取得
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub GetStopEvent(ByRef obj As StopEvent)
        ' Returns the entire seStopEvent through the ByRef argument.
        obj = seStopEvent
    End Sub

    '***************************************************************
    '　機能：モニタ窓の定期書き換え
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Public Sub MonitorRenewal()

        ' The monitor window receives the application state, the current device slot, the
        ' program-management data and that slot's run status in one call.
        frmMonitor.MonitorRenewal(intAppStat, _
                                  pspPS(intDevAddr), _
                                  pmPrgManage, _
                                  pspPS(intDevAddr).strRunStatus)

    End Sub
    '***************************************************************
    '　機能：動作状態の読み出し
    '　引数：なし
    '　戻値：AppStateNum アプリケーションの動作状態
    '　備考：なし
    '***************************************************************
    Public Function GetAppStat() As AppStateNum
        ' Reads the shared intAppStat field directly, without locking.
        Return intAppStat
    End Function

    '***************************************************************
    '　機能：SerialPortオブジェクト初期化
    '　引数：String portname ポート名称
    '　　　　Integer rate ポート速度
    '　　　　Integer pari ポートParity
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Private Sub SerialPort_Initialize(ByVal portname As String, ByVal rate As Integer, ByVal pari As Integer)
        ' The settings below give 8 data bits and 1 stop bit with no flow control. The parity
        ' comes from the caller.
        SerialPort.PortName = portname                  'ポート設定
        SerialPort.BaudRate = rate                      'Baudrate設定
        ' The integer is cast straight to the Parity enum: 0 None, 1 Odd, 2 Even, 3 Mark, 4 Space.
        SerialPort.Parity = CType(pari, Parity)         'Party設定
        SerialPort.DataBits = &H8            'データビットサイズ
        SerialPort.StopBits = StopBits.One   'ストップビット設定
        SerialPort.Handshake = Handshake.None           'フロー制御設定
        ' RTS follows the form's Enabled state at the moment this method runs.
        SerialPort.RtsEnable = Me.Enabled         'Rtsを状態遷移させる
        ' A threshold of 1 raises DataReceived as soon as a single byte arrives.
        SerialPort.ReceivedBytesThreshold = &H1     'データ受信イベント発生文字数設定
        ' &H400 gives a 1024-byte read buffer.
        SerialPort.ReadBufferSize = 1 * &H400    '受信バッファサイズ
        Try
            ' A failed open is reported in a message box and in the status text only. Nothing is
            ' rethrown, so the caller continues either way.
            SerialPort.Open()       'Open
            ToolStripStatusLabel1.Text = "(connecting...)"
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Opening " & portname & " is failed.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ToolStripStatusLabel1.Text = "(Non-connection)"
        End Try
    End Sub

    '***************************************************************
    '　機能：SerialPort受信イベント
    '　引数：なし
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Private Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort.DataReceived
        'このメソッドは、
        '別スレッドで実行されます。
        'そのため、直接フォームのコントロールを操作することはできず、invokeしないと操作できません。
        Try
            ' DataAnalyze must run on the UI thread, so it is posted with BeginInvoke, which does
            ' not block the serial event thread.
            Dim dadDataAnalyze As New DataAnalyzeDelegate(AddressOf DataAnalyze)
            Dim lngCount As Integer = 0
            ' Everything currently available on the port is passed to sbRcvData.SetData, and the
            ' string it returns is what gets analysed.
            Dim strRcv As String = sbRcvData.SetData(SerialPort.ReadExisting()) 'シリアルポートからのデータを直コピー

            ' When SetData returns vbNullChar, the handler ends without posting anything.
            If strRcv = vbNullChar Then
                Exit Sub
            End If

            ' If sbRcvData still holds data, the first result is posted and further pieces are
            ' drained with SetData("").
            If 0 < sbRcvData.Length Then
                Do
                    BeginInvoke(dadDataAnalyze, New Object() {strRcv})
                    ' lngCount is checked after each post, so one event posts at most 11 pieces
                    ' (lngCount 0 through 10).
                    If 10 <= lngCount Then Exit Do
                    strRcv = sbRcvData.SetData("")
                    ' Draining stops at the first piece that is vbNullChar, vbLf, vbCr or vbCrLf.
                    ' That piece itself is not posted.
                    If strRcv = vbNullChar Then
                        Exit Do
                    End If
                    If strRcv = vbLf Then
                        Exit Do
                    End If
                    If strRcv = vbCr Then
                        Exit Do
                    End If
                    If strRcv = vbCrLf Then
                        Exit Do
                    End If
                    lngCount += 1
                Loop
            Else

                ' When sbRcvData is empty after the first take, only that single result is posted.
                BeginInvoke(dadDataAnalyze, New Object() {strRcv})
            End If

        Catch ex As Exception
            ' The error box is shown from the serial event thread, not through Invoke.
            MessageBox.Show(ex.Message & " SerialPort_DataReceived", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***************************************************************
    '　機能：TcpClientオブジェクト初期化
    '　引数：String host 　接続先ホスト
    '　　　　Integer port 接続先ポート
    '　戻値：なし
    '　備考：なし
    '***************************************************************
    Private Sub TcpClient_Initialize(ByVal host As String, ByVal port As Integer)

        Try

            ' IPAddress.Parse accepts only a numeric address. A host name throws FormatException,
            ' which the Catch below reports.
            epHost = New IPEndPoint(IPAddress.Parse(host), port)
            ' Creates an IPv4 TCP stream socket. A new one is created on every call.
            sockClient = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)

            ' The connect is asynchronous, and ConnectCallback completes it later on a thread-pool
            ' thread.
            sockClient.BeginConnect(epHost, AddressOf ConnectCallback, sockClient)

            ' The status says "(connecting...)" as soon as the connect is started, before it has
            ' succeeded.
            ToolStripStatusLabel1.Text = "(connecting...)"
        Catch ex As Exception
            MessageBox.Show(ex.Message & " TcpClient_Initialize", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Finishes the connect begun by TcpClient_Initialize using the sockClient field, then starts
    ''' the first asynchronous receive. Incoming bytes go to ReceiveCallback with soClientRcv as the
    ''' state object.
    ''' </summary>
    Private Sub ConnectCallback(ByVal ar As IAsyncResult)

        ' Runs on a thread-pool thread. If the connect failed, EndConnect throws and Connected
        ' stays False, so nothing is received; DataSend's retries then take the device as gone.
        Try
            sockClient.EndConnect(ar)
        Catch ex As Exception
        End Try
        If sockClient.Connected Then
            ' Asks for up to StateObject.buffsize (65535) bytes at offset 0. soClientRcv.bytBuff
            ' must be at least that long, or BeginReceive throws ArgumentOutOfRangeException.
            sockClient.BeginReceive(soClientRcv.bytBuff, 0, StateObject.buffsize, SocketFlags.None, AddressOf ReceiveCallback, soClientRcv)
        End If
    End Sub

End Class
