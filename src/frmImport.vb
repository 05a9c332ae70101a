' Loads a comma- or tab-separated measurement file into a grid for preview, then copies one chosen
' column into the program grids of frmControl. On load, chk_new_line measures the width of the
' line break and parse_csv_file records the byte offset where every line starts. The grid is given
' only a row count, and CellPainting fetches each visible field on demand through mmf, using two
' neighbouring offsets. The user sets a 1-based start row and column (typed, or picked through the
' cell context menu), a sampling interval, a control time and a mode; each is validated and
' clamped on Enter or when its box loses focus. btnOK checks these values in order, then runs
' copy_fast_data for the internal step grid (intImportType 2) or copy_data for the external one,
' with redraw of the target grid suspended meanwhile.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Text


Public Class frmImport

    '描画処理停止・再開用
    Const WM_SETREDRAW As Integer = &HB
    ''' <summary>
    ''' Called with WM_SETREDRAW. A wParam of 0 stops the target grid from repainting while rows are
    ''' copied, and a wParam of 1 turns painting back on, after which the grid is invalidated.
    ''' HandleRef keeps the grid object reachable for the length of the native call.
    ''' </summary>
    <DllImport("user32.dll")> _
        Public Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function


    ''' <summary>
    ''' Values are distinct powers of two, so members can be combined as bit flags.
    ''' </summary>
    Private Enum SrcCtrl
        bVoltage = 1
        bCurrent = 2
        bPower = 4
    End Enum


    ''' <summary>
    ''' 1-based position of the first cell to import, where -1 means not yet set. btnOK refuses to
    ''' proceed while either value is -1. CellFormatting compares these values with the 0-based grid
    ''' indexes plus one.
    ''' </summary>
    Public StartRow As Integer = -1
    Public StartCol As Integer = -1

    Public VoltageCol As Integer = -1   'not uesd
    Public CurrentCol As Integer = -1   'not uesd
    ''' <summary>
    ''' Step between imported source lines, clamped to 1..MAX_ROW; -1 means unset.
    ''' </summary>
    Public IntervalData As Integer = -1
    ''' <summary>
    ''' Control time written beside every imported value; -1 means unset. Its allowed range and
    ''' decimal places depend on the import type; see chkSet_txtBox_CtlTime.
    ''' </summary>
    Public CtlTimeData As Double = -1
    ''' <summary>
    ''' Mode text written into the mode column of each imported row; replaced by the combo's text
    ''' whenever its selection changes.
    ''' </summary>
    Public PrgMode As String = "ステップ"

    ''' <summary>
    ''' Becomes the Cancel value of the next FormClosing event and is then reset.
    ''' </summary>
    Private bOKButtonCancel As Boolean = False
    ''' <summary>
    ''' 0-based grid cell last left-clicked; tsmi_StartRow_Click turns it into StartRow and
    ''' StartCol.
    ''' </summary>
    Private SelectedRow As Integer
    Private SelectedCol As Integer

    ''' <summary>
    ''' Upper bound on the number of rows copied: the program row count for internal import, MAX_ROW
    ''' otherwise.
    ''' </summary>
    Dim MaxRow As Integer = 1000 '最大行数（外部ステップ時のみ使用）
    ''' <summary>
    ''' Used as the external row cap and as the largest accepted interval.
    ''' </summary>
    Const MAX_ROW As Integer = 1048576
    ''' <summary>
    ''' Number of grid columns and the largest accepted start column; Load also uses it as the pixel
    ''' width of each column.
    ''' </summary>
    Const MAX_COL As Integer = 100
    ''' <summary>
    ''' Decimal places of the external control time, giving the format "F1".
    ''' </summary>
    Const CtlTimeDigit As Integer = 1
    ''' <summary>
    ''' Range for the internal control time; Load switches it to three decimals when the option is
    ''' enabled.
    ''' </summary>
    Private dblInternalCtrlTime_min As Double = 0.01       '20140908
    Private dblInternalCtrlTime_MAX As Double = 9999.99    '20140908

    ''' <summary>
    ''' Format for the internal control time text, kept in step with the range above.
    ''' </summary>
    Dim strInternalCtrlTimeFormat As String = "F2"                 '20140910

    ''' <summary>
    ''' Number of lines indexed by parse_csv_file; used as the grid row count and as the upper clamp
    ''' for StartRow.
    ''' </summary>
    Private row_count As Integer
    ''' <summary>
    ''' Width in bytes of the file's line break (1 or 2), set by chk_new_line and added after every
    ''' line's byte count.
    ''' </summary>
    Private new_line As Integer
    ''' <summary>
    ''' Field separator chosen from the first line.
    ''' </summary>
    Private delimiter As Char

    ''' <summary>
    ''' Line start offsets. Entry r holds the byte offset where line r begins, and entry row_count
    ''' holds the offset just past the last line, so line r spans rowIndex(r) up to rowIndex(r + 1).
    ''' The fixed size caps the file at 1250100 lines.
    ''' </summary>
    Private rowIndex(1250100) As CMyData
    ''' <summary>
    ''' Reads line and field text from the file by offset and length; created at the end of Load and
    ''' disposed in FormClosed.
    ''' </summary>
    Private mmf As CMyMMFile

    ''' <summary>
    ''' Progress dialog, created anew for loading and for each copy.
    ''' </summary>
    Private waitDlg As WaitDlg
    Private _file_path As String
    Private prg_type As String

    ''' <summary>
    ''' Must be assigned before the form loads, since Load reads and indexes this file.
    ''' </summary>
    Public WriteOnly Property FilePath() As String
        Set(ByVal Value As String)
            _file_path = Value
        End Set
    End Property

    Public WriteOnly Property PrgType() As String
        Set(ByVal Value As String)
            prg_type = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads the file line by line as Shift_JIS and builds rowIndex by adding up each line's byte
    ''' length plus new_line. For a 7-byte line "1.0,2.0" in a CRLF file without a byte order mark,
    ''' rowIndex(0) = 0 and rowIndex(1) = 0 + 7 + 2 = 9, where the next line begins. The offsets
    ''' hold as long as every line ends with the break width that chk_new_line found, and
    ''' re-encoding each line in Shift_JIS gives back its byte count in the file.
    ''' </summary>
    Private Sub parse_csv_file()
        Dim sr As StreamReader
        Dim tmp As String
        Dim cur_byte_count As Integer
        Dim file_size As Integer
        Dim ci As System.Globalization.CultureInfo

        'CSVファイル情報（サイズ等）の取得
        Dim fi As New FileInfo(_file_path)
        ' The length must fit in an Integer; CInt raises OverflowException otherwise, which Load's
        ' Catch reports.
        file_size = CInt(fi.Length)
        '改行コードの数を算出する
        chk_new_line()
        cur_byte_count = 0
        ' Progress is measured in bytes, so the maximum is the file size.
        waitDlg.ProgressMax = file_size
        waitDlg.Show()

        ci = New System.Globalization.CultureInfo("ja-JP")

        Dim r_cnt As Integer = 0

        'StreamReaderを使用して１行毎読み込む
        sr = New StreamReader(_file_path, _
            System.Text.Encoding.GetEncoding("shift_jis"))
        Try
            rowIndex(r_cnt) = New CMyData(cur_byte_count)

            ' The count limit keeps r_cnt + 1 within rowIndex, whose last index is 1250100.
            While (Not sr.EndOfStream) And (r_cnt < 1250100)
                tmp = sr.ReadLine()

                'delimiter の種別を調べる
                If r_cnt = 0 Then
                    ' BOM 付き（UTF-8 の測定ログ）は StreamReader が BOM を読み飛ばすので、その分から数える
                    cur_byte_count = sr.CurrentEncoding.GetPreamble().Length
                    rowIndex(0) = New CMyData(cur_byte_count)
                    ' Only the first line decides the delimiter: a single tab in it selects tab,
                    ' even if commas appear too.
                    If tmp.Contains(Chr(9)) Then
                        delimiter = Chr(9)
                    Else
                        delimiter = ","c
                    End If

                End If

                ' The byte length is always taken in Shift_JIS, whatever encoding the reader
                ' detected.
                cur_byte_count = cur_byte_count + Encoding.GetEncoding("Shift_JIS").GetByteCount(tmp) + new_line

                ' A last line without a trailing break ends new_line bytes past file_size. It is
                ' still added as a row, and CMyMMFile maps only the bytes before the break.
                If cur_byte_count <= file_size + new_line Then
                    r_cnt = r_cnt + 1
                    rowIndex(r_cnt) = New CMyData(cur_byte_count)
                    waitDlg.ProgressValue = cur_byte_count

                    ' Lets the progress dialog repaint every 3000 lines, without yielding on each
                    ' line.
                    If r_cnt Mod 3000 = 0 Then
                        Application.DoEvents()
                    End If

                End If
            End While
            ' r_cnt lines were recorded, and rowIndex(r_cnt) holds the end offset of the last one.
            row_count = r_cnt
        Finally
            'StreamReaderの破棄
            If sr IsNot Nothing Then
                sr.Dispose()
            End If
        End Try

        ' Shows the bar as complete once indexing ends.
        waitDlg.ProgressValue = file_size
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Counts occurrences of c by removing them and comparing lengths: "a,b,c" has length 5 and
    ''' "abc" has length 3, giving 2.
    ''' </summary>
    Private Function count_char(ByVal str As String, ByVal c As Char) As Integer
        Return str.Length - str.Replace(c.ToString, "").Length
    End Function

    ''' <summary>
    ''' Returns -1 when the text has neither a comma nor a tab, and -2 when it has both. In those
    ''' two cases the ByRef delimiter is left unchanged. Otherwise it stores the one separator found
    ''' and returns 0; for example, "1&lt;tab&gt;2&lt;tab&gt;3" has 0 commas and 2 tabs, so
    ''' delimiter becomes tab.
    ''' </summary>
    Private Function discover_delimiter(ByVal str As String, ByRef delimiter As Char) As Integer
        Dim comma_cnt As Integer
        Dim tab_cnt As Integer

        comma_cnt = count_char(str, ","c)
        tab_cnt = count_char(str, Chr(9))   'Tabのコード＝９

        If comma_cnt = 0 And tab_cnt = 0 Then
            Return -1
        ElseIf comma_cnt = 0 And tab_cnt > 0 Then
            delimiter = Chr(9)
        ElseIf comma_cnt > 0 And tab_cnt = 0 Then
            delimiter = ","c
        Else
            '両方が存在している場合はエラーとする
            Return -2
        End If

        Return 0

    End Function

    ''' <summary>
    ''' Scans from the start of the file for the first line break and stores its byte width in
    ''' new_line. CR followed by LF gives 2, and a lone LF gives 1. A CR followed by any other byte
    ''' also gives 1, and the scan stops at that byte. A file with neither CR nor LF raises
    ''' InvalidCsvFoundException, in Japanese or English according to frmMain.blnMsgLng.
    ''' </summary>
    Private Sub chk_new_line()
        Dim b As Integer
        Dim fs As FileStream

        new_line = 0
        ' ファイルを開く
        fs = New System.IO.FileStream(_file_path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)

        Try
            While True
                b = fs.ReadByte()

                If b = -1 Then
                    If new_line <= 0 Then
                        'ファイルの終端に達したはずですが改行コード１つも見つからない
                        If frmMain.blnMsgLng Then
                            Throw New InvalidCsvFoundException("改行コードを検出できませんでした")
                        Else
                            Throw New InvalidCsvFoundException("A line feed could not be detected.")
                        End If
                    Else
                        Exit While
                    End If
                ElseIf b = 13 And new_line = 0 Then
                    new_line = 1
                ElseIf b = 10 Then
                    new_line = new_line + 1
                    Exit While
                ElseIf new_line > 0 Then
                    Exit While
                End If
            End While

        Finally
            'ファイルを閉じる
            fs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets limits for the import type, indexes the file behind a progress dialog, then sizes the
    ''' grid to the line count. Any failure during indexing shows its message and closes the form
    ''' before the grid or mmf is set up.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'ソフトからのインポート、外部ステップ(フォーム) frmStepEditExt内
        If frmMain.intImportType = 2 Then
            Me.Text = "Import Measurement Data to Internal Step"
            MaxRow = frmMain.intProgRows

            If frmMain.GetOpt_Enable() Then
                ' MaxLength matches the widest value in range: "9999.999" is 8 characters,
                ' "9999.99" is 7, and the external "9999.9" is 6.
                txtBox_CtlTime.MaxLength = 8
                dblInternalCtrlTime_min = 0.001                                 '20140908
                dblInternalCtrlTime_MAX = 9999.999                              '20140908
                strInternalCtrlTimeFormat = "F3"                                '20140910
            Else
                txtBox_CtlTime.MaxLength = 7
                dblInternalCtrlTime_min = 0.01                                  '20140908
                dblInternalCtrlTime_MAX = 9999.99                               '20140908
                strInternalCtrlTimeFormat = "F2"                                '20140910
            End If
        Else
            Me.Text = "Import Measurement Data to External Step"
            MaxRow = MAX_ROW
            txtBox_CtlTime.MaxLength = 6
        End If

        If frmMain.blnMsgLng = True Then
            ToolTip1.SetToolTip(txtBox_StartRow, "セルクリックでも入力できます")
            ToolTip1.SetToolTip(txtBox_StartColumn, "セルクリックでも入力できます")
        Else
            ToolTip1.SetToolTip(txtBox_StartRow, "You can also set the import starting position by clicking the cell.")
            ToolTip1.SetToolTip(txtBox_StartColumn, "You can also set the import starting position by clicking the cell.")
        End If

        Dim oldCurs As Cursor

        ' The wait cursor covers indexing; the error path and the normal path both restore the
        ' previous cursor.
        oldCurs = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        '外部ステップ（ウインドウ）からのインポート
        Try
            waitDlg = New WaitDlg
            waitDlg.Owner = Me
            waitDlg.ProgressMin = 0
            waitDlg.ProgressValue = 0

            If frmMain.blnMsgLng = True Then
                waitDlg.MainMsg = "ファイルを読み込んでいます……"
            Else
                waitDlg.MainMsg = "Importing Measurement Data …"
            End If

            ' Fills rowIndex, row_count and delimiter, which the grid painting and both copy
            ' routines depend on.
            parse_csv_file()

        Catch ex As Exception
            ' Any error while indexing, including a file without line breaks, shows its message
            ' and closes the dialog.
            waitDlg.Close()
            Cursor.Current = oldCurs
            If frmMain.blnMsgLng = True Then
                MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Me.Close()
            Return
        End Try

        Cursor.Current = oldCurs
        waitDlg.Close()

        ' Selects the first entry in each combo; the SelectedIndexChanged handler copies the first
        ' one's text into PrgMode.
        cmbBox_PrgMode.SelectedIndex = 0
        '20140912
        cmbImpPrgMode.SelectedIndex = 0

        ' The grid holds no cell values; only its size is set, and CellPainting draws every data
        ' cell from the file.
        With DataGridView1
            .ColumnCount = MAX_COL
            .RowCount = row_count
            .RowHeadersWidth = 60

            For j As Integer = 0 To .Columns.Count - 1
                .Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
                .Columns(j).Width = MAX_COL
            Next j
        End With

        SelectedCol = 0
        SelectedRow = 0

        DataGridView1(0, 0).Selected = True

        ' Opened last; painting of data cells relies on it together with rowIndex.
        mmf = New CMyMMFile(_file_path, new_line)

    End Sub

    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' btnOK は DialogResult を持たず閉じてよい時だけ設定するので、bOKButtonCancel は常に False
        e.Cancel = bOKButtonCancel
        ' Cancelling applies to a single close attempt, since the flag is cleared straight after
        ' it is used.
        bOKButtonCancel = False

    End Sub

    Private Sub frmImport_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        rowIndex = Nothing

        ' mmf is Nothing when Load failed before opening it.
        If mmf IsNot Nothing Then
            mmf.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Removes every double quote, not only those at the ends, then trims whitespace, so a field
    ''' holding a quoted " 1.5" with a leading space becomes 1.5.
    ''' </summary>
    Private Function my_trim(ByVal str As String) As String
        '文字列の両端を取り除く
        str = str.Replace("""", "")
        str = str.Trim()

        Return str

    End Function

    ''' <summary>
    ''' Data cells are drawn straight from the file. Line row spans rowIndex(row) to rowIndex(row +
    ''' 1), and GetItem takes that offset, the span length, the 0-based column and the delimiter. A
    ''' cell without both offsets falls back to default painting. Header cells show 1-based numbers,
    ''' matching StartRow and StartCol.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        '列・行ヘッダセルを適切な方向に描画

        If 0 <= e.RowIndex And 0 <= e.ColumnIndex Then

            ' Paints background, border and selection first; the text drawn below goes on top, and
            ' Handled suppresses the default text.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            Dim col As Integer = e.ColumnIndex
            Dim row As Integer
            row = e.RowIndex

            '2014/08/02 DATA拡張
            If rowIndex(row) IsNot Nothing And rowIndex(row + 1) IsNot Nothing Then

                ' For example, a line starting at offset 9, with the next line at 18, is read as 9
                ' bytes from offset 9.
                Dim val As String = mmf.GetItem(rowIndex(row).Val, rowIndex(row + 1).Val - rowIndex(row).Val, col, delimiter)
                Dim str As String = my_trim(val)

                'セルに文字列を描画する
                Dim r As Rectangle = e.CellBounds
                ' Insets the text 2 pixels from each border; values are right-aligned like
                ' numbers.
                r.Inflate(-2, -2)
                TextRenderer.DrawText(e.Graphics, str, e.CellStyle.Font, r, e.CellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter Or TextFormatFlags.PreserveGraphicsClipping)

                '描画が完了したことを知らせる
                e.Handled = True

            End If

        ElseIf e.RowIndex < 0 And 0 <= e.ColumnIndex Then
            '列ヘッダセル

            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            'セルに文字列を描画する
            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics, (e.ColumnIndex + 1).ToString(), e.CellStyle.Font, r, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.PreserveGraphicsClipping)

            '描画が完了したことを知らせる
            e.Handled = True

        ElseIf e.ColumnIndex < 0 And 0 <= e.RowIndex Then
            '行ヘッダセル
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            'セルに文字列を描画する
            Dim r As Rectangle = e.CellBounds
            r.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, r, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.PreserveGraphicsClipping)

            '描画が完了したことを知らせる
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the import start cell with an aqua background. Grid indexes are 0-based, so StartRow 1
    ''' and StartCol 1 highlight cell (0, 0). Both values must be set before any cell is marked.
    ''' </summary>
    Private Sub DataGridView1_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridView1.CellFormatting

        Dim Row As Integer
        Dim Col As Integer
        Row = e.RowIndex
        Col = e.ColumnIndex

        If (0 <= Row And 0 <= Col) Then

            'インポート開始位置をセルの背景色で示す
            If StartRow <> -1 And StartRow = Row + 1 And StartCol <> -1 And StartCol = Col + 1 Then
                e.CellStyle.BackColor = Color.Aqua
            End If

        End If
    End Sub

    ''' <summary>
    ''' A left click on a data cell records it and opens the context menu at the mouse position; the
    ''' start point changes only when the menu item is chosen.
    ''' </summary>
    Private Sub DataGridView1_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick

        If (e.Button = MouseButtons.Left) Then

            Dim Row As Integer
            Dim Col As Integer
            Row = e.RowIndex
            Col = e.ColumnIndex

            If (0 <= Row And 0 <= Col) Then
                SelectedRow = Row
                SelectedCol = Col
                Dim MyMousePoint As Point
                MyMousePoint = Cursor.Position
                ContextMenuStrip1.Show(MyMousePoint.X, MyMousePoint.Y)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Takes both the row and the column from the clicked cell, converts them to 1-based values and
    ''' echoes them into the text boxes. The grid is refreshed only when a value changed, so that
    ''' the highlight moves.
    ''' </summary>
    Private Sub tsmi_StartRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmi_StartRow.Click

        If StartRow <> SelectedRow + 1 Then
            StartRow = SelectedRow + 1
            txtBox_StartRow.Text = StartRow.ToString
            DataGridView1.Refresh()
        End If

        If StartCol <> SelectedCol + 1 Then
            StartCol = SelectedCol + 1
            txtBox_StartColumn.Text = StartCol.ToString
            DataGridView1.Refresh()
        End If

    End Sub

    Private Sub cmbBox_PrgMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBox_PrgMode.SelectedIndexChanged

        ' PrgMode takes the item's text exactly as it is shown in the combo.
        PrgMode = CStr(cmbBox_PrgMode.SelectedItem)

    End Sub

    ''' <summary>
    ''' Parses the start row box. Empty or non-numeric text gives -1 and clears the box; numbers are
    ''' clamped to 1..row_count, so with 500 lines "0" becomes 1 and "900" becomes 500. The box is
    ''' rewritten with the clamped value, and the grid is repainted to move the highlight.
    ''' </summary>
    Private Sub chkSet_txtBox_StartRow()

        If txtBox_StartRow.Text = "" Then
            StartRow = -1
        Else

            Dim val As Integer

            If Integer.TryParse(txtBox_StartRow.Text, val) Then

                If val < 1 Then
                    StartRow = 1
                ElseIf val > row_count Then
                    StartRow = row_count
                Else
                    StartRow = val
                End If

            Else
                StartRow = -1
            End If

        End If

        If StartRow = -1 Then
            txtBox_StartRow.Text = ""
        Else
            txtBox_StartRow.Text = StartRow.ToString
        End If

        DataGridView1.Refresh()

    End Sub

    Private Sub txtBox_StartRow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBox_StartRow.KeyDown

        Try
            ' Enter validates at once, Leave does the same when focus moves away, and any
            ' exception just clears the box.
            If (e.KeyData = Keys.Return) Then

                chkSet_txtBox_StartRow()

            End If
        Catch ex As Exception
            txtBox_StartRow.Text = ""
        End Try


    End Sub

    Private Sub txtBox_StartRow_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBox_StartRow.Leave

        chkSet_txtBox_StartRow()

    End Sub

    ''' <summary>
    ''' Works like the start row check, but clamps columns to 1..MAX_COL, so "150" becomes 100.
    ''' </summary>
    Private Sub chkSet_txtBox_StartColumn()
        If txtBox_StartColumn.Text = "" Then
            StartCol = -1
        Else
            Dim val As Integer

            If Integer.TryParse(txtBox_StartColumn.Text, val) Then
                If val < 1 Then
                    StartCol = 1
                ElseIf val > MAX_COL Then
                    StartCol = MAX_COL
                Else
                    StartCol = val
                End If
            Else
                StartCol = -1
            End If
        End If

        If StartCol = -1 Then
            txtBox_StartColumn.Text = ""
        Else
            txtBox_StartColumn.Text = StartCol.ToString
        End If

        DataGridView1.Refresh()
    End Sub

    Private Sub txtBox_StartColumn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBox_StartColumn.KeyDown

        Try
            If (e.KeyData = Keys.Return) Then
                chkSet_txtBox_StartColumn()

            End If
        Catch ex As Exception
            txtBox_StartColumn.Text = ""
        End Try

    End Sub

    Private Sub txtBox_StartColumn_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBox_StartColumn.Leave

        chkSet_txtBox_StartColumn()

    End Sub

    ''' <summary>
    ''' Clamps the interval to 1..MAX_ROW, and empty or non-integer text gives -1. No repaint
    ''' follows, since nothing on the grid shows the interval.
    ''' </summary>
    Private Sub chkSet_txtBox_Interval()

        If txtBox_Interval.Text = "" Then
            IntervalData = -1
        Else

            Dim val As Integer

            If Integer.TryParse(txtBox_Interval.Text, val) Then

                If val < 1 Then
                    IntervalData = 1
                ElseIf val > MAX_ROW Then
                    IntervalData = MAX_ROW
                Else
                    IntervalData = val
                End If

            Else
                IntervalData = -1
            End If

        End If

        If IntervalData = -1 Then
            txtBox_Interval.Text = ""
        Else
            txtBox_Interval.Text = IntervalData.ToString
        End If

    End Sub

    Private Sub txtBox_Interval_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBox_Interval.KeyDown

        Try
            If (e.KeyData = Keys.Return) Then

                chkSet_txtBox_Interval()

            End If
        Catch ex As Exception
            txtBox_Interval.Text = ""
        End Try

    End Sub

    Private Sub txtBox_Interval_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBox_Interval.Leave

        chkSet_txtBox_Interval()

    End Sub

    ''' <summary>
    ''' Parses with the current culture and clamps by import type. Internal import uses
    ''' 0.01..9999.99, or 0.001..9999.999 with the option; external import uses 0.1..9999.9. The box
    ''' then shows the value with the matching decimals, so an internal "0.0004" with the option
    ''' becomes "0.001", and an external "12.34" is shown as "12.3" while CtlTimeData keeps 12.34.
    ''' </summary>
    Private Sub chkSet_txtBox_CtlTime()            'update20140908

        If txtBox_CtlTime.Text = "" Then
            CtlTimeData = -1
        Else
            Dim val As Double

            If Double.TryParse(txtBox_CtlTime.Text, val) Then

                If frmMain.intImportType = 2 Then        'ソフトからのインポート　　'update20140908
                    If val < dblInternalCtrlTime_min Then
                        CtlTimeData = dblInternalCtrlTime_min
                    ElseIf val > dblInternalCtrlTime_MAX Then
                        CtlTimeData = dblInternalCtrlTime_MAX
                    Else
                        CtlTimeData = val
                    End If
                Else                                                                      'update20140908　ここまで
                    If val < 0.1 Then
                        CtlTimeData = 0.1
                    ElseIf val > 9999.9 Then
                        CtlTimeData = 9999.9
                    Else
                        CtlTimeData = val
                    End If
                End If
            Else
                CtlTimeData = -1
            End If

        End If

        If CtlTimeData = -1 Then
            txtBox_CtlTime.Text = ""
        ElseIf frmMain.intImportType = 2 Then                        'ソフトからのインポート        update20140910  ここから
            txtBox_CtlTime.Text = CtlTimeData.ToString(strInternalCtrlTimeFormat)
        Else                                                                         'update20140910    ここまで
            txtBox_CtlTime.Text = CtlTimeData.ToString("F" + CtlTimeDigit.ToString)
        End If

    End Sub

    Private Sub txtBox_CtlTime_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBox_CtlTime.KeyDown

        Try

            If (e.KeyData = Keys.Return) Then

                chkSet_txtBox_CtlTime()

            End If
        Catch ex As Exception
            txtBox_CtlTime.Text = ""
        End Try


    End Sub

    Private Sub txtBox_CtlTime_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBox_CtlTime.Leave

        chkSet_txtBox_CtlTime()

    End Sub

    ''' <summary>
    ''' Checks the settings in order, focusing the first unset box and leaving the form open, then
    ''' copies into the grid chosen by intImportType. Redraw of that grid is suspended and
    ''' blnCellValueChangeDisable is raised for the copy; both are undone on success and on failure.
    ''' Either way, DialogResult OK then closes the form.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim oldCurs As Cursor

        ' 閉じてよい経路でだけ DialogResult を設定する（ボタンに DialogResult があると、Mono では
        ' Click より先にフォームが閉じ、FormClosed が rowIndex と mmf を捨てる）。早期 Return では開いたまま

        '各条件に1つでも不備があれば、ボタンを押しても処理を行わずにメソッドを抜ける
        If StartRow = -1 Then
            txtBox_StartRow.Focus()
            Return
        End If

        If StartCol = -1 Then
            txtBox_StartColumn.Focus()
            Return
        End If

        If cmbImpPrgMode.SelectedIndex < 0 Then
            cmbImpPrgMode.Focus()
            Return
        End If

        ' The import mode is pushed to frmControl at this point, before the interval and control
        ' time checks.
        If frmMain.intImportType = 2 Then
            frmControl.cmbEddProgMode.SelectedIndex = cmbImpPrgMode.SelectedIndex
        Else
            frmControl.cmbEddProgMode2.SelectedIndex = cmbImpPrgMode.SelectedIndex
        End If

        If IntervalData = -1 Then
            txtBox_Interval.Focus()
            Return
        End If

        If CtlTimeData = -1 Then
            txtBox_CtlTime.Focus()
            Return
        End If

        '  OKボタン押下前チェック　　ここまで

        'インポートするか否か
        If frmControl.blnImportBeforeChk = False Then
            ' When blnImportBeforeChk is False, the method ends here with the form still open and
            ' nothing copied.
            Exit Sub
        End If

        ''update20140822　ここから
        oldCurs = Cursor.Current
        Try
            ' The form is hidden during the copy, so only the progress dialog shows.
            Me.Hide()
            Cursor.Current = Cursors.WaitCursor

            ''外部ステップへコピーする前の初期化
            If frmMain.intImportType = 2 Then        'ソフトからのインポート
                SendMessage(New HandleRef(frmControl.DataGridView1, frmControl.DataGridView1.Handle), WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
                frmControl.blnCellValueChangeDisable = True

                waitDlg = New WaitDlg
                waitDlg.Owner = Me
                waitDlg.ProgressMin = 0
                waitDlg.ProgressValue = 0

                If frmMain.blnMsgLng = True Then
                    waitDlg.MainMsg = "データをコピーしています……"
                Else
                    waitDlg.MainMsg = "Copying Measurement Data …"
                End If
                ' Writes the values. Afterwards each program row is checked once with blnCheckCell
                ' off, with column 0 and the row passed through intCol and intRow.
                copy_fast_data()

                frmControl.blnCheckCell = False
                For row As Integer = 0 To frmMain.intProgRows - 1
                    frmControl.intCol = 0
                    frmControl.intRow = row
                    frmControl.CellDataCheck()
                Next

                frmControl.blnCheckCell = True

            Else                                     '外部ステップ（ウインドウ）からのインポート
                SendMessage(New HandleRef(frmControl.DataGridView2, frmControl.DataGridView2.Handle), WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
                frmControl.blnCellValueChangeDisable = True
                '
                waitDlg = New WaitDlg
                waitDlg.Owner = Me
                waitDlg.ProgressMin = 0
                waitDlg.ProgressValue = 0

                If frmMain.blnMsgLng = True Then
                    waitDlg.MainMsg = "データをコピーしています……"
                Else
                    waitDlg.MainMsg = "Copying Measurement Data …"
                End If

                copy_data()
            End If
            ''

        Catch ex As Exception  'インポート中に失敗したら該当行番号と列情報を提示する

            waitDlg.Close()
            ' Both copy routines switch these flags for the copy; a failed copy restores them.
            frmMain.blnProgUpdate = False
            frmControl.blnCheckCell = True

            If frmMain.intImportType = 2 Then        'ソフトからのインポート
                frmControl.blnCellValueChangeDisable = False
                SendMessage(New HandleRef(frmControl.DataGridView1, frmControl.DataGridView1.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
                frmControl.DataGridView1.Invalidate()

                Cursor.Current = oldCurs
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' DialogResult を設定するので、エラーメッセージの後に閉じる
                Me.DialogResult = DialogResult.OK
                Return

            Else                                     '外部ステップ（ウインドウ）からのインポート
                frmControl.blnCellValueChangeDisable = False
                SendMessage(New HandleRef(frmControl.DataGridView2, frmControl.DataGridView2.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
                frmControl.DataGridView2.Invalidate()

                Cursor.Current = oldCurs
                If frmMain.blnMsgLng = True Then
                    MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                Me.DialogResult = DialogResult.OK
                Return
            End If

        End Try

        ' On success, the progress dialog closes first, then cell-change handling and redraw are
        ' restored.
        waitDlg.Close()


        frmControl.blnCellValueChangeDisable = False
        '
        If frmMain.intImportType = 2 Then        'ソフトからのインポート
            SendMessage(New HandleRef(frmControl.DataGridView1, frmControl.DataGridView1.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
            frmControl.DataGridView1.Invalidate()

        Else
            SendMessage(New HandleRef(frmControl.DataGridView2, frmControl.DataGridView2.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
            frmControl.DataGridView2.Invalidate()
        End If
        Cursor.Current = oldCurs

        Me.DialogResult = DialogResult.OK

    End Sub

    Private Sub copy_fast_data()

        Dim convParsed As Boolean
        Dim ci As System.Globalization.CultureInfo
        Dim conV As Double
        Dim new_row As Integer

        Dim data_str As String
        Dim parsed_data() As String
        Dim sv_val As String
        Dim row As Integer
        Dim row_limit As Integer


        '' 2014/08/05  NEW

        'IntervalData で間引きを行った時の行数
        row_limit = CInt(Math.Floor((row_count - StartRow) / IntervalData) + 1)
        waitDlg.ProgressMax = MaxRow
        waitDlg.Show()
        ' Japanese culture with NumberStyles.Any takes a period as the decimal point and accepts
        ' commas as group separators.
        ci = New System.Globalization.CultureInfo("ja-JP") 'number un support pattern “,”


        'スタートの行を設定
        row = StartRow - 1

        ' Sampled lines beyond the target grid's capacity are dropped.
        If (MaxRow <= row_limit) Then
            row_limit = MaxRow
        End If

        ' blnProgUpdate and blnCheckCell stay switched for the whole loop; they are restored after
        ' it, or in btnOK's Catch if a line fails.
        frmMain.blnProgUpdate = True
        'パターンデータが無ければ作る
        frmControl.ProgramEditNew1()

        frmControl.blnCheckCell = False

        ' The highest line index reached is row_count - 1, so rowIndex(row + 1) is always an end
        ' offset recorded by parse_csv_file.
        For i As Integer = 0 To row_limit - 1

            '' 1行 取込み処理

            data_str = mmf.GetLine(rowIndex(row).Val, rowIndex(row + 1).Val - rowIndex(row).Val) ' 1行読込み
            parsed_data = Split(data_str, delimiter)

            ' convParsed starts False. Once a line is too short or its field is empty, it stays
            ' True for the rest of the loop, and nothing more is written. Any later line that does
            ' have a value raises InvalidCsvFoundException with its 1-based line and column, as
            ' does text that fails to parse.
            If StartCol > 0 Then
                '列の指定がある場合

                If parsed_data.Length < StartCol Then
                    convParsed = True
                Else
                    sv_val = parsed_data(StartCol - 1)

                    If String.IsNullOrEmpty(sv_val) Then
                        convParsed = True
                    ElseIf (convParsed = True) OrElse (Not Double.TryParse(sv_val, System.Globalization.NumberStyles.Any, ci, conV)) Then
                        If frmMain.blnMsgLng Then
                            Throw New InvalidCsvFoundException(row + 1, StartCol)
                        Else
                            Throw New InvalidCsvFoundException(row + 1, StartCol, "EN")
                        End If
                    End If

                End If
                If convParsed = False Then
                    ' Index 2 is the constant-power mode: the value is divided by 1000, so 1500 is
                    ' written as "1.5000". Other modes write the value unchanged with four
                    ' decimals.
                    If cmbImpPrgMode.SelectedIndex = 2 Then     '' CP MODEの場合 単位変換　mW > W  20140825
                        frmControl.DataGridView1(0, i).Value = ((conV / 1000).ToString("0.0000"))
                    Else                                                '' 0.0000 固定
                        frmControl.DataGridView1(0, i).Value = (conV.ToString("0.0000"))
                    End If
                    frmControl.CellDataCheck()
                End If

            End If

            If convParsed = False Then
                frmControl.DataGridView1(1, i).Value = CtlTimeData.ToString(strInternalCtrlTimeFormat) '' 0.00 固定
                frmControl.DataGridView1(2, i).Value = PrgMode
            End If
            ' row advances by the interval even after a gap, so the line numbers in later errors
            ' stay accurate.
            new_row = row + IntervalData


            '行数を補正
            row = new_row


            waitDlg.ProgressValue = (i + 1)
            ' DoEvents runs only when the new line index is a multiple of 3000, so how often the
            ' dialog repaints depends on the start row and interval.
            If new_row Mod 3000 = 0 Then
                Application.DoEvents()
            End If

        Next

        frmMain.blnProgUpdate = False
        frmControl.blnCheckCell = True

        frmControl.DataGridView1.Refresh()

        '操作画面中波形表示
        If frmProgView.Visible = True Then
            frmControl.Check_Prog()
        End If

    End Sub


    ''' <summary>
    ''' Uses the same sampling and error rules as copy_fast_data, but for the external program. Each
    ''' value is passed to frmControl.CellDataCheckExt as text, after intCol 0 and intRow i have
    ''' been set. The control time and mode go into DataGridCol1 and DataGridCol2 rather than into
    ''' grid cells.
    ''' </summary>
    Private Sub copy_data()

        Dim convParsed As Boolean
        Dim ci As System.Globalization.CultureInfo
        Dim conV As Double
        Dim new_row As Integer
        Dim data_str As String
        Dim parsed_data() As String
        Dim sv_val As String
        Dim row As Integer
        Dim row_limit As Integer

        ' 2014/08/05  NEW

        'IntervalData で間引きを行った時の行数
        row_limit = CInt(Math.Floor((row_count - StartRow) / IntervalData) + 1)
        waitDlg.ProgressMax = MaxRow
        waitDlg.Show()
        ci = New System.Globalization.CultureInfo("ja-JP") 'number un support pattern “,”

        'スタートの行を設定
        row = StartRow - 1

        If (MaxRow <= row_limit) Then
            row_limit = MaxRow
        End If


        frmMain.blnProgUpdate = True
        'パターンデータが無ければ作る
        frmControl.ProgramEditNew2()

        frmControl.blnCheckCell = False
        For i As Integer = 0 To row_limit - 1

            '' 1行 取込み処理

            data_str = mmf.GetLine(rowIndex(row).Val, rowIndex(row + 1).Val - rowIndex(row).Val) ' 1行読込み
            parsed_data = Split(data_str, delimiter)

            If StartCol > 0 Then
                '列の指定がある場合

                If parsed_data.Length < StartCol Then
                    convParsed = True
                Else
                    sv_val = parsed_data(StartCol - 1)

                    If String.IsNullOrEmpty(sv_val) Then
                        convParsed = True
                    ElseIf (convParsed = True) OrElse (Not Double.TryParse(sv_val, System.Globalization.NumberStyles.Any, ci, conV)) Then
                        If frmMain.blnMsgLng Then
                            Throw New InvalidCsvFoundException(row + 1, StartCol)
                        Else
                            Throw New InvalidCsvFoundException(row + 1, StartCol, "EN")
                        End If
                    End If

                End If
                If convParsed = False Then

                    frmControl.intCol = 0
                    frmControl.intRow = i
                    If cmbImpPrgMode.SelectedIndex = 2 Then     '' CP MODEの場合 単位変換　mW > W  20140825

                        ' Constant-power mode again divides by 1000; the value text uses the
                        ' default Double format, not four fixed decimals.
                        frmControl.CellDataCheckExt((conV / 1000).ToString)

                    Else
                        frmControl.CellDataCheckExt(conV.ToString)
                    End If
                End If
            End If

            If convParsed = False Then
                ' The control time uses CtlTimeDigit decimals, so 12.34 is stored as "12.3".
                frmControl.DataGridCol1(i) = CtlTimeData.ToString("F" + CtlTimeDigit.ToString)
                frmControl.DataGridCol2(i) = PrgMode
            End If

            new_row = row + IntervalData

            '行数を補正
            row = new_row

            waitDlg.ProgressValue = (i + 1)
            If new_row Mod 3000 = 0 Then
                Application.DoEvents()
            End If

        Next

        frmMain.blnProgUpdate = False
        frmControl.blnCheckCell = True

        frmControl.DataGridView2.Refresh()

        '操作画面中波形表示
        If frmProgView.Visible = True Then
            frmControl.Check_Prog2()
        End If

    End Sub


End Class
