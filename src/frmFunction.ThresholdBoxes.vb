Option Explicit On

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Yellow marks an unsent edit. Leaving the field drops that edit and shows the device's value
    ''' again.
    ''' </summary>
    Private Sub txtSystConfExtVoltThrHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrHigh.LostFocus
        ' The colour is the only test, so a white field keeps its text when it loses the focus,
        ' and only an edit that TextChanged marked is replaced by the received value.
        If txtSystConfExtVoltThrHigh.BackColor = Color.Yellow Then
            ' For example, 123456 / 10000 with two digits shows "12.35". The Decimal division is
            ' exact before the format rounds it.
            txtSystConfExtVoltThrHigh.Text = (CDec(arrayRcvFnc(38)) / 10000D).ToString("F" + intVolt_Digit.ToString)
            ' The font is rebuilt as a regular 9-point face, whatever font the field had while it
            ' was being edited.
            txtSystConfExtVoltThrHigh.Font = New System.Drawing.Font("Meiryo UI", CType(9, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            ' This must come after the Text assignment, because that assignment raises
            ' TextChanged, which turns the field yellow again.
            txtSystConfExtVoltThrHigh.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' Text_KeyDown receives the send-state number, the field, the upper and lower limits from
    ''' sdifMax and sdifMin, and the digit count, so the handlers below differ only in these
    ''' arguments.
    ''' </summary>
    Private Sub txtSystConfExtVoltThrHigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtVoltThrHigh.KeyDown
        ' KeyData equals Enter only when Shift, Ctrl and Alt are not held, so a modified Enter
        ' sends nothing. The maximum is passed before the minimum.
        If e.KeyData = Keys.Enter Then Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_HIGH, txtSystConfExtVoltThrHigh, sdifMax.intConfExtVoltThrHigh, sdifMin.intConfExtVoltThrHigh, intVolt_Digit)
    End Sub

    Private Sub txtSystConfExtVoltThrHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrHigh.TextChanged
        ' Any change after loading, typed or not, marks the field as unsent.
        If blnFncRcvEnd Then txtSystConfExtVoltThrHigh.BackColor = Color.Yellow
    End Sub

    Private Sub txtSystConfExtVoltThrLow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrLow.GotFocus
        ' A read-only field hands the focus to the panel, so it never holds the caret.
        If txtSystConfExtVoltThrLow.ReadOnly = True Then
            Me.Panel1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This works like the high-voltage field but restores from slot 39 of arrayRcvFnc, using the
    ''' same voltage digit count.
    ''' </summary>
    Private Sub txtSystConfExtVoltThrLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrLow.LostFocus
        If txtSystConfExtVoltThrLow.BackColor = Color.Yellow Then
            ' For example, a slot holding 5000 with intVolt_Digit at 3 gives the format "F3" and
            ' shows "0.500". CDec raises an exception if the slot does not convert to a number,
            ' and nothing here catches it.
            txtSystConfExtVoltThrLow.Text = (CDec(arrayRcvFnc(39)) / 10000D).ToString("F" + intVolt_Digit.ToString)
            txtSystConfExtVoltThrLow.Font = New System.Drawing.Font("Meiryo UI", CType(9, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            ' White is set last so that the TextChanged raised by the Text assignment above does
            ' not leave the field yellow.
            txtSystConfExtVoltThrLow.BackColor = System.Drawing.Color.White
        End If
    End Sub

    Private Sub txtSystConfExtVoltThrLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtVoltThrLow.KeyDown
        ' The low limits of the voltage pair are passed here, in the same maximum-then-minimum
        ' order as for the high field.
        If e.KeyData = Keys.Enter Then Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_THR_LOW, txtSystConfExtVoltThrLow, sdifMax.intConfExtVoltThrLow, sdifMin.intConfExtVoltThrLow, intVolt_Digit)
    End Sub

    Private Sub txtSystConfExtVoltThrLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrLow.TextChanged
        ' Text written before blnFncRcvEnd is set leaves the colour unchanged, so loaded values
        ' start out white.
        If blnFncRcvEnd Then txtSystConfExtVoltThrLow.BackColor = Color.Yellow
    End Sub

    Private Sub txtSystConfExtCurrThrHigh_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrHigh.GotFocus
        ' As with the low-voltage field, a read-only field passes the focus on at once.
        If txtSystConfExtCurrThrHigh.ReadOnly = True Then
            Me.Panel1.Focus()
        End If
    End Sub

    Private Sub txtSystConfExtCurrThrHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrHigh.LostFocus
        If txtSystConfExtCurrThrHigh.BackColor = Color.Yellow Then
            ' Current values use intCurr_Digit rather than the voltage digit count. For example,
            ' 12345 with two digits gives 1.2345, shown as "1.23".
            txtSystConfExtCurrThrHigh.Text = (CDec(arrayRcvFnc(40)) / 10000D).ToString("F" + intCurr_Digit.ToString)
            txtSystConfExtCurrThrHigh.Font = New System.Drawing.Font("Meiryo UI", CType(9, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            ' As above, white must follow the Text assignment, or the TextChanged it raises would
            ' turn the field yellow again.
            txtSystConfExtCurrThrHigh.BackColor = System.Drawing.Color.White
        End If
    End Sub

    Private Sub txtSystConfExtCurrThrHigh_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtCurrThrHigh.KeyDown
        ' Only an unmodified Enter sends, with the high-current limits taken from sdifMax and
        ' sdifMin.
        If e.KeyData = Keys.Enter Then Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_HIGH, txtSystConfExtCurrThrHigh, sdifMax.intConfExtCurrThrHigh, sdifMin.intConfExtCurrThrHigh, intCurr_Digit)
    End Sub

    Private Sub txtSystConfExtCurrThrHigh_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrHigh.TextChanged
        ' A change made in code after loading also turns the field yellow, not only one that is
        ' typed.
        If blnFncRcvEnd Then txtSystConfExtCurrThrHigh.BackColor = Color.Yellow
    End Sub

    Private Sub txtSystConfExtCurrThrLow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrLow.GotFocus
        ' A read-only field cannot keep the focus, so the caret never stays in it.
        If txtSystConfExtCurrThrLow.ReadOnly = True Then
            Me.Panel1.Focus()
        End If
    End Sub

    Private Sub txtSystConfExtCurrThrLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrLow.LostFocus
        If txtSystConfExtCurrThrLow.BackColor = Color.Yellow Then
            ' The low-current field restores from slot 41, the slot after the high-current field's
            ' slot 40, with the current digit count.
            txtSystConfExtCurrThrLow.Text = (CDec(arrayRcvFnc(41)) / 10000D).ToString("F" + intCurr_Digit.ToString)
            txtSystConfExtCurrThrLow.Font = New System.Drawing.Font("Meiryo UI", CType(9, Single), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
            ' White comes after the text and font are restored, for the same TextChanged reason as
            ' in the other fields.
            txtSystConfExtCurrThrLow.BackColor = System.Drawing.Color.White
        End If
    End Sub

    Private Sub txtSystConfExtCurrThrLow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtCurrThrLow.KeyDown
        ' The arguments mirror the high-current handler, but with the low-current limits.
        If e.KeyData = Keys.Enter Then Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_CURR_THR_LOW, txtSystConfExtCurrThrLow, sdifMax.intConfExtCurrThrLow, sdifMin.intConfExtCurrThrLow, intCurr_Digit)
    End Sub

    Private Sub txtSystConfExtCurrThrLow_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrThrLow.TextChanged
        ' The yellow set here is what the LostFocus handler above tests before it reverts the
        ' field.
        If blnFncRcvEnd Then txtSystConfExtCurrThrLow.BackColor = Color.Yellow
    End Sub
End Class
