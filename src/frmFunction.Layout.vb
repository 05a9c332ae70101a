' Fills the function form's drop-down lists with fixed choices and shows or hides option-dependent
' controls using flags read from frmMain. Each item's text begins with a number followed by ＝, and
' items are added in ascending order from 0, so an item's zero-based position equals that leading
' number. GetOpt_Enable decides whether the continuous-run controls are visible and whether the
' five output-terminal lists get entries 20 to 24. GetOpt_SafeDischargeEnable decides the wording
' of entry 24 and the visibility of the safe-discharge group. Make_Function_Property only appends
' items, so it is meant to run once per form instance; a second call would duplicate every entry.
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ﾌｧﾝｸｼｮﾝ関連の種々初期化処理を行う
    ''' </summary>
    Private Sub Make_Function_Property()
        Dim i As Integer = 0

        '最大電圧設定比
        CmbVoltExtSour.Items.Add("0＝DISABLE")
        ' Two-choice lists put the disabled state at 0 and the enabled state at 1, so keeping this
        ' add order keeps each code equal to its index.
        CmbVoltExtSour.Items.Add("1＝ENABLE")

        '外部電圧設定入力レンジ選択
        CmbVoltExtRang.Items.Add("0＝0V to 5V")
        ' Code 0 selects the narrower 0V to 5V input span and code 1 the wider 0V to 10V span.
        CmbVoltExtRang.Items.Add("1＝0V to 10V")

        '外部電流設定比
        CmbCurrExtSour.Items.Add("0＝DISABLE")
        CmbCurrExtSour.Items.Add("1＝ENABLE")

        '外部電流設定入力レンジ選択
        CmbCurrExtRang.Items.Add("0＝-5V to 5V")
        ' Unlike the unipolar voltage ranges above, the current ranges are bipolar, from -5V to 5V
        ' or -10V to 10V; in both lists code 0 is the narrower span.
        CmbCurrExtRang.Items.Add("1＝-10V to 10V")

        '外部制御端子
        CmbSystConfGenInp.Items.Add("0＝DISABLE")
        ' This list uses the same three codes and wording, 0 to 2, as CmbOutpPon further down, so
        ' a change to one should be mirrored in the other to keep them consistent.
        CmbSystConfGenInp.Items.Add("1＝OUTPUT")
        CmbSystConfGenInp.Items.Add("2＝PRG RUN")

        '連続運転許可モード
        Label55.Visible = frmMain.GetOpt_Enable()
        ' Only visibility depends on the option flag. The two items below are added either way, so
        ' the list is already filled if it becomes visible. GetOpt_Enable is called separately for
        ' the label and for the combo.
        CmbContPermMode.Visible = frmMain.GetOpt_Enable()
        CmbContPermMode.Items.Add("0＝DISABLE")
        CmbContPermMode.Items.Add("1＝ENABLE")

        'マスタスレーブ共有一般設定(EEP_SYST_CONF_GEN)
        CmbSystConfGen.Items.Add("0＝DISABLE")
        CmbSystConfGen.Items.Add("1＝ENABLE")

        '一般機能/汎用出力端子機能(OUT1)
        CmbSystConfGenPo1.Items.Add("0＝UNUSED")
        ' Entries 0 to 19 are always present, so with the option flag off the list ends at 19 and
        ' holds 20 items.
        CmbSystConfGenPo1.Items.Add("1＝OVER VOLTAGE PROTECTION ALARM")
        CmbSystConfGenPo1.Items.Add("2＝OVER CURRENT PROTECTION ALARM")
        CmbSystConfGenPo1.Items.Add("3＝OVER POWER PROTECTION ALARM")
        CmbSystConfGenPo1.Items.Add("4＝OVER TEMPERATURE PROTECTION ALARM")
        CmbSystConfGenPo1.Items.Add("5＝EXTERNAL TRIP")
        CmbSystConfGenPo1.Items.Add("6＝ALARM OUTPUT STATUS")
        CmbSystConfGenPo1.Items.Add("7＝OUTPUT ON/OFF STATUS")
        CmbSystConfGenPo1.Items.Add("8＝AUXILIARY POWER SUPPLY GOOD STATUS")
        CmbSystConfGenPo1.Items.Add("9＝CONSTANT VOLTAGE STATUS")
        CmbSystConfGenPo1.Items.Add("10＝CONSTANT CURRENT STATUS")
        CmbSystConfGenPo1.Items.Add("11＝CONSTANT POWER STATUS")
        CmbSystConfGenPo1.Items.Add("12＝UPPER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("13＝LOWER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("14＝SOURCE CURRENT LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("15＝SINK CURRENT LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("16＝SOURCE POWER LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("17＝SINK POWER LIMIT STATUS")
        CmbSystConfGenPo1.Items.Add("18＝USER1")
        CmbSystConfGenPo1.Items.Add("19＝USER2")
        ' With the option flag on, five more entries bring the list to 25 items, indices 0 to 24.
        ' Because they are appended after 19, the rule that index equals code still holds.
        If frmMain.GetOpt_Enable() = True Then
            CmbSystConfGenPo1.Items.Add("20＝FAN STATUS")
            CmbSystConfGenPo1.Items.Add("21＝EMERGENCY IN")
            CmbSystConfGenPo1.Items.Add("22＝READY STATUS")
            CmbSystConfGenPo1.Items.Add("23＝LAN MONITORING STATUS")
            ' Entry 24 is added in both branches, so the list always has 25 items whenever the
            ' option flag is on. Only its text changes, reading RESERVED when safe discharge is
            ' off.
            If frmMain.GetOpt_SafeDischargeEnable() = True Then
                CmbSystConfGenPo1.Items.Add("24＝SAFE DISCHARGE STATUS")
            Else
                CmbSystConfGenPo1.Items.Add("24＝RESERVED")
            End If
        End If

        '一般機能/汎用出力端子機能(OUT2)
        CmbSystConfGenPo2.Items.Add("0＝UNUSED")
        ' OUT2 to OUT5 repeat the OUT1 list entry for entry, including the option-dependent tail,
        ' so all five terminals offer the same codes. An edit to one list needs the same edit in
        ' the other four.
        CmbSystConfGenPo2.Items.Add("1＝OVER VOLTAGE PROTECTION ALARM")
        CmbSystConfGenPo2.Items.Add("2＝OVER CURRENT PROTECTION ALARM")
        CmbSystConfGenPo2.Items.Add("3＝OVER POWER PROTECTION ALARM")
        CmbSystConfGenPo2.Items.Add("4＝OVER TEMPERATURE PROTECTION ALARM")
        CmbSystConfGenPo2.Items.Add("5＝EXTERNAL TRIP")
        CmbSystConfGenPo2.Items.Add("6＝ALARM OUTPUT STATUS")
        CmbSystConfGenPo2.Items.Add("7＝OUTPUT ON/OFF STATUS")
        CmbSystConfGenPo2.Items.Add("8＝AUXILIARY POWER SUPPLY GOOD STATUS")
        CmbSystConfGenPo2.Items.Add("9＝CONSTANT VOLTAGE STATUS")
        CmbSystConfGenPo2.Items.Add("10＝CONSTANT CURRENT STATUS")
        CmbSystConfGenPo2.Items.Add("11＝CONSTANT POWER STATUS")
        CmbSystConfGenPo2.Items.Add("12＝UPPER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("13＝LOWER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("14＝SOURCE CURRENT LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("15＝SINK CURRENT LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("16＝SOURCE POWER LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("17＝SINK POWER LIMIT STATUS")
        CmbSystConfGenPo2.Items.Add("18＝USER1")
        CmbSystConfGenPo2.Items.Add("19＝USER2")
        ' The flags are read again for each output list, so each list receives the same tail only
        ' as long as the flags return the same values throughout this method.
        If frmMain.GetOpt_Enable() = True Then
            CmbSystConfGenPo2.Items.Add("20＝FAN STATUS")
            CmbSystConfGenPo2.Items.Add("21＝EMERGENCY IN")
            CmbSystConfGenPo2.Items.Add("22＝READY STATUS")
            CmbSystConfGenPo2.Items.Add("23＝LAN MONITORING STATUS")
            If frmMain.GetOpt_SafeDischargeEnable() = True Then
                CmbSystConfGenPo2.Items.Add("24＝SAFE DISCHARGE STATUS")
            Else
                CmbSystConfGenPo2.Items.Add("24＝RESERVED")
            End If
        End If

        '一般機能/汎用出力端子機能(OUT3)
        CmbSystConfGenPo3.Items.Add("0＝UNUSED")
        CmbSystConfGenPo3.Items.Add("1＝OVER VOLTAGE PROTECTION ALARM")
        CmbSystConfGenPo3.Items.Add("2＝OVER CURRENT PROTECTION ALARM")
        CmbSystConfGenPo3.Items.Add("3＝OVER POWER PROTECTION ALARM")
        CmbSystConfGenPo3.Items.Add("4＝OVER TEMPERATURE PROTECTION ALARM")
        CmbSystConfGenPo3.Items.Add("5＝EXTERNAL TRIP")
        CmbSystConfGenPo3.Items.Add("6＝ALARM OUTPUT STATUS")
        CmbSystConfGenPo3.Items.Add("7＝OUTPUT ON/OFF STATUS")
        CmbSystConfGenPo3.Items.Add("8＝AUXILIARY POWER SUPPLY GOOD STATUS")
        CmbSystConfGenPo3.Items.Add("9＝CONSTANT VOLTAGE STATUS")
        CmbSystConfGenPo3.Items.Add("10＝CONSTANT CURRENT STATUS")
        CmbSystConfGenPo3.Items.Add("11＝CONSTANT POWER STATUS")
        CmbSystConfGenPo3.Items.Add("12＝UPPER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("13＝LOWER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("14＝SOURCE CURRENT LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("15＝SINK CURRENT LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("16＝SOURCE POWER LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("17＝SINK POWER LIMIT STATUS")
        CmbSystConfGenPo3.Items.Add("18＝USER1")
        CmbSystConfGenPo3.Items.Add("19＝USER2")
        If frmMain.GetOpt_Enable() = True Then
            CmbSystConfGenPo3.Items.Add("20＝FAN STATUS")
            CmbSystConfGenPo3.Items.Add("21＝EMERGENCY IN")
            CmbSystConfGenPo3.Items.Add("22＝READY STATUS")
            CmbSystConfGenPo3.Items.Add("23＝LAN MONITORING STATUS")
            If frmMain.GetOpt_SafeDischargeEnable() = True Then
                CmbSystConfGenPo3.Items.Add("24＝SAFE DISCHARGE STATUS")
            Else
                CmbSystConfGenPo3.Items.Add("24＝RESERVED")
            End If
        End If

        '一般機能/汎用出力端子機能(OUT4)
        CmbSystConfGenPo4.Items.Add("0＝UNUSED")
        CmbSystConfGenPo4.Items.Add("1＝OVER VOLTAGE PROTECTION ALARM")
        CmbSystConfGenPo4.Items.Add("2＝OVER CURRENT PROTECTION ALARM")
        CmbSystConfGenPo4.Items.Add("3＝OVER POWER PROTECTION ALARM")
        CmbSystConfGenPo4.Items.Add("4＝OVER TEMPERATURE PROTECTION ALARM")
        CmbSystConfGenPo4.Items.Add("5＝EXTERNAL TRIP")
        CmbSystConfGenPo4.Items.Add("6＝ALARM OUTPUT STATUS")
        CmbSystConfGenPo4.Items.Add("7＝OUTPUT ON/OFF STATUS")
        CmbSystConfGenPo4.Items.Add("8＝AUXILIARY POWER SUPPLY GOOD STATUS")
        CmbSystConfGenPo4.Items.Add("9＝CONSTANT VOLTAGE STATUS")
        CmbSystConfGenPo4.Items.Add("10＝CONSTANT CURRENT STATUS")
        CmbSystConfGenPo4.Items.Add("11＝CONSTANT POWER STATUS")
        CmbSystConfGenPo4.Items.Add("12＝UPPER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("13＝LOWER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("14＝SOURCE CURRENT LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("15＝SINK CURRENT LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("16＝SOURCE POWER LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("17＝SINK POWER LIMIT STATUS")
        CmbSystConfGenPo4.Items.Add("18＝USER1")
        CmbSystConfGenPo4.Items.Add("19＝USER2")
        If frmMain.GetOpt_Enable() = True Then
            CmbSystConfGenPo4.Items.Add("20＝FAN STATUS")
            CmbSystConfGenPo4.Items.Add("21＝EMERGENCY IN")
            CmbSystConfGenPo4.Items.Add("22＝READY STATUS")
            CmbSystConfGenPo4.Items.Add("23＝LAN MONITORING STATUS")
            If frmMain.GetOpt_SafeDischargeEnable() = True Then
                CmbSystConfGenPo4.Items.Add("24＝SAFE DISCHARGE STATUS")
            Else
                CmbSystConfGenPo4.Items.Add("24＝RESERVED")
            End If
        End If

        '一般機能/汎用出力端子機能(OUT5)
        CmbSystConfGenPo5.Items.Add("0＝UNUSED")
        CmbSystConfGenPo5.Items.Add("1＝OVER VOLTAGE PROTECTION ALARM")
        CmbSystConfGenPo5.Items.Add("2＝OVER CURRENT PROTECTION ALARM")
        CmbSystConfGenPo5.Items.Add("3＝OVER POWER PROTECTION ALARM")
        CmbSystConfGenPo5.Items.Add("4＝OVER TEMPERATURE PROTECTION ALARM")
        CmbSystConfGenPo5.Items.Add("5＝EXTERNAL TRIP")
        CmbSystConfGenPo5.Items.Add("6＝ALARM OUTPUT STATUS")
        CmbSystConfGenPo5.Items.Add("7＝OUTPUT ON/OFF STATUS")
        CmbSystConfGenPo5.Items.Add("8＝AUXILIARY POWER SUPPLY GOOD STATUS")
        CmbSystConfGenPo5.Items.Add("9＝CONSTANT VOLTAGE STATUS")
        CmbSystConfGenPo5.Items.Add("10＝CONSTANT CURRENT STATUS")
        CmbSystConfGenPo5.Items.Add("11＝CONSTANT POWER STATUS")
        CmbSystConfGenPo5.Items.Add("12＝UPPER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("13＝LOWER VOLTAGE LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("14＝SOURCE CURRENT LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("15＝SINK CURRENT LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("16＝SOURCE POWER LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("17＝SINK POWER LIMIT STATUS")
        CmbSystConfGenPo5.Items.Add("18＝USER1")
        CmbSystConfGenPo5.Items.Add("19＝USER2")
        If frmMain.GetOpt_Enable() = True Then
            CmbSystConfGenPo5.Items.Add("20＝FAN STATUS")
            CmbSystConfGenPo5.Items.Add("21＝EMERGENCY IN")
            CmbSystConfGenPo5.Items.Add("22＝READY STATUS")
            CmbSystConfGenPo5.Items.Add("23＝LAN MONITORING STATUS")
            If frmMain.GetOpt_SafeDischargeEnable() = True Then
                CmbSystConfGenPo5.Items.Add("24＝SAFE DISCHARGE STATUS")
            Else
                CmbSystConfGenPo5.Items.Add("24＝RESERVED")
            End If
        End If

        ' IF-AISLコマンドモード 
        CmbSystConfAisl.Items.Add("0＝DISABLE")
        CmbSystConfAisl.Items.Add("1＝ENABLE")

        '起動時の状態
        CmbOutpPon.Items.Add("0＝DISABLE")
        ' Startup state offers codes 0 to 2 with the same labels as the external control terminal
        ' list.
        CmbOutpPon.Items.Add("1＝OUTPUT")
        CmbOutpPon.Items.Add("2＝PRG RUN")

        ' KLOC Mode
        CmbSystKlocMode.Items.Add("0＝MODE 0")
        ' KLOC mode entries carry no description beyond their number, so each text simply repeats
        ' its code after ＝.
        CmbSystKlocMode.Items.Add("1＝MODE 1")
        CmbSystKlocMode.Items.Add("2＝MODE 2")

        ' EXT TRIP
        cmbSystConfExtTrip.Items.Add("0＝DISABLE")
        ' External trip follows the same 0＝DISABLE, 1＝ENABLE pattern as the other two-choice
        ' lists.
        cmbSystConfExtTrip.Items.Add("1＝ENABLE")

    End Sub

    ''' <summary>
    ''' 安全放電処理(SAFE RELEASE処理)の仕様に合わせて関連処理を行う
    ''' </summary>
    Private Sub DispSafeDischargeGroup()
        ' The flag is read once and applied directly, so the group's visibility reflects the value
        ' returned at call time. If the flag changes later, this method has to be called again for
        ' the display to follow.
        Dim enable As Boolean = frmMain.GetOpt_SafeDischargeEnable()

        '安全放電処理表示欄を制御する
        Me.grpSafeDischarge.Visible = enable

    End Sub

End Class
