' Input filtering and row-count confirmation for the control form, all driven by Windows Forms
' events. The two program-name text boxes are cleaned in place after each edit, so only the
' character set they list survives. The result is copied into txtSelProgName, from whichever box
' matches the checked internal or external radio button. Two buttons step TabProgOpt backward or
' forward with wrap-around. Picking a new maximum row count asks for confirmation and then either
' queues a command through frmMain or puts the combo back on the value frmMain already holds.
Option Explicit On

Imports System.Text.RegularExpressions


Partial Public Class frmControl
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Removes every character not in the allow-list: ASCII digits, ASCII letters, space and the
    ''' listed punctuation. Double quote and comma are among those removed. For example, "ab,c"
    ''' becomes "abc". When rbtnInternal is checked, the cleaned text is also copied into
    ''' txtSelProgName.
    ''' </summary>
    Private Sub txtEddProgName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEddProgName.TextChanged
        Dim str, str2 As String
        Dim intY As Integer

        ' Any exception during filtering clears the box rather than leaving half-filtered text.
        Try
            ' Empty text skips all the work, so txtSelProgName is not updated when the box is
            ' cleared.
            If txtEddProgName.TextLength >= 1 Then
                intY = txtEddProgName.TextLength
                str = txtEddProgName.Text

                ' The scan runs from the last index down to 0. Each removal happens at the current
                ' index, so characters at lower indices keep their positions. That is why reading
                ' from the unmodified Text by the same index still lines up with str.
                While intY >= 1
                    intY = intY - 1
                    ' This reads the original Text, not str. It is only valid because removals so
                    ' far happened at higher indices.
                    str2 = txtEddProgName.Text.Substring(intY, 1)

                    If Not ("0" = str2 OrElse _
                            "1" = str2 OrElse _
                            "2" = str2 OrElse _
                            "3" = str2 OrElse _
                            "4" = str2 OrElse _
                            "5" = str2 OrElse _
                            "6" = str2 OrElse _
                            "7" = str2 OrElse _
                            "8" = str2 OrElse _
                            "9" = str2 OrElse _
                            "a" = str2 OrElse _
                            "b" = str2 OrElse _
                            "c" = str2 OrElse _
                            "d" = str2 OrElse _
                            "e" = str2 OrElse _
                            "f" = str2 OrElse _
                            "g" = str2 OrElse _
                            "h" = str2 OrElse _
                            "i" = str2 OrElse _
                            "j" = str2 OrElse _
                            "k" = str2 OrElse _
                            "l" = str2 OrElse _
                            "m" = str2 OrElse _
                            "n" = str2 OrElse _
                            "o" = str2 OrElse _
                            "p" = str2 OrElse _
                            "q" = str2 OrElse _
                            "r" = str2 OrElse _
                            "s" = str2 OrElse _
                            "t" = str2 OrElse _
                            "u" = str2 OrElse _
                            "v" = str2 OrElse _
                            "w" = str2 OrElse _
                            "x" = str2 OrElse _
                            "y" = str2 OrElse _
                            "z" = str2 OrElse _
                            "A" = str2 OrElse _
                            "B" = str2 OrElse _
                            "C" = str2 OrElse _
                            "D" = str2 OrElse _
                            "E" = str2 OrElse _
                            "F" = str2 OrElse _
                            "G" = str2 OrElse _
                            "H" = str2 OrElse _
                            "I" = str2 OrElse _
                            "J" = str2 OrElse _
                            "K" = str2 OrElse _
                            "L" = str2 OrElse _
                            "M" = str2 OrElse _
                            "N" = str2 OrElse _
                            "O" = str2 OrElse _
                            "P" = str2 OrElse _
                            "Q" = str2 OrElse _
                            "R" = str2 OrElse _
                            "S" = str2 OrElse _
                            "T" = str2 OrElse _
                            "U" = str2 OrElse _
                            "V" = str2 OrElse _
                            "W" = str2 OrElse _
                            "X" = str2 OrElse _
                            "Y" = str2 OrElse _
                            "Z" = str2 OrElse _
                            str2 = " " OrElse _
                            str2 = "!" OrElse _
                            str2 = "#" OrElse _
                            str2 = "$" OrElse _
                            str2 = "%" OrElse _
                            str2 = "&" OrElse _
                            str2 = "'" OrElse _
                            str2 = "(" OrElse _
                            str2 = ")" OrElse _
                            str2 = "*" OrElse _
                            str2 = "+" OrElse _
                            str2 = "-" OrElse _
                            str2 = "." OrElse _
                            str2 = "/" OrElse _
                            str2 = "[" OrElse _
                            str2 = "\" OrElse _
                            str2 = "]" OrElse _
                            str2 = "^" OrElse _
                            str2 = "_" OrElse _
                            str2 = "'" OrElse _
                            str2 = "{" OrElse _
                            str2 = "|" OrElse _
                            str2 = "}" OrElse _
                            str2 = "~" OrElse _
                            str2 = ":" OrElse _
                            str2 = ";" OrElse _
                            str2 = "<" OrElse _
                            str2 = ">" OrElse _
                            str2 = "=" OrElse _
                            str2 = "?" OrElse _
                            str2 = "@" OrElse _
                            str2 = "`" _
                            ) Then

                        ' Trace for "a,b": index 2 'b' is kept, index 1 ',' is removed giving
                        ' "ab", and index 0 'a' is kept.
                        str = str.Remove(intY, 1)

                    End If

                    ' This runs on every loop pass, so txtSelProgName is overwritten several
                    ' times. It ends holding the fully filtered string after the pass for index 0.
                    If rbtnInternal.Checked = True Then
                        txtSelProgName.Text = str
                    End If

                End While

                ' Writing back to the box raises TextChanged again. On that pass every character
                ' is already allowed, so nothing more is removed.
                txtEddProgName.Text = str
            End If

        Catch ex As Exception
            ' Clearing the text also re-enters this handler, which then returns at once because
            ' the length is zero.
            txtEddProgName.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' Same backward filter and allow-list as the handler for txtEddProgName. The difference is
    ''' that the cleaned text goes to txtSelProgName only while rbtnExternal is checked.
    ''' </summary>
    Private Sub txtEddProgName2_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEddProgName2.TextChanged
        Dim str, str2 As String
        Dim intY As Integer

        Try
            If txtEddProgName2.TextLength >= 1 Then
                intY = txtEddProgName2.TextLength
                str = txtEddProgName2.Text

                ' The countdown from the end keeps indices into the original Text aligned with str
                ' as characters are removed.
                While intY >= 1
                    intY = intY - 1
                    str2 = txtEddProgName2.Text.Substring(intY, 1)

                    If Not ("0" = str2 OrElse _
                            "1" = str2 OrElse _
                            "2" = str2 OrElse _
                            "3" = str2 OrElse _
                            "4" = str2 OrElse _
                            "5" = str2 OrElse _
                            "6" = str2 OrElse _
                            "7" = str2 OrElse _
                            "8" = str2 OrElse _
                            "9" = str2 OrElse _
                            "a" = str2 OrElse _
                            "b" = str2 OrElse _
                            "c" = str2 OrElse _
                            "d" = str2 OrElse _
                            "e" = str2 OrElse _
                            "f" = str2 OrElse _
                            "g" = str2 OrElse _
                            "h" = str2 OrElse _
                            "i" = str2 OrElse _
                            "j" = str2 OrElse _
                            "k" = str2 OrElse _
                            "l" = str2 OrElse _
                            "m" = str2 OrElse _
                            "n" = str2 OrElse _
                            "o" = str2 OrElse _
                            "p" = str2 OrElse _
                            "q" = str2 OrElse _
                            "r" = str2 OrElse _
                            "s" = str2 OrElse _
                            "t" = str2 OrElse _
                            "u" = str2 OrElse _
                            "v" = str2 OrElse _
                            "w" = str2 OrElse _
                            "x" = str2 OrElse _
                            "y" = str2 OrElse _
                            "z" = str2 OrElse _
                            "A" = str2 OrElse _
                            "B" = str2 OrElse _
                            "C" = str2 OrElse _
                            "D" = str2 OrElse _
                            "E" = str2 OrElse _
                            "F" = str2 OrElse _
                            "G" = str2 OrElse _
                            "H" = str2 OrElse _
                            "I" = str2 OrElse _
                            "J" = str2 OrElse _
                            "K" = str2 OrElse _
                            "L" = str2 OrElse _
                            "M" = str2 OrElse _
                            "N" = str2 OrElse _
                            "O" = str2 OrElse _
                            "P" = str2 OrElse _
                            "Q" = str2 OrElse _
                            "R" = str2 OrElse _
                            "S" = str2 OrElse _
                            "T" = str2 OrElse _
                            "U" = str2 OrElse _
                            "V" = str2 OrElse _
                            "W" = str2 OrElse _
                            "X" = str2 OrElse _
                            "Y" = str2 OrElse _
                            "Z" = str2 OrElse _
                            str2 = " " OrElse _
                            str2 = "!" OrElse _
                            str2 = "#" OrElse _
                            str2 = "$" OrElse _
                            str2 = "%" OrElse _
                            str2 = "&" OrElse _
                            str2 = "'" OrElse _
                            str2 = "(" OrElse _
                            str2 = ")" OrElse _
                            str2 = "*" OrElse _
                            str2 = "+" OrElse _
                            str2 = "-" OrElse _
                            str2 = "." OrElse _
                            str2 = "/" OrElse _
                            str2 = "[" OrElse _
                            str2 = "\" OrElse _
                            str2 = "]" OrElse _
                            str2 = "^" OrElse _
                            str2 = "_" OrElse _
                            str2 = "'" OrElse _
                            str2 = "{" OrElse _
                            str2 = "|" OrElse _
                            str2 = "}" OrElse _
                            str2 = "~" OrElse _
                            str2 = ":" OrElse _
                            str2 = ";" OrElse _
                            str2 = "<" OrElse _
                            str2 = ">" OrElse _
                            str2 = "=" OrElse _
                            str2 = "?" OrElse _
                            str2 = "@" OrElse _
                            str2 = "`" _
                            ) Then

                        str = str.Remove(intY, 1)

                    End If

                    ' This copy is repeated on each loop pass. The value left after the final pass
                    ' is the fully filtered name.
                    If rbtnExternal.Checked = True Then
                        txtSelProgName.Text = str
                    End If

                End While

                ' Writing back re-raises TextChanged, and the second pass finds nothing to remove.
                txtEddProgName2.Text = str
            End If

        Catch ex As Exception
            ' Clearing after an exception returns early on re-entry because the length is then
            ' zero.
            txtEddProgName2.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' Moves TabProgOpt one tab back and wraps from the first tab to the last.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Try
            ' This also covers an index of -1 (no tab selected): -1 - 1 is below zero, so the last
            ' tab is chosen.
            If TabProgOpt.SelectedIndex - 1 < 0 Then
                TabProgOpt.SelectedIndex = TabProgOpt.TabCount - 1
            Else
                TabProgOpt.SelectedIndex = TabProgOpt.SelectedIndex - 1
            End If
        Catch ex As Exception
            ' On any exception the first tab is selected.
            TabProgOpt.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Moves TabProgOpt one tab forward and wraps from the last tab to the first. With 3 tabs,
    ''' index 2 + 1 = 3 is not below 3, so it goes to 0.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Try
            ' An index of -1 gives 0 here, which is below any non-zero tab count, so the first tab
            ' is selected.
            If TabProgOpt.SelectedIndex + 1 < TabProgOpt.TabCount Then
                TabProgOpt.SelectedIndex = TabProgOpt.SelectedIndex + 1
            Else
                TabProgOpt.SelectedIndex = 0
            End If
        Catch ex As Exception
            TabProgOpt.SelectedIndex = 0
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the user picks a new maximum program row count. Nothing happens unless the picked
    ''' value differs from frmMain.intProgRows.
    ''' </summary>
    Private Sub cmbProgRows_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbProgRows.SelectedIndexChanged
        ' Comparing with frmMain.intProgRows prevents a second prompt. When the cancel branch
        ' restores the old index, this event fires again, but the values now match.
        If frmMain.intProgRows <> CInt(cmbProgRows.SelectedItem) Then
            Dim result As DialogResult
            ' frmMain.blnMsgLng picks the Japanese prompt when True and the English one otherwise.
            ' The dialog title is the assembly name.
            If (frmMain.blnMsgLng = True) Then
                result = MessageBox.Show("装置に登録されている全てのプログラムデータを削除し、" + ControlChars.CrLf + "プログラム最大行数を変更しますか?", _
                          Me.GetType().Assembly.GetName().Name, _
                          MessageBoxButtons.YesNo, _
                          MessageBoxIcon.Question)
            Else
                result = MessageBox.Show("Are you sure you want to delete all Program Data registered in the system and change the maximum number of rows?", _
                          Me.GetType().Assembly.GetName().Name, _
                          MessageBoxButtons.YesNo, _
                          MessageBoxIcon.Question)

            End If


            ' frmMain.intProgRows is not changed here. After Yes it keeps its old value until
            ' something outside this handler updates it.
            If result = DialogResult.Yes Then
                ' The command text is "OUTP:PROG:ROW " followed by the selected item. For example,
                ' picking 5000 queues "OUTP:PROG:ROW 5000" tagged with SendStateNum.SET_PROG_ROW.
                frmMain.EnqueSend("OUTP:PROG:ROW " + cmbProgRows.SelectedItem.ToString, frmMain.SendStateNum.SET_PROG_ROW)

            Else
                ' User canceled operation so reset ComboBox to show 
                ' previously selected index.
                Select Case frmMain.intProgRows
                    ' This assumes the combo items are ordered 1000, 2000, 5000, 10000, 20000 at
                    ' indices 0 to 4. If frmMain.intProgRows holds any other value, no case
                    ' matches and the new selection stays in place.
                    Case 1000
                        cmbProgRows.SelectedIndex = 0
                    Case 2000
                        cmbProgRows.SelectedIndex = 1
                    Case 5000
                        cmbProgRows.SelectedIndex = 2
                    Case 10000
                        cmbProgRows.SelectedIndex = 3
                    Case 20000
                        cmbProgRows.SelectedIndex = 4
                End Select
            End If
        End If
    End Sub

End Class
