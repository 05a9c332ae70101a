' Turns edits in the form's entry boxes and combos into pending values in arraySndFnc, measured
' against the received values in arrayRcvFnc. A numeric box turns yellow on TextChanged once
' blnFncRcvEnd is True. Enter passes the box to Text_KeyDown or LANSetting_KeyDown, which clamp
' and store the value and turn the box white again. LostFocus on a box that is still yellow
' restores the received value. Bold text marks a pending value that differs from the received one.
' Read-only boxes pass focus to Panel1, combo changes go to Selected_Index_Changed, and the first
' IP octet box resets the other three octets.
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    '制御関数から読み出しステータスフラグの宣言

    'フォーム内の全てのコントロールの状態を記憶する配列

    '各パラメータの単位の桁数を示す変数

    'キー入力（数値入力）された時のしきい最大値、最小値を処理するための変数

    '----------------------------------------
    'パラメータの入力が確定された時の処理
    '----------------------------------------
    Private Sub Text_KeyDown(ByVal StateNum As frmMain.SendStateNum, ByVal TextBox As TextBox, ByVal intParamMax As Integer, ByVal intParamMin As Integer, ByVal intParamDigit As Integer)
        ' Values are kept as whole numbers scaled by 10000, so intParamMax and intParamMin must be
        ' given in the same scaled units, not in display units. Each comparison formats the text
        ' with "F" plus intParamDigit and parses it back, which rounds the entry to that many
        ' decimals before scaling. With intParamDigit 2, "1.236" becomes "1.24" and then 12400.
        Try
            ' Only an entry that differs from the received value after rounding is clamped and
            ' stored. An entry that rounds to the received value takes the Else branch, which
            ' resets the pending value and redraws the text.
            If (arrayRcvFnc(StateNum) <> CLng(Decimal.Parse(CDec(TextBox.Text).ToString("F" & intParamDigit.ToString)) * 10000)) Then
                ' Both limits are inclusive. With intParamMax 100000 and two digits, typing 12
                ' scales to 120000, is stored as 100000 and is shown as "10.00".
                If (intParamMax < CLng(Decimal.Parse(CDec(TextBox.Text).ToString("F" & intParamDigit.ToString)) * 10000)) Then
                    arraySndFnc(StateNum) = intParamMax
                ElseIf (CLng(Decimal.Parse(CDec(TextBox.Text).ToString("F" & intParamDigit.ToString)) * 10000) < intParamMin) Then
                    arraySndFnc(StateNum) = intParamMin
                Else
                    ' Inside the limits, the rounded and scaled value is stored unchanged, so
                    ' typing "3.5" with two digits stores 35000.
                    arraySndFnc(StateNum) = CInt(Decimal.Parse(CDec(TextBox.Text).ToString("F" & intParamDigit.ToString)) * 10000)
                End If
                ' Clamping can bring the value back to the received one, for example when a value
                ' above the maximum is typed and the received value already sits at the maximum.
                ' For that reason the font is chosen from the stored pending value, not from the
                ' typed text.
                If arraySndFnc(StateNum) = arrayRcvFnc(StateNum) Then
                    TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                             ' ゴシック
                Else
                    TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Bold, GraphicsUnit.Point, 128)                                ' ゴシック
                End If
                ' Writing the text raises TextChanged, which paints the box yellow while
                ' blnFncRcvEnd is True. The white assignment after the If block must stay after
                ' this line, or a confirmed box would still look unconfirmed and LostFocus would
                ' revert it.
                TextBox.Text = (CDec(arraySndFnc(StateNum)) / 10000).ToString("F" & intParamDigit.ToString)
            Else
                TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                                 ' ゴシック
                ' This overwrites any different value confirmed earlier in this box, so typing the
                ' received value again withdraws a pending change.
                arraySndFnc(StateNum) = arrayRcvFnc(StateNum)
                TextBox.Text = (CDec(arraySndFnc(StateNum)) / 10000).ToString("F" & intParamDigit.ToString)
            End If
            ' White marks the box as confirmed, so its LostFocus handler leaves the text and the
            ' bold font alone.
            TextBox.BackColor = Color.White
        Catch ex As Exception
            ' Text that CDec cannot parse, or that overflows Decimal, ends up here. Both the
            ' pending value and the box fall back to the received value.
            arraySndFnc(StateNum) = arrayRcvFnc(StateNum)
            TextBox.Text = (CDec(arrayRcvFnc(StateNum)) / 10000).ToString("F" & intParamDigit.ToString)
            TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                                 ' ゴシック
            ' As in the normal path, the text assignment above raises TextChanged, so the
            ' background is set to white only after it.
            TextBox.BackColor = Color.White
        End Try
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりValue変更時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewRis_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewRis.GotFocus
        'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
        If TxtVoltSlewRis.ReadOnly = True Then
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewRis_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewRis.LostFocus
        ' Yellow means the text was changed but not confirmed with Enter. A box confirmed by Enter
        ' is white, so its bold pending value survives the loss of focus.
        If TxtVoltSlewRis.BackColor = Color.Yellow Then '値が変更されているなら
            ' The box is reset from received slot 0, not from arraySndFnc, so the unconfirmed edit
            ' is dropped. The value is scaled back by 10000 and shown with intVolt_Digit decimals,
            ' as in the Enter path.
            TxtVoltSlewRis.Text = (CDec(arrayRcvFnc(0)) / 10000).ToString("F" & intVolt_Digit.ToString)
            TxtVoltSlewRis.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                             ' ゴシック
            ' Set after the text because the text assignment above turns the box yellow again
            ' through TextChanged.
            TxtVoltSlewRis.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewRis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtVoltSlewRis.KeyDown
        ' KeyData includes modifier keys, so only a plain Enter confirms. Shift+Enter or
        ' Ctrl+Enter does nothing here.
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' The rising and falling volt slew boxes share intVolt_MAX, intVolt_min and
            ' intVolt_Digit; only the slot differs.
            Text_KeyDown(frmMain.SendStateNum.VOLT_SLEW_RIS, TxtVoltSlewRis, intVolt_MAX, intVolt_min, intVolt_Digit)
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewRis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewRis.TextChanged
        ' While blnFncRcvEnd is False, text changes leave the background alone. Once it is True,
        ' every change turns the box yellow, including changes written by code in this form.
        If blnFncRcvEnd = True Then
            TxtVoltSlewRis.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りValue変更時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewFall_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewFall.GotFocus
        If TxtVoltSlewFall.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りTextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewFall_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewFall.LostFocus
        If TxtVoltSlewFall.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 1 is restored, using the same volt digit count as the rising box.
            TxtVoltSlewFall.Text = (CDec(arrayRcvFnc(1)) / 10000).ToString("F" & intVolt_Digit.ToString)
            TxtVoltSlewFall.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                             ' ゴシック
            TxtVoltSlewFall.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    'Volt ｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りTextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewFall_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtVoltSlewFall.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' Same volt limits and digits as the rising box; only the slot passed to Text_KeyDown
            ' changes.
            Text_KeyDown(frmMain.SendStateNum.VOLT_SLEW_FALL, TxtVoltSlewFall, intVolt_MAX, intVolt_min, intVolt_Digit)
        End If
    End Sub
    '----------------------------------------
    'Voltｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りTextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtVoltSlewFall_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtVoltSlewFall.TextChanged
        ' Marks the falling volt box as edited, under the same blnFncRcvEnd rule as the other
        ' boxes.
        If blnFncRcvEnd = True Then
            TxtVoltSlewFall.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりValue変更時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewRis_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCurrSlewRis.GotFocus
        'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
        If TxtCurrSlewRis.ReadOnly = True Then
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewRis_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCurrSlewRis.LostFocus
        If TxtCurrSlewRis.BackColor = Color.Yellow Then '値が変更されているなら
            ' Current boxes format with intCurr_Digit, and this one restores received slot 2.
            TxtCurrSlewRis.Text = (CDec(arrayRcvFnc(2)) / 10000).ToString("F" & intCurr_Digit.ToString)
            TxtCurrSlewRis.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                             ' ゴシック
            TxtCurrSlewRis.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewRis_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCurrSlewRis.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' The current slew boxes use intCurr_MAX and intCurr_min, which are also in units
            ' scaled by 10000.
            Text_KeyDown(frmMain.SendStateNum.CURR_SLEW_RIS, TxtCurrSlewRis, intCurr_MAX, intCurr_min, intCurr_Digit)
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立ち上がりTextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewRis_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCurrSlewRis.TextChanged
        If blnFncRcvEnd = True Then
            ' An edit made before blnFncRcvEnd is set leaves the box white, so LostFocus will not
            ' revert it.
            TxtCurrSlewRis.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りValue変更時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewFall_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtCurrSlewFall.GotFocus
        If TxtCurrSlewFall.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りTextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewFall_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCurrSlewFall.LostFocus
        If TxtCurrSlewFall.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 3 is restored for the falling current box.
            TxtCurrSlewFall.Text = (CDec(arrayRcvFnc(3)) / 10000).ToString("F" & intCurr_Digit.ToString)
            TxtCurrSlewFall.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                             ' ゴシック
            TxtCurrSlewFall.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    'Currｽﾙｰﾚｰﾄﾚｲﾄﾑ立下りTextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewFall_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtCurrSlewFall.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' Same current limits as the rising box, with slot CURR_SLEW_FALL.
            Text_KeyDown(frmMain.SendStateNum.CURR_SLEW_FALL, TxtCurrSlewFall, intCurr_MAX, intCurr_min, intCurr_Digit)
        End If
    End Sub
    '----------------------------------------
    'CurrｽﾙｰﾚｰﾄﾚｲﾄﾑTextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtCurrSlewFall_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtCurrSlewFall.TextChanged
        If blnFncRcvEnd = True Then
            TxtCurrSlewFall.BackColor = Color.Yellow
        End If
    End Sub

    '----------------------------------------
    '"その他"／"外部基準入力ｿｰｽ"変更時の処理
    '---------------------------------------- 
    Private Sub CmbVoltExtSour_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CmbVoltExtSour.SelectedIndexChanged
        ' Combo boxes skip the yellow and Enter cycle: each new selection is passed on at once
        ' together with its slot.
        Selected_Index_Changed(frmMain.SendStateNum.VOLT_EXT_SOUR, CmbVoltExtSour)
    End Sub
    '----------------------------------------
    '"その他"／"外部基準入力ﾚﾝｼﾞ"変更時の処理
    '----------------------------------------
    Private Sub CmbVoltExtRang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbVoltExtRang.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.VOLT_EXT_RANG, CmbVoltExtRang)
    End Sub
    '----------------------------------------
    '"その他"／"外部基準入力ｿｰｽ"変更時の処理
    '----------------------------------------
    Private Sub CmbCurrExtSour_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCurrExtSour.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.CURR_EXT_SOUR, CmbCurrExtSour)
    End Sub
    '----------------------------------------
    '"その他"／"外部基準入力ﾚﾝｼﾞ"変更時の処理
    '----------------------------------------
    Private Sub CmbcurrExtRang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbCurrExtRang.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.CURR_EXT_RANG, CmbCurrExtRang)
    End Sub
    '----------------------------------------
    '"表示設定"／"主に表示する値"変更時の処理
    '----------------------------------------
    Private Sub CmbSystConfGenInp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenInp.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_INP, CmbSystConfGenInp)
    End Sub
    '----------------------------------------
    '"DVMCPU情報"／"CONTINUITY PERMISSION"変更時の処理
    '----------------------------------------
    Private Sub CmbContPermMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbContPermMode.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.CONT_PERM_MODE, CmbContPermMode)
    End Sub
    '----------------------------------------
    '"表示設定"変更時の処理
    '----------------------------------------
    Private Sub CmbSystConfGen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGen.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN, CmbSystConfGen)
    End Sub
    '----------------------------------------
    ''"外部制御端子"／コンボボックス1変更時の処理  14.12.01 変更
    '----------------------------------------
    Private Sub CmbSystConfGenPo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenPo1.SelectedIndexChanged
        '「SAFE DISCHARGE」の確認  14.12.01 追加
        If CmbSystConfGenPo1.SelectedIndex = 24 AndAlso frmMain.GetOpt_SafeDischargeEnable = False Then
            ' Entry 24 is accepted only when the safe discharge option is enabled. Otherwise the
            ' combo is put back to the index received in slot 10. That assignment raises
            ' SelectedIndexChanged again, and a restored index other than 24 then goes to
            ' Selected_Index_Changed through the Else branch.
            CmbSystConfGenPo1.SelectedIndex = arrayRcvFnc(10)
        Else
            ' Any index other than 24, or 24 with the option enabled, is passed on as selected.
            Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_PO1, CmbSystConfGenPo1)
        End If
    End Sub
    '----------------------------------------
    ''"外部制御端子"／コンボボックス2変更時の処理  14.12.01 変更
    '----------------------------------------
    Private Sub CmbSystConfGenPo2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenPo2.SelectedIndexChanged
        '「SAFE DISCHARGE」の確認  14.12.01 追加
        If CmbSystConfGenPo2.SelectedIndex = 24 AndAlso frmMain.GetOpt_SafeDischargeEnable = False Then
            ' Same check as the first terminal combo, restoring from received slot 11.
            CmbSystConfGenPo2.SelectedIndex = arrayRcvFnc(11)
        Else
            Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_PO2, CmbSystConfGenPo2)
        End If
    End Sub
    '----------------------------------------
    ''"外部制御端子"／コンボボックス3変更時の処理  14.12.01 変更
    '----------------------------------------
    Private Sub CmbSystConfGenPo3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenPo3.SelectedIndexChanged
        '「SAFE DISCHARGE」の確認  14.12.01 追加
        If CmbSystConfGenPo3.SelectedIndex = 24 AndAlso frmMain.GetOpt_SafeDischargeEnable = False Then
            ' Same check, restoring the third terminal combo from received slot 12.
            CmbSystConfGenPo3.SelectedIndex = arrayRcvFnc(12)
        Else
            Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_PO3, CmbSystConfGenPo3)
        End If
    End Sub
    '----------------------------------------
    ''"外部制御端子"／コンボボックス4変更時の処理  14.12.01 変更
    '----------------------------------------
    Private Sub CmbSystConfGenPo4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenPo4.SelectedIndexChanged
        '「SAFE DISCHARGE」の確認  14.12.01 追加
        If CmbSystConfGenPo4.SelectedIndex = 24 AndAlso frmMain.GetOpt_SafeDischargeEnable = False Then
            ' Same check, restoring the fourth terminal combo from received slot 13.
            CmbSystConfGenPo4.SelectedIndex = arrayRcvFnc(13)
        Else
            Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_PO4, CmbSystConfGenPo4)
        End If
    End Sub
    '----------------------------------------
    ''"外部制御端子"／コンボボックス5変更時の処理  14.12.01 変更
    '----------------------------------------
    Private Sub CmbSystConfGenPo5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfGenPo5.SelectedIndexChanged
        '「SAFE DISCHARGE」の確認  14.12.01 追加
        If CmbSystConfGenPo5.SelectedIndex = 24 AndAlso frmMain.GetOpt_SafeDischargeEnable = False Then
            ' Same check, restoring the fifth terminal combo from received slot 14.
            CmbSystConfGenPo5.SelectedIndex = arrayRcvFnc(14)
        Else
            Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_GEN_PO5, CmbSystConfGenPo5)
        End If
    End Sub
    '----------------------------------------
    'SystResInterDispValue変更時の処理
    '----------------------------------------
    Private Sub TxtResInt_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtResInt.GotFocus
        'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
        If TxtResInt.ReadOnly = True Then
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    'SystResInterTextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtResInt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtResInt.LostFocus
        If TxtResInt.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 15 is restored, scaled by 10000 and shown with intResInt_Digit
            ' decimals.
            TxtResInt.Text = (CDec(arrayRcvFnc(15)) / 10000).ToString("F" & intResInt_Digit.ToString)
            TxtResInt.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                                  ' ゴシック
            TxtResInt.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    'SystResInterTextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtResInt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtResInt.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' intResInt_MAX and intResInt_min count in units of 1/10000 here, like every limit
            ' given to Text_KeyDown.
            Text_KeyDown(frmMain.SendStateNum.RES_INT, TxtResInt, intResInt_MAX, intResInt_min, intResInt_Digit)
        End If
    End Sub
    '----------------------------------------
    'SystResInterTextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtResInt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtResInt.TextChanged
        If blnFncRcvEnd = True Then
            ' From here, pressing Enter confirms the edit and losing focus discards it.
            TxtResInt.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    ''"外部制御端子"／"SYST_CONF_AISL"変更時の処理
    '----------------------------------------
    Private Sub CmbSystConfAisl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystConfAisl.SelectedIndexChanged
        ' Passed on at once, like the other combo selections.
        Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_AISL, CmbSystConfAisl)
    End Sub
    '----------------------------------------
    'OutputRPonModeコンボボックス変更時の処理
    '----------------------------------------
    Private Sub CmbOutpPon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbOutpPon.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.OUTP_PON, CmbOutpPon)
    End Sub
    '----------------------------------------
    ''"その他"／"システムの動作モード"変更時の処理
    '----------------------------------------
    Private Sub CmbSystKlocMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbSystKlocMode.SelectedIndexChanged
        Selected_Index_Changed(frmMain.SendStateNum.SYST_KLOC_MODE, CmbSystKlocMode)
    End Sub
    '----------------------------------------
    '"その他"／LAN設定変更時の処理
    '----------------------------------------
    Private Sub LANSetting_KeyDown(ByVal StateNum As frmMain.SendStateNum, ByVal TextBox As TextBox, ByVal intParamMax As Integer, ByVal intParamMin As Integer, ByVal strParamDigit As String)
        ' Unlike Text_KeyDown, LAN fields are plain integers with no 10000 scaling: the limits are
        ' in displayed units and the text itself becomes the pending value. strParamDigit is
        ' joined to "F", so "0" rounds to whole numbers; for example "12.6" becomes "13". Any CInt
        ' or CDec failure on the text goes to the Catch block.
        Try
            ' Both limits are inclusive and are checked before the special cases. A value at or
            ' beyond a limit is set to that limit and skips the port and first-octet rules below.
            If intParamMax <= CInt(TextBox.Text) Then
                TextBox.Text = intParamMax
            ElseIf CInt(TextBox.Text) <= intParamMin Then
                TextBox.Text = intParamMin
            ElseIf StateNum = frmMain.SendStateNum.SYST_COMM_LAN_PORT Then
                ' For the port, only 5025 or a value from 49152 to 65535 is kept: 5025 stays, 1000
                ' becomes 49152 and 70000 becomes 65535, unless the caller's own limits apply
                ' first.
                If CDec(TextBox.Text).ToString("F" & strParamDigit) = "5025" Then
                    TextBox.Text = "5025"
                ElseIf CDec(TextBox.Text) <= 49152 Then
                    TextBox.Text = "49152"
                ElseIf 65535 <= CDec(TextBox.Text) Then
                    TextBox.Text = "65535"
                Else
                    TextBox.Text = CDec(TextBox.Text).ToString("F" & strParamDigit)
                End If
            ElseIf StateNum = frmMain.SendStateNum.SYST_COMM_LAN_IPAD1 OrElse StateNum = frmMain.SendStateNum.SYST_COMM_LAN_GAT1 Then
                ' The first octet of the address and of the gateway ends up as only 10, 172 or
                ' 192. With limits 192 and 10, an entry of 5 becomes 10 and 200 becomes 192, and
                ' anything in between, such as 100, becomes 172.
                If CDec(TextBox.Text).ToString("F" & strParamDigit) = "10" Then
                    TextBox.Text = "10"
                ElseIf CDec(TextBox.Text).ToString("F" & strParamDigit) = "192" Then
                    TextBox.Text = "192"
                Else
                    TextBox.Text = "172"
                End If
            Else
                TextBox.Text = CDec(TextBox.Text).ToString("F" & strParamDigit)
            End If
            ' Bold marks a field whose normalized value differs from the received one.
            If arrayRcvFnc(StateNum) = CInt(TextBox.Text) Then
                TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                                 ' ゴシック
            Else
                TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Bold, GraphicsUnit.Point, 128)                                 ' ゴシック
            End If
            ' The normalized text, not a scaled number, is stored as the pending value.
            arraySndFnc(StateNum) = TextBox.Text
            ' Set after the text writes above, each of which turned the box yellow through
            ' TextChanged.
            TextBox.BackColor = Color.White
        Catch ex As Exception
            ' Text that cannot be parsed puts both the pending value and the box back to the
            ' received value.
            arraySndFnc(StateNum) = arrayRcvFnc(StateNum)
            TextBox.Text = arrayRcvFnc(StateNum)
            TextBox.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                                 ' ゴシック
            TextBox.BackColor = Color.White
        End Try
    End Sub
    '----------------------------------------
    '"その他"／SYST_COMM_LAN_IPAD1 Value変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad1.GotFocus
        If TxtSystCommLanIpad1.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad1 TextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad1.LostFocus
        If TxtSystCommLanIpad1.BackColor = Color.Yellow Then '値が変更されているなら
            ' LAN fields show the received value as it is, without scaling or formatting.
            TxtSystCommLanIpad1.Text = arrayRcvFnc(19)
            TxtSystCommLanIpad1.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanIpad1.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    '"その他"／SYST_COMM_LAN_IPAD1 TextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanIpad1.KeyDown
        ' Enter on the first octet normalizes it. When the value changes, it also re-initializes
        ' octets two to four so the address fits the new first octet. Each of those fields goes
        ' through LANSetting_KeyDown, so its pending value, font and background are updated as
        ' well.
        Try
            If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
                ' The entry is compared with the pending first octet, not the received one, so
                ' entering the current pending value again only clears the yellow mark.
                ' Non-numeric text makes CDec throw and goes to the Catch block without touching
                ' arraySndFnc.
                If arraySndFnc(19) <> CDec(TxtSystCommLanIpad1.Text) Then
                    LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD1, TxtSystCommLanIpad1, 192, 10, "0")
                    '初期化のため、IPアドレスの第2第3第4フィールドを追加
                    If arraySndFnc(19) = 172 Then
                        TxtSystCommLanIpad2.Text = "16"
                        ' The text is written first and then passed through LANSetting_KeyDown.
                        ' That stores it as a pending value, makes it bold if it differs from the
                        ' received value, and clears the yellow that the text write caused.
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, 31, 16, "0")
                        TxtSystCommLanIpad3.Text = "0"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD3, TxtSystCommLanIpad3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanIpad4.Text = "1"
                        ' The fourth octet uses int8bit_min + 1 as its lower limit, here and in
                        ' its own KeyDown handler.
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD4, TxtSystCommLanIpad4, int8bit_MAX, int8bit_min + 1, "0")
                    ElseIf arraySndFnc(19) = 192 Then
                        ' With 192 the second octet is fixed at 168, which gives 192.168.0.1.
                        TxtSystCommLanIpad2.Text = "168"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, 168, 168, "0")
                        TxtSystCommLanIpad3.Text = "0"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD3, TxtSystCommLanIpad3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanIpad4.Text = "1"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD4, TxtSystCommLanIpad4, int8bit_MAX, int8bit_min + 1, "0")
                    Else
                        ' Any other first octet, such as 10, gets 0, 0 and 1 with the full int8bit
                        ' range for the second and third octets.
                        TxtSystCommLanIpad2.Text = "0"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanIpad3.Text = "0"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD3, TxtSystCommLanIpad3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanIpad4.Text = "1"
                        LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD4, TxtSystCommLanIpad4, int8bit_MAX, int8bit_min + 1, "0")

                    End If
                Else
                    ' An unchanged value stores nothing; only the yellow edit mark is cleared.
                    TxtSystCommLanIpad1.BackColor = Color.White
                End If
            End If
        Catch ex As Exception
            ' Only the display is reverted here; arraySndFnc(19) keeps whatever it already held.
            TxtSystCommLanIpad1.Text = arrayRcvFnc(19)
            TxtSystCommLanIpad1.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanIpad1.BackColor = Color.White
        End Try
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad1 TextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad1.TextChanged
        If blnFncRcvEnd = True Then
            ' The box stays yellow until Enter confirms it or LostFocus restores received slot 19.
            TxtSystCommLanIpad1.BackColor = Color.Yellow
        End If
    End Sub

    '----------------------------------------
    '"その他"／SYST_COMM_LAN_IPAD2 Value変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad2_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad2.GotFocus
        If TxtSystCommLanIpad2.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad2 TextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad2.LostFocus
        If TxtSystCommLanIpad2.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 20 is restored for the second octet.
            TxtSystCommLanIpad2.Text = arrayRcvFnc(20)
            TxtSystCommLanIpad2.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanIpad2.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad2 TextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanIpad2.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' The range of the second octet depends on the pending first octet, not the received
            ' one. 172 allows 16 through 31, 192 allows only 168, and any other value allows the
            ' full int8bit range. These match the private IPv4 blocks 172.16–31.x and 192.168.x.
            If arraySndFnc(19) = 172 Then
                LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, 31, 16, "0")
            ElseIf arraySndFnc(19) = 192 Then
                ' With minimum and maximum both 168, any numeric entry ends up as 168.
                LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, 168, 168, "0")
            Else
                LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD2, TxtSystCommLanIpad2, int8bit_MAX, int8bit_min, "0")
            End If
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad2 TextBox変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad2.TextChanged
        If blnFncRcvEnd = True Then
            TxtSystCommLanIpad2.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    '"その他"／SYST_COMM_LAN_IPAD3 Value変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad3_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad3.GotFocus
        If TxtSystCommLanIpad3.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad3 TextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad3.LostFocus
        If TxtSystCommLanIpad3.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 21 is restored for the third octet.
            TxtSystCommLanIpad3.Text = arrayRcvFnc(21)
            TxtSystCommLanIpad3.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanIpad3.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad3 TextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad3_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanIpad3.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' The third octet takes the full int8bit range whatever the first octet is.
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD3, TxtSystCommLanIpad3, int8bit_MAX, int8bit_min, "0")
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad3 TextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad3.TextChanged
        If blnFncRcvEnd = True Then
            TxtSystCommLanIpad3.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    '"その他"／SYST_COMM_LAN_IPAD4 Value変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad4_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad4.GotFocus
        If TxtSystCommLanIpad4.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad4 TextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad4.LostFocus
        If TxtSystCommLanIpad4.BackColor = Color.Yellow Then '値が変更されているなら
            ' Received slot 22 is restored for the fourth octet.
            TxtSystCommLanIpad4.Text = arrayRcvFnc(22)
            TxtSystCommLanIpad4.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanIpad4.BackColor = Color.White
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad4 TextBoxでキーが押された時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad4_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanIpad4.KeyDown
        If e.KeyData = Keys.Enter Then       ' Enterキーが押されたとき
            ' The lower limit is int8bit_min + 1, which matches the default of 1 written when the
            ' first octet changes.
            LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_IPAD4, TxtSystCommLanIpad4, int8bit_MAX, int8bit_min + 1, "0")
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanIpad4 TextBoxの値が変化した時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanIpad4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanIpad4.TextChanged
        If blnFncRcvEnd = True Then
            TxtSystCommLanIpad4.BackColor = Color.Yellow
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanGateway1 Value変更時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanGateway1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat1.GotFocus
        If TxtSystCommLanGat1.ReadOnly = True Then
            'パラメータがReadOnly状態（read/write禁止）の時、フォーカスを外す
            Panel1.Focus()
            'このパネル以外が選択（フォーカスが設定）されると入力権限がないため
            'このパネルにフォーカスを移す必要がある。
        End If
    End Sub
    '----------------------------------------
    '"その他"／TxtSystCommLanGateway1 TextBoxのフォーカスが外れた時の処理
    '----------------------------------------
    Private Sub TxtSystCommLanGateway1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat1.LostFocus
        If TxtSystCommLanGat1.BackColor = Color.Yellow Then '値が変更されているなら
            ' The gateway's first octet is restored from received slot 24. On Enter it follows the
            ' same 10, 172 or 192 rule in LANSetting_KeyDown as the address.
            TxtSystCommLanGat1.Text = arrayRcvFnc(24)
            TxtSystCommLanGat1.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, 128)                         ' ゴシック
            TxtSystCommLanGat1.BackColor = Color.White
        End If
    End Sub

End Class
