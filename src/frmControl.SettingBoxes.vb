Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Confirms the setpoint box on Enter for the mode chosen in cmbOpeMode. Any other key only
    ''' marks the box as unconfirmed.
    ''' </summary>
    Private Sub txtPreset_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPreset.KeyDown
        ' Index 1 is CC, 2 is CP and 3 is CR. Any other index, including -1 with nothing selected,
        ' is handled as voltage.
        Select Case cmbOpeMode.SelectedIndex
            ' The CC branch works on dblCurr, shows it with intCurr_Digit decimals and falls back
            ' to hdnCurrVal when an entry is rejected.
            Case 1  '1:CC
                ' Each CDbl(txtPreset.Text) in this branch throws on empty or non-numeric text
                ' before dblCurr is assigned, so the Catch below shows the setpoint that was
                ' already held.
                Try
                    ' KeyData includes modifiers, so Shift+Enter or Ctrl+Enter counts as an
                    ' ordinary key and only marks the box yellow.
                    If e.KeyData = Keys.Enter Then
                        ' During an alarm the entry is discarded and the current setpoint
                        ' redisplayed. Exit Select skips the rest, so hdnCurrVal stays as it was.
                        If frmMain.blnAlarmOccurring Then
                            txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            Exit Select
                        Else
                            If frmMain.SWLimit.blnSoftCurrLim Then
                                ' Order matters here: software max first, then software min, then
                                ' the hardware range last so it always wins. With software 5–50
                                ' and hardware 0–40, an entry of 60 becomes 50 and then 40, and an
                                ' entry of 2 becomes 5.
                                If frmMain.SWLimit.dblSoftCurrMAX < CDbl(txtPreset.Text) Then
                                    pspCtrl.dblCurr = frmMain.SWLimit.dblSoftCurrMAX
                                ElseIf (frmMain.SWLimit.dblSoftCurrmin < pspCtrl.dblCurr_MAX) AndAlso (CDbl(txtPreset.Text) < frmMain.SWLimit.dblSoftCurrmin) Then
                                    ' This branch runs only when the soft minimum is below
                                    ' dblCurr_MAX and the entry is below that minimum. With a soft
                                    ' min of 45 and a hardware range of 0–40 it is skipped, so an
                                    ' entry of 2 stays 2 here and also passes the hardware check
                                    ' unchanged.
                                    pspCtrl.dblCurr = frmMain.SWLimit.dblSoftCurrmin
                                Else
                                    pspCtrl.dblCurr = CDbl(txtPreset.Text)
                                End If
                                ' This check runs on whatever value the soft step produced. A soft
                                ' maximum above dblCurr_MAX therefore cannot push the setpoint
                                ' past the hardware range.
                                If pspCtrl.dblCurr_MAX < pspCtrl.dblCurr Then
                                    pspCtrl.dblCurr = pspCtrl.dblCurr_MAX
                                ElseIf pspCtrl.dblCurr < pspCtrl.dblCurr_min Then
                                    pspCtrl.dblCurr = pspCtrl.dblCurr_min
                                End If
                            Else
                                ' With no software limit, an out-of-range entry is not clamped but
                                ' reverted to the last accepted value. With hardware 0–40 and last
                                ' value 12, an entry of 45 becomes 12.
                                pspCtrl.dblCurr = CDbl(txtPreset.Text)
                                If pspCtrl.dblCurr_MAX < pspCtrl.dblCurr Then
                                    ' hdnCurrVal is held as Decimal, so the fallback goes through
                                    ' an implicit Decimal-to-Double conversion here.
                                    pspCtrl.dblCurr = hdnCurrVal
                                ElseIf pspCtrl.dblCurr < pspCtrl.dblCurr_min Then
                                    pspCtrl.dblCurr = hdnCurrVal
                                End If
                            End If

                            ' Display is rounded to intCurr_Digit places, but dblCurr keeps the
                            ' full value. With 2 digits, 1.234 is stored as 1.234 and shown as
                            ' "1.23". Setting Text raises TextChanged, which turns the box yellow,
                            ' so the colour reset has to come after it.
                            txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            ' This is recorded only after a successful confirm, so the next
                            ' rejected entry falls back to this value.
                            hdnCurrVal = CDec(pspCtrl.dblCurr)
                        End If
                    Else
                        ' Every key other than a bare Enter turns the box yellow, even a key such
                        ' as an arrow that leaves the text unchanged.
                        txtPreset.BackColor = System.Drawing.Color.Yellow
                    End If
                Catch ex As Exception
                    ' Only a conversion failure reaches this point. dblCurr and hdnCurrVal are
                    ' untouched, so the box shows the last confirmed value and is marked as
                    ' confirmed again.
                    txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                    txtPreset.BackColor = System.Drawing.SystemColors.Window
                End Try
            ' The CP branch works on dblPow with intPow_Digit decimals and falls back to
            ' hdnPowVal. Of the four modes, only its soft limits depend on frmMain.blnW_View.
            Case 2  '2:CP
                Try
                    If e.KeyData = Keys.Enter Then
                        If frmMain.blnAlarmOccurring Then
                            txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            Exit Select
                        Else
                            If frmMain.SWLimit.blnSoftPowLim Then
                                ' Soft power limits are compared multiplied by 1000 in W view, so
                                ' dblSoftPowMAX 1.5 caps a W entry at 1500. The hardware range
                                ' below is applied unscaled in both views.
                                If frmMain.blnW_View Then       'W
                                    If (frmMain.SWLimit.dblSoftPowMAX * 1000) < CDbl(txtPreset.Text) Then
                                        pspCtrl.dblPow = frmMain.SWLimit.dblSoftPowMAX * 1000
                                    ElseIf (frmMain.SWLimit.dblSoftPowmin * 1000 < pspCtrl.dblPow_MAX) AndAlso (CDbl(txtPreset.Text) < frmMain.SWLimit.dblSoftPowmin * 1000) Then
                                        ' The soft-min guard is scaled as well. In W view with
                                        ' dblSoftPowmin 0.2 and dblPow_MAX 5000, 200 < 5000 holds,
                                        ' so an entry of 50 becomes 200.
                                        pspCtrl.dblPow = frmMain.SWLimit.dblSoftPowmin * 1000
                                    Else
                                        pspCtrl.dblPow = CDbl(txtPreset.Text)
                                    End If
                                Else                            'kW
                                    ' In kW view the soft limits are compared as stored, so with
                                    ' dblSoftPowMAX 1.5 an entry of 2 becomes 1.5.
                                    If frmMain.SWLimit.dblSoftPowMAX < CDbl(txtPreset.Text) Then
                                        pspCtrl.dblPow = frmMain.SWLimit.dblSoftPowMAX
                                    ElseIf (frmMain.SWLimit.dblSoftPowmin < pspCtrl.dblPow_MAX) AndAlso (CDbl(txtPreset.Text) < frmMain.SWLimit.dblSoftPowmin) Then
                                        pspCtrl.dblPow = frmMain.SWLimit.dblSoftPowmin
                                    Else
                                        pspCtrl.dblPow = CDbl(txtPreset.Text)
                                    End If
                                End If
                                ' dblPow_MAX and dblPow_min are applied as they are, whichever
                                ' view produced dblPow.
                                If pspCtrl.dblPow_MAX < pspCtrl.dblPow Then
                                    pspCtrl.dblPow = pspCtrl.dblPow_MAX
                                ElseIf pspCtrl.dblPow < pspCtrl.dblPow_min Then
                                    pspCtrl.dblPow = pspCtrl.dblPow_min
                                End If
                            Else
                                ' As in CC, an out-of-range entry reverts to hdnPowVal instead of
                                ' being clamped.
                                pspCtrl.dblPow = CDbl(txtPreset.Text)
                                If pspCtrl.dblPow_MAX < pspCtrl.dblPow Then
                                    ' With a hardware range of 0–5000 and hdnPowVal 300, an entry
                                    ' of 6000 is replaced by 300, not by 5000.
                                    pspCtrl.dblPow = hdnPowVal
                                ElseIf pspCtrl.dblPow < pspCtrl.dblPow_min Then
                                    pspCtrl.dblPow = hdnPowVal
                                End If
                            End If

                            ' The same intPow_Digit decimal count is used in both W and kW view,
                            ' because blnW_View does not affect formatting here.
                            txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            ' Only this confirm path updates hdnPowVal; the alarm path and the
                            ' Catch leave it as it was.
                            hdnPowVal = CDec(pspCtrl.dblPow)
                        End If
                    Else
                        txtPreset.BackColor = System.Drawing.Color.Yellow
                    End If
                Catch ex As Exception
                    ' A failed conversion leaves dblPow and hdnPowVal unchanged, so the held power
                    ' setpoint is shown again.
                    txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString)
                    txtPreset.BackColor = System.Drawing.SystemColors.Window
                End Try
            ' The CR branch works on dblRes and shows it with intRes_Digit decimals.
            Case 3  '3:CR
                Try
                    If e.KeyData = Keys.Enter Then
                        If frmMain.blnAlarmOccurring Then
                            txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            Exit Select
                        Else
                            ' Unlike the other modes, CR clamps to the hardware range even without
                            ' a software limit, and keeps no last-accepted value.
                            If frmMain.SWLimit.blnSoftResLim Then
                                If frmMain.SWLimit.dblSoftResMAX < CDbl(txtPreset.Text) Then
                                    pspCtrl.dblRes = frmMain.SWLimit.dblSoftResMAX
                                ElseIf (frmMain.SWLimit.dblSoftResmin < pspCtrl.dblRes_MAX) AndAlso (CDbl(txtPreset.Text) < frmMain.SWLimit.dblSoftResmin) Then
                                    ' As in CC, the soft minimum applies only when it lies below
                                    ' dblRes_MAX; otherwise the raw entry goes on to the hardware
                                    ' clamp.
                                    pspCtrl.dblRes = frmMain.SWLimit.dblSoftResmin
                                Else
                                    pspCtrl.dblRes = CDbl(txtPreset.Text)
                                End If
                                If pspCtrl.dblRes_MAX < pspCtrl.dblRes Then
                                    pspCtrl.dblRes = pspCtrl.dblRes_MAX
                                ElseIf pspCtrl.dblRes < pspCtrl.dblRes_min Then
                                    pspCtrl.dblRes = pspCtrl.dblRes_min
                                End If
                            Else
                                ' With a hardware range of 1–1000, an entry of 2000 becomes 1000
                                ' and an entry of 0.5 becomes 1. In CC, CP and voltage mode both
                                ' would revert to the held value instead.
                                pspCtrl.dblRes = CDbl(txtPreset.Text)
                                If pspCtrl.dblRes_MAX < pspCtrl.dblRes Then
                                    pspCtrl.dblRes = pspCtrl.dblRes_MAX
                                ElseIf pspCtrl.dblRes < pspCtrl.dblRes_min Then
                                    pspCtrl.dblRes = pspCtrl.dblRes_min
                                End If
                            End If

                            ' No fallback field is written here, because the CR branch never reads
                            ' one.
                            txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                        End If
                    Else
                        txtPreset.BackColor = System.Drawing.Color.Yellow
                    End If
                Catch ex As Exception
                    ' dblRes is unchanged after a conversion failure, so its held value is shown
                    ' again.
                    txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString)
                    txtPreset.BackColor = System.Drawing.SystemColors.Window
                End Try
            ' The voltage branch works on dblVolt with intVolt_Digit decimals and uses hdnVoltVal
            ' as its fallback.
            Case Else
                Try
                    If e.KeyData = Keys.Enter Then
                        If frmMain.blnAlarmOccurring Then
                            txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            Exit Select
                        Else
                            If frmMain.SWLimit.blnSoftVoltLim Then
                                If frmMain.SWLimit.dblSoftVoltMAX < CDbl(txtPreset.Text) Then
                                    pspCtrl.dblVolt = frmMain.SWLimit.dblSoftVoltMAX
                                ElseIf (frmMain.SWLimit.dblSoftVoltmin < pspCtrl.dblVolt_MAX) AndAlso (CDbl(txtPreset.Text) < frmMain.SWLimit.dblSoftVoltmin) Then
                                    pspCtrl.dblVolt = frmMain.SWLimit.dblSoftVoltmin
                                Else
                                    pspCtrl.dblVolt = CDbl(txtPreset.Text)
                                End If
                                ' With software limits 0–12 and a hardware range of 0–10, an entry
                                ' of 11 survives the soft check as 11 and is cut to 10 here.
                                If pspCtrl.dblVolt_MAX < pspCtrl.dblVolt Then
                                    pspCtrl.dblVolt = pspCtrl.dblVolt_MAX
                                ElseIf pspCtrl.dblVolt < pspCtrl.dblVolt_min Then
                                    pspCtrl.dblVolt = pspCtrl.dblVolt_min
                                End If
                            Else
                                ' As in CC, an out-of-range entry reverts to hdnVoltVal instead of
                                ' being clamped.
                                pspCtrl.dblVolt = CDbl(txtPreset.Text)
                                If pspCtrl.dblVolt_MAX < pspCtrl.dblVolt Then
                                    pspCtrl.dblVolt = hdnVoltVal
                                ElseIf pspCtrl.dblVolt < pspCtrl.dblVolt_min Then
                                    pspCtrl.dblVolt = hdnVoltVal
                                End If
                            End If

                            txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                            txtPreset.BackColor = System.Drawing.SystemColors.Window
                            ' Like hdnCurrVal and hdnPowVal, this is stored as Decimal. It becomes
                            ' the fallback for the next out-of-range entry when no soft voltage
                            ' limit is set.
                            hdnVoltVal = CDec(pspCtrl.dblVolt)
                        End If
                    Else
                        txtPreset.BackColor = System.Drawing.Color.Yellow
                    End If
                Catch ex As Exception
                    txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                    txtPreset.BackColor = System.Drawing.SystemColors.Window
                End Try
        End Select
    End Sub
    ''' <summary>
    ''' Any text change, including one made by code, marks the box as unconfirmed until Enter is
    ''' handled.
    ''' </summary>
    Private Sub txtPreset_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreset.TextChanged
        txtPreset.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Confirms txtOvp on Enter by clamping the entry to the hardware range and redisplaying it
    ''' with intOvp_Digit decimals.
    ''' </summary>
    Private Sub txtOvp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtOvp.KeyDown
        ' Any failure in the conversions below goes to the Catch, which restores the display from
        ' dblOvp.
        Try
            If e.KeyData = Keys.Enter Then
                ' OVP is the only box that stays editable during an alarm, and only when
                ' GetOpt_Enable() returns True. The other protection and limit boxes refuse all
                ' entries while an alarm is active.
                If frmMain.blnAlarmOccurring AndAlso Not frmMain.GetOpt_Enable() Then
                    ' For a refused entry the box shows dblOvp again, and Exit Sub leaves dblOvp
                    ' unchanged.
                    txtOvp.Text = pspCtrl.dblOvp.ToString("F" & pspCtrl.intOvp_Digit.ToString)
                    txtOvp.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                ' This is an implicit conversion from text. Empty or non-numeric text throws here
                ' before dblOvp changes, and the Catch then redisplays the old value.
                pspCtrl.dblOvp = txtOvp.Text
                ' The text is converted to Double for these comparisons, so they are numeric, not
                ' string, comparisons. Each bound tests the raw entry on its own; if min were
                ' above max, the min check would win. Thresholds get no software limit and no
                ' fallback value.
                If pspCtrl.dblOvp_MAX < txtOvp.Text Then
                    ' With a range of 5–66, the text "70" is stored as 70 first and replaced by 66
                    ' here. The text "3" passes this check and is raised to 5 below.
                    pspCtrl.dblOvp = pspCtrl.dblOvp_MAX
                End If
                If txtOvp.Text < pspCtrl.dblOvp_min Then
                    pspCtrl.dblOvp = pspCtrl.dblOvp_min
                End If
                ' Only the text is rounded; dblOvp keeps the full entry. With 2 digits, 12.3456 is
                ' stored as 12.3456 and shown as "12.35".
                txtOvp.Text = pspCtrl.dblOvp.ToString("F" & pspCtrl.intOvp_Digit.ToString)
                txtOvp.BackColor = System.Drawing.SystemColors.Window
            Else
                ' Other keys only mark the box yellow. If the box loses focus while still yellow,
                ' SettingBox_LostFocus shows dblOvp again.
                txtOvp.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            ' This is reached when the text is empty or not a number. dblOvp keeps its previous
            ' value because the conversion fails before the assignment completes.
            txtOvp.Text = pspCtrl.dblOvp.ToString("F" & pspCtrl.intOvp_Digit.ToString)
            txtOvp.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    ''' <summary>
    ''' This also fires when txtOvp_KeyDown writes a value back to Text, which is why that handler
    ''' sets the Window colour after the write.
    ''' </summary>
    Private Sub txtOvp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOvp.TextChanged
        txtOvp.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtPocp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPocp.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                ' Unlike txtOvp, there is no GetOpt_Enable exemption here, so any active alarm
                ' refuses the entry.
                If frmMain.blnAlarmOccurring Then
                    txtPocp.Text = pspCtrl.dblPocp.ToString("F" & pspCtrl.intPocp_Digit.ToString)
                    txtPocp.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblPocp = txtPocp.Text
                ' With a range of 0–30, "35" becomes 30 here and "-2" becomes 0 below. "abc"
                ' throws at the assignment above and goes to the Catch.
                If pspCtrl.dblPocp_MAX < txtPocp.Text Then
                    pspCtrl.dblPocp = pspCtrl.dblPocp_MAX
                End If
                If txtPocp.Text < pspCtrl.dblPocp_min Then
                    pspCtrl.dblPocp = pspCtrl.dblPocp_min
                End If
                txtPocp.Text = pspCtrl.dblPocp.ToString("F" & pspCtrl.intPocp_Digit.ToString)
                txtPocp.BackColor = System.Drawing.SystemColors.Window
            Else
                txtPocp.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            ' A conversion failure leaves dblPocp unchanged, so this shows the held value.
            txtPocp.Text = pspCtrl.dblPocp.ToString("F" & pspCtrl.intPocp_Digit.ToString)
            txtPocp.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    ''' <summary>
    ''' The yellow colour set here is what SettingBox_LostFocus checks before restoring dblPocp.
    ''' </summary>
    Private Sub txtPocp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPocp.TextChanged
        txtPocp.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtNocp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNocp.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                ' A refusal resets only the text; dblNocp keeps its confirmed value.
                If frmMain.blnAlarmOccurring Then
                    txtNocp.Text = pspCtrl.dblNocp.ToString("F" & pspCtrl.intNocp_Digit.ToString)
                    txtNocp.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblNocp = txtNocp.Text
                If pspCtrl.dblNocp_MAX < txtNocp.Text Then
                    pspCtrl.dblNocp = pspCtrl.dblNocp_MAX
                End If
                If txtNocp.Text < pspCtrl.dblNocp_min Then
                    pspCtrl.dblNocp = pspCtrl.dblNocp_min
                End If
                ' The redisplay also normalises the text, so "4" with intNocp_Digit 2 is shown as
                ' "4.00".
                txtNocp.Text = pspCtrl.dblNocp.ToString("F" & pspCtrl.intNocp_Digit.ToString)
                txtNocp.BackColor = System.Drawing.SystemColors.Window
            Else
                txtNocp.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtNocp.Text = pspCtrl.dblNocp.ToString("F" & pspCtrl.intNocp_Digit.ToString)
            txtNocp.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtNocp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNocp.TextChanged
        txtNocp.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtPopp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPopp.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                ' A refusal restores the text from dblPopp and leaves the confirmed value as it
                ' was.
                If frmMain.blnAlarmOccurring Then
                    txtPopp.Text = pspCtrl.dblPopp.ToString("F" & pspCtrl.intPopp_Digit.ToString)
                    txtPopp.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblPopp = txtPopp.Text
                ' dblPopp briefly holds the raw entry; these two checks replace it when it lies
                ' outside dblPopp_MAX and dblPopp_min.
                If pspCtrl.dblPopp_MAX < txtPopp.Text Then
                    pspCtrl.dblPopp = pspCtrl.dblPopp_MAX
                End If
                If txtPopp.Text < pspCtrl.dblPopp_min Then
                    pspCtrl.dblPopp = pspCtrl.dblPopp_min
                End If
                txtPopp.Text = pspCtrl.dblPopp.ToString("F" & pspCtrl.intPopp_Digit.ToString)
                txtPopp.BackColor = System.Drawing.SystemColors.Window
            Else
                txtPopp.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtPopp.Text = pspCtrl.dblPopp.ToString("F" & pspCtrl.intPopp_Digit.ToString)
            txtPopp.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtPopp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPopp.TextChanged
        txtPopp.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtNopp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNopp.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                If frmMain.blnAlarmOccurring Then
                    txtNopp.Text = pspCtrl.dblNopp.ToString("F" & pspCtrl.intNopp_Digit.ToString)
                    txtNopp.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                ' A failing conversion throws here before dblNopp changes, so the Catch shows the
                ' earlier threshold.
                pspCtrl.dblNopp = txtNopp.Text
                If pspCtrl.dblNopp_MAX < txtNopp.Text Then
                    pspCtrl.dblNopp = pspCtrl.dblNopp_MAX
                End If
                If txtNopp.Text < pspCtrl.dblNopp_min Then
                    pspCtrl.dblNopp = pspCtrl.dblNopp_min
                End If
                txtNopp.Text = pspCtrl.dblNopp.ToString("F" & pspCtrl.intNopp_Digit.ToString)
                txtNopp.BackColor = System.Drawing.SystemColors.Window
            Else
                txtNopp.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtNopp.Text = pspCtrl.dblNopp.ToString("F" & pspCtrl.intNopp_Digit.ToString)
            txtNopp.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtNopp_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNopp.TextChanged
        txtNopp.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtUvl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUvl.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                If frmMain.blnAlarmOccurring Then
                    txtUvl.Text = pspCtrl.dblUvl.ToString("F" & pspCtrl.intUvl_Digit.ToString)
                    txtUvl.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblUvl = txtUvl.Text
                ' An entry equal to a bound passes both strict checks. With a range of 0–60, an
                ' entry of 60 is kept as 60.
                If pspCtrl.dblUvl_MAX < txtUvl.Text Then
                    pspCtrl.dblUvl = pspCtrl.dblUvl_MAX
                End If
                If txtUvl.Text < pspCtrl.dblUvl_min Then
                    pspCtrl.dblUvl = pspCtrl.dblUvl_min
                End If
                txtUvl.Text = pspCtrl.dblUvl.ToString("F" & pspCtrl.intUvl_Digit.ToString)
                txtUvl.BackColor = System.Drawing.SystemColors.Window
            Else
                txtUvl.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtUvl.Text = pspCtrl.dblUvl.ToString("F" & pspCtrl.intUvl_Digit.ToString)
            txtUvl.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtUvl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUvl.TextChanged
        txtUvl.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtLvl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLvl.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                If frmMain.blnAlarmOccurring Then
                    txtLvl.Text = pspCtrl.dblLvl.ToString("F" & pspCtrl.intLvl_Digit.ToString)
                    txtLvl.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblLvl = txtLvl.Text
                ' Empty text throws at the assignment above, so dblLvl keeps its held value and
                ' the Catch shows it.
                If pspCtrl.dblLvl_MAX < txtLvl.Text Then
                    pspCtrl.dblLvl = pspCtrl.dblLvl_MAX
                End If
                If txtLvl.Text < pspCtrl.dblLvl_min Then
                    pspCtrl.dblLvl = pspCtrl.dblLvl_min
                End If
                txtLvl.Text = pspCtrl.dblLvl.ToString("F" & pspCtrl.intLvl_Digit.ToString)
                txtLvl.BackColor = System.Drawing.SystemColors.Window
            Else
                txtLvl.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtLvl.Text = pspCtrl.dblLvl.ToString("F" & pspCtrl.intLvl_Digit.ToString)
            txtLvl.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtLvl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLvl.TextChanged
        txtLvl.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' Same clamping as txtOvp_KeyDown, but entries are refused during any alarm.
    ''' </summary>
    Private Sub txtPcl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPcl.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                If frmMain.blnAlarmOccurring Then
                    txtPcl.Text = pspCtrl.dblPcl.ToString("F" & pspCtrl.intPcl_Digit.ToString)
                    txtPcl.BackColor = System.Drawing.SystemColors.Window
                    Exit Sub
                End If
                pspCtrl.dblPcl = txtPcl.Text
                If pspCtrl.dblPcl_MAX < txtPcl.Text Then
                    pspCtrl.dblPcl = pspCtrl.dblPcl_MAX
                End If
                If txtPcl.Text < pspCtrl.dblPcl_min Then
                    pspCtrl.dblPcl = pspCtrl.dblPcl_min
                End If
                ' Only the shown text is rounded to intPcl_Digit decimals. With 1 digit, 7.26 is
                ' shown as "7.3" while dblPcl holds 7.26.
                txtPcl.Text = pspCtrl.dblPcl.ToString("F" & pspCtrl.intPcl_Digit.ToString)
                txtPcl.BackColor = System.Drawing.SystemColors.Window
            Else
                txtPcl.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            txtPcl.Text = pspCtrl.dblPcl.ToString("F" & pspCtrl.intPcl_Digit.ToString)
            txtPcl.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub
    Private Sub txtPcl_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPcl.TextChanged
        txtPcl.BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' txtNcl / txtPpl / txtNpl：txtPcl_KeyDown と同じ。Enter で上下限に丸めて確定し、アラーム中は受け付けない
    ''' </summary>
    Private Sub txtNcl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNcl.KeyDown
        ' pspCtrl.dblNcl is passed ByRef, so the clamped value that LimitBox_KeyDown writes is
        ' stored back into it.
        LimitBox_KeyDown(e, txtNcl, pspCtrl.dblNcl, pspCtrl.dblNcl_MAX, pspCtrl.dblNcl_min, pspCtrl.intNcl_Digit)
    End Sub
    Private Sub txtPpl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPpl.KeyDown
        LimitBox_KeyDown(e, txtPpl, pspCtrl.dblPpl, pspCtrl.dblPpl_MAX, pspCtrl.dblPpl_min, pspCtrl.intPpl_Digit)
    End Sub
    Private Sub txtNpl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNpl.KeyDown
        LimitBox_KeyDown(e, txtNpl, pspCtrl.dblNpl, pspCtrl.dblNpl_MAX, pspCtrl.dblNpl_min, pspCtrl.intNpl_Digit)
    End Sub
    ''' <summary>
    ''' txtNcl, txtPpl and txtNpl share this handler; the cast of sender picks which box turns
    ''' yellow.
    ''' </summary>
    Private Sub LimitBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNcl.TextChanged, txtPpl.TextChanged, txtNpl.TextChanged
        CType(sender, TextBox).BackColor = System.Drawing.Color.Yellow
    End Sub

    ''' <summary>
    ''' This confirm logic is shared by txtNcl, txtPpl and txtNpl. dblValue is the held value and is
    ''' updated ByRef; dblMax, dblMin and intDigit give that box's range and decimal count.
    ''' </summary>
    Private Sub LimitBox_KeyDown(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal txtBox As TextBox, ByRef dblValue As Double, ByVal dblMax As Double, ByVal dblMin As Double, ByVal intDigit As Integer)
        Try
            If e.KeyData = Keys.Enter Then
                ' During an alarm dblValue is left as it is, but the lines below still run. The
                ' box is therefore reset to the held value, as the early exits in the other
                ' threshold handlers do.
                If Not frmMain.blnAlarmOccurring Then
                    ' Max followed by Min clamps in one step. With a range of 0–40, 45 gives
                    ' Max(45,0)=45 and then Min(45,40)=40, and -3 gives 0. If dblMin were above
                    ' dblMax, dblMax would win; in txtPcl_KeyDown the min check would win.
                    dblValue = Math.Min(Math.Max(CDbl(txtBox.Text), dblMin), dblMax)
                End If
                txtBox.Text = dblValue.ToString("F" & intDigit.ToString)
                txtBox.BackColor = System.Drawing.SystemColors.Window
            Else
                txtBox.BackColor = System.Drawing.Color.Yellow
            End If
        Catch ex As Exception
            ' CDbl throws before dblValue is assigned, so the held value is shown again.
            txtBox.Text = dblValue.ToString("F" & intDigit.ToString)
            txtBox.BackColor = System.Drawing.SystemColors.Window
        End Try
    End Sub

    ''' <summary>
    ''' 保護・制限の入力欄：Enter で確定しないまま（黄色のまま）フォーカスを離れたら、保持している値の表示へ戻す
    ''' </summary>
    Private Sub SettingBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOvp.LostFocus, txtPocp.LostFocus, txtNocp.LostFocus, txtPopp.LostFocus, txtNopp.LostFocus, txtUvl.LostFocus, txtLvl.LostFocus, txtPcl.LostFocus, txtNcl.LostFocus, txtPpl.LostFocus, txtNpl.LostFocus
        ' sender is always one of the eleven boxes in the Handles list, so the cast holds.
        ' txtPreset is not in that list, so an unconfirmed setpoint keeps its edited text and
        ' yellow colour when it loses focus.
        Dim txtBox As TextBox = CType(sender, TextBox)
        ' A box that is not yellow has already been confirmed or reset, so its text is left as
        ' shown.
        If txtBox.BackColor <> System.Drawing.Color.Yellow Then Exit Sub
        ' The three arrays are parallel: this box's position selects its value and decimal count
        ' in the next two. A box added to the Handles list must go at the same position in all
        ' three, or i is -1 and the lookups throw.
        Dim i As Integer = Array.IndexOf(New TextBox() {txtOvp, txtPocp, txtNocp, txtPopp, txtNopp, txtUvl, txtLvl, txtPcl, txtNcl, txtPpl, txtNpl}, txtBox)
        ' The arrays are built on each call, so they read the current pspCtrl values at the moment
        ' focus leaves.
        Dim dblValue As Double = New Double() {pspCtrl.dblOvp, pspCtrl.dblPocp, pspCtrl.dblNocp, pspCtrl.dblPopp, pspCtrl.dblNopp, pspCtrl.dblUvl, pspCtrl.dblLvl, pspCtrl.dblPcl, pspCtrl.dblNcl, pspCtrl.dblPpl, pspCtrl.dblNpl}(i)
        Dim intDigit As Integer = New Integer() {pspCtrl.intOvp_Digit, pspCtrl.intPocp_Digit, pspCtrl.intNocp_Digit, pspCtrl.intPopp_Digit, pspCtrl.intNopp_Digit, pspCtrl.intUvl_Digit, pspCtrl.intLvl_Digit, pspCtrl.intPcl_Digit, pspCtrl.intNcl_Digit, pspCtrl.intPpl_Digit, pspCtrl.intNpl_Digit}(i)
        ' This uses the same format as the KeyDown handlers, so a discarded edit shows exactly
        ' what a refused Enter would show.
        txtBox.Text = dblValue.ToString("F" & intDigit.ToString)
        txtBox.BackColor = System.Drawing.SystemColors.Window
    End Sub

End Class
