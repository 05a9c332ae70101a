' Handles the program-operation buttons on the control form and builds the step tables that
' frmProgView plots. Start and stop take one of two paths, chosen by rbtnInternal. With it
' checked, a run is started or stopped only by queuing OUTP:RUN commands through
' frmMain.EnqueSend. Otherwise the PC-side table in DataGridCol0..2 is checked against rated and
' software limits, and the run goes through frmMain.ProgramStart. Check_Prog and Check_Prog2 first
' call their Check_Prog_End helper to find the last complete row, then fill the shared
' arrayDGVolt, arrayDGTime and arrayDGMode arrays that frmProgView draws from.
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

#Region "Program Operation"

    Private Sub btnPrgStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrgStart.Click

        ' A start request is ignored silently while the application is initialising or offline, or
        ' while an alarm is active; no message is shown for these cases.
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then
            Exit Sub
        End If

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then
            Exit Sub
        End If

        If frmMain.blnAlarmOccurring Then
            Exit Sub
        End If

        ' When frmMain.blnExtCont is set, run and stop belong to the external input, so the button
        ' only explains why it refused. intExtContType 2 picks the message about program RUN/STOP
        ' control; other types get the message about output ON/OFF control.
        If frmMain.blnExtCont Then
            If frmMain.blnMsgLng Then
                '2014/02/26 EXTコントロール機能追加対応
                If frmMain.intExtContType = 2 Then
                    MessageBox.Show("汎用入力ポートでのプログラムのRUN/STOP制御が有効のため、" & vbCrLf & "画面からのプログラムのRUN/STOP制御はできません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("汎用入力ポートでの出力ON/OFF制御が有効のため、" & vbCrLf & "画面からのプログラムのRUN/STOP制御はできません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("RUN/STOP control is not available on the PC," & vbCrLf & "since the control has been enabled at the External Contact Input.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        Dim intTxtSelProgMode As Integer

        ' When rbtnInternal is checked, the run is started only by queuing OUTP:RUN commands.
        ' Otherwise the PC-side table is validated and started locally in the Else branch.
        If rbtnInternal.Checked = True Then

            ' The program's mode text maps onto the same index order as cmbOpeMode: CV MODE 0, CC
            ' MODE 1, CP MODE 2, CR MODE 3. "----" means no program is registered, and any other
            ' text refuses the start.
            If txtSelProgMode.Text = "----" Then
                If frmMain.blnMsgLng Then
                    MessageBox.Show("プログラムデータが登録されていません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("Program Data is not registered.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            ElseIf txtSelProgMode.Text = "CV MODE" Then
                intTxtSelProgMode = 0
            ElseIf txtSelProgMode.Text = "CC MODE" Then
                intTxtSelProgMode = 1
            ElseIf txtSelProgMode.Text = "CP MODE" Then
                intTxtSelProgMode = 2
            ElseIf txtSelProgMode.Text = "CR MODE" Then
                intTxtSelProgMode = 3
            Else
                If frmMain.blnMsgLng Then
                    MessageBox.Show("現在の動作モードではプログラム運転を開始することができません。" & vbCrLf & "動作モードをプログラムデータと等しいものに変更してください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("The required Program Operation is unable to execute at the current Output Mode." & vbCrLf & "Please change the Output Mode to execute the Program Operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            End If

            ' The program's mode must equal the current output mode. For example, a CC MODE
            ' program (1) with cmbOpeMode at index 0 (CV) is refused.
            If Not cmbOpeMode.SelectedIndex = intTxtSelProgMode Then
                If frmMain.blnMsgLng Then
                    MessageBox.Show("現在の動作モードではプログラム運転を開始することができません。" & vbCrLf & "動作モードをプログラムデータと等しいものに変更してください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("The required Program Operation is unable to execute at the current Output Mode." & vbCrLf & "Please change the Output Mode to execute the Program Operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            End If

            ' Refuses to run the program number that is also open in the editor while blnIntEdit
            ' marks edits that have not been registered.
            If cmbSelProgNum.SelectedIndex = cmbEddProgNum.SelectedIndex Then
                If blnIntEdit = True Then
                    If frmMain.blnMsgLng Then
                        MessageBox.Show("現在編集中のプログラムが未登録です。" & vbCrLf & "登録を行ってください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        MessageBox.Show("The Program Data is under editing is not registered." & vbCrLf & "Please register the data.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    Exit Sub
                End If
            End If

            ' Option Modification 2013/07/05
            If frmMain.GetOpt_Enable = True AndAlso frmMain.GetSts_RESTART_STS() <> 0 Then
                ' With the option enabled and a nonzero restart status, a three-button dialog is
                ' shown instead of Yes/No. Yes (labelled Restart) sends OUTP:RUN 1, No (labelled
                ' Continue) sends OUTP:RUN 2, and any other result sends nothing.
                Dim dlgResume As frmResumableMBox
                Dim drResume As DialogResult

                Dim strMsg As String
                Dim strResume1 As String
                Dim strResume2 As String
                Dim strResume3 As String

                If frmMain.blnMsgLng Then
                    strMsg = "接続装置のプログラム運転を開始しますか?"
                    strResume1 = "最初から開始"
                    strResume2 = "続きから開始"
                    strResume3 = "いいえ"
                Else
                    strMsg = "Are you sure you want to execute the Program Operation?"
                    strResume1 = "Restart"
                    strResume2 = "Continue"
                    strResume3 = "No"
                End If

                dlgResume = New frmResumableMBox

                ' setup
                dlgResume.Message = strMsg
                dlgResume.SetButtonText(strResume1, strResume2, strResume3)

                drResume = dlgResume.ShowDialog()
                ' The result is read before Dispose, because a form shown with ShowDialog is
                ' hidden, not disposed, when it closes.
                dlgResume.Dispose()
                If drResume = DialogResult.Yes Then
                    frmMain.EnqueSend("OUTP:RUN 1", frmMain.SendStateNum.PROG_RUN)
                ElseIf drResume = DialogResult.No Then
                    frmMain.EnqueSend("OUTP:RUN 2", frmMain.SendStateNum.PROG_RUN)
                End If
            Else
                ' Without the option, or with a zero restart status, only a plain start is
                ' offered. Yes queues OUTP:RUN 1, and No queues nothing.
                If frmMain.blnMsgLng Then
                    If (MessageBox.Show("接続装置のプログラム運転を開始しますか?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)) = Windows.Forms.DialogResult.Yes Then
                        ' YES
                        frmMain.EnqueSend("OUTP:RUN 1", frmMain.SendStateNum.PROG_RUN)
                    Else
                        ' NO
                    End If
                Else
                    If (MessageBox.Show("Are you sure you want to execute the Program Operation?", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)) = Windows.Forms.DialogResult.Yes Then
                        ' YES
                        frmMain.EnqueSend("OUTP:RUN 1", frmMain.SendStateNum.PROG_RUN)
                    Else
                        ' NO
                    End If
                End If

                If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then
                    Exit Sub
                End If

                If frmFunction.Visible = True Then
                    Exit Sub
                End If
            End If

        Else

            ' PC-side run. Unlike the internal branch, an empty mode text is also treated as no
            ' registered program.
            Dim strMSG1 As String = ""

            If txtSelProgMode.Text = "----" OrElse txtSelProgMode.Text = "" Then
                If frmMain.blnMsgLng Then
                    MessageBox.Show("プログラムデータが登録されていません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("Program Data is not registered.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            ElseIf txtSelProgMode.Text = "CV MODE" Then
                intTxtSelProgMode = 0
            ElseIf txtSelProgMode.Text = "CC MODE" Then
                intTxtSelProgMode = 1
            ElseIf txtSelProgMode.Text = "CP MODE" Then
                intTxtSelProgMode = 2
            ElseIf txtSelProgMode.Text = "CR MODE" Then
                intTxtSelProgMode = 3
            Else
                If frmMain.blnMsgLng Then
                    MessageBox.Show("現在の動作モードではプログラム運転を開始することができません。" & vbCrLf & "動作モードをプログラムデータと等しいものに変更してください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("The required Program Operation is unable to execute at the current Output Mode." & vbCrLf & "Please change the Output Mode to execute the Program Operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            End If

            If Not cmbOpeMode.SelectedIndex = intTxtSelProgMode Then
                If frmMain.blnMsgLng Then
                    MessageBox.Show("現在の動作モードではプログラム運転を開始することができません。" & vbCrLf & "動作モードをプログラムデータと等しいものに変更してください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    MessageBox.Show("The required Program Operation is unable to execute at the current Output Mode." & vbCrLf & "Please change the Output Mode to execute the Program Operation.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Sub
            End If

            '-- 2012.04.06 Add Start Internal Program Edit
            If GetProgramIndexEnd2() = 0 Then
                ' A zero result from GetProgramIndexEnd2 is treated as a table with no valid rows,
                ' and the start is refused.
                If frmMain.blnMsgLng Then
                    MessageBox.Show("有効なプログラム編集行がありません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("No valid Program data.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                Exit Sub
            End If
            '-- 2012.04.06 Add End

            If cmbEddProgMode2.SelectedIndex = 0 Then
                ' Picks rated maximum, display digits and software limiter settings for the
                ' table's mode: index 0 voltage, 1 current, anything else power. strFormat is a
                ' zero with that many decimals; for example, 2 digits gives "0.00".
                strFormat = 0.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                dblMAX = pspCtrl.dblVolt_MAX
                blnSWLim_Ena = frmMain.SWLimit.blnSoftVoltLim
                dblSWLim_MAX = frmMain.SWLimit.dblSoftVoltMAX
                dblSWLim_min = frmMain.SWLimit.dblSoftVoltmin
            ElseIf cmbEddProgMode2.SelectedIndex = 1 Then
                strFormat = 0.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                dblMAX = pspCtrl.dblCurr_MAX
                blnSWLim_Ena = frmMain.SWLimit.blnSoftCurrLim
                dblSWLim_MAX = frmMain.SWLimit.dblSoftCurrMAX
                dblSWLim_min = frmMain.SWLimit.dblSoftCurrmin
            Else
                strFormat = 0.ToString("F" & pspCtrl.intPow_Digit.ToString)
                dblMAX = pspCtrl.dblPow_MAX
                blnSWLim_Ena = frmMain.SWLimit.blnSoftPowLim
                dblSWLim_MAX = frmMain.SWLimit.dblSoftPowMAX
                dblSWLim_min = frmMain.SWLimit.dblSoftPowmin
            End If

            Dim intIndex As Integer

            ' Checks rows 0 to pmCtrl.intIndexEnd2 - 1 and stops at the first bad row, so only one
            ' error is reported per click. Rows whose first column compares equal to Nothing are
            ' skipped.
            For intIndex = 0 To pmCtrl.intIndexEnd2 - 1

                If DataGridCol0(intIndex) <> Nothing Then

                    ' The rated maximum is rounded to the display digits before comparing. For
                    ' example, dblMAX 60.0049 with "0.00" becomes 60.00, so a row value of 60.001
                    ' is rejected as over rating.
                    If (DataGridCol0(intIndex) > Double.Parse(Format(dblMAX, strFormat))) Then

                        If frmMain.blnMsgLng Then
                            MessageBox.Show((intIndex + 1).ToString + "行目に定格を超える値が設定されています。" & vbCrLf & "設定値の確認を行ってください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("There is format error in" + (intIndex + 1).ToString + "line" & vbCrLf & "Please check the Preset value.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Exit Sub

                    End If

                    ' AndAlso binds tighter than OrElse, so this reads (limiter on and value above
                    ' soft max) or (limiter on, soft min below rated max, and value below soft
                    ' min). For example, with soft min 0, rated 60 and a value of -1, the row is
                    ' rejected.
                    If blnSWLim_Ena AndAlso dblSWLim_MAX < DataGridCol0(intIndex) OrElse (blnSWLim_Ena AndAlso dblSWLim_min < dblMAX AndAlso DataGridCol0(intIndex) < dblSWLim_min) Then
                        If frmMain.blnMsgLng Then
                            MessageBox.Show("ソフトウェアリミッターの範囲を超える値が設定されています。" & vbCrLf & "設定値の確認を行ってください。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show("Preset value is over the Software Limiter." & vbCrLf & "Please check the Preset value.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                        Exit Sub

                    End If
                End If
            Next

            If frmMain.blnMsgLng Then
                strMSG1 = "接続装置のプログラム運転を開始しますか?"
            Else
                strMSG1 = "Are you sure you want to execute the Program Operation?"
            End If

            ' On Yes, the program parameters are built from pmCtrl and prCtrl before
            ' frmMain.ProgramStart is called. The monitor display is reset to elapsed 0000:00:00,
            ' step 1, loop 1.
            If MessageBox.Show(strMSG1, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                'YES
                ' Create the ProgramArray Parameters for EEPROM
                frmMain.SetProgramParam(pmCtrl, prCtrl)
                frmMonitor.strElapsedTime = "0000:00:00"
                frmMonitor.strPrgIndex = "1"
                frmMonitor.strPrgLoop = "1"

                ' Panel control is disabled and the program-button flag set before the run starts.
                ' Measurement file logging is switched on for this run.
                frmMain.blnControl_Ena = False
                frmMain.blnProgBtnOn = True

                frmMain.mfLogData.blnMeasFileEna = True
                blnPauseClick = False

                'Starts when the Program operation starts.
                frmMain.ProgramStart()
                ' Get_PrgStart and Control_Enable_RUN are called only after frmMain.ProgramStart,
                ' in this order.
                Get_PrgStart()

                Control_Enable_RUN()
            Else
                'NO
            End If

        End If

    End Sub

    ''' <summary>
    ''' The same external-control refusal as in the start button applies here, but stop has no
    ''' app-state or alarm guard.
    ''' </summary>
    Private Sub btnPrgStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrgStop.Click

        If frmMain.blnExtCont Then
            If frmMain.blnMsgLng Then
                '2014/02/26 EXTコントロール機能追加対応
                If frmMain.intExtContType = 2 Then
                    MessageBox.Show("汎用入力ポートでのプログラムのRUN/STOP制御が有効のため、" & vbCrLf & "画面からのプログラムのRUN/STOP制御はできません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("汎用入力ポートでの出力ON/OFF制御が有効のため、" & vbCrLf & "画面からのプログラムのRUN/STOP制御はできません。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("RUN/STOP control is not available on the PC," & vbCrLf & "since the control has been enabled at the External Contact Input.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        ' Internal stop queues OUTP:RUN 0 and waits for an acknowledgement. PC-side stop halts the
        ' local run, re-enables program controls, then hands the end state back to this form
        ' through ProgramEndTofrmControl.
        If rbtnInternal.Checked = True Then

            frmMain.EnqueSend("OUTP:RUN 0", frmMain.SendStateNum.WAIT_ACK)

        Else

            frmMain.ProgramStop()

            frmMain.ProgCont_Enable_True()

            If chkProgStop.Checked = True Then
            Else
            End If

            frmMain.ProgramEndTofrmControl()

        End If

    End Sub

#End Region

#Region "Check Program.(Internal program editor parameter)"

    ''' <summary>
    ''' Plots the table edited in DataGridView1.
    ''' </summary>
    Private Sub btnPrgView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrgView.Click

        Check_Prog()

    End Sub

    ''' <summary>
    ''' Plots the table held in the DataGridCol0..2 arrays.
    ''' </summary>
    Private Sub btnPrgView2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrgView2.Click

        Check_Prog2()

    End Sub

    ''' <summary>
    ''' Fills the plot arrays from DataGridView1 up to the last complete row found by
    ''' Check_Prog_End, then redraws frmProgView or opens it.
    ''' </summary>
    Public Sub Check_Prog()

        Dim intIndex As Integer
        Dim TimeCnt As Double

        TimeCnt = 0

        intProgEnd = 0
        ProgMode = 0

        ' intSystemMode records which table was last checked: 1 here, 2 in Check_Prog2.
        intSystemMode = 1

        Check_Prog_End()

        ' -1 means row 0 is incomplete. The view is still opened and checked in the menu, but it
        ' is cleared and shown with NothingProg instead of a graph.
        If intProgEnd = -1 Then   '***2013/10/23 Update

            frmProgView.MdiParent = frmMain
            frmProgView.Show()

            frmMain.chkProgview.Checked = True
            frmMain.chkProgview.CheckState = CheckState.Checked

            With frmProgView
                .Clear_All_Plot()

                '-- 2011.11.01 Change Start
                ' No Data
                .NothingProg()
                '-- 2011.11.01 Change End
            End With
            Return
        End If


        ' The loop bound is inclusive because intProgEnd is the index of the last complete row,
        ' not a count.
        For intIndex = 0 To intProgEnd
            'Voltage 
            arrayDGVolt(intIndex) = Double.Parse(DataGridView1.Item(CInt(frmMain.PROG_DGC.DATA_VOLT), intIndex).Value.ToString)

            'Time 
            '2019/01/14 Arrangement for the number of digits:DataGridViewにより設定時間制御：内部プログラムの時間設定を1msec対応
            TimeCnt = Math.Round((Double.Parse(DataGridView1.Item(CInt(frmMain.PROG_DGC.DATA_TIME), intIndex).Value.ToString) + TimeCnt) * intInternalMagnification) / intInternalMagnification
            ' The row's time is added to the running total and rounded to
            ' 1/intInternalMagnification, so arrayDGTime holds cumulative end times. For example,
            ' times 0.5 and 1.25 at magnification 100 give 0.5 and 1.75.
            ' SetInternalTimeMinMaxFormat must have set the magnification first.
            arrayDGTime(intIndex) = TimeCnt

            'Mode 
            Select Case DataGridView1.Item(CInt(frmMain.PROG_DGC.DATA_MODE), intIndex).Value.ToString

                ' STEP 0, SWEEP 1, OUT OFF 2. Any other text leaves whatever arrayDGMode already
                ' held for that index.
                Case "STEP"
                    arrayDGMode(intIndex) = 0

                Case "SWEEP"
                    arrayDGMode(intIndex) = 1

                Case "OUT OFF"
                    arrayDGMode(intIndex) = 2

            End Select

        Next

        If frmProgView.Visible = True Then

            With frmProgView

                ' When the view is already open it is cleared and redrawn. The X axis maximum is
                ' set to the final cumulative time, so the graph ends at the program's last step.
                .Clear_All_Plot()
                .Draw_Graph()
                .Set_Interval()


                '--  2011.05.01 X-axis Max clear
                ' 2011.06.02 X-axis time max is Modify.
                .ChartProgView.ChartAreas.Item(0).AxisX.Maximum = arrayDGTime(intProgEnd)

            End With


        Else

            ' When the view is closed it is only opened and the menu check set; no explicit redraw
            ' call is made here.
            frmProgView.MdiParent = frmMain
            frmProgView.Show()

            frmMain.chkProgview.Checked = True
            frmMain.chkProgview.CheckState = CheckState.Checked

        End If

    End Sub

    ''' <summary>
    ''' Same as Check_Prog but reads the DataGridCol0..2 arrays via Check_Prog_End2. Its time
    ''' rounding is fixed at two decimals instead of following intInternalMagnification.
    ''' </summary>
    Public Sub Check_Prog2()

        Dim intIndex As Integer = 0
        Dim TimeCnt As Double = 0

        intProgEnd2 = 0
        ProgMode = 0
        '***2013/10/23 Add start
        intSystemMode = 2
        '***2013/10/23 Add End

        Check_Prog_End2()

        ' -1 from Check_Prog_End2 means the first row is incomplete, so an empty view is shown.
        If intProgEnd2 = -1 Then   '***2013/10/23 Update

            frmProgView.MdiParent = frmMain
            frmProgView.Show()

            frmMain.chkProgview.Checked = True
            frmMain.chkProgview.CheckState = CheckState.Checked

            With frmProgView
                .Clear_All_Plot()

                '-- 2011.11.01 Change Start
                ' No Data
                .NothingProg()
                '-- 2011.11.01 Change End
            End With
            Return
        End If

        For intIndex = 0 To intProgEnd2
            'Voltage
            arrayDGVolt(intIndex) = Double.Parse(DataGridCol0(intIndex))

            'Time 
            TimeCnt = Math.Round((Double.Parse(DataGridCol1(intIndex)) + TimeCnt) * 100) / 100
            ' Cumulative time is always rounded to 0.01 here. For example, 0.123 + 0.456 gives
            ' 0.58.
            arrayDGTime(intIndex) = TimeCnt

            'Mode 
            Select Case DataGridCol2(intIndex)

                ' Mode strings map exactly as in Check_Prog, and unknown text again leaves the old
                ' array value.
                Case "STEP"
                    arrayDGMode(intIndex) = 0

                Case "SWEEP"
                    arrayDGMode(intIndex) = 1

                Case "OUT OFF"
                    arrayDGMode(intIndex) = 2

            End Select

        Next

        ' Redraw-or-open follows the same pattern as Check_Prog, with the axis maximum taken from
        ' the last complete row.
        If frmProgView.Visible = True Then

            With frmProgView

                .Clear_All_Plot()
                .Draw_Graph()
                .Set_Interval()

                '--  2011.05.01 X-axis Max clear
                ' 2011.06.02 X-axis time max is Modify.
                .ChartProgView.ChartAreas.Item(0).AxisX.Maximum = arrayDGTime(intProgEnd2)

            End With


        Else

            frmProgView.MdiParent = frmMain
            frmProgView.Show()

            frmMain.chkProgview.Checked = True
            frmMain.chkProgview.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Scans DataGridView1 cell by cell in row order (column i 0..2, row j) and stops at the first
    ''' empty cell or after frmMain.intProgRows rows. The final If sets intProgEnd to j - 1 on every
    ''' branch, so the counting inside the loop does not reach the result. For example, rows 0-4
    ''' full and row 5 missing its time give intProgEnd 4.
    ''' </summary>
    Private Sub Check_Prog_End()

        Dim i As Integer
        Dim j As Integer

        i = 0
        j = 0

        Dim blnVal As Integer
        Dim blnCrnt As Integer
        Dim blnTime As Integer

        blnVal = 0
        blnCrnt = 0
        blnTime = 0

        Do While True

            ' An empty cell always sets a flag for its own column, so the row check below always
            ' exits the loop. Columns 0 and 1 set blnVal and column 2 sets blnCrnt.
            If DataGridView1.Item(i, j).Value Is Nothing OrElse DataGridView1.Item(i, j).Value.ToString.Length = 0 Then

                If DataGridView1.Item(0, j).Value Is Nothing OrElse DataGridView1.Item(0, j).Value.ToString.Length = 0 Then
                    blnVal = 1
                End If

                If DataGridView1.Item(1, j).Value Is Nothing OrElse DataGridView1.Item(1, j).Value.ToString.Length = 0 Then
                    blnVal = 1
                End If

                If DataGridView1.Item(2, j).Value Is Nothing OrElse DataGridView1.Item(2, j).Value.ToString.Length = 0 Then
                    blnCrnt = 1
                End If

                If blnVal = 1 Or blnCrnt = 1 Or blnTime = 1 Then
                    Exit Do
                End If

            End If

            ' After the third column, the scan moves to the next row. i is set to -1 so the
            ' increment below brings it back to column 0.
            If i = 2 Then
                j = j + 1

                ' Reaching frmMain.intProgRows means every row is complete. j then equals the row
                ' count, and the result becomes the last row index.
                If j = frmMain.intProgRows Then

                    j = frmMain.intProgRows
                    intProgEnd = intProgEnd + 1
                    Exit Do
                End If
                i = -1
            End If

            i = i + 1
            intProgEnd = intProgEnd + 1
        Loop

        If i = 0 And j = 0 Then
            intProgEnd = -1
        End If

        '-- 2012.02.15 Program one minute or less
        If j = (intProgEnd / 3) Then
            ' Both branches here, and the one above, give j - 1, so a stop in row 0 yields -1 and
            ' a full grid yields intProgRows - 1.
            intProgEnd = j - 1
        Else
            If frmProgView.Visible = True Then
                intProgEnd = j - 1
            Else
                intProgEnd = j - 1
            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the last complete row of the DataGridCol0..2 arrays, up to 1048576 rows to match
    ''' DataGridView2.RowCount. Each row is tested for all three columns on every pass of i, so a
    ''' row is visited three times before j advances. The result is again j - 1.
    ''' </summary>
    Private Sub Check_Prog_End2()

        Dim i As Integer
        Dim j As Integer

        i = 0
        j = 0

        Dim blnVal As Integer
        Dim blnCrnt As Integer
        Dim blnTime As Integer

        blnVal = 0
        blnCrnt = 0
        blnTime = 0

        Do While True

            ' A column value that compares equal to Nothing ends the scan at this row. The flag
            ' names do not match the columns, but any flag set exits the loop.
            If DataGridCol0(j) = Nothing Then
                blnVal = 1
            End If

            If DataGridCol1(j) = Nothing Then
                blnCrnt = 1
            End If

            If DataGridCol2(j) = Nothing Then
                blnTime = 1
            End If

            If blnVal = 1 Or blnCrnt = 1 Or blnTime = 1 Then
                Exit Do
            End If

            If i = 2 Then
                j = j + 1

                ' 1048576 is the row count given to DataGridView2 in SetDataGridViewStyle, so a
                ' completely filled table ends here with result 1048575.
                If j = 1048576 Then

                    j = 1048576
                    intProgEnd2 = intProgEnd2 + 1
                    Exit Do
                End If
                i = -1
            End If

            i = i + 1
            intProgEnd2 = intProgEnd2 + 1
        Loop

        ' As in Check_Prog_End, this -1 is overwritten below by j - 1, which is also -1 when j is
        ' 0.
        If i = 0 And j = 0 Then
            intProgEnd2 = -1
        End If

        '-- 2012.02.15 Program one minute or less
        If j = (intProgEnd2 / 3) Then
            intProgEnd2 = j - 1
        Else
            If frmProgView.Visible = True Then
                intProgEnd2 = j - 1
            Else
                intProgEnd2 = j - 1
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Counts occurrences of c by measuring how much shorter the string gets once every c is
    ''' removed. For example, "1.2.3" with '.' gives 5 - 3 = 2. A Nothing string throws
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Function CountChar(ByVal s As String, ByVal c As Char) As Integer

        Return s.Length - s.Replace(c.ToString(), "").Length

    End Function

    ''' <summary>
    ''' With the option enabled, internal program times use 1 ms resolution: range 0.001 to
    ''' 9999.999, format "0.000", magnification 1000. Otherwise they use 10 ms resolution with
    ''' magnification 100. Check_Prog uses the magnification as its rounding step.
    ''' </summary>
    Public Sub SetInternalTimeMinMaxFormat()

        If frmMain.GetOpt_Enable = True Then
            dblInternalTimeMax = 9999.999
            dblInternalTimeMin = 0.001
            strInternalTimeFormat = "0.000"
            intInternalMagnification = 1000
        Else
            dblInternalTimeMax = 9999.99
            dblInternalTimeMin = 0.01
            strInternalTimeFormat = "0.00"
            intInternalMagnification = 100
        End If
    End Sub

    ''' <summary>
    ''' Sizes and styles both program grids and fills the two program-number combo boxes.
    ''' </summary>
    Public Sub SetDataGridViewStyle()

        ' In virtual mode, DataGridView2 does not store its 1048576 rows of cell values; the
        ' values are supplied through the grid's virtual-mode events.
        DataGridView2.VirtualMode = True

        '-- Default Setting

        DataGridView1.ColumnCount = 3
        ' DataGridView1 holds one program of frmMain.intProgRows rows, the same limit
        ' Check_Prog_End stops at.
        DataGridView1.RowCount = frmMain.intProgRows

        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))

        Dim i As Integer
        For i = 0 To 2
            DataGridView1.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        ' The third column is read-only in both grids, so its text is not typed in directly.
        DataGridView1.Columns(2).ReadOnly = True

        Dim intLoopMax As Integer
        Dim intLoopMax2 As Integer
        Dim j As Integer

        ' Offers as many program numbers as fit in 20000 rows. For example, 1000 rows per program
        ' gives 20 entries, and 300 rows gives CInt(66.67) = 67. A zero intProgRows makes CInt
        ' overflow.
        intLoopMax = CInt(20000 / frmMain.intProgRows)

        cmbEddProgNum.Items.Clear()
        cmbSelProgNum.Items.Clear()

        For j = 1 To intLoopMax

            cmbEddProgNum.Items.Add(j.ToString)
            cmbSelProgNum.Items.Add(j.ToString)

        Next

        DataGridView2.ColumnCount = 3
        ' The row count must stay equal to the 1048576 limit used in Check_Prog_End2.
        DataGridView2.RowCount = 1048576

        DataGridView2.ColumnHeadersDefaultCellStyle.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))

        For intLoopMax2 = 0 To 2
            DataGridView2.Columns(intLoopMax2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        DataGridView2.Columns(2).ReadOnly = True

    End Sub

End Class
