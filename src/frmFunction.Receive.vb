' Loads saved function settings from a file into the form, and takes in the device's replies to a
' settings query. Function_Data_Set reads the file one line at a time in a fixed order. It hands
' each value to ComboData_Set, TextData_Set or LANSetting_KeyDown, so the file layout must match
' the call order exactly. Each Rcv_ method parses one reply, stores it in a fixed slot of
' arrayRcvFnc and shows it; numeric values are stored as integers scaled by 10000. The last
' expected reply copies arrayRcvFnc into arraySndFnc and sets blnFncRcvEnd. From then on
' Selected_Index_Changed compares user edits with the received slots.
Imports System.IO
Imports System.Text

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values are read strictly in sequence, with no keys, so one extra or missing line shifts
    ''' every later value onto the wrong control. A line that CInt cannot convert throws and stops
    ''' loading partway, and controls already set keep their new values.
    ''' </summary>
    Private Sub Function_Data_Set(ByVal filename As String)
        Dim sr As StreamReader = Nothing
        Dim strLineStreamin As String
        strLineStreamin = String.Empty
        Try
            sr = New StreamReader(filename, System.Text.Encoding.UTF8)

            ' The first line is skipped and the second is kept as the device text in
            ' strRead_Device, before any setting values are read.
            sr.ReadLine() : strRead_Device = sr.ReadLine()
            ' Numeric settings are stored in the file as integers scaled by 10000, for example
            ' 12500 for 1.25. TextData_Set divides them back.
            TextData_Set(frmMain.SendStateNum.VOLT_SLEW_RIS, TxtVoltSlewRis, CInt(sr.ReadLine()), intVolt_MAX, intVolt_min, intVolt_Digit)
            TextData_Set(frmMain.SendStateNum.VOLT_SLEW_FALL, TxtVoltSlewFall, CInt(sr.ReadLine()), intVolt_MAX, intVolt_min, intVolt_Digit)
            TextData_Set(frmMain.SendStateNum.CURR_SLEW_RIS, TxtCurrSlewRis, CInt(sr.ReadLine()), intCurr_MAX, intCurr_min, intCurr_Digit)
            TextData_Set(frmMain.SendStateNum.CURR_SLEW_FALL, TxtCurrSlewFall, CInt(sr.ReadLine()), intCurr_MAX, intCurr_min, intCurr_Digit)
            ' Combo lines hold a zero-based item index, not the item text.
            ComboData_Set(frmMain.SendStateNum.VOLT_EXT_SOUR, CmbVoltExtSour, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.VOLT_EXT_RANG, CmbVoltExtRang, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.CURR_EXT_SOUR, CmbCurrExtSour, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.CURR_EXT_RANG, CmbCurrExtRang, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_INP, CmbSystConfGenInp, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN, CmbSystConfGen, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_PO1, CmbSystConfGenPo1, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_PO2, CmbSystConfGenPo2, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_PO3, CmbSystConfGenPo3, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_PO4, CmbSystConfGenPo4, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_GEN_PO5, CmbSystConfGenPo5, CInt(sr.ReadLine()))
            TextData_Set(frmMain.SendStateNum.RES_INT, TxtResInt, CInt(sr.ReadLine()), intResInt_MAX, intResInt_min, intResInt_Digit)
            ComboData_Set(frmMain.SendStateNum.SYST_CONF_AISL, CmbSystConfAisl, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.OUTP_PON, CmbOutpPon, CInt(sr.ReadLine()))
            ComboData_Set(frmMain.SendStateNum.SYST_KLOC_MODE, CmbSystKlocMode, CInt(sr.ReadLine()))

            ' LAN fields go into the box as raw text without CInt. LANSetting_KeyDown then gets
            ' the bounds for the field: int8bit_min to int8bit_MAX for each octet.
            TxtSystCommLanIpad1.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD1, TxtSystCommLanIpad1, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanIpad2.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanIpad3.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD3, TxtSystCommLanIpad3, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanIpad4.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD4, TxtSystCommLanIpad4, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanSmas.Text = sr.ReadLine()
            ' The subnet mask is a number with bounds 8 to 32, not a dotted value. Subnet_Check
            ' receives the box text after LANSetting_KeyDown has handled it.
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_SMAS, TxtSystCommLanSmas, 32, 8, "0")
            Subnet_Check(TxtSystCommLanSmas.Text)
            TxtSystCommLanGat1.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT1, TxtSystCommLanGat1, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanGat2.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanGat3.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT3, TxtSystCommLanGat3, int8bit_MAX, int8bit_min, "0")
            TxtSystCommLanGat4.Text = sr.ReadLine()
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT4, TxtSystCommLanGat4, int8bit_MAX, int8bit_min, "0")

            TxtSystCommLanPort.Text = sr.ReadLine()
            ' The port is bounded 0 to 65535.
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_PORT, TxtSystCommLanPort, 65535, 0, "0")

            ' Optional lines are present only when the options are enabled. Safe-discharge lines
            ' are read only when GetOpt_Enable is also true, and only after the permission-mode
            ' line. A file written under other option flags misaligns these reads.
            If frmMain.GetOpt_Enable = True Then
                ComboData_Set(frmMain.SendStateNum.CONT_PERM_MODE, CmbContPermMode, CInt(sr.ReadLine()))
                If frmMain.GetOpt_SafeDischargeEnable = True Then
                    ComboData_Set(frmMain.SendStateNum.SYST_CONF_EXT_TRIP, cmbSystConfExtTrip, CInt(sr.ReadLine()))
                    ' These three use fixed decimal counts (2, 1, 2) instead of the volt or
                    ' current digit settings.
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_TIM, txtSystConfExtTim, CInt(sr.ReadLine()), sdifMax.intConfExtTim, sdifMin.intConfExtTim, 2)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_HIGH, txtSystConfExtSlewHigh, CInt(sr.ReadLine()), sdifMax.intConfExtSlewHigh, sdifMin.intConfExtSlewHigh, 1)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_LOW, txtSystConfExtSlewLow, CInt(sr.ReadLine()), sdifMax.intConfExtSlewLow, sdifMin.intConfExtSlewLow, 2)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_HIGH, txtSystConfExtVoltHigh, CInt(sr.ReadLine()), sdifMax.intConfExtVoltHigh, sdifMin.intConfExtVoltHigh, intVolt_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_LOW, txtSystConfExtVoltLow, CInt(sr.ReadLine()), sdifMax.intConfExtVoltLow, sdifMin.intConfExtVoltLow, intVolt_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH, txtSystConfExtCurrLimHigh, CInt(sr.ReadLine()), sdifMax.intConfExtCurrLimHigh, sdifMin.intConfExtCurrLimHigh, intCurr_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW, txtSystConfExtCurrLimLow, CInt(sr.ReadLine()), sdifMax.intConfExtCurrLimLow, sdifMin.intConfExtCurrLimLow, intCurr_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH, txtSystConfExtVoltThrHigh, CInt(sr.ReadLine()), sdifMax.intConfExtVoltThrHigh, sdifMin.intConfExtVoltThrHigh, intVolt_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW, txtSystConfExtVoltThrLow, CInt(sr.ReadLine()), sdifMax.intConfExtVoltThrLow, sdifMin.intConfExtVoltThrLow, intVolt_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH, txtSystConfExtCurrThrHigh, CInt(sr.ReadLine()), sdifMax.intConfExtCurrThrHigh, sdifMin.intConfExtCurrThrHigh, intCurr_Digit)
                    TextData_Set(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_LOW, txtSystConfExtCurrThrLow, CInt(sr.ReadLine()), sdifMax.intConfExtCurrThrLow, sdifMin.intConfExtCurrThrLow, intCurr_Digit)
                End If
            End If
        Catch ex As Exception
            ' One handler covers a failed file open, a failed number conversion and an
            ' out-of-range combo index.
            MessageBox.Show(ex.Message + " OpenEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' sr stays Nothing if the constructor threw, so the reader is closed only when it was
            ' opened; this runs on both the success and error paths.
            If Not sr Is Nothing Then
                sr.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Hidden combos are left alone, and their file value is dropped. For the five Po combos an
    ''' index at or past the item count becomes 0, so 7 with five items selects item 0. For any
    ''' other combo an out-of-range index makes the SelectedIndex setter throw to the caller.
    ''' </summary>
    Private Sub ComboData_Set(ByVal StateNum As frmMain.SendStateNum, ByVal ComboBox As ComboBox, ByVal data As Integer)
        With ComboBox
            If .Visible = True Then
                If .Equals(CmbSystConfGenPo1) OrElse .Equals(CmbSystConfGenPo2) OrElse .Equals(CmbSystConfGenPo3) OrElse .Equals(CmbSystConfGenPo4) OrElse .Equals(CmbSystConfGenPo5) Then
                    If data >= .Items.Count Then data = 0
                End If
                .SelectedIndex = data
            End If
        End With
    End Sub

    ''' <summary>
    ''' The scaled integer is divided by 10000 as Decimal, so 12345 becomes 1.2345. It goes into the
    ''' box before Text_KeyDown checks it against the given max, min and digit count. Hidden boxes
    ''' are skipped.
    ''' </summary>
    Private Sub TextData_Set(ByVal StateNum As frmMain.SendStateNum, ByVal TextBox As TextBox, ByVal data As Integer, ByVal intParamMax As Integer, ByVal intParamMin As Integer, ByVal intParamDigit As Integer)
        If TextBox.Visible = True Then
            TextBox.Text = CDec(data) / 10000D : Text_KeyDown(StateNum, TextBox, intParamMax, intParamMin, intParamDigit)
        End If
    End Sub

    Private Sub btnFncRcv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncRcv.Click
        ' blnFncRcvEnd is cleared before sending, so Selected_Index_Changed ignores the combo
        ' changes made by incoming replies until the full set has arrived. The file name is
        ' cleared because the values shown will now come from the device.
        blnFncRcvEnd = False : txtFncFileName.Text = ""
        CommandType = CommandStatus.Rcv : Function_send()
    End Sub

    Private Sub btnFncSnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFncSnd.Click
        ' Uses the same Function_send path as receive, but with the send command type.
        CommandType = CommandStatus.Snd : Function_send()
    End Sub

    ''' <summary>
    ''' The reply is parsed as Decimal with the current culture, multiplied by 10000 and rounded by
    ''' Convert.ToInt32 to the nearest integer, with ties to even. For example "1.23456" gives
    ''' 12345.6, which becomes 12346. The box shows the stored value divided back and formatted with
    ''' intVolt_Digit decimals.
    ''' </summary>
    Public Sub Rcv_Volt_Slew_Ris(ByVal data As String)
        arrayRcvFnc(0) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        TxtVoltSlewRis.Text = (CDec(arrayRcvFnc(0)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Volt_Slew_Fall(ByVal data As String)
        arrayRcvFnc(1) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        TxtVoltSlewFall.Text = (CDec(arrayRcvFnc(1)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Curr_Slew_Ris(ByVal data As String)
        arrayRcvFnc(2) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        TxtCurrSlewRis.Text = (CDec(arrayRcvFnc(2)) / 10000D).ToString("F" + intCurr_Digit.ToString)
    End Sub
    Public Sub Rcv_Curr_Slew_Fall(ByVal data As String)
        arrayRcvFnc(3) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        TxtCurrSlewFall.Text = (CDec(arrayRcvFnc(3)) / 10000D).ToString("F" + intCurr_Digit.ToString)
    End Sub
    ''' <summary>
    ''' Combo replies are used directly as the item index, with no clamping. A bad value throws to
    ''' whoever called this method.
    ''' </summary>
    Public Sub Rcv_Volt_Ext_Sour(ByVal data As String)
        arrayRcvFnc(4) = Integer.Parse(data)
        CmbVoltExtSour.SelectedIndex = arrayRcvFnc(4)
    End Sub
    Public Sub Rcv_Volt_Ext_Rang(ByVal data As String)
        arrayRcvFnc(5) = Integer.Parse(data)
        CmbVoltExtRang.SelectedIndex = arrayRcvFnc(5)
    End Sub
    Public Sub Rcv_Curr_Ext_Sour(ByVal data As String)
        arrayRcvFnc(6) = Integer.Parse(data)
        CmbCurrExtSour.SelectedIndex = arrayRcvFnc(6)
    End Sub
    Public Sub Rcv_Curr_Ext_Rang(ByVal data As String)
        arrayRcvFnc(7) = Integer.Parse(data)
        CmbCurrExtRang.SelectedIndex = arrayRcvFnc(7)
    End Sub
    Public Sub Rcv_Syst_Conf_Gen_Inp(ByVal data As String)
        arrayRcvFnc(8) = Integer.Parse(data)
        CmbSystConfGenInp.SelectedIndex = arrayRcvFnc(8)
    End Sub
    ''' <summary>
    ''' This uses slot 29, out of order: slots 0 to 28 hold the basic and LAN settings, 29 this
    ''' mode, and 30 to 41 the safe-discharge settings.
    ''' </summary>
    Public Sub Rcv_Cont_Perm_Mode(ByVal data As String)

        arrayRcvFnc(29) = Integer.Parse(data)
        CmbContPermMode.SelectedIndex = arrayRcvFnc(29)
    End Sub
    Public Sub Rcv_Syst_Conf_Gen(ByVal data As String)
        arrayRcvFnc(9) = Integer.Parse(data)
        CmbSystConfGen.SelectedIndex = arrayRcvFnc(9)
    End Sub
    ''' <summary>
    ''' Unlike the other combo replies, a parse failure or an out-of-range index here resets both
    ''' the slot and the selection to 0. This matches the clamping ComboData_Set applies to the same
    ''' combos.
    ''' </summary>
    Public Sub Rcv_Syst_Conf_Gen_Po1(ByVal data As String)
        Try
            arrayRcvFnc(10) = Integer.Parse(data)
            CmbSystConfGenPo1.SelectedIndex = arrayRcvFnc(10)
        Catch ex As Exception
            arrayRcvFnc(10) = 0
            CmbSystConfGenPo1.SelectedIndex = 0
        End Try

    End Sub
    Public Sub Rcv_Syst_Conf_Gen_Po2(ByVal data As String)
        Try
            arrayRcvFnc(11) = Integer.Parse(data)
            CmbSystConfGenPo2.SelectedIndex = arrayRcvFnc(11)
        Catch ex As Exception
            arrayRcvFnc(11) = 0
            CmbSystConfGenPo2.SelectedIndex = 0
        End Try
    End Sub
    Public Sub Rcv_Syst_Conf_Gen_Po3(ByVal data As String)
        Try
            arrayRcvFnc(12) = Integer.Parse(data)
            CmbSystConfGenPo3.SelectedIndex = arrayRcvFnc(12)
        Catch ex As Exception
            arrayRcvFnc(12) = 0
            CmbSystConfGenPo3.SelectedIndex = 0
        End Try
    End Sub
    Public Sub Rcv_Syst_Conf_Gen_Po4(ByVal data As String)
        Try
            arrayRcvFnc(13) = Integer.Parse(data)

            CmbSystConfGenPo4.SelectedIndex = arrayRcvFnc(13)
        Catch ex As Exception
            arrayRcvFnc(13) = 0
            CmbSystConfGenPo4.SelectedIndex = 0
        End Try
    End Sub
    Public Sub Rcv_Syst_Conf_Gen_Po5(ByVal data As String)
        Try
            arrayRcvFnc(14) = Integer.Parse(data)
            CmbSystConfGenPo5.SelectedIndex = arrayRcvFnc(14)
        Catch ex As Exception
            arrayRcvFnc(14) = 0
            CmbSystConfGenPo5.SelectedIndex = 0
        End Try
    End Sub
    Public Sub Rcv_Res_Int(ByVal data As String)
        arrayRcvFnc(15) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        TxtResInt.Text = (CDec(arrayRcvFnc(15)) / 10000D).ToString("F" + intResInt_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Aisl(ByVal data As String)
        arrayRcvFnc(16) = Integer.Parse(data)
        CmbSystConfAisl.SelectedIndex = arrayRcvFnc(16)
    End Sub
    Public Sub Rcv_Outp_Pon(ByVal data As String)
        arrayRcvFnc(17) = Integer.Parse(data)
        CmbOutpPon.SelectedIndex = arrayRcvFnc(17)
    End Sub
    Public Sub Rcv_Syst_Kloc_Mode(ByVal data As String)
        arrayRcvFnc(18) = Integer.Parse(data)
        CmbSystKlocMode.SelectedIndex = arrayRcvFnc(18)
    End Sub
    Public Sub Rcv_Syst_Comm_Lan_Ipad(ByVal data As String)
        Dim pos As Integer = data.IndexOf(".")
        Dim count As Integer = 0
        TxtSystCommLanIpad1.Text = data.Substring(0, pos)
        arrayRcvFnc(19) = Integer.Parse(data.Substring(0, pos))

        ' Each pass starts just after the previous dot and finds the next one. The first two
        ' passes give octets two and three. On the third pass no dot remains, so pos becomes -1.
        While 0 <= pos

            Dim [next] = pos + ".".Length
            If [next] >= data.Length Then
                Exit While
            End If

            pos = data.IndexOf(".", [next])

            ' count picks which box the segment fills. On the third pass count is 2, so nothing is
            ' assigned there.
            If count = 0 Then
                TxtSystCommLanIpad2.Text = data.Substring([next], pos - [next])
                arrayRcvFnc(20) = Integer.Parse(data.Substring([next], pos - [next]))
            ElseIf count = 1 Then
                TxtSystCommLanIpad3.Text = data.Substring([next], pos - [next])
                arrayRcvFnc(21) = Integer.Parse(data.Substring([next], pos - [next]))
            End If
            count = count + 1
            ' When no further dot is found, pos is moved back to the start of the last segment, 10
            ' in the example. The block after the loop then reads the fourth octet from there.
            If (pos = -1) Then
                pos = [next]
                Exit While
            End If
        End While
        ' Takes everything from pos to the end as the fourth octet.
        If (pos <> -1) Then
            TxtSystCommLanIpad4.Text = data.Substring(pos, data.Length - pos)
            arrayRcvFnc(22) = Integer.Parse(data.Substring(pos, data.Length - pos))
        End If
    End Sub
    ''' <summary>
    ''' Same splitting as the IP address, but into the gateway boxes and slots 24 to 27.
    ''' </summary>
    Public Sub Rcv_Syst_Comm_Lan_Gat(ByVal data As String)
        Dim pos As Integer = data.IndexOf(".")
        Dim count As Integer = 0
        TxtSystCommLanGat1.Text = data.Substring(0, pos)
        arrayRcvFnc(24) = Integer.Parse(data.Substring(0, pos))

        While 0 <= pos

            Dim [next] = pos + ".".Length
            If [next] >= data.Length Then
                Exit While
            End If

            pos = data.IndexOf(".", [next])

            If count = 0 Then
                TxtSystCommLanGat2.Text = data.Substring([next], pos - [next])
                arrayRcvFnc(25) = Integer.Parse(data.Substring([next], pos - [next]))
            ElseIf count = 1 Then
                TxtSystCommLanGat3.Text = data.Substring([next], pos - [next])
                arrayRcvFnc(26) = Integer.Parse(data.Substring([next], pos - [next]))
            End If
            count = count + 1
            If (pos = -1) Then
                pos = [next]
                Exit While
            End If
        End While
        If (pos <> -1) Then
            TxtSystCommLanGat4.Text = data.Substring(pos, data.Length - pos)
            arrayRcvFnc(27) = Integer.Parse(data.Substring(pos, data.Length - pos))
        End If
    End Sub
    ''' <summary>
    ''' The mask reply is a prefix length kept in slot 23. Subnet_Check receives it as text, as in
    ''' file loading.
    ''' </summary>
    Public Sub Rcv_Syst_Comm_Lan_Smas(ByVal data As String)
        arrayRcvFnc(23) = Integer.Parse(data)
        TxtSystCommLanSmas.Text = arrayRcvFnc(23)
        Subnet_Check(TxtSystCommLanSmas.Text)
    End Sub
    ''' <summary>
    ''' Stores the port in slot 28. Without the safe-discharge option this is the final reply, so
    ''' the receive completes here. With the option on, completion waits for slot 41.
    ''' </summary>
    Public Sub Rcv_Syst_Comm_Lan_Port(ByVal data As String)
        arrayRcvFnc(28) = Integer.Parse(data)
        TxtSystCommLanPort.Text = arrayRcvFnc(28)
        If frmMain.GetOpt_SafeDischargeEnable = True Then
        Else
            ' Copying makes arraySndFnc match the received values at the point edits begin. It
            ' copies arrayRcvFnc.Length elements, so arraySndFnc must be at least that long.
            ' Setting blnFncRcvEnd afterwards turns on edit tracking.
            Array.Copy(arrayRcvFnc, arraySndFnc, arrayRcvFnc.Length) : blnFncRcvEnd = True
        End If
    End Sub

    ''' <summary>
    ''' The safe-discharge replies fill slots 30 to 41 and use the same scaling as the basic numeric
    ''' replies.
    ''' </summary>
    Public Sub Rcv_Syst_Conf_Ext_Trip(ByVal data As String)
        arrayRcvFnc(30) = Integer.Parse(data)
        cmbSystConfExtTrip.SelectedIndex = arrayRcvFnc(30)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Tim(ByVal data As String)
        arrayRcvFnc(31) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        ' A fixed two decimals, the same as the file-loading path uses for this box.
        txtSystConfExtTim.Text = (CDec(arrayRcvFnc(31)) / 10000D).ToString("F" + CStr(2))
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Slew_High(ByVal data As String)
        arrayRcvFnc(32) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtSlewHigh.Text = (CDec(arrayRcvFnc(32)) / 10000D).ToString("F" + CStr(1))
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Slew_Low(ByVal data As String)
        arrayRcvFnc(33) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtSlewLow.Text = (CDec(arrayRcvFnc(33)) / 10000D).ToString("F" + CStr(2))
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Volt_High(ByVal data As String)
        arrayRcvFnc(34) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtVoltHigh.Text = (CDec(arrayRcvFnc(34)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Volt_Low(ByVal data As String)
        arrayRcvFnc(35) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtVoltLow.Text = (CDec(arrayRcvFnc(35)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Curr_Lim_High(ByVal data As String)
        arrayRcvFnc(36) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtCurrLimHigh.Text = (CDec(arrayRcvFnc(36)) / 10000D).ToString("F" + intCurr_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Curr_Lim_Low(ByVal data As String)
        arrayRcvFnc(37) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtCurrLimLow.Text = (CDec(arrayRcvFnc(37)) / 10000D).ToString("F" + intCurr_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Volt_Thr_High(ByVal data As String)
        arrayRcvFnc(38) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtVoltThrHigh.Text = (CDec(arrayRcvFnc(38)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Volt_Thr_Low(ByVal data As String)
        arrayRcvFnc(39) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtVoltThrLow.Text = (CDec(arrayRcvFnc(39)) / 10000D).ToString("F" + intVolt_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Curr_Thr_High(ByVal data As String)
        arrayRcvFnc(40) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtCurrThrHigh.Text = (CDec(arrayRcvFnc(40)) / 10000D).ToString("F" + intCurr_Digit.ToString)
    End Sub
    Public Sub Rcv_Syst_Conf_Ext_Curr_Thr_Low(ByVal data As String)
        arrayRcvFnc(41) = Convert.ToInt32(Decimal.Parse(data) * 10000)
        txtSystConfExtCurrThrLow.Text = (CDec(arrayRcvFnc(41)) / 10000D).ToString("F" + intCurr_Digit.ToString)
        ' The last safe-discharge reply ends the receive, with the same copy and flag as the port
        ' reply when the option is off.
        Array.Copy(arrayRcvFnc, arraySndFnc, arrayRcvFnc.Length) : blnFncRcvEnd = True
    End Sub
    ''' <summary>
    ''' The numeric value of StateNum is used as the array slot, so each enum value must equal its
    ''' control's slot in arrayRcvFnc and arraySndFnc. Nothing happens before a receive has
    ''' completed. A selection that differs from the received index turns bold and is stored for
    ''' sending. Returning to the received index restores the regular font and the received value.
    ''' </summary>
    Private Sub Selected_Index_Changed(ByVal StateNum As frmMain.SendStateNum, ByVal ComboBox As ComboBox)
        If blnFncRcvEnd = True Then
            If arrayRcvFnc(StateNum) <> ComboBox.SelectedIndex Then
                ComboBox.Font = New Font("Meiryo UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(128, Byte))
                arraySndFnc(StateNum) = ComboBox.SelectedIndex
            Else
                ComboBox.Font = New Font("Meiryo UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
                arraySndFnc(StateNum) = arrayRcvFnc(StateNum)
            End If
        End If
    End Sub

End Class
