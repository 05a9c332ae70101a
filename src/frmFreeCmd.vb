' Provides a window for typing free-form command text and sending it with Enter. KeyPress drops
' typed characters outside a fixed set of letters, digits, space and ASCII symbols. A second
' TextChanged handler strips the same outsiders from text that gets in another way, such as a
' paste made while Ctrl is held. Enter in KeyDown passes the trimmed line to frmMain.SetFreeCmd
' and echoes it to the log box. A yellow input background marks text that was edited but not yet
' sent, and a send restores the window color.
Imports System.Windows.Forms.DataVisualization.Charting


Public Class frmFreeCmd
    Private Sub txtSend_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSend.KeyDown

        Try
            ' KeyData equals Keys.Enter only when no modifier is held, so Shift+Enter or
            ' Ctrl+Enter falls to the yellow branch and sends nothing.
            If e.KeyData = Keys.Enter Then
                ' 空の入力は送らない（装置は空行に応答せず、再送の末に通信断になる）
                If Trim(txtSend.Text) = "" Then Exit Sub
                ' Only the trimmed text is sent, but the log gets the raw text: " AB " is sent as
                ' "AB" and logged as " AB ".
                frmMain.SetFreeCmd(Trim(txtSend.Text))
                AddLog(txtSend.Text)
                txtSend.BackColor = SystemColors.Window
                ' The sent text stays in the box, selected, so the next typed key replaces it;
                ' SelectAll changes no text, so the background stays white.
                txtSend.SelectAll()
            Else
                ' Every other key, including arrows and Shift, turns the box yellow even if the
                ' text does not change.
                txtSend.BackColor = Color.Yellow
            End If
        Catch ex As Exception
            ' Any failure in the send path resets the color and throws away the typed command.
            txtSend.BackColor = SystemColors.Window
            txtSend.Text = ""
        End Try
    End Sub

    Private Sub txtSend_TextChanged(sender As Object, e As EventArgs) Handles txtSend.TextChanged
        ' This fires on every change, including the filter handler's own rewrite of the text.
        txtSend.BackColor = Color.Yellow
    End Sub

    Public Sub AddLog(ByVal str As String)
        txtLog.Text += str & vbCrLf
        ' Moving the caret to the end before ScrollToCaret keeps the newest line in view.
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Each load starts with an empty command box and an empty log.
    ''' </summary>
    Private Sub frmFreeCmd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtSend.Text = ""
        txtLog.Text = ""
        Timer.Interval = 500
        Timer.Enabled = True
    End Sub

    Private Sub Timer_Tick(sender As Object, e As EventArgs) Handles Timer.Tick

    End Sub

    Private Sub txtSend_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSend.KeyPress
        Try
            ' Char comparisons follow code order, so each range check accepts one contiguous block
            ' of ASCII characters.
            If "0"c <= e.KeyChar AndAlso e.KeyChar <= "9"c Then Exit Sub
            If "a"c <= e.KeyChar AndAlso e.KeyChar <= "z"c Then Exit Sub
            If "A"c <= e.KeyChar AndAlso e.KeyChar <= "Z"c Then Exit Sub
            If e.KeyChar = " "c Then Exit Sub
            '半角記号
            If e.KeyChar = "!"c Then Exit Sub '!
            If e.KeyChar = "#"c Then Exit Sub '#
            If e.KeyChar = "$"c Then Exit Sub '$
            If e.KeyChar = "%"c Then Exit Sub '%
            If e.KeyChar = "&"c Then Exit Sub '&
            If e.KeyChar = "'"c Then Exit Sub ''
            If e.KeyChar = "("c Then Exit Sub '(
            If e.KeyChar = ")"c Then Exit Sub ')
            If e.KeyChar = "*"c Then Exit Sub '*
            If e.KeyChar = "+"c Then Exit Sub '+
            If e.KeyChar = "-"c Then Exit Sub '-
            If e.KeyChar = "."c Then Exit Sub '.
            If e.KeyChar = "/"c Then Exit Sub '/

            If e.KeyChar = "["c Then Exit Sub '[
            If e.KeyChar = "\"c Then Exit Sub '\
            If e.KeyChar = "]"c Then Exit Sub ']
            If e.KeyChar = "^"c Then Exit Sub '^
            If e.KeyChar = "_"c Then Exit Sub '_
            If e.KeyChar = "'"c Then Exit Sub ''

            If e.KeyChar = "{"c Then Exit Sub '{
            If e.KeyChar = "|"c Then Exit Sub '|
            If e.KeyChar = "}"c Then Exit Sub '}
            If e.KeyChar = "~"c Then Exit Sub '~

            If e.KeyChar = ":"c Then Exit Sub ':
            If e.KeyChar = "<"c Then Exit Sub '<

            If e.KeyChar = ">"c Then Exit Sub '>
            If e.KeyChar = "="c Then Exit Sub '=
            If e.KeyChar = "?"c Then Exit Sub '?
            If e.KeyChar = "@"c Then Exit Sub '@
            If e.KeyChar = "`"c Then Exit Sub '`
            If e.KeyChar = ","c Then Exit Sub ',

            ' Backspace has to pass, or characters could not be deleted.
            If e.KeyChar = vbBack Then Exit Sub
            ' Only Ctrl held alone passes; Ctrl+Shift combinations are still filtered. This lets
            ' Ctrl shortcuts such as paste through, which is why the TextChanged filter is needed.
            If Control.ModifierKeys = Keys.Control Then Exit Sub

            ' The character is discarded. This also covers Enter's carriage return, the double
            ' quote, the semicolon and any non-ASCII character, so sending happens only in
            ' KeyDown.
            e.Handled = True
        Catch ex As Exception
            txtSend.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Cleans text that skipped the KeyPress filter by removing every character outside the same
    ''' allowed set.
    ''' </summary>
    Private Sub txtEddProgName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSend.TextChanged
        Try
            If 1 <= txtSend.TextLength Then
                Dim n As Integer = txtSend.TextLength
                Dim w As String = txtSend.Text
                Dim a As String
                ' The scan runs from the end so each removal from w leaves the positions still to
                ' be read unchanged. Characters are read from the untouched txtSend.Text and
                ' removed from the copy w.
                While 1 <= n
                    n -= 1
                    a = txtSend.Text.Substring(n, 1)
                    ' The empty branches keep the character; only the final Else removes one.
                    If a = "0" Then
                    ElseIf a = "1" Then
                    ElseIf a = "2" Then
                    ElseIf a = "3" Then
                    ElseIf a = "4" Then
                    ElseIf a = "5" Then
                    ElseIf a = "6" Then
                    ElseIf a = "7" Then
                    ElseIf a = "8" Then
                    ElseIf a = "9" Then
                    ElseIf a = "a" Then
                    ElseIf a = "b" Then
                    ElseIf a = "c" Then
                    ElseIf a = "d" Then
                    ElseIf a = "e" Then
                    ElseIf a = "f" Then
                    ElseIf a = "g" Then
                    ElseIf a = "h" Then
                    ElseIf a = "i" Then
                    ElseIf a = "j" Then
                    ElseIf a = "k" Then
                    ElseIf a = "l" Then
                    ElseIf a = "m" Then
                    ElseIf a = "n" Then
                    ElseIf a = "o" Then
                    ElseIf a = "p" Then
                    ElseIf a = "q" Then
                    ElseIf a = "r" Then
                    ElseIf a = "s" Then
                    ElseIf a = "t" Then
                    ElseIf a = "u" Then
                    ElseIf a = "v" Then
                    ElseIf a = "w" Then
                    ElseIf a = "x" Then
                    ElseIf a = "y" Then
                    ElseIf a = "z" Then
                    ElseIf a = "A" Then
                    ElseIf a = "B" Then
                    ElseIf a = "C" Then
                    ElseIf a = "D" Then
                    ElseIf a = "E" Then
                    ElseIf a = "F" Then
                    ElseIf a = "G" Then
                    ElseIf a = "H" Then
                    ElseIf a = "I" Then
                    ElseIf a = "J" Then
                    ElseIf a = "K" Then
                    ElseIf a = "L" Then
                    ElseIf a = "M" Then
                    ElseIf a = "N" Then
                    ElseIf a = "O" Then
                    ElseIf a = "P" Then
                    ElseIf a = "Q" Then
                    ElseIf a = "R" Then
                    ElseIf a = "S" Then
                    ElseIf a = "T" Then
                    ElseIf a = "U" Then
                    ElseIf a = "V" Then
                    ElseIf a = "W" Then
                    ElseIf a = "X" Then
                    ElseIf a = "Y" Then
                    ElseIf a = "Z" Then
                    ElseIf a = " " Then
                    ElseIf a = "!" Then
                    ElseIf a = "#" Then
                    ElseIf a = "$" Then
                    ElseIf a = "%" Then
                    ElseIf a = "&" Then
                    ElseIf a = "'" Then
                    ElseIf a = "(" Then
                    ElseIf a = ")" Then
                    ElseIf a = "*" Then
                    ElseIf a = "+" Then
                    ElseIf a = "-" Then
                    ElseIf a = "." Then
                    ElseIf a = "/" Then
                    ElseIf a = "[" Then
                    ElseIf a = "\" Then
                    ElseIf a = "]" Then
                    ElseIf a = "^" Then
                    ElseIf a = "_" Then
                    ElseIf a = "'" Then
                    ElseIf a = "{" Then
                    ElseIf a = "|" Then
                    ElseIf a = "}" Then
                    ElseIf a = "~" Then
                    ElseIf a = ":" Then
                    ElseIf a = "<" Then
                    ElseIf a = ">" Then
                    ElseIf a = "=" Then
                    ElseIf a = "?" Then
                    ElseIf a = "@" Then
                    ElseIf a = "`" Then
                    ElseIf a = "," Then
                    Else
                        ' For "a;b", index 2 'b' is kept, index 1 ';' is removed to give "ab", and
                        ' index 0 'a' is kept.
                        w = w.Remove(n, 1)
                    End If
                End While
                ' When a character was removed, this assignment raises TextChanged again, and the
                ' rescan finds nothing more to remove.
                txtSend.Text = w
            End If
        Catch ex As Exception
            ' If the cleanup throws, the whole input is cleared.
            txtSend.Text = ""
        End Try
    End Sub
End Class
