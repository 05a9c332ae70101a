' Manages the program editor's output-mode lists for the internal table (DataGridView1) and the
' external table (DataGridView2), and the front-panel enable states for output off, output on and
' program running. It also handles the voltage and current range buttons, the internal/external
' source switch, preset replies, program start/stop, the program-stop checkbox and the device
' address. Most handlers first check state shared through frmMain (intAppStat, blnAlarmOccurring,
' blnMsgLng). Device commands are queued with frmMain.EnqueSend, each tagged with a SendStateNum.
' Several handlers set a control's Checked or SelectedIndex from inside its own event, so they
' depend on early-exit guards to stop the handler from running again.
Imports System.ComponentModel
Imports System.Globalization
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If GetProgramIndexEnd() returns 0, the grid is relabelled and cleared without asking.
    ''' Otherwise the user must confirm: Yes clears the grid and relabels it, and No puts the combo
    ''' back to frmMain.intPreEddMode.
    ''' </summary>
    Private Sub cmbEddProgMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEddProgMode.SelectedIndexChanged

        ' This is set True on every entry, including the one caused by the revert at the No path.
        ' The cancel branch therefore clears the flag only after its revert assignment, so the
        ' flag is False when the handler finishes.
        blnImportBeforeChk = True

        ' A result of 0 takes the no-confirmation path.
        If GetProgramIndexEnd() = 0 Then
            ' Mode index to header: 1 is amps with CC, 2 is kW with CP, 3 is ohms with a blank
            ' mode text, and 0 or anything else is volts with CV. txtSelProgMode is written only
            ' while the internal source is selected, because that box shows the mode of whichever
            ' source is active.
            Select Case cmbEddProgMode.SelectedIndex
                Case 1
                    DataGridView1.Columns(0).HeaderText = "Preset [A]"
                    If rbtnInternal.Checked Then txtSelProgMode.Text = "CC MODE"
                Case 2
                    If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                    Else
                        DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                    End If
                    If rbtnInternal.Checked Then txtSelProgMode.Text = "CP MODE"
                Case 3
                    DataGridView1.Columns(0).HeaderText = "Preset [Ω]"
                    If rbtnInternal.Checked Then txtSelProgMode.Text = ""
                Case Else
                    DataGridView1.Columns(0).HeaderText = "Preset [V]"
                    If rbtnInternal.Checked Then txtSelProgMode.Text = "CV MODE"
            End Select
            ' Only the first three columns of the first frmMain.intProgRows rows are cleared.
            For i As Integer = 0 To frmMain.intProgRows - 1
                DataGridView1(0, i).Value = ""
                DataGridView1(1, i).Value = ""
                DataGridView1(2, i).Value = ""
            Next
            DataGridView1.Focus()
            DataGridView1.CurrentCell = DataGridView1.Item(0, 0)

            ' The program preview is rechecked only while frmProgView is open.
            If frmProgView.Visible Then
                Check_Prog()
            End If

            ' The accepted mode is stored so that a later cancelled change can restore it.
            frmMain.intPreEddMode = cmbEddProgMode.SelectedIndex

            ' This path leaves blnIntEdit False. The confirmed-clear path further down sets it
            ' True.
            blnIntEdit = False
        Else
            ' Picking the same mode does nothing. This check also ends the handler's second run,
            ' which the revert at the No path triggers. For example, with a stored mode of 1,
            ' choosing 2 and answering No sets the index to 1, and the handler then returns here.
            If cmbEddProgMode.SelectedIndex = frmMain.intPreEddMode Then Exit Sub

            Dim result As DialogResult
            If frmMain.blnMsgLng Then
                result = MessageBox.Show("編集中のプログラムデータがクリアされます。" _
                                         & vbCrLf & _
                                         "動作モードを変更しますか?" _
                                         , Me.GetType().Assembly.GetName().Name, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                result = MessageBox.Show("The Program Data under editing will be cleared by changing the Output Mode." _
                                         & vbCrLf & _
                                         "Are you sure you want to change the Output Mode?" _
                                         , Me.GetType().Assembly.GetName().Name, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

            ' blnProgUpdate stays True for the whole clear and recheck. BeginControlUpdate and
            ' EndControlUpdate bracket the cell edits. This path also resets the back color of
            ' column 0 to white, which the empty-table path does not do.
            If result = Windows.Forms.DialogResult.Yes Then
                frmMain.blnProgUpdate = True
                frmMain.BeginControlUpdate(DataGridView1)
                For i As Integer = 0 To frmMain.intProgRows - 1
                    DataGridView1(0, i).Value = ""
                    DataGridView1(0, i).Style.BackColor = Color.White
                    DataGridView1(1, i).Value = ""
                    DataGridView1(2, i).Value = ""
                Next
                DataGridView1.Focus()
                DataGridView1.CurrentCell = DataGridView1.Item(0, 0)
                frmMain.EndControlUpdate(DataGridView1)

                If frmProgView.Visible Then
                    Check_Prog()
                End If

                frmMain.blnProgUpdate = False

                blnIntEdit = True

                Select Case cmbEddProgMode.SelectedIndex
                    Case 1
                        DataGridView1.Columns(0).HeaderText = "Preset [A]"
                        If rbtnInternal.Checked Then txtSelProgMode.Text = "CC MODE"
                    Case 2
                        If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                            DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                        Else
                            DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                        End If
                        If rbtnInternal.Checked Then txtSelProgMode.Text = "CP MODE"
                    Case 3
                        DataGridView1.Columns(0).HeaderText = "Preset [Ω]"
                        If rbtnInternal.Checked Then txtSelProgMode.Text = ""
                    Case Else
                        DataGridView1.Columns(0).HeaderText = "Preset [V]"
                        If rbtnInternal.Checked Then txtSelProgMode.Text = "CV MODE"
                End Select

                frmMain.intPreEddMode = cmbEddProgMode.SelectedIndex
            Else
                ' Reverting the selection runs this handler again, and the re-entry stops at the
                ' same-mode check.
                cmbEddProgMode.SelectedIndex = frmMain.intPreEddMode
                blnImportBeforeChk = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Counterpart for the external table, using GetProgramIndexEnd2, frmMain.intPreEddModeExt,
    ''' blnExtEdit, Check_Prog2 and rbtnExternal. Clearing empties the DataGridCol0, DataGridCol1
    ''' and DataGridCol2 arrays rather than grid cells, then repaints DataGridView2.
    ''' </summary>
    Private Sub cmbEddProgMode2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEddProgMode2.SelectedIndexChanged

        blnImportBeforeChk = True

        If GetProgramIndexEnd2() = 0 Then
            Select Case cmbEddProgMode2.SelectedIndex
                Case 1
                    DataGridView2.Columns(0).HeaderText = "Preset [A]"
                    If rbtnExternal.Checked Then txtSelProgMode.Text = "CC MODE"
                Case 2
                    If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        DataGridView2.Columns(0).HeaderText = "Preset [kW]"
                    Else
                        DataGridView2.Columns(0).HeaderText = "Preset [kW]"
                    End If
                    If rbtnExternal.Checked Then txtSelProgMode.Text = "CP MODE"
                Case 3
                    DataGridView2.Columns(0).HeaderText = "Preset [Ω]"
                    If rbtnExternal.Checked Then txtSelProgMode.Text = ""
                Case Else
                    DataGridView2.Columns(0).HeaderText = "Preset [V]"
                    If rbtnExternal.Checked Then txtSelProgMode.Text = "CV MODE"
            End Select
            ' The range 0 through &HFFFFF covers 1,048,576 indices in each of the three arrays.
            For i As Integer = 0 To &HFFFFF
                DataGridCol0(i) = Nothing
                DataGridCol1(i) = Nothing
                DataGridCol2(i) = Nothing
            Next
            DataGridView2.Focus()
            DataGridView2.CurrentCell = DataGridView2.Item(0, 0)
            ' Refresh repaints the grid after only the arrays have changed.
            DataGridView2.Refresh()

            If frmProgView.Visible Then
                Check_Prog2()
            End If

            frmMain.intPreEddModeExt = cmbEddProgMode2.SelectedIndex

            blnExtEdit = False
        Else
            If cmbEddProgMode2.SelectedIndex = frmMain.intPreEddModeExt Then Exit Sub

            Dim result As DialogResult
            If frmMain.blnMsgLng Then
                result = MessageBox.Show("編集中のプログラムデータがクリアされます。" _
                                         & vbCrLf & _
                                         "動作モードを変更しますか?" _
                                         , Me.GetType().Assembly.GetName().Name, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Else
                result = MessageBox.Show("The Program Data under editing will be cleared by changing the Output Mode." _
                                         & vbCrLf & _
                                         "Are you sure you want to change the Output Mode?" _
                                         , Me.GetType().Assembly.GetName().Name, _
                                           MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

            If result = Windows.Forms.DialogResult.Yes Then
                frmMain.blnProgUpdate = True
                ' The confirmed path clears the same 1,048,576 entries per array. Unlike the
                ' internal handler, it has no BeginControlUpdate/EndControlUpdate bracket.
                For i As Integer = 0 To &HFFFFF
                    DataGridCol0(i) = Nothing
                    DataGridCol1(i) = Nothing
                    DataGridCol2(i) = Nothing
                Next
                DataGridView2.Focus()
                DataGridView2.CurrentCell = DataGridView2.Item(0, 0)
                DataGridView2.Refresh()

                If frmProgView.Visible Then
                    Check_Prog2()
                End If

                frmMain.blnProgUpdate = False

                blnExtEdit = True

                Select Case cmbEddProgMode2.SelectedIndex
                    Case 1
                        DataGridView2.Columns(0).HeaderText = "Preset [A]"
                        If rbtnExternal.Checked Then txtSelProgMode.Text = "CC MODE"
                    Case 2
                        If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                            DataGridView2.Columns(0).HeaderText = "Preset [kW]"
                        Else
                            DataGridView2.Columns(0).HeaderText = "Preset [kW]"
                        End If
                        If rbtnExternal.Checked Then txtSelProgMode.Text = "CP MODE"
                    Case 3
                        DataGridView2.Columns(0).HeaderText = "Preset [Ω]"
                        If rbtnExternal.Checked Then txtSelProgMode.Text = ""
                    Case Else
                        DataGridView2.Columns(0).HeaderText = "Preset [V]"
                        If rbtnExternal.Checked Then txtSelProgMode.Text = "CV MODE"
                End Select

                frmMain.intPreEddModeExt = cmbEddProgMode2.SelectedIndex
            Else
                cmbEddProgMode2.SelectedIndex = frmMain.intPreEddModeExt
                blnImportBeforeChk = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Output-off layout: mode, panels, program editors and address are all usable, Output On and
    ''' Program Start are enabled, and Output Off and Program Stop are disabled.
    ''' </summary>
    Public Sub Control_Enable_OFF()

        If rbtnInternal.Checked Then cmbSelProgNum.Enabled = True

        rbtnInternal.Enabled = True
        rbtnExternal.Enabled = True
        cmbOpeMode.Enabled = True
        Panel1.Enabled = True
        Panel2.Enabled = True
        SetEnableButtonOutOn(True)
        SetEnableButtonOutOff(False)
        SetEnableButtonPrgStart(True)
        SetEnableButtonPrgStop(False)
        txtPreset.Enabled = True
        btnOutOn.Focus()

        ' "----" is the placeholder that Control_Enable_RUN writes. When it is present, the preset
        ' for the current operation mode is requested again, using the same index mapping as
        ' Analyze_Preset_Data: 1 current, 2 power, 3 resistance, otherwise voltage.
        If txtPreset.Text = "----" Then
            Select Case cmbOpeMode.SelectedIndex
                Case 1
                    frmMain.EnqueSend("CURR?", frmMain.SendStateNum.REQ_PRES)
                Case 2
                    frmMain.EnqueSend("POW?", frmMain.SendStateNum.REQ_PRES)
                Case 3
                    frmMain.EnqueSend("RES?", frmMain.SendStateNum.REQ_PRES)
                Case Else
                    frmMain.EnqueSend("VOLT?", frmMain.SendStateNum.REQ_PRES)
            End Select
        End If


        txtEddProgCycle.Enabled = True
        txtEddProgName.Enabled = True
        txtEddProgCycle2.Enabled = True
        txtEddProgName2.Enabled = True
        DataGridView1.ReadOnly = False
        DataGridView2.ReadOnly = False
        cmbEddProgMode.Enabled = True
        cmbEddProgMode2.Enabled = True
        btnPrgRegist.Enabled = True
        btnPrgDel.Enabled = True
        cmbAddr.Enabled = True

    End Sub

    ''' <summary>
    ''' Output-on layout: same as Control_Enable_OFF except that cmbOpeMode, Panel1 and Panel2 are
    ''' locked, only Output Off is enabled, and focus moves to btnOutOff.
    ''' </summary>
    Public Sub Control_Enable_ON()

        If rbtnInternal.Checked Then cmbSelProgNum.Enabled = True

        rbtnInternal.Enabled = True
        rbtnExternal.Enabled = True
        cmbOpeMode.Enabled = False
        Panel1.Enabled = False
        Panel2.Enabled = False
        SetEnableButtonOutOn(False)
        SetEnableButtonOutOff(True)
        SetEnableButtonPrgStart(True)
        SetEnableButtonPrgStop(False)
        txtPreset.Enabled = True
        btnOutOff.Focus()

        ' Re-requests the preset if a program run left the "----" placeholder.
        If txtPreset.Text = "----" Then
            Select Case cmbOpeMode.SelectedIndex
                Case 1
                    frmMain.EnqueSend("CURR?", frmMain.SendStateNum.REQ_PRES)
                Case 2
                    frmMain.EnqueSend("POW?", frmMain.SendStateNum.REQ_PRES)
                Case 3
                    frmMain.EnqueSend("RES?", frmMain.SendStateNum.REQ_PRES)
                Case Else
                    frmMain.EnqueSend("VOLT?", frmMain.SendStateNum.REQ_PRES)
            End Select
        End If


        txtEddProgCycle.Enabled = True
        txtEddProgName.Enabled = True
        txtEddProgCycle2.Enabled = True
        txtEddProgName2.Enabled = True
        DataGridView1.ReadOnly = False
        DataGridView2.ReadOnly = False
        cmbEddProgMode.Enabled = True
        cmbEddProgMode2.Enabled = True
        btnPrgRegist.Enabled = True
        btnPrgDel.Enabled = True
        cmbAddr.Enabled = True

    End Sub

    ''' <summary>
    ''' Program-running layout: only Program Stop stays enabled, the source switch and the program
    ''' selector are locked, and the preset is blanked to "----" so that the next off or on layout
    ''' queries it again.
    ''' </summary>
    Public Sub Control_Enable_RUN()

        cmbSelProgNum.Enabled = False
        rbtnInternal.Enabled = False
        rbtnExternal.Enabled = False
        cmbOpeMode.Enabled = False
        Panel1.Enabled = False
        Panel2.Enabled = False
        SetEnableButtonOutOn(False)
        SetEnableButtonOutOff(False)
        SetEnableButtonPrgStart(False)
        SetEnableButtonPrgStop(True)
        txtPreset.Text = "----"
        txtPreset.BackColor = SystemColors.Window
        txtPreset.Enabled = False
        btnPrgStop.Focus()

        If rbtnInternal.Checked Then
            ' The internal editor is locked only when it shows the program that is running. For
            ' example, running program index 2 while editing index 5 keeps the editor usable.
            If cmbSelProgNum.SelectedIndex = cmbEddProgNum.SelectedIndex Then
                txtEddProgCycle.Enabled = False
                txtEddProgName.Enabled = False
                DataGridView1.ReadOnly = True
                cmbEddProgMode.Enabled = False
                btnPrgRegist.Enabled = False
                btnPrgDel.Enabled = False
            End If
        Else
            ' When the external source is running, its editor is always locked, and so is the
            ' address selector.
            txtEddProgCycle2.Enabled = False
            txtEddProgName2.Enabled = False
            DataGridView2.ReadOnly = True
            cmbEddProgMode2.Enabled = False
            cmbAddr.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' This is attached only to rbtnVRangeH. Because the H and L buttons toggle together, it still
    ''' fires whether the user picks H or L. Checked True means the high range.
    ''' </summary>
    Private Sub rbtnVRangeH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnVRangeH.CheckedChanged
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        ' During an alarm, a change is ignored unless GetOpt_Enable() returns True. The Click
        ' handlers then put the buttons back.
        If frmMain.blnAlarmOccurring AndAlso Not frmMain.GetOpt_Enable() Then
            Exit Sub
        End If

        ' Nothing is sent if the buttons already match pspCtrl.blnVRange. This check also stops
        ' the No path from asking twice, because re-checking the other button brings the state
        ' back into agreement and the handler returns here.
        If pspCtrl.blnVRange = rbtnVRangeH.Checked Then
            Exit Sub
        End If

        Dim result As DialogResult
        If frmMain.blnMsgLng Then
            result = MessageBox.Show("電圧レンジを変更しますか?", _
                                     Me.GetType().Assembly.GetName().Name, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            result = MessageBox.Show("Are you sure you want to change the Voltage Range?", _
                                     Me.GetType().Assembly.GetName().Name, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If

        ' Yes sends "VOLT:RANG 1" for high and "VOLT:RANG 0" for low. pspCtrl.blnVRange is not
        ' updated here.
        If result = Windows.Forms.DialogResult.Yes Then
            If rbtnVRangeH.Checked Then
                frmMain.EnqueSend("VOLT:RANG 1", frmMain.SendStateNum.SET_VOLT_RANG)
            Else
                frmMain.EnqueSend("VOLT:RANG 0", frmMain.SendStateNum.SET_VOLT_RANG)
            End If
        Else
            ' No flips the pair back to the other button. That fires CheckedChanged again, which
            ' then stops at the pspCtrl check.
            If rbtnVRangeH.Checked Then
                rbtnVRangeL.Checked = True
            Else
                rbtnVRangeH.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' A WinForms radio button checks itself before raising Click, so CheckedChanged has already
    ''' returned at its alarm guard. This handler then restores the low range when blnPrerbtnVRange
    ''' says low was the previous state.
    ''' </summary>
    Private Sub rbtnVRangeH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnVRangeH.Click
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        If frmMain.blnAlarmOccurring AndAlso Not frmMain.GetOpt_Enable() Then
            If Not blnPrerbtnVRange Then
                rbtnVRangeL.Checked = True
                blnPrerbtnVRange = False
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the H click handler: during a blocked alarm, it restores the high range when
    ''' blnPrerbtnVRange says high was the previous state.
    ''' </summary>
    Private Sub rbtnVRangeL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnVRangeL.Click
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        If frmMain.blnAlarmOccurring AndAlso Not frmMain.GetOpt_Enable() Then
            If blnPrerbtnVRange Then
                rbtnVRangeH.Checked = True
                blnPrerbtnVRange = True
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Current-range counterpart of the voltage handler. Here any alarm blocks the change, with no
    ''' GetOpt_Enable exception. Yes sends "CURR:RANG 1" or "CURR:RANG 0".
    ''' </summary>
    Private Sub rbtnCRangeH_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnCRangeH.CheckedChanged
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        If frmMain.blnAlarmOccurring Then Exit Sub

        ' Matching pspCtrl.blnCRange ends both the no-change case and the re-entry caused by the
        ' No revert.
        If pspCtrl.blnCRange = rbtnCRangeH.Checked Then
            Exit Sub
        End If

        Dim result As DialogResult
        If frmMain.blnMsgLng Then
            result = MessageBox.Show("電流レンジを変更しますか?", _
                                     Me.GetType().Assembly.GetName().Name, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        Else
            result = MessageBox.Show("Are you sure you want to change the Current Range?", _
                                     Me.GetType().Assembly.GetName().Name, _
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        End If

        If result = Windows.Forms.DialogResult.Yes Then
            If rbtnCRangeH.Checked Then
                frmMain.EnqueSend("CURR:RANG 1", frmMain.SendStateNum.SET_CURR_RANG)
            Else
                frmMain.EnqueSend("CURR:RANG 0", frmMain.SendStateNum.SET_CURR_RANG)
            End If
        Else
            If rbtnCRangeH.Checked Then
                rbtnCRangeL.Checked = True
            Else
                rbtnCRangeH.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' During an alarm, this restores the low current range if blnPrerbtnCRange records low as the
    ''' previous state.
    ''' </summary>
    Private Sub rbtnCRangeH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnCRangeH.Click
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        If frmMain.blnAlarmOccurring Then
            If Not blnPrerbtnCRange Then
                rbtnCRangeL.Checked = True
                blnPrerbtnCRange = False
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' During an alarm, this restores the high current range if blnPrerbtnCRange records high as
    ''' the previous state.
    ''' </summary>
    Private Sub rbtnCRangeL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnCRangeL.Click
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub


        If frmMain.blnAlarmOccurring Then
            If blnPrerbtnCRange Then
                rbtnCRangeH.Checked = True
                blnPrerbtnCRange = True
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Fires on both directions of the internal/external switch, because the two buttons toggle
    ''' together. The monitor's program label is reset before either branch runs.
    ''' </summary>
    Private Sub rbtnInternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnInternal.CheckedChanged

        frmMonitor.ResetLabelProg()

        ' External source: the selected-program boxes are filled from the external editor's cycle,
        ' name and mode. Here mode index 3 gives a blank text, the same as in the mode handlers.
        If rbtnExternal.Checked Then
            cmbSelProgNum.Enabled = False
            intIntProgNum = cmbSelProgNum.SelectedIndex  ' for restore internal program number when the output mode changed to internal
            ' Index -1 leaves the program selector with no selection while the external source is
            ' active.
            cmbSelProgNum.SelectedIndex = -1
            txtSelProgCycle.Text = txtEddProgCycle2.Text
            txtSelProgName.Text = txtEddProgName2.Text
            txtSelProgCycle.BackColor = SystemColors.Window
            Select Case cmbEddProgMode2.SelectedIndex
                Case 0
                    txtSelProgMode.Text = "CV MODE"
                Case 1
                    txtSelProgMode.Text = "CC MODE"
                Case 2
                    txtSelProgMode.Text = "CP MODE"
                Case Else
                    txtSelProgMode.Text = ""
            End Select
        ElseIf rbtnInternal.Checked Then
            cmbSelProgNum.Enabled = True
            cmbSelProgNum.SelectedIndex = intIntProgNum    ' for restore internal program number when the output mode changed to internal
            txtSelProgCycle.BackColor = SystemColors.Window
        End If

    End Sub

    Private Sub rbtnExternal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnExternal.CheckedChanged
        ' When frmMain.blnExtCont is True, selecting external is switched straight back to
        ' internal. That switch-back runs rbtnInternal_CheckedChanged again.
        If rbtnExternal.Checked AndAlso frmMain.blnExtCont Then
            rbtnInternal.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The reply is parsed for the mode currently selected in cmbOpeMode: 0 or default voltage, 1
    ''' current, 2 power, 3 resistance. Double.Parse uses the invariant culture and throws
    ''' FormatException on text that is not a number; nothing here catches it.
    ''' </summary>
    Public Sub Analyze_Preset_Data(ByVal data As String)

        ' Each branch stores the parsed value in pspCtrl and in this form's own field, then shows
        ' it with the digit count for that quantity.
        Select Case cmbOpeMode.SelectedIndex
            Case 1
                pspCtrl.dblCurr = Double.Parse(data, CultureInfo.InvariantCulture)
                dblCurr = pspCtrl.dblCurr
                txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                txtPreset.BackColor = SystemColors.Window


            Case 2
                ' Power is used as received when blnW_View is set or the model is 100 kW.
                ' Otherwise it is divided by 1000, so a reply of "2500" is stored as 2.5. With
                ' intPow_Digit = 2, that shows as "2.50".
                If frmMain.blnW_View OrElse frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_100kW Then
                    pspCtrl.dblPow = Double.Parse(data, CultureInfo.InvariantCulture)
                Else
                    pspCtrl.dblPow = Double.Parse(data, CultureInfo.InvariantCulture) / 1000.0#
                End If
                dblPow = pspCtrl.dblPow
                txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString)
                txtPreset.BackColor = SystemColors.Window


            Case 3
                pspCtrl.dblRes = Double.Parse(data, CultureInfo.InvariantCulture)
                dblRes = pspCtrl.dblRes
                txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString)
                txtPreset.BackColor = SystemColors.Window


            Case Else
                pspCtrl.dblVolt = Double.Parse(data, CultureInfo.InvariantCulture)
                dblVolt = pspCtrl.dblVolt
                txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                txtPreset.BackColor = SystemColors.Window


        End Select
    End Sub


    ''' <summary>
    ''' Only the start and stop buttons are switched here. The running layout itself comes from
    ''' Control_Enable_RUN.
    ''' </summary>
    Public Sub Get_PrgStart()
        SetEnableButtonPrgStart(False)
        SetEnableButtonPrgStop(True)
    End Sub

    Public Sub Get_PrgStop()
        SetEnableButtonPrgStart(True)
        SetEnableButtonPrgStop(False)
        ' The preset shown follows the stopped program's mode text. Anything other than "CV MODE"
        ' or "CC MODE", including the blank text used for resistance, takes the power reset value.
        If txtSelProgMode.Text = "CV MODE" Then
            txtPreset.Text = frmMain.ResetCv()
        ElseIf txtSelProgMode.Text = "CC MODE" Then
            txtPreset.Text = frmMain.ResetCc()
        Else
            txtPreset.Text = frmMain.ResetCp()
        End If
        ' Voltage, current and power in pspCtrl are all reset, whatever the mode. dblRes is left
        ' as it was.
        pspCtrl.dblVolt = frmMain.ResetCv()
        pspCtrl.dblCurr = frmMain.ResetCc()
        pspCtrl.dblPow = frmMain.ResetCp()
        txtPreset.BackColor = SystemColors.Window
        frmMain.blnProgBtnOn = False
    End Sub

    ''' <summary>
    ''' A CheckBox toggles before raising Click, so during an alarm this undoes the user's toggle.
    ''' Both CheckedChanged runs stop at their alarm guard, so no command is sent.
    ''' </summary>
    Private Sub chkProgStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgStop.Click
        If frmMain.blnAlarmOccurring Then
            If chkProgStop.Checked Then
                chkProgStop.Checked = False
            Else
                chkProgStop.Checked = True
            End If
        End If
    End Sub

    Private Sub chkProgStop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgStop.CheckedChanged
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then Exit Sub

        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        If frmMain.blnAlarmOccurring Then Exit Sub

        ' Sends "OUTP:PROG:STOP 1" when checked and "OUTP:PROG:STOP 0" when cleared, then waits
        ' for an acknowledgement.
        If chkProgStop.Checked Then
            frmMain.EnqueSend("OUTP:PROG:STOP 1", frmMain.SendStateNum.WAIT_ACK)
        Else
            frmMain.EnqueSend("OUTP:PROG:STOP 0", frmMain.SendStateNum.WAIT_ACK)
        End If

    End Sub

    Private Sub cmbAddr_DropDownClosed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddr.DropDownClosed
        ' intDevAddr is 1-based and the combo index is 0-based, so address 3 is index 2. Closing
        ' the list without a committed change puts the combo back on the current address.
        If intDevAddr <> (cmbAddr.SelectedIndex + 1) Then cmbAddr.SelectedIndex = intDevAddr - 1
    End Sub

    ''' <summary>
    ''' 接続先の切り替え：選んだ接続先へ再接続する（前回の接続先は intPreDevAddr に残す）。初期化中は戻す
    ''' </summary>
    Private Sub cmbAddr_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAddr.SelectionChangeCommitted
        ' Choosing the address already in use does nothing.
        If intDevAddr = (cmbAddr.SelectedIndex + 1) Then Exit Sub
        If frmMain.intAppStat = frmMain.AppStateNum.APP_INIT Then
            cmbAddr.SelectedIndex = intDevAddr - 1
            Exit Sub
        End If
        ' The old address must be saved before intDevAddr is overwritten. Reconnect runs only
        ' after both values are updated.
        intPreDevAddr = intDevAddr
        intDevAddr = cmbAddr.SelectedIndex + 1
        frmMain.Reconnect()
    End Sub

    Public Sub cmbAddr_Enab_True()
        cmbAddr.Enabled = True
    End Sub

    Private Sub cmbAddr_MouseWheel(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmbAddr.MouseWheel
        ' Marking the wheel event handled stops scrolling over the combo from changing the device
        ' address. The cast assumes that WinForms passes HandledMouseEventArgs here, and any other
        ' argument type would throw InvalidCastException.
        CType(e, HandledMouseEventArgs).Handled = True
    End Sub

    ''' <summary>
    ''' Splits dash-separated hex pairs into bytes, so "0A-FF-10" becomes {10, 255, 16}.
    ''' </summary>
    Public Shared Function ToByteArray(ByVal data As String) As Byte()
        Dim s() As String = data.Split("-"c)
        Return Array.ConvertAll(s, AddressOf ToByteFromHex)
    End Function

    Public Shared Function ToByteFromHex(ByVal hex As String) As Byte
        ' A part that is not hex throws FormatException, and a value above FF throws
        ' OverflowException.
        Return System.Convert.ToByte(hex, 16)
    End Function

End Class
