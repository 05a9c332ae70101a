' Soft voltage, current, power and resistance limits are edited as MAX/min text box pairs, and
' each pair has a check box that enables or disables it together with its labels. Entering a value
' is a three-step cycle. Any edit after load turns the box yellow. Enter validates the text,
' clamps it to SW_LIMIT_MAX/SW_LIMIT_MIN and keeps min below MAX, then turns the box white.
' Leaving a box that is still yellow puts back the saved My.Settings value. blnPressEnter is
' shared across all the boxes so that the focus-loss handlers stay out of the way while an Enter
' is being handled.
Imports System.IO.Ports

Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fires whenever the page changes, whether from the tab headings or from TreeView1_AfterSelect
    ''' setting SelectedIndex, so a tree click ends with focus back on the tree.
    ''' </summary>
    Private Sub tabControl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Indices 0 to 4 are mapped to TabPage1 to TabPage5 in order. Any other index matches no
        ' case and leaves the selection as it is.
        Select Case TabControl1.SelectedIndex
            Case 0 : TabControl1.SelectedTab = TabPage1
            Case 1 : TabControl1.SelectedTab = TabPage2
            Case 2 : TabControl1.SelectedTab = TabPage3
            Case 3 : TabControl1.SelectedTab = TabPage4
            Case 4 : TabControl1.SelectedTab = TabPage5
        End Select
        TreeView1.Select() 'Reset focus so keyboard can be used for other forms


    End Sub

    ''' <summary>
    ''' e.Node.Index is the node's position among its siblings, so a top-level node at position 2
    ''' selects the third page. Assigning SelectedIndex then runs tabControl_SelectedIndexChanged,
    ''' which returns focus to TreeView1.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' ツリーがタブの見出しを覆っているので、ページはここで切り替える（ノードの並びは TabPage1～5 と同じ）
        TabControl1.SelectedIndex = e.Node.Index
    End Sub

#Region "Soft limits"

    ''' <summary>
    ''' Enables or disables the voltage MAX/min boxes together with their four labels, so a cleared
    ''' check box greys out the whole voltage group.
    ''' </summary>
    Private Sub chkSoftVoltLim_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSoftVoltLim.CheckedChanged
        ' Both branches touch the same six controls, so the enabled state of the group always
        ' matches the check box state after each change.
        If chkSoftVoltLim.Checked Then
            txtSoftVoltMAX.Enabled = True
            txtSoftVoltmin.Enabled = True
            Label14.Enabled = True
            Label18.Enabled = True
            Label20.Enabled = True
            Label27.Enabled = True
        Else
            txtSoftVoltMAX.Enabled = False
            txtSoftVoltmin.Enabled = False
            Label14.Enabled = False
            Label18.Enabled = False
            Label20.Enabled = False
            Label27.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same for the current pair: its two boxes and its four labels follow chkSoftCurrLim.
    ''' </summary>
    Private Sub chkSoftCurrLim_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSoftCurrLim.CheckedChanged
        If chkSoftCurrLim.Checked Then
            txtSoftCurrMAX.Enabled = True
            Label24.Enabled = True
            txtSoftCurrmin.Enabled = True
            Label17.Enabled = True
            Label29.Enabled = True
            Label30.Enabled = True
        Else
            txtSoftCurrMAX.Enabled = False
            Label24.Enabled = False
            txtSoftCurrmin.Enabled = False
            Label17.Enabled = False
            Label29.Enabled = False
            Label30.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same for the power pair and its four labels, following chkSoftPowLim.
    ''' </summary>
    Private Sub chkSoftPowLim_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSoftPowLim.CheckedChanged
        If chkSoftPowLim.Checked Then
            txtSoftPowMAX.Enabled = True
            Label37.Enabled = True
            txtSoftPowmin.Enabled = True
            Label38.Enabled = True
            Label33.Enabled = True
            Label35.Enabled = True
        Else
            txtSoftPowMAX.Enabled = False
            Label37.Enabled = False
            txtSoftPowmin.Enabled = False
            Label38.Enabled = False
            Label33.Enabled = False
            Label35.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Does the same for the resistance pair and its four labels, following chkSoftResLim.
    ''' </summary>
    Private Sub chkSoftResLim_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkSoftResLim.CheckedChanged
        If chkSoftResLim.Checked Then
            txtSoftResMAX.Enabled = True
            Label1.Enabled = True
            txtSoftResmin.Enabled = True
            Label2.Enabled = True
            Label3.Enabled = True
            Label4.Enabled = True
        Else
            txtSoftResMAX.Enabled = False
            Label1.Enabled = False
            txtSoftResmin.Enabled = False
            Label2.Enabled = False
            Label3.Enabled = False
            Label4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the voltage MAX box when Enter is pressed. Blank text is accepted; a value at or
    ''' above SW_LIMIT_MAX is clamped; if min is blank, the value only has to be above SW_LIMIT_MIN;
    ''' otherwise it is forced above the min value. Any conversion error restores the saved setting.
    ''' </summary>
    Private Sub txtSoftVoltMAX_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSoftVoltMAX.KeyDown
        Try
            ' Only a bare Enter is handled. Keys with modifiers, and every other key, pass through
            ' untouched.
            If e.KeyData = Keys.Enter Then
                ' Raised before any Text assignment below, so the LostFocus handlers see an Enter
                ' in progress and do not revert the value.
                blnPressEnter = True
                If txtSoftVoltMAX.Text = "" Then 'Accept blank entry
                    txtSoftVoltMAX.BackColor = System.Drawing.Color.White
                ElseIf SW_LIMIT_MAX <= CDec(txtSoftVoltMAX.Text) Then 'Do not set this higher than maximum (SW_LIMIT_MAX)
                    ' Example: with SW_LIMIT_MAX at 50, typing 75 writes "50.0000". A value
                    ' exactly equal to the limit takes this branch too and is rewritten in
                    ' four-decimal form.
                    txtSoftVoltMAX.Text = SW_LIMIT_MAX.ToString("F4")
                    ' The colour is set after the Text assignment because that assignment runs
                    ' TextChanged, which turns the box yellow again. Reversing the two lines would
                    ' leave the box yellow.
                    txtSoftVoltMAX.BackColor = System.Drawing.Color.White
                ElseIf txtSoftVoltmin.Text = "" Then 'Accept any value if other field is blank
                    ' With no min to compare against, a value at or below SW_LIMIT_MIN is replaced
                    ' by the fixed text below instead of being kept.
                    If CDec(txtSoftVoltMAX.Text) <= SW_LIMIT_MIN Then
                        txtSoftVoltMAX.Text = "-9999.9998"
                    Else
                        ' Normalises the entry to four decimals, so "3.5" becomes "3.5000" and
                        ' "1.23456" becomes "1.2346".
                        txtSoftVoltMAX.Text = CDec(txtSoftVoltMAX.Text).ToString("F4")
                    End If
                    txtSoftVoltMAX.BackColor = System.Drawing.Color.White
                Else
                    ' Both boxes are converted here. If the min box holds text that CDec cannot
                    ' convert, the exception is caught and this box falls back to its saved
                    ' setting.
                    If CDec(txtSoftVoltMAX.Text) <= CDec(txtSoftVoltmin.Text) Then
                        ' Example: with min at "2.5000", typing 2 or 2.5 gives 2.5 + 0.0001 =
                        ' "2.5001". MAX therefore always ends up strictly greater than min.
                        txtSoftVoltMAX.Text = (CDec(txtSoftVoltmin.Text) + 0.0001D).ToString("F4")
                    Else
                        txtSoftVoltMAX.Text = CDec(txtSoftVoltMAX.Text).ToString("F4")
                    End If
                    txtSoftVoltMAX.BackColor = System.Drawing.Color.White
                End If
                ' Reached only when no conversion failed. After a failure the catch block runs and
                ' clears the flag itself.
                blnPressEnter = False
            End If
        Catch ex As Exception
            ' Reached when CDec rejects the text, for example "abc" or an empty-looking value with
            ' letters in it. The box is then reset to the last saved SoftVoltMAX rather than left
            ' holding the invalid text.
            blnPressEnter = False
            ' The saved value is reformatted with "F4", so it appears in the same four-decimal
            ' form as accepted entries.
            txtSoftVoltMAX.Text = CDec(My.Settings("SoftVoltMAX")).ToString("F4")
            txtSoftVoltMAX.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    ''' <summary>
    ''' Yellow marks an edit not yet confirmed with Enter. LostFocus uses this colour as its signal
    ''' that the text should be reverted.
    ''' </summary>
    Private Sub txtSoftVoltMAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftVoltMAX.TextChanged
        ' blnfrmLoadEnd keeps text filled in while the form loads from colouring the boxes, so
        ' they start out white.
        If blnfrmLoadEnd = True Then
            txtSoftVoltMAX.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' The value is reverted only if the box is still yellow, meaning it was edited but never
    ''' confirmed, and no Enter handling is in progress. Boxes confirmed with Enter are already
    ''' white and keep their text.
    ''' </summary>
    Private Sub txtSoftVoltMAX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftVoltMAX.LostFocus
        If txtSoftVoltMAX.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            ' A blank box is left blank and only turned white, so clearing a field and tabbing
            ' away keeps it empty.
            If Not txtSoftVoltMAX.Text = "" Then
                txtSoftVoltMAX.Text = CDec(My.Settings("SoftVoltMAX")).ToString("F4")
            End If
            txtSoftVoltMAX.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the MAX handler for voltage min. It clamps at SW_LIMIT_MIN, checks against
    ''' SW_LIMIT_MAX when MAX is blank, and otherwise keeps min strictly below MAX.
    ''' </summary>
    Private Sub txtSoftVoltmin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoftVoltmin.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftVoltmin.Text = "" Then 'Accept blank entry
                    txtSoftVoltmin.BackColor = System.Drawing.Color.White
                ElseIf CDec(txtSoftVoltmin.Text) <= SW_LIMIT_MIN Then 'Do not set this lower than minimum (SW_LIMIT_MIN)
                    ' Example: with SW_LIMIT_MIN at -50, typing -80 writes "-50.0000". An exact
                    ' match with the limit also lands here.
                    txtSoftVoltmin.Text = SW_LIMIT_MIN.ToString("F4")
                    txtSoftVoltmin.BackColor = System.Drawing.Color.White
                ElseIf txtSoftVoltMAX.Text = "" Then 'Accept any value if other field is blank
                    ' With MAX blank, a value at or above SW_LIMIT_MAX is replaced by the fixed
                    ' text below.
                    If SW_LIMIT_MAX <= CDec(txtSoftVoltmin.Text) Then
                        txtSoftVoltmin.Text = "9999.9998"
                    Else
                        txtSoftVoltmin.Text = CDec(txtSoftVoltmin.Text).ToString("F4")
                    End If
                    txtSoftVoltmin.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftVoltMAX.Text) <= CDec(txtSoftVoltmin.Text) Then
                        ' Example: with MAX at "10.0000", typing 12 or 10 gives 10 - 0.0001 =
                        ' "9.9999", so min ends strictly below MAX.
                        txtSoftVoltmin.Text = (CDec(txtSoftVoltMAX.Text) - 0.0001D).ToString("F4")
                    Else
                        txtSoftVoltmin.Text = CDec(txtSoftVoltmin.Text).ToString("F4")
                    End If
                    txtSoftVoltmin.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            blnPressEnter = False
            ' A rejected conversion, in this box or in the MAX box compared above, restores the
            ' saved SoftVoltmin in four-decimal form.
            txtSoftVoltmin.Text = CDec(My.Settings("SoftVoltmin")).ToString("F4")
            txtSoftVoltmin.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    ''' <summary>
    ''' Same yellow marking as the MAX box, here for voltage min.
    ''' </summary>
    Private Sub txtSoftVoltmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftVoltmin.TextChanged
        If blnfrmLoadEnd = True Then
            txtSoftVoltmin.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts an unconfirmed edit of voltage min to its saved setting, unless the box was left
    ''' blank.
    ''' </summary>
    Private Sub txtSoftVoltmin_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftVoltmin.LostFocus
        If txtSoftVoltmin.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftVoltmin.Text = "" Then
                txtSoftVoltmin.Text = CDec(My.Settings("SoftVoltmin")).ToString("F4")
            End If
            txtSoftVoltmin.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The current MAX box follows the same rules as voltage MAX, comparing against txtSoftCurrmin
    ''' and falling back to SoftCurrMAX.
    ''' </summary>
    Private Sub txtSoftCurrMAX_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSoftCurrMAX.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftCurrMAX.Text = "" Then 'Accept blank entry
                    txtSoftCurrMAX.BackColor = System.Drawing.Color.White
                ElseIf SW_LIMIT_MAX <= CDec(txtSoftCurrMAX.Text) Then 'Do not set this higher than maximum (SW_LIMIT_MAX)
                    txtSoftCurrMAX.Text = SW_LIMIT_MAX.ToString("F4")
                    txtSoftCurrMAX.BackColor = System.Drawing.Color.White
                ElseIf txtSoftCurrmin.Text = "" Then 'Accept any value if other field is blank
                    If CDec(txtSoftCurrMAX.Text) <= SW_LIMIT_MIN Then
                        txtSoftCurrMAX.Text = "-9999.9998"
                    Else
                        txtSoftCurrMAX.Text = CDec(txtSoftCurrMAX.Text).ToString("F4")
                    End If
                    txtSoftCurrMAX.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftCurrMAX.Text) <= CDec(txtSoftCurrmin.Text) Then
                        ' Example: with min at "0.2000", typing 0.1 gives "0.2001".
                        txtSoftCurrMAX.Text = (CDec(txtSoftCurrmin.Text) + 0.0001D).ToString("F4")
                    Else
                        txtSoftCurrMAX.Text = CDec(txtSoftCurrMAX.Text).ToString("F4")
                    End If
                    txtSoftCurrMAX.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            blnPressEnter = False
            txtSoftCurrMAX.Text = CDec(My.Settings("SoftCurrMAX")).ToString("F4")
            txtSoftCurrMAX.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    Private Sub txtSoftCurrMAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftCurrMAX.TextChanged
        If blnfrmLoadEnd = True Then
            txtSoftCurrMAX.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts unconfirmed current MAX edits to SoftCurrMAX; a blank box stays blank.
    ''' </summary>
    Private Sub txtSoftCurrMAX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftCurrMAX.LostFocus
        If txtSoftCurrMAX.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftCurrMAX.Text = "" Then
                txtSoftCurrMAX.Text = CDec(My.Settings("SoftCurrMAX")).ToString("F4")
            End If
            txtSoftCurrMAX.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The current min box follows the voltage min rules, comparing against txtSoftCurrMAX.
    ''' </summary>
    Private Sub txtSoftCurrmin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoftCurrmin.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftCurrmin.Text = "" Then 'Accept blank entry
                    txtSoftCurrmin.BackColor = System.Drawing.Color.White
                ElseIf CDec(txtSoftCurrmin.Text) <= SW_LIMIT_MIN Then 'Do not set this lower than minimum (SW_LIMIT_MIN)
                    txtSoftCurrmin.Text = SW_LIMIT_MIN.ToString("F4")
                    txtSoftCurrmin.BackColor = System.Drawing.Color.White
                ElseIf txtSoftCurrMAX.Text = "" Then 'Accept any value if other field is blank
                    If SW_LIMIT_MAX <= CDec(txtSoftCurrmin.Text) Then
                        txtSoftCurrmin.Text = "9999.9998"
                    Else
                        txtSoftCurrmin.Text = CDec(txtSoftCurrmin.Text).ToString("F4")
                    End If
                    txtSoftCurrmin.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftCurrMAX.Text) <= CDec(txtSoftCurrmin.Text) Then
                        ' Example: with MAX at "1.0000", typing 1.5 gives "0.9999".
                        txtSoftCurrmin.Text = (CDec(txtSoftCurrMAX.Text) - 0.0001D).ToString("F4")
                    Else
                        txtSoftCurrmin.Text = CDec(txtSoftCurrmin.Text).ToString("F4")
                    End If
                    txtSoftCurrmin.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            ' This catch does not touch blnPressEnter. The Text assignment runs
            ' txtSoftCurrmin_TextChanged, which clears the flag whenever the restored text differs
            ' from what was typed.
            txtSoftCurrmin.Text = CDec(My.Settings("SoftCurrmin")).ToString("F4")
            txtSoftCurrmin.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    ''' <summary>
    ''' Besides marking the box yellow, each edit after load clears blnPressEnter. This ensures a
    ''' later focus loss treats the new text as unconfirmed.
    ''' </summary>
    Private Sub txtSoftCurrmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftCurrmin.TextChanged
        If blnfrmLoadEnd = True Then
            blnPressEnter = False
            txtSoftCurrmin.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts unconfirmed current min edits to SoftCurrmin, keeping a blank entry blank.
    ''' </summary>
    Private Sub txtSoftCurrmin_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftCurrmin.LostFocus
        If txtSoftCurrmin.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftCurrmin.Text = "" Then
                txtSoftCurrmin.Text = CDec(My.Settings("SoftCurrmin")).ToString("F4")
            End If
            txtSoftCurrmin.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The power MAX box repeats the MAX pattern against txtSoftPowmin, with SoftPowMAX as the
    ''' fallback setting.
    ''' </summary>
    Private Sub txtSoftPowMAX_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSoftPowMAX.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftPowMAX.Text = "" Then 'Accept blank entry
                    txtSoftPowMAX.BackColor = System.Drawing.Color.White
                ElseIf SW_LIMIT_MAX <= CDec(txtSoftPowMAX.Text) Then 'Do not set this higher than maximum (SW_LIMIT_MAX)
                    txtSoftPowMAX.Text = SW_LIMIT_MAX.ToString("F4")
                    txtSoftPowMAX.BackColor = System.Drawing.Color.White
                ElseIf txtSoftPowmin.Text = "" Then 'Accept any value if other field is blank
                    If CDec(txtSoftPowMAX.Text) <= SW_LIMIT_MIN Then
                        txtSoftPowMAX.Text = "-9999.9998"
                    Else
                        txtSoftPowMAX.Text = CDec(txtSoftPowMAX.Text).ToString("F4")
                    End If
                    txtSoftPowMAX.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftPowMAX.Text) <= CDec(txtSoftPowmin.Text) Then
                        ' Example: with min at "5.0000", typing 4 gives "5.0001".
                        txtSoftPowMAX.Text = (CDec(txtSoftPowmin.Text) + 0.0001D).ToString("F4")
                    Else
                        txtSoftPowMAX.Text = CDec(txtSoftPowMAX.Text).ToString("F4")
                    End If
                    txtSoftPowMAX.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            blnPressEnter = False
            txtSoftPowMAX.Text = CDec(My.Settings("SoftPowMAX")).ToString("F4")
            txtSoftPowMAX.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    Private Sub txtSoftPowMAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftPowMAX.TextChanged
        If blnfrmLoadEnd = True Then
            txtSoftPowMAX.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts unconfirmed power MAX edits to SoftPowMAX, keeping a blank entry blank.
    ''' </summary>
    Private Sub txtSoftPowMAX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftPowMAX.LostFocus
        If txtSoftPowMAX.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftPowMAX.Text = "" Then
                txtSoftPowMAX.Text = CDec(My.Settings("SoftPowMAX")).ToString("F4")
            End If
            txtSoftPowMAX.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The power min box repeats the min pattern against txtSoftPowMAX, with SoftPowmin as the
    ''' fallback setting.
    ''' </summary>
    Private Sub txtSoftPowmin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoftPowmin.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftPowmin.Text = "" Then 'Accept blank entry
                    txtSoftPowmin.BackColor = System.Drawing.Color.White
                ElseIf CDec(txtSoftPowmin.Text) <= SW_LIMIT_MIN Then 'Do not set this lower than minimum (SW_LIMIT_MIN)
                    txtSoftPowmin.Text = SW_LIMIT_MIN.ToString("F4")
                    txtSoftPowmin.BackColor = System.Drawing.Color.White
                ElseIf txtSoftPowMAX.Text = "" Then 'Accept any value if other field is blank
                    If SW_LIMIT_MAX <= CDec(txtSoftPowmin.Text) Then
                        txtSoftPowmin.Text = "9999.9998"
                    Else
                        txtSoftPowmin.Text = CDec(txtSoftPowmin.Text).ToString("F4")
                    End If
                    txtSoftPowmin.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftPowMAX.Text) <= CDec(txtSoftPowmin.Text) Then
                        ' Example: with MAX at "100.0000", typing 150 gives "99.9999".
                        txtSoftPowmin.Text = (CDec(txtSoftPowMAX.Text) - 0.0001D).ToString("F4")
                    Else
                        txtSoftPowmin.Text = CDec(txtSoftPowmin.Text).ToString("F4")
                    End If
                    txtSoftPowmin.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            ' As with current min, the flag is not reset here. The Text assignment runs
            ' txtSoftPowmin_TextChanged, which clears it when the text actually changes.
            txtSoftPowmin.Text = CDec(My.Settings("SoftPowmin")).ToString("F4")
            txtSoftPowmin.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    ''' <summary>
    ''' Marks power min as edited and clears blnPressEnter, the same way the current min handler
    ''' does.
    ''' </summary>
    Private Sub txtSoftPowmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftPowmin.TextChanged
        If blnfrmLoadEnd = True Then
            blnPressEnter = False
            txtSoftPowmin.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts unconfirmed power min edits to SoftPowmin, keeping a blank entry blank.
    ''' </summary>
    Private Sub txtSoftPowmin_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftPowmin.LostFocus
        If txtSoftPowmin.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftPowmin.Text = "" Then
                txtSoftPowmin.Text = CDec(My.Settings("SoftPowmin")).ToString("F4")
            End If
            txtSoftPowmin.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The resistance MAX box repeats the MAX pattern against txtSoftResmin, with SoftResMAX as the
    ''' fallback setting.
    ''' </summary>
    Private Sub txtSoftResMAX_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSoftResMAX.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftResMAX.Text = "" Then 'Accept blank entry
                    txtSoftResMAX.BackColor = System.Drawing.Color.White
                ElseIf SW_LIMIT_MAX <= CDec(txtSoftResMAX.Text) Then 'Do not set this higher than maximum (SW_LIMIT_MAX)
                    txtSoftResMAX.Text = SW_LIMIT_MAX.ToString("F4")
                    txtSoftResMAX.BackColor = System.Drawing.Color.White
                ElseIf txtSoftResmin.Text = "" Then 'Accept any value if other field is blank
                    If CDec(txtSoftResMAX.Text) <= SW_LIMIT_MIN Then
                        txtSoftResMAX.Text = "-9999.9998"
                    Else
                        txtSoftResMAX.Text = CDec(txtSoftResMAX.Text).ToString("F4")
                    End If
                    txtSoftResMAX.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftResMAX.Text) <= CDec(txtSoftResmin.Text) Then
                        ' Example: with min at "10.0000", typing 10 gives "10.0001".
                        txtSoftResMAX.Text = (CDec(txtSoftResmin.Text) + 0.0001D).ToString("F4")
                    Else
                        txtSoftResMAX.Text = CDec(txtSoftResMAX.Text).ToString("F4")
                    End If
                    txtSoftResMAX.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            blnPressEnter = False
            txtSoftResMAX.Text = CDec(My.Settings("SoftResMAX")).ToString("F4")
            txtSoftResMAX.BackColor = System.Drawing.Color.White
        End Try
    End Sub

    Private Sub txtSoftResMAX_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftResMAX.TextChanged
        If blnfrmLoadEnd = True Then
            txtSoftResMAX.BackColor = System.Drawing.Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' Reverts unconfirmed resistance MAX edits to SoftResMAX, keeping a blank entry blank.
    ''' </summary>
    Private Sub txtSoftResMAX_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftResMAX.LostFocus
        If txtSoftResMAX.BackColor = System.Drawing.Color.Yellow AndAlso blnPressEnter = False Then
            If Not txtSoftResMAX.Text = "" Then
                txtSoftResMAX.Text = CDec(My.Settings("SoftResMAX")).ToString("F4")
            End If
            txtSoftResMAX.BackColor = System.Drawing.Color.White
        End If
    End Sub

    ''' <summary>
    ''' The resistance min box repeats the min pattern against txtSoftResMAX, with SoftResmin as the
    ''' fallback setting.
    ''' </summary>
    Private Sub txtSoftResmin_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSoftResmin.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                blnPressEnter = True
                If txtSoftResmin.Text = "" Then 'Accept blank entry
                    txtSoftResmin.BackColor = System.Drawing.Color.White
                ElseIf CDec(txtSoftResmin.Text) <= SW_LIMIT_MIN Then 'Do not set this lower than minimum (SW_LIMIT_MIN)
                    txtSoftResmin.Text = SW_LIMIT_MIN.ToString("F4")
                    txtSoftResmin.BackColor = System.Drawing.Color.White
                ElseIf txtSoftResMAX.Text = "" Then 'Accept any value if other field is blank
                    If SW_LIMIT_MAX <= CDec(txtSoftResmin.Text) Then
                        txtSoftResmin.Text = "9999.9998"
                    Else
                        txtSoftResmin.Text = CDec(txtSoftResmin.Text).ToString("F4")
                    End If
                    txtSoftResmin.BackColor = System.Drawing.Color.White
                Else
                    If CDec(txtSoftResMAX.Text) <= CDec(txtSoftResmin.Text) Then
                        ' Example: with MAX at "20.0000", typing 25 gives "19.9999".
                        txtSoftResmin.Text = (CDec(txtSoftResMAX.Text) - 0.0001D).ToString("F4")
                    Else
                        txtSoftResmin.Text = CDec(txtSoftResmin.Text).ToString("F4")
                    End If
                    txtSoftResmin.BackColor = System.Drawing.Color.White
                End If
                blnPressEnter = False
            End If
        Catch ex As Exception
            ' Restores the saved SoftResmin after a failed conversion. blnPressEnter is left as
            ' this handler set it.
            txtSoftResmin.Text = CDec(My.Settings("SoftResmin")).ToString("F4")
            txtSoftResmin.BackColor = System.Drawing.Color.White
        End Try
    End Sub

#End Region

End Class
