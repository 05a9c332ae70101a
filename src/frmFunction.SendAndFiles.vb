' Reads and writes the form's function settings on the connected device, and saves and loads them
' as a CSV file. Function_send walks frmMain.Function_Num through a fixed chain of SendStateNum
' states, and each state hands one command to Send_Command_Select or Send_OptionCommand_Select.
' CommandType picks the mode: 0 queues "?" queries, and any other value queues set commands built
' from arraySndFnc. In set mode a command is usually queued only where arraySndFnc differs from
' arrayRcvFnc at the same index. The save, open and format-check routines share one layout: a
' title line, a device-info line, then one line per arraySndFnc element.
Imports System.IO
Imports System.Text
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the state machine from whatever state frmMain.Function_Num holds on entry and stops at
    ''' FUNCTION_END. Each Case queues its command and then sets the next state, so the order of the
    ''' Cases is the order the device receives commands.
    ''' </summary>
    Private Sub Function_send()
        Dim SndCmnd As String

        ' While offline nothing is queued, and Function_Num, the fonts and the arrays are left
        ' untouched.
        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then Exit Sub

        Do

            Select Case frmMain.Function_Num
                Case frmMain.SendStateNum.VOLT_SLEW_RIS
                    ' With no device info the chain ends before any command is queued. Code after
                    ' the loop still runs, so the state is reset, the fonts are cleared and, in
                    ' set mode, the arrays are copied.
                    If frmMain.strDevice_Info = "" Then
                        frmMain.Function_Num = frmMain.SendStateNum.FUNCTION_END
                        Exit Select
                    End If
                    ' Numeric settings go through Send_OptionCommand_Select, with the number of
                    ' decimals taken from a field such as intVolt_Digit. Selection-type settings
                    ' go through Send_Command_Select.
                    Send_OptionCommand_Select(frmMain.SendStateNum.VOLT_SLEW_RIS, "VOLT:SLEW:RIS", intVolt_Digit)
                    frmMain.Function_Num = frmMain.SendStateNum.VOLT_SLEW_FALL

                Case frmMain.SendStateNum.VOLT_SLEW_FALL
                    Send_OptionCommand_Select(frmMain.SendStateNum.VOLT_SLEW_FALL, "VOLT:SLEW:FALL", intVolt_Digit)
                    frmMain.Function_Num = frmMain.SendStateNum.CURR_SLEW_RIS

                Case frmMain.SendStateNum.CURR_SLEW_RIS
                    Send_OptionCommand_Select(frmMain.SendStateNum.CURR_SLEW_RIS, "CURR:SLEW:RIS", intCurr_Digit)
                    frmMain.Function_Num = frmMain.SendStateNum.CURR_SLEW_FALL

                Case frmMain.SendStateNum.CURR_SLEW_FALL
                    Send_OptionCommand_Select(frmMain.SendStateNum.CURR_SLEW_FALL, "CURR:SLEW:FALL", intCurr_Digit)
                    frmMain.Function_Num = frmMain.SendStateNum.VOLT_EXT_SOUR

                Case frmMain.SendStateNum.VOLT_EXT_SOUR
                    Send_Command_Select(frmMain.SendStateNum.VOLT_EXT_SOUR, "VOLT:EXT:SOUR")
                    frmMain.Function_Num = frmMain.SendStateNum.VOLT_EXT_RANG

                Case frmMain.SendStateNum.VOLT_EXT_RANG
                    Send_Command_Select(frmMain.SendStateNum.VOLT_EXT_RANG, "VOLT:EXT:RANG")
                    frmMain.Function_Num = frmMain.SendStateNum.CURR_EXT_SOUR

                Case frmMain.SendStateNum.CURR_EXT_SOUR
                    Send_Command_Select(frmMain.SendStateNum.CURR_EXT_SOUR, "CURR:EXT:SOUR")
                    frmMain.Function_Num = frmMain.SendStateNum.CURR_EXT_RANG

                Case frmMain.SendStateNum.CURR_EXT_RANG
                    Send_Command_Select(frmMain.SendStateNum.CURR_EXT_RANG, "CURR:EXT:RANG")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_INP

                Case frmMain.SendStateNum.SYST_CONF_GEN_INP
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_INP, "SYST:CONF:GEN:INP")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN

                Case frmMain.SendStateNum.SYST_CONF_GEN
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN, "SYST:CONF:GEN")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_PO1

                Case frmMain.SendStateNum.SYST_CONF_GEN_PO1
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_PO1, "SYST:CONF:GEN:PO1")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_PO2

                Case frmMain.SendStateNum.SYST_CONF_GEN_PO2
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_PO2, "SYST:CONF:GEN:PO2")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_PO3

                Case frmMain.SendStateNum.SYST_CONF_GEN_PO3
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_PO3, "SYST:CONF:GEN:PO3")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_PO4

                Case frmMain.SendStateNum.SYST_CONF_GEN_PO4
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_PO4, "SYST:CONF:GEN:PO4")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_GEN_PO5

                Case frmMain.SendStateNum.SYST_CONF_GEN_PO5
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_GEN_PO5, "SYST:CONF:GEN:PO5")
                    frmMain.Function_Num = frmMain.SendStateNum.RES_INT

                Case frmMain.SendStateNum.RES_INT
                    Send_OptionCommand_Select(frmMain.SendStateNum.RES_INT, "RES:INT", intResInt_Digit)
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_AISL

                Case frmMain.SendStateNum.SYST_CONF_AISL
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_AISL, "SYST:CONF:AISL")
                    frmMain.Function_Num = frmMain.SendStateNum.OUTP_PON

                Case frmMain.SendStateNum.OUTP_PON
                    Send_Command_Select(frmMain.SendStateNum.OUTP_PON, "OUTP:PON")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_KLOC_MODE

                Case frmMain.SendStateNum.SYST_KLOC_MODE
                    Send_Command_Select(frmMain.SendStateNum.SYST_KLOC_MODE, "SYST:KLOC:MODE")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_COMM_LAN_IPAD1

                Case frmMain.SendStateNum.SYST_COMM_LAN_IPAD1
                    ' Only the first address state is visited, and in set mode it sends all four
                    ' address parts together. The Ipad2 to Ipad4 fields have no state of their own
                    ' here.
                    Send_Command_Select(frmMain.SendStateNum.SYST_COMM_LAN_IPAD1, "SYST:COMM:LAN:IPAD")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_COMM_LAN_SMAS

                Case frmMain.SendStateNum.SYST_COMM_LAN_SMAS
                    Send_Command_Select(frmMain.SendStateNum.SYST_COMM_LAN_SMAS, "SYST:COMM:LAN:SMAS")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_COMM_LAN_GAT1

                Case frmMain.SendStateNum.SYST_COMM_LAN_GAT1
                    Send_Command_Select(frmMain.SendStateNum.SYST_COMM_LAN_GAT1, "SYST:COMM:LAN:GAT")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_COMM_LAN_PORT

                Case frmMain.SendStateNum.SYST_COMM_LAN_PORT
                    Send_Command_Select(frmMain.SendStateNum.SYST_COMM_LAN_PORT, "SYST:COMM:LAN:PORT")
                    ' Without the option, the chain ends after the port, so CONT:PERM:MODE and
                    ' every SYST:CONF:EXT command are skipped.
                    If frmMain.GetOpt_Enable() = False Then
                        frmMain.Function_Num = frmMain.SendStateNum.FUNCTION_END
                    Else
                        frmMain.Function_Num = frmMain.SendStateNum.CONT_PERM_MODE
                    End If

                Case frmMain.SendStateNum.CONT_PERM_MODE
                    Send_Command_Select(frmMain.SendStateNum.CONT_PERM_MODE, "CONT:PERM:MODE")
                    ' The safe-discharge group (SYST:CONF:EXT:*) is sent only when that option is
                    ' also enabled. Reaching it requires passing the GetOpt_Enable check first.
                    If frmMain.GetOpt_SafeDischargeEnable() = False Then
                        frmMain.Function_Num = frmMain.SendStateNum.FUNCTION_END
                    Else
                        frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_TRIP
                    End If

                Case frmMain.SendStateNum.SYST_CONF_EXT_TRIP
                    Send_Command_Select(frmMain.SendStateNum.SYST_CONF_EXT_TRIP, "SYST:CONF:EXT:TRIP")
                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_TIM

                Case frmMain.SendStateNum.SYST_CONF_EXT_TIM
                    ' The timer and slew values use fixed decimal counts (2, 1, 2) instead of the
                    ' voltage or current digit fields.
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_TIM, "SYST:CONF:EXT:TIM", 2)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_SLEW_HIGH

                Case frmMain.SendStateNum.SYST_CONF_EXT_SLEW_HIGH
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_HIGH, "SYST:CONF:EXT:SLEW:HIGH", 1)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_SLEW_LOW

                Case frmMain.SendStateNum.SYST_CONF_EXT_SLEW_LOW
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_LOW, "SYST:CONF:EXT:SLEW:LOW", 2)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_HIGH

                Case frmMain.SendStateNum.SYST_CONF_EXT_VOLT_HIGH
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_HIGH, "SYST:CONF:EXT:VOLT:HIGH", intVolt_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_LOW

                Case frmMain.SendStateNum.SYST_CONF_EXT_VOLT_LOW
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_LOW, "SYST:CONF:EXT:VOLT:LOW", intVolt_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH

                Case frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH, "SYST:CONF:EXT:CURR:LIM:HIGH", intCurr_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW

                Case frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW, "SYST:CONF:EXT:CURR:LIM:LOW", intCurr_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH

                Case frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH, "SYST:CONF:EXT:VOLT:THR:HIGH", intVolt_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW

                Case frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW, "SYST:CONF:EXT:VOLT:THR:LOW", intVolt_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH

                Case frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH, "SYST:CONF:EXT:CURR:THR:HIGH", intCurr_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_LOW

                Case frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_LOW
                    Send_OptionCommand_Select(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_LOW, "SYST:CONF:EXT:CURR:THR:LOW", intCurr_Digit)

                    frmMain.Function_Num = frmMain.SendStateNum.FUNCTION_END

            End Select

        Loop While frmMain.Function_Num <> frmMain.SendStateNum.FUNCTION_END

        ' Resets the chain to its first state, so the next call to Function_send starts from the
        ' beginning.
        frmMain.Function_Num = frmMain.SendStateNum.VOLT_SLEW_RIS

        ' Resets the listed controls to the regular font after every pass, in both query and set
        ' mode.
        Clear_Font_Style()

        If CommandType = 1 Then
            ' After a set pass, the sent values become the known device values. A later set pass
            ' then queues only settings changed since this one.
            Array.Copy(arraySndFnc, arrayRcvFnc, arraySndFnc.Length)
        End If

    End Sub

    ''' <summary>
    ''' Queues one command for a selection-type or address setting. The StateNum value also serves
    ''' as the index into arraySndFnc and arrayRcvFnc, so the enum and the array layout must stay
    ''' aligned.
    ''' </summary>
    Private Sub Send_Command_Select(ByVal StateNum As frmMain.SendStateNum, ByVal Command_Name As String)
        If CommandType = 0 Then
            ' The query carries StateNum so the reply can be matched to this setting. No array is
            ' read in query mode.
            frmMain.EnqueSend(Command_Name & "?", StateNum)
        Else
            If StateNum = frmMain.SendStateNum.SYST_COMM_LAN_IPAD1 Then
                ' The address is kept as four elements (19 to 22), and the command is queued if
                ' any one of them changed. For example, elements holding a, b, c and d produce
                ' "SYST:COMM:LAN:IPAD a.b.c.d", which is tagged WAIT_ACK instead of with its own
                ' state.
                If arrayRcvFnc(19) <> arraySndFnc(19) OrElse arrayRcvFnc(20) <> arraySndFnc(20) OrElse arrayRcvFnc(21) <> arraySndFnc(21) OrElse arrayRcvFnc(22) <> arraySndFnc(22) Then
                    frmMain.EnqueSend(Command_Name & " " & arraySndFnc(19).ToString & "." & arraySndFnc(20).ToString & "." & arraySndFnc(21).ToString & "." & arraySndFnc(22).ToString, frmMain.SendStateNum.WAIT_ACK)
                End If
            ElseIf StateNum = frmMain.SendStateNum.SYST_COMM_LAN_GAT1 Then
                ' The gateway uses the same scheme as the address, with elements 24 to 27.
                If arrayRcvFnc(24) <> arraySndFnc(24) OrElse arrayRcvFnc(25) <> arraySndFnc(25) OrElse arrayRcvFnc(26) <> arraySndFnc(26) OrElse arrayRcvFnc(27) <> arraySndFnc(27) Then
                    frmMain.EnqueSend(Command_Name & " " & arraySndFnc(24).ToString & "." & arraySndFnc(25).ToString & "." & arraySndFnc(26).ToString & "." & arraySndFnc(27).ToString, frmMain.SendStateNum.WAIT_ACK)
                End If
            ElseIf StateNum = frmMain.SendStateNum.SYST_CONF_GEN_INP Then
                ' Unlike most settings, the input source is sent on every set pass, whether or not
                ' it changed. It also updates frmMain's external-control flag, and the value is
                ' stored in intExtContType either way.
                If arraySndFnc(StateNum).ToString() = "1" OrElse arraySndFnc(StateNum).ToString() = "2" Then
                    frmMain.blnExtCont = True
                    frmMain.intExtContType = CInt(arraySndFnc(StateNum).ToString())
                    ' Values "1" and "2" switch on external control and also check the Internal
                    ' radio button on frmControl.
                    frmControl.rbtnInternal.Checked = True
                Else
                    frmMain.blnExtCont = False
                    frmMain.intExtContType = CInt(arraySndFnc(StateNum).ToString())
                End If
                frmMain.EnqueSend(Command_Name & " " & arraySndFnc(StateNum).ToString, StateNum)
            ElseIf StateNum = frmMain.SendStateNum.CONT_PERM_MODE Then
                ' This setting is also sent on every set pass. Only the value "1" turns on
                ' frmMain.blnExtContStanbyStartup, and any other value clears it.
                If arraySndFnc(StateNum).ToString() = "1" Then
                    frmMain.blnExtContStanbyStartup = True
                Else
                    frmMain.blnExtContStanbyStartup = False
                End If
                frmMain.EnqueSend(Command_Name & " " & arraySndFnc(StateNum).ToString, StateNum)
            Else
                ' Default rule: the command is queued only when the value to send differs from the
                ' last value received.
                If arrayRcvFnc(StateNum) <> arraySndFnc(StateNum) Then
                    frmMain.EnqueSend(Command_Name & " " & arraySndFnc(StateNum).ToString, StateNum)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Queues one numeric setting. Values are stored as integers scaled by 10000 and are formatted
    ''' with intParamDigit decimals in the invariant culture, so the decimal separator is always a
    ''' period.
    ''' </summary>
    Private Sub Send_OptionCommand_Select(ByVal StateNum As frmMain.SendStateNum, ByVal Command_Name As String, ByVal intParamDigit As Integer)
        If CommandType = 0 Then
            frmMain.EnqueSend(Command_Name & "?", StateNum)
        Else
            If arrayRcvFnc(StateNum) <> arraySndFnc(StateNum) Then
                ' Example: a stored value of 15000 with intParamDigit 2 gives 15000 / 10000 = 1.5,
                ' formatted as "1.50", so the queued text is "SYST:CONF:EXT:TIM 1.50".
                frmMain.EnqueSend(Command_Name & " " & (CDec(arraySndFnc(StateNum)) / 10000D).ToString("F" & intParamDigit.ToString, System.Globalization.CultureInfo.InvariantCulture), StateNum)
                ' After a changed voltage threshold is sent, the MIN and MAX of the matching
                ' VOLT:LOW or VOLT:HIGH setting are queried again. Each query has its own request
                ' state so the replies are routed separately.
                If StateNum = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW Then
                    frmMain.EnqueSend("SYST:CONF:EXT:VOLT:LOW? MIN", frmMain.SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MIN)
                    frmMain.EnqueSend("SYST:CONF:EXT:VOLT:LOW? MAX", frmMain.SendStateNum.REQ_SYST_CONF_EXT_VOLT_LOW_MAX)
                ElseIf StateNum = frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH Then
                    frmMain.EnqueSend("SYST:CONF:EXT:VOLT:HIGH? MIN", frmMain.SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MIN)
                    frmMain.EnqueSend("SYST:CONF:EXT:VOLT:HIGH? MAX", frmMain.SendStateNum.REQ_SYST_CONF_EXT_VOLT_HIGH_MAX)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets every listed settings control, including the safe-discharge group box, to the same
    ''' regular 9-point font. One Font instance is shared by all of them.
    ''' </summary>
    Private Sub Clear_Font_Style()
        Dim FontStyle_Regular As New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
        '''''''''''''''''''''''''''''''''''''  2014/10/10 REQ_003  ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        TxtVoltSlewRis.Font = FontStyle_Regular
        TxtVoltSlewFall.Font = FontStyle_Regular
        TxtCurrSlewRis.Font = FontStyle_Regular
        TxtCurrSlewFall.Font = FontStyle_Regular
        CmbVoltExtSour.Font = FontStyle_Regular
        CmbVoltExtRang.Font = FontStyle_Regular
        CmbCurrExtSour.Font = FontStyle_Regular
        CmbCurrExtRang.Font = FontStyle_Regular
        CmbSystConfGenInp.Font = FontStyle_Regular
        CmbContPermMode.Font = FontStyle_Regular
        CmbSystConfGen.Font = FontStyle_Regular
        CmbSystConfGenPo1.Font = FontStyle_Regular
        CmbSystConfGenPo2.Font = FontStyle_Regular
        CmbSystConfGenPo3.Font = FontStyle_Regular
        CmbSystConfGenPo4.Font = FontStyle_Regular
        CmbSystConfGenPo5.Font = FontStyle_Regular
        TxtResInt.Font = FontStyle_Regular
        CmbSystConfAisl.Font = FontStyle_Regular
        CmbOutpPon.Font = FontStyle_Regular
        CmbSystKlocMode.Font = FontStyle_Regular
        TxtSystCommLanIpad1.Font = FontStyle_Regular
        TxtSystCommLanIpad2.Font = FontStyle_Regular
        TxtSystCommLanIpad3.Font = FontStyle_Regular
        TxtSystCommLanIpad4.Font = FontStyle_Regular
        TxtSystCommLanSmas.Font = FontStyle_Regular
        TxtSystCommLanGat1.Font = FontStyle_Regular
        TxtSystCommLanGat2.Font = FontStyle_Regular
        TxtSystCommLanGat3.Font = FontStyle_Regular
        TxtSystCommLanGat4.Font = FontStyle_Regular
        TxtSystCommLanPort.Font = FontStyle_Regular
        grpSafeDischarge.Font = FontStyle_Regular
        cmbSystConfExtTrip.Font = FontStyle_Regular
        txtSystConfExtTim.Font = FontStyle_Regular
        txtSystConfExtSlewHigh.Font = FontStyle_Regular
        txtSystConfExtSlewLow.Font = FontStyle_Regular
        txtSystConfExtVoltHigh.Font = FontStyle_Regular
        txtSystConfExtVoltLow.Font = FontStyle_Regular
        txtSystConfExtCurrLimHigh.Font = FontStyle_Regular
        txtSystConfExtCurrLimLow.Font = FontStyle_Regular
        txtSystConfExtVoltThrHigh.Font = FontStyle_Regular
        txtSystConfExtVoltThrLow.Font = FontStyle_Regular
        txtSystConfExtCurrThrHigh.Font = FontStyle_Regular
        txtSystConfExtCurrThrLow.Font = FontStyle_Regular
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub

    ''' <summary>
    ''' Closing re-enables the address selector on frmControl and then disposes this form.
    ''' </summary>
    Private Sub btnClosed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClosed.Click
        frmControl.cmbAddr.Enabled = True
        Dispose()
    End Sub

    ''' <summary>
    ''' Asks for a target path and saves the current arraySndFnc values there. Cancelling the dialog
    ''' writes nothing.
    ''' </summary>
    Private Sub btnFncSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncSave.Click

        Dim fd As New SaveFileDialog
        Dim filename As String

        Try

            ' The suggested name carries today's date in yyyyMMdd form. The dialog opens in
            ' strFilePath and asks before overwriting.
            fd.FileName = "Function Settings_" & DateTime.Now.ToString("yyyyMMdd") & ".csv"
            fd.InitialDirectory = strFilePath
            fd.Filter = "Function Settings(*.csv)|*.csv"
            fd.FilterIndex = 1
            fd.Title = "Save Function Settings with name"
            fd.RestoreDirectory = True
            fd.OverwritePrompt = True
            fd.CheckPathExists = True

            If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                filename = fd.FileName
                SaveFunction(filename)
            End If

        Catch ex As Exception
            ' Any exception from the dialog or from setup is shown with a " SaveFile:" tag. The
            ' dialog is still disposed in Finally.
            MessageBox.Show(ex.Message & " SaveFile:" & "Exception", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            fd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Writes the layout that Check_File_Format expects: the title line, frmMain.strDevice_Info,
    ''' then each arraySndFnc element in index order, one per line.
    ''' </summary>
    Private Sub SaveFunction(ByVal filename As String)

        Dim i As Integer
        Dim sw As StreamWriter = Nothing

        Try
            If File.Exists(filename) Then
                ' The existing file is deleted first, so opening the writer in append mode still
                ' produces a fresh file.
                File.Delete(filename)
            End If

            ' The writer uses UTF-8, the same encoding Check_File_Format reads with.
            sw = New StreamWriter(filename, True, Encoding.UTF8)
            sw.WriteLine("Function Settings")
            sw.WriteLine(frmMain.strDevice_Info)


            ' Every element is written with ToString, so an array of N elements gives a file of N
            ' + 2 lines.
            For i = 0 To arraySndFnc.Length - 1
                sw.WriteLine(arraySndFnc(i).ToString)
            Next

        Catch ex As Exception
            ' On a write error the message is shown, and the writer is closed in Finally even if
            ' the file is only partly written.
            MessageBox.Show(ex.Message & " SaveEditFile:" & "Exception", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (sw IsNot Nothing) Then
                sw.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a CSV file and loads it only if Check_File_Format accepts it. The chosen
    ''' path is shown in txtFncFileName only after a successful load.
    ''' </summary>
    Private Sub btnFncOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncOpen.Click

        Dim fd As New OpenFileDialog
        Dim filename As String

        Try

            fd.FileName = ""
            fd.InitialDirectory = strFilePath
            fd.Filter = "Function Settings(*.csv)|*.csv"
            fd.FilterIndex = 1
            fd.Title = "Open Function Settings"
            fd.RestoreDirectory = True
            fd.CheckFileExists = True
            fd.CheckPathExists = True

            If fd.ShowDialog() = Windows.Forms.DialogResult.OK Then
                filename = fd.FileName
                ' The format check comes before Function_Data_Set, so a rejected file leaves the
                ' current settings unchanged.
                If Check_File_Format(filename) Then
                    Function_Data_Set(filename)
                    txtFncFileName.Text = fd.FileName
                Else
                    ' blnMsgLng selects the Japanese text; otherwise an English message with the
                    ' same meaning is shown.
                    If frmMain.blnMsgLng Then
                        MessageBox.Show("FUNCTIONデータの読み込みに失敗しました。" & vbCrLf &
                                    "FUNCTIONデータのフォーマットが不正です。", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Loading of ""Function Setting file"" is failed." & vbCrLf &
                                    """Function Setting file"" is format error.", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & " OpenFile:" & "Exception", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            fd.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only when the title line contains "Function Settings", and the device line
    ''' contains both "TORTENO" and "RZ", and the connected device info also contains "RZ", and the
    ''' number of lines after the two header lines equals arrayRcvFnc.Length.
    ''' </summary>
    Private Function Check_File_Format(ByVal filename As String) As Boolean

        Dim num As Integer
        Dim bln As Boolean
        Dim sr1 As StreamReader = Nothing
        Dim strLine As String

        ' bln starts False, so any failed check or exception below leaves the result False.
        strLine = String.Empty
        bln = False

        Try
            sr1 = New StreamReader(filename, System.Text.Encoding.UTF8)

            strLine = sr1.ReadLine

            ' The first line must be the title that SaveFunction writes.
            If strLine.Contains("Function Settings") Then

                strLine = sr1.ReadLine

                If strLine.Contains("TORTENO") Then

                    If strLine.Contains("RZ") Then

                        ' The connected device must also contain the same marker, so a file that
                        ' passes the header checks is still rejected for a non-matching device.
                        If frmMain.strDevice_Info.Contains("RZ") Then

                            ' Counts every remaining line after the two header lines. Peek returns
                            ' -1 at end of stream.
                            Do While sr1.Peek >= 0
                                strLine = sr1.ReadLine
                                num += 1
                            Loop

                            ' Example: if arrayRcvFnc has 40 elements, the file must have exactly
                            ' 42 lines, that is, 2 header lines plus 40 values.
                            If arrayRcvFnc.Length = num Then
                                bln = True
                            Else
                                bln = False
                            End If

                        Else
                            bln = False
                        End If

                    Else
                        bln = False
                    End If

                Else
                    bln = False
                End If


            Else
                bln = False
            End If


        Catch ex As Exception
            ' A read error is reported with an " OpenEditFile:" tag. The reader is closed in
            ' Finally, and False is returned.
            MessageBox.Show(ex.Message & " OpenEditFile:" & "Exception", Me.GetType().Assembly.GetName().Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (sr1 IsNot Nothing) Then
                sr1.Close()
            End If
        End Try
        Return bln

    End Function

End Class
