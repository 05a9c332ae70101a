' Keeps a row-number text box and DataGridView2 in step: pressing Enter jumps to and scrolls to
' the typed 1-based row, keeping the current column, while entering any cell writes its row back
' into the box.
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

#Region "■ グリッドのローカル関数 ■"

#Region "EventArgs を用いて、ユーザーが押したKeysを取得する"
    Private Sub txtScrollRow_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScrollRow.KeyDown
        Try
            If e.KeyData = Keys.Enter Then
                ' CInt normalises the text, e.g. "007" becomes "7" and "2.5" becomes "2"; empty or
                ' unparsable text throws into the Catch.
                txtScrollRow.Text = CInt(txtScrollRow.Text).ToString

                ' Clamps to 1..PRG_ROW_SHOW_MAX, so "0" becomes "1".
                If CInt(txtScrollRow.Text) < 1 Then
                    txtScrollRow.Text = "1"
                ElseIf CInt(txtScrollRow.Text) > frmMain.PRG_ROW_SHOW_MAX Then
                    txtScrollRow.Text = frmMain.PRG_ROW_SHOW_MAX.ToString
                End If

                ' CurrentCellAddress.X is -1 when no cell is current, so Math.Max falls back to
                ' column 0; rows are 0-based, hence minus 1.
                DataGridView2.CurrentCell = DataGridView2.Item(Math.Max(DataGridView2.CurrentCellAddress.X, 0), CInt(txtScrollRow.Text) - 1)

                DataGridView2.FirstDisplayedScrollingRowIndex = CInt(txtScrollRow.Text) - 1
            End If

        Catch ex As Exception
            ' Any failure falls back to the first row.
            txtScrollRow.Text = "1"
            DataGridView2.CurrentCell = DataGridView2.Item(Math.Max(DataGridView2.CurrentCellAddress.X, 0), CInt(txtScrollRow.Text) - 1)
            DataGridView2.FirstDisplayedScrollingRowIndex = CInt(txtScrollRow.Text) - 1

            Exit Sub
        End Try
    End Sub
#End Region

#Region "入力するのは０～９とBackSpacekey、小数点だけ"
    Private Sub txtScrollRow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtScrollRow.KeyPress
        '入力するのは０～９とBackSpacekey、小数点だけ
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "." Then
            ' Handled discards the keystroke before it reaches the box.
            e.Handled = True
        End If
    End Sub
#End Region



    '///////////////////////////////////////////////////////////////////////////////
    'グリッドをクリックしたら現在のY座標をTextに表す
    '///////////////////////////////////////////////////////////////////////////////
    Private Sub DataGridView2_CellEnter_ScrollRow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        txtScrollRow.Text = (DataGridView2.CurrentCellAddress.Y + 1).ToString
    End Sub
#End Region

End Class
