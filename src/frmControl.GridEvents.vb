' Handles events for the two program-table grids on this form. DataGridView1 keeps its values in
' its own cells, while DataGridView2 is filled on demand from the DataGridCol0, DataGridCol1 and
' DataGridCol2 arrays through CellValueNeeded. The key handlers provide cut, delete and paste, and
' they rewrite the clipboard text around the grid's own copy. During bulk changes, blnDownCtrV
' stops the per-cell checks in CellValidating and CellValueChanged, and frmMain.blnProgUpdate
' stops their preview refresh. Check_Prog or Check_Prog2 then runs once at the end when
' frmProgView is visible. Column 0 of DataGridView2 is shaded red outside the hardware range and
' orange outside enabled software limits.
Imports System.Text.RegularExpressions

Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Supplies each displayed value of DataGridView2 from the row's entry in DataGridCol0,
    ''' DataGridCol1 or DataGridCol2. It recomputes the column 0 shading every time the grid asks
    ''' for that cell's value.
    ''' </summary>
    Private Sub DataGridView2_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridView2.CellValueNeeded
        Try
            ' A cell being edited is left alone, so the text that EditingControlShowing placed in
            ' the editor is not overwritten while the user types.
            If DataGridView2(e.ColumnIndex, e.RowIndex).IsInEditMode Then Exit Sub
            Select Case e.ColumnIndex
                Case 0
                    Dim blnSoftlim As Boolean
                    Dim dblSoftMax As Double
                    Dim dblSoftmin As Double
                    Dim dblmax As Double
                    ' Formatting zero with "F4" gives a four-decimal pattern. It is used below as
                    ' a Format pattern, so the hardware limits are compared after rounding to four
                    ' places.
                    Dim DecimalSets As String = 0.ToString("F4")

                    ' An empty array entry shows as a blank white cell and skips every range test.
                    If DataGridCol0(e.RowIndex) = Nothing Then
                        e.Value = Nothing
                        DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                    Else
                        ' The mode combo index picks the limit set: 0 gives voltage, 1 gives
                        ' current, and any other index gives power.
                        If cmbEddProgMode2.SelectedIndex = 0 Then
                            dblmax = pspCtrl.dblVolt_MAX
                            dblmin = pspCtrl.dblVolt_min
                            blnSoftlim = frmMain.SWLimit.blnSoftVoltLim
                            dblSoftMax = frmMain.SWLimit.dblSoftVoltMAX
                            dblSoftmin = frmMain.SWLimit.dblSoftVoltmin
                        ElseIf cmbEddProgMode2.SelectedIndex = 1 Then
                            dblmax = pspCtrl.dblCurr_MAX
                            dblmin = pspCtrl.dblCurr_min
                            blnSoftlim = frmMain.SWLimit.blnSoftCurrLim
                            dblSoftMax = frmMain.SWLimit.dblSoftCurrMAX
                            dblSoftmin = frmMain.SWLimit.dblSoftCurrmin
                        Else
                            dblmax = pspCtrl.dblPow_MAX
                            dblmin = pspCtrl.dblPow_min
                            blnSoftlim = frmMain.SWLimit.blnSoftPowLim
                            dblSoftMax = frmMain.SWLimit.dblSoftPowMAX
                            dblSoftmin = frmMain.SWLimit.dblSoftPowmin
                        End If

                        e.Value = DataGridCol0(e.RowIndex)
                        ' The hardware limits are rounded before the comparison. For example, a
                        ' dblmax of 4.99996 formats to 5.0000, so a value of 5 is not marked red.
                        ' Red takes priority over the soft-limit orange.
                        If CDbl(e.Value) > Double.Parse(Format(dblmax, DecimalSets)) OrElse CDbl(e.Value) < Double.Parse(Format(dblmin, DecimalSets)) Then
                            DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Red
                        Else
                            ' Soft limits are applied only when the matching blnSoft*Lim flag is
                            ' set; otherwise an in-range cell stays white.
                            If blnSoftlim = True Then
                                If dblSoftMax < CDbl(e.Value) Then
                                    DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Orange
                                ElseIf dblSoftmin < dblmax AndAlso CDbl(e.Value) < dblSoftmin Then
                                    DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.Orange
                                Else
                                    DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                                End If
                            Else
                                DataGridView2(e.ColumnIndex, e.RowIndex).Style.BackColor = Color.White
                            End If
                        End If
                    End If
                ' Columns 1 and 2 show the stored text as it is and get no shading.
                Case 1
                    e.Value = DataGridCol1(e.RowIndex)
                Case 2
                    e.Value = DataGridCol2(e.RowIndex)
            End Select
        Catch ex As Exception
            ' Any failure, such as CDbl on non-numeric text or a row outside the arrays, shows the
            ' cell blank instead of raising an error.
            e.Value = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Draws the 1-based row number in each row header. A negative column index means the header
    ''' column, and a row index of 0 or more excludes the column-header row. The default parts are
    ''' painted first, and Handled stops the grid from painting over the number.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rc As Rectangle = e.CellBounds
            ' Shrinks the text area by 2 pixels on each side, so the number does not touch the
            ' header border.
            rc.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, rc, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Same row-number drawing as for DataGridView1, applied to DataGridView2's row headers.
    ''' </summary>
    Private Sub DataGridView2_CellPainting(sender As System.Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView2.CellPainting
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            Dim rc As Rectangle = e.CellBounds
            rc.Inflate(-2, -2)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), e.CellStyle.Font, rc, e.CellStyle.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' On entering the combo box column named Column3, the current cell's background is reset to
    ''' white, which clears any earlier red or orange marking. The cell is located through
    ''' CurrentCellAddress, not through e.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter
        Dim intCol As Integer
        Dim intRow As Integer

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If dgv.Columns.Item(e.ColumnIndex).Name = "Column3" AndAlso
                TypeOf dgv.Columns.Item(e.ColumnIndex) Is DataGridViewComboBoxColumn Then

            intCol = dgv.CurrentCellAddress.X
            intRow = dgv.CurrentCellAddress.Y
            DataGridView1(intCol, intRow).Style.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Same as DataGridView1_CellEnter. The background changes only when the column is named
    ''' Column3 and is a combo box column.
    ''' </summary>
    Private Sub DataGridView2_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellEnter
        Dim intCol As Integer
        Dim intRow As Integer

        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        If dgv.Columns.Item(e.ColumnIndex).Name = "Column3" AndAlso
                TypeOf dgv.Columns.Item(e.ColumnIndex) Is DataGridViewComboBoxColumn Then

            intCol = dgv.CurrentCellAddress.X
            intRow = dgv.CurrentCellAddress.Y
            DataGridView2(intCol, intRow).Style.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Keyboard editing for DataGridView1. F2, Apps or Enter opens the menu on Column3, Delete,
    ''' Backspace or Ctrl+X clear the selected cells, and Ctrl+V pastes tab-separated text. The
    ''' local intCol and intRow hold the current cell as the paste anchor.
    ''' </summary>
    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        'Delete: Delkey 46
        'Backspace: Delkey 8
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        Dim intCol As Integer = dgv.CurrentCellAddress.X
        Dim intRow As Integer = dgv.CurrentCellAddress.Y
        Dim r As Rectangle
        Dim p As Point

        ' A read-only grid ignores all of these keys.
        If DataGridView1.ReadOnly = True Then
            Exit Sub
        End If

        If e.KeyCode = Keys.F2 OrElse e.KeyCode = Keys.Apps OrElse e.KeyCode = Keys.Enter Then
            If DataGridView1.Columns.Item(DataGridView1.CurrentCell.ColumnIndex).Name = "Column3" Then
                r = DataGridView1.GetCellDisplayRectangle(DataGridView1.CurrentCell.ColumnIndex, DataGridView1.CurrentCell.RowIndex, False)
                ' The menu opens one pixel left of the cell's left edge, at its bottom edge, so it
                ' drops down just below the cell.
                p = New Point(r.Location.X - 1, r.Location.Y + r.Size.Height - 1)
                ContextMenuStrip1.Show(DataGridView1, p)

                ' Enter is marked handled, so the grid does not also move the current cell to the
                ' next row.
                If e.KeyCode = Keys.Enter Then
                    e.Handled = True
                End If
            End If
        End If

        If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back OrElse ((e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.X) Then
            If e.KeyCode = Keys.X Then
                ' Ctrl+X first puts the selection on the clipboard, then reads it back as text to
                ' reshape it before the cells are cleared.
                Clipboard.SetDataObject(DataGridView1.GetClipboardContent())
                ' Get data from the clipboard
                Dim clpBrdData As IDataObject = Clipboard.GetDataObject()
                ' Does it contain text?
                Dim clpBrdText As String
                ' Converts CRLF to LF, then every LF to CRLF, so lines ending in either form end
                ' up in CRLF form.
                clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

                Dim lines() As String = Split(clpBrdText, vbCrLf)
                Dim SplitString() As String = Split(clpBrdText, vbTab)
                Dim numlines, nCounter, numRows As Integer, nTempText As String

                numlines = UBound(lines)
                numRows = UBound(SplitString)
                numRows += 1

                ' Trace for two lines each holding three tabs, with no final newline: numlines = 1
                ' and numRows = 7, so (7 - 4) / 1 = 3. Mid then drops the first character of every
                ' line. A single line with three tabs gives numRows - 4 = 0 and the same trimming.
                If (numRows - 4 = 0 OrElse (numRows - 4) / numlines = 3) Then
                    For nCounter = 0 To UBound(lines)
                        lines(nCounter) = Mid(lines(nCounter), 2)
                    Next

                    nTempText = String.Join(vbCrLf, lines)
                    clpBrdText = nTempText
                End If

                ' The trailing CRLF matches the paste loops, which skip the last record after
                ' splitting on CRLF.
                Clipboard.SetText(clpBrdText + vbCrLf)
            End If

            ' With blnProgUpdate True, CellValueChanged does not call Check_Prog for each cleared
            ' cell; it is called once below instead.
            frmMain.blnProgUpdate = True 'Stop program update

            ' Clearing each selected cell also resets its shading, so a blank cell never keeps a
            ' red or orange background.
            For Each cell As DataGridViewCell In DataGridView1.SelectedCells
                cell.Value = Nothing
                cell.Style.BackColor = Color.White
            Next

            blnIntEdit = True
            frmMain.blnProgUpdate = False 'Resume program update

            If frmProgView.Visible = True Then
                Check_Prog()
            End If

        ElseIf ((e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.V) Then
            ' Get data from the clipboard
            Dim clpBrdData As IDataObject = Clipboard.GetDataObject()
            ' Does it contain text?
            Dim clpBrdText As String
            clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

            Dim record() As String
            Dim field() As String
            Dim i As Integer, j As Integer

            ' While blnDownCtrV is True, CellValueChanged skips its own checks, because this loop
            ' runs CellDataCheck itself for numeric cells.
            blnDownCtrV = True

            frmMain.blnProgUpdate = True 'Stop program update

            With Me.DataGridView1
                'Hangdles the determination of the last row
                record = Strings.Split(clpBrdText, vbCrLf)
                ' The loop stops one record short because text ending in CRLF splits into a final
                ' empty record. For example, "1\t2\r\n" splits into {"1\t2", ""}, and only the
                ' first record is pasted.
                For i = 0 To UBound(record) - 1
                    'Hangles the last column
                    field = Strings.Split(record(i), vbTab)
                    For j = 0 To UBound(field)
                        ' Fields that land past column 2 or beyond frmMain.intProgRows are
                        ' dropped. For example, a three-field line pasted at column 1 fills
                        ' columns 1 and 2 only.
                        If intCol + j < 3 And intRow + i < frmMain.intProgRows Then
                            ' The keywords STEP, SWEEP and OUT OFF are kept only in column 2;
                            ' pasted anywhere else, a keyword becomes an empty string.
                            If field(j) = "STEP" OrElse field(j) = "SWEEP" OrElse field(j) = "OUT OFF" Then
                                If intCol + j = 2 And Not number.IsMatch(field(j)) Then
                                    .Item(intCol + j, intRow + i).Value = field(j)
                                Else
                                    .Item(intCol + j, intRow + i).Value = ""
                                End If
                            Else
                                ' Text matching the number pattern is kept in columns 0 and 1
                                ' only. A number landing in column 2, or any other text, leaves
                                ' the cell empty.
                                If number.IsMatch(field(j)) And Not intCol + j = 2 Then
                                    .Item(intCol + j, intRow + i).Value = field(j)
                                    If DataGridView1.Item(intCol + j, intRow + i).Value IsNot Nothing Then
                                        ' The form-level intCol and intRow are loaded with the
                                        ' target cell before CellDataCheck runs for it.
                                        Me.intCol = intCol + j
                                        Me.intRow = intRow + i
                                        Call CellDataCheck()
                                        blnIntEdit = True
                                    End If
                                Else
                                    .Item(intCol + j, intRow + i).Value = ""
                                End If
                            End If
                            ' Every cell the paste reaches is selected, so the pasted block stays
                            ' highlighted.
                            .Item(intCol + j, intRow + i).Selected = True
                        End If
                    Next
                Next
            End With

            ' Assigning Nothing to these Integer fields sets them to 0.
            Me.intCol = Nothing
            Me.intRow = Nothing
            blnDownCtrV = False

            frmMain.blnProgUpdate = False 'Resume program update

            If frmProgView.Visible = True Then
                Check_Prog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keyboard editing for DataGridView2. Because this grid displays the arrays, delete clears
    ''' array entries instead of cell values, and paste passes each field to CellDataCheckExt.
    ''' </summary>
    Private Sub DataGridView2_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyDown
        'Delete: Delkey 46
        'Backspace: Delkey 8
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        Dim intCol As Integer = dgv.CurrentCellAddress.X
        Dim intRow As Integer = dgv.CurrentCellAddress.Y
        Dim r As Rectangle
        Dim p As Point

        If DataGridView2.ReadOnly = True Then
            Exit Sub
        End If

        ' Ctrl+C with every cell selected is swallowed here, and DataGridView2_KeyUp also skips
        ' its clipboard rewrite in that case.
        If (e.Modifiers And Keys.Control) = Keys.Control AndAlso e.KeyCode = Keys.C Then
            If DataGridView2.AreAllCellsSelected(True) = True Then
                e.Handled = True
                Exit Sub
            End If
        End If

        ' On the column named DataGridViewTextBoxColumn3, F2, Apps or Enter open ContextMenuStrip2
        ' just below the current cell.
        If e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Apps Or e.KeyCode = Keys.Enter Then
            If DataGridView2.Columns.Item(DataGridView2.CurrentCell.ColumnIndex).Name = "DataGridViewTextBoxColumn3" Then
                r = DataGridView2.GetCellDisplayRectangle(DataGridView2.CurrentCell.ColumnIndex, DataGridView2.CurrentCell.RowIndex, False)
                p = New Point(r.Location.X - 1, r.Location.Y + r.Size.Height - 1)
                ContextMenuStrip2.Show(DataGridView2, p)

                If e.KeyCode = Keys.Enter Then
                    e.Handled = True
                End If
            End If
        End If

        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Or ((e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.X) Then
            Try
                If e.KeyCode = Keys.X Then
                    ' Cutting is refused when every cell is selected; nothing is copied or
                    ' cleared.
                    If DataGridView2.AreAllCellsSelected(True) = True Then
                        e.Handled = True
                        Exit Sub
                    End If

                    Clipboard.SetDataObject(DataGridView2.GetClipboardContent())
                    ' Get data from the clipboard
                    Dim clpBrdData As IDataObject = Clipboard.GetDataObject()
                    ' Does it contain text?
                    Dim clpBrdText As String
                    clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

                    Dim lines() As String = Split(clpBrdText, vbCrLf)
                    Dim SplitString() As String = Split(clpBrdText, vbTab)
                    Dim numlines, nCounter, numRows As Integer, nTempText As String

                    numlines = UBound(lines)
                    numRows = UBound(SplitString)
                    numRows += 1

                    If (numRows - 4 = 0 Or (numRows - 4) / numlines = 3) Then
                        For nCounter = 0 To UBound(lines)
                            lines(nCounter) = Mid(lines(nCounter), 2)
                        Next

                        nTempText = String.Join(vbCrLf, lines)
                        clpBrdText = nTempText
                    End If

                    Clipboard.SetText(clpBrdText + vbCrLf)
                End If

                ' BeginControlUpdate and EndControlUpdate are paired around the array changes, and
                ' the Catch below also calls EndControlUpdate, so an error does not leave the
                ' update unended.
                frmMain.BeginControlUpdate(DataGridView2)


                ' With every cell selected, the first 1048576 entries of each array are cleared at
                ' once. Otherwise only the entries of the selected cells are cleared, with column
                ' 0, 1 or 2 picking the array.
                If DataGridView2.AreAllCellsSelected(True) = True Then

                    Array.Clear(DataGridCol0, 0, 1048576)
                    Array.Clear(DataGridCol1, 0, 1048576)
                    Array.Clear(DataGridCol2, 0, 1048576)
                Else
                    For Each cell As DataGridViewCell In DataGridView2.SelectedCells
                        If cell.ColumnIndex = 0 Then
                            DataGridCol0(cell.RowIndex) = Nothing
                        ElseIf cell.ColumnIndex = 1 Then
                            DataGridCol1(cell.RowIndex) = Nothing
                        ElseIf cell.ColumnIndex = 2 Then
                            DataGridCol2(cell.RowIndex) = Nothing
                        End If
                    Next
                End If

                frmMain.EndControlUpdate(DataGridView2)

                ' The form's blnExtEdit flag is set once the arrays have been cleared.
                blnExtEdit = True

                If frmProgView.Visible = True Then
                    Check_Prog2()
                End If
            Catch ex As Exception
                frmMain.EndControlUpdate(DataGridView2)
                MessageBox.Show(ex.Message, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        ElseIf ((e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.V) Then
            ' Get data from the clipboard
            Dim clpBrdData As IDataObject = Clipboard.GetDataObject()
            ' Does it contain text?
            Dim clpBrdText As String
            clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

            Dim record() As String
            Dim field() As String
            Dim i As Integer, j As Integer

            frmMain.BeginControlUpdate(DataGridView2)

            blnDownCtrV = True

            With Me.DataGridView2
                'Hangdles the determination of the last row
                record = Strings.Split(clpBrdText, vbCrLf)
                ' Same record and field layout as the DataGridView1 paste, bounded at 1048576
                ' rows. Each field goes to CellDataCheckExt unfiltered, with the target cell
                ' loaded into Me.intCol and Me.intRow first.
                For i = 0 To UBound(record) - 1
                    'Hangles the last column
                    field = Strings.Split(record(i), vbTab)
                    For j = 0 To UBound(field)
                        If intCol + j < 3 And intRow + i < 1048576 Then
                            Me.intCol = intCol + j
                            Me.intRow = intRow + i
                            Call CellDataCheckExt(field(j))
                            .Item(intCol + j, intRow + i).Selected = True
                        End If
                    Next
                Next
            End With

            Me.intCol = Nothing
            Me.intRow = Nothing
            blnDownCtrV = False
            ' Once the paste loop has finished, blnCheckCell is set True.
            blnCheckCell = True

            frmMain.EndControlUpdate(DataGridView2)

            If frmProgView.Visible = True Then
                Check_Prog2()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every release of the C key, with or without Ctrl. After the grid's own copy, it
    ''' rewrites whatever text is on the clipboard. Any error is ignored, and the clipboard keeps
    ''' its previous content.
    ''' </summary>
    Private Sub DataGridView1_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyUp
        Try
            Select Case e.KeyCode

                Case Keys.C

                    ' Get data from the clipboard
                    Dim clpBrdData As IDataObject = Clipboard.GetDataObject()

                    ' Does it contain text?
                    Dim clpBrdText As String

                    clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

                    Dim lines As String() = Split(clpBrdText, vbCrLf)


                    Dim SplitString As String() = Split(clpBrdText, vbTab)
                    Dim numlines, nCounter, numRows As Integer, nTempText As String

                    ' Same shape test as the cut path. Three tab-separated fields on one line give
                    ' numRows = 4, so 4 - 4 = 0 and the lines are trimmed.
                    numlines = UBound(lines)
                    numRows = UBound(SplitString)
                    numRows += 1

                    ' if (Last Column is entered OR the number of columns in copy are just equal to the number of columns multiple with integer values
                    If (numRows - 4 = 0 Or (numRows - 4) / numlines = 3) Then

                        clpBrdText = clpBrdText.Trim()

                        For nCounter = 0 To UBound(lines)
                            ' Leading spaces and tabs are removed from each line, not just one
                            ' character. For example, "\t1\t2\tSTEP" becomes "1\t2\tSTEP".
                            lines(nCounter) = System.Text.RegularExpressions.Regex.Replace(lines(nCounter), "^[ \t]+", "")
                        Next 'nCounter

                        ' The joined lines replace the text, including the trimmed version made
                        ' just above.
                        nTempText = String.Join(vbCrLf, lines)
                        clpBrdText = nTempText
                    End If

                    ' In Visual Basic string comparison, an empty string equals Nothing, so empty
                    ' text is never written back to the clipboard.
                    If clpBrdText <> Nothing Then
                        Clipboard.SetText(clpBrdText + vbCrLf)
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same clipboard rewrite as DataGridView1_KeyUp. It is skipped when every cell is selected,
    ''' matching the Ctrl+C suppression in DataGridView2_KeyDown.
    ''' </summary>
    Private Sub DataGridView2_KeyUp(sender As Object, e As KeyEventArgs) Handles DataGridView2.KeyUp
        Try
            Select Case e.KeyCode
                Case Keys.C
                    If DataGridView2.AreAllCellsSelected(True) = True Then
                        Exit Sub
                    End If

                    ' Get data from the clipboard
                    Dim clpBrdData As IDataObject = Clipboard.GetDataObject()

                    ' Does it contain text?
                    Dim clpBrdText As String

                    clpBrdText = Replace(Replace(CStr(clpBrdData.GetData(DataFormats.UnicodeText)), vbCrLf, vbLf), vbLf, vbCrLf)

                    Dim lines As String() = Split(clpBrdText, vbCrLf)


                    Dim SplitString As String() = Split(clpBrdText, vbTab)
                    Dim numlines, nCounter, numRows As Integer, nTempText As String

                    numlines = UBound(lines)
                    numRows = UBound(SplitString)
                    numRows += 1

                    ' if (Last Column is entered OR the number of columns in copy are just equal to the number of columns multiple with integer values
                    If (numRows - 4 = 0 Or (numRows - 4) / numlines = 3) Then

                        clpBrdText = clpBrdText.Trim()

                        For nCounter = 0 To UBound(lines)
                            lines(nCounter) = System.Text.RegularExpressions.Regex.Replace(lines(nCounter), "^[ \t]+", "")
                        Next 'nCounter

                        nTempText = String.Join(vbCrLf, lines)
                        clpBrdText = nTempText
                    End If

                    If clpBrdText <> Nothing Then
                        Clipboard.SetText(clpBrdText + vbCrLf)
                    End If
            End Select

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Checks a DataGridView2 edit before it is committed by passing the typed text to
    ''' CellDataCheckExt. It also refreshes the preview.
    ''' </summary>
    Private Sub DataGridView2_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridView2.CellValidating
        Dim grid As System.Windows.Forms.DataGridView = CType(sender, System.Windows.Forms.DataGridView)
        ' Skip validation on the new row 
        Dim intCol As Integer
        Dim intRow As Integer

        Try
            ' Only cells being edited are checked; the new row and cells not edited pass. Edit mode
            ' is tested because Mono never sets IsCurrentCellDirty.
            If e.RowIndex = grid.NewRowIndex OrElse Not grid.IsCurrentCellInEditMode Then
                Exit Sub
            End If

            ' The target cell comes from CurrentCellAddress, not from e, and it is copied into the
            ' form fields below for CellDataCheckExt.
            intCol = DataGridView2.CurrentCellAddress.X
            intRow = DataGridView2.CurrentCellAddress.Y


            ' During a paste, CellDataCheckExt has already been called for each cell, so it is not
            ' repeated here. Column 2 edits are never passed to it.
            If blnDownCtrV = False Then
                If intCol = -1 Or intRow = -1 Then Exit Sub
                If intCol <> 2 Then
                    Me.intCol = intCol
                    Me.intRow = intRow
                    Call CellDataCheckExt(e.FormattedValue.ToString)
                End If
            End If

            ' The preview refreshes only when no bulk update is in progress, so it is not rebuilt
            ' once per cell.
            If frmProgView.Visible = True AndAlso frmMain.blnProgUpdate = False Then
                Call Check_Prog2()
            End If

        Catch ex As Exception
            ' Any error cancels the edit, and the cell shows its stored value again.
            grid.CancelEdit()
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to value changes in DataGridView1. Column 2 accepts only the STEP, SWEEP or OUT OFF
    ''' keywords, and every other column runs CellDataCheck.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        Dim intCol As Integer = DataGridView1.CurrentCellAddress.X
        Dim intRow As Integer = DataGridView1.CurrentCellAddress.Y

        ' 測定データのインポート中（frmImport が立てる）は何もしない
        If blnCellValueChangeDisable Then Exit Sub
        If blnDownCtrV = False Then
            If intCol = -1 Or intRow = -1 Then Exit Sub

            blnIntEdit = True
            ' A column 2 value other than the three keywords is cleared. Clearing raises this
            ' event again with Nothing, which matches the first branch and stops there.
            If intCol = 2 Then
                If DataGridView1.Item(intCol, intRow).Value Is Nothing Then
                ElseIf DataGridView1.Item(intCol, intRow).Value.ToString = "STEP" Then
                ElseIf DataGridView1.Item(intCol, intRow).Value.ToString = "SWEEP" Then
                ElseIf DataGridView1.Item(intCol, intRow).Value.ToString = "OUT OFF" Then
                Else
                    DataGridView1.Item(intCol, intRow).Value = Nothing
                End If
            ElseIf Not blnInCellDataCheck Then
                ' Mono はセルに同じ値を入れ直してもこのイベントを起こすため、CellDataCheck が入れた値では呼び直さない
                blnInCellDataCheck = True
                Me.intCol = intCol
                Me.intRow = intRow
                Call CellDataCheck()
                blnInCellDataCheck = False
            End If
        End If
        ' The preview refreshes only while frmProgView is shown and no bulk update is running.
        If frmProgView.Visible = True AndAlso frmMain.blnProgUpdate = False Then
            Call Check_Prog()
        End If
    End Sub

    ''' <summary>
    ''' After a mouse click, the preview plot is cleared, and BackColor_Change is called with the
    ''' index of each selected row.
    ''' </summary>
    Private Sub DataGridView1_CellMouseUp(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseUp
        If frmProgView.Visible = True Then
            Dim r As DataGridViewRow

            frmProgView.Clear_Plot()

            For Each r In DataGridView1.SelectedRows
                frmProgView.BackColor_Change(r.Index)
            Next
        End If
    End Sub

    ''' <summary>
    ''' An empty ContextMenu replaces the text editor's default menu, so right-clicking an editing
    ''' cell shows no items.
    ''' </summary>
    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim b As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
            b.ContextMenu = New ContextMenu
        End If
    End Sub

    Private Sub DataGridView2_CellMouseUp(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView2.CellMouseUp
        If frmProgView.Visible = True Then
            Dim r As DataGridViewRow

            frmProgView.Clear_Plot()

            For Each r In DataGridView2.SelectedRows
                frmProgView.BackColor_Change(r.Index)
            Next
        End If
    End Sub

    Private Sub DataGridView2_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles DataGridView2.EditingControlShowing
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim b As DataGridViewTextBoxEditingControl = DirectCast(e.Control, DataGridViewTextBoxEditingControl)
            b.ContextMenu = New ContextMenu
            ' The virtual grid keeps its values in the arrays, so the editor is filled from the
            ' current cell's array entry. Any error while doing this is ignored, and the editor
            ' stays empty.
            Dim intCol As Integer = DataGridView2.CurrentCellAddress.X
            Dim intRow As Integer = DataGridView2.CurrentCellAddress.Y

            Try
                If intCol = 0 Then
                    If Not DataGridCol0(intRow) Is Nothing Then
                        b.AppendText(DataGridCol0(intRow))
                    End If
                ElseIf intCol = 1 Then
                    If Not DataGridCol1(intRow) Is Nothing Then
                        b.AppendText(DataGridCol1(intRow))
                    End If
                ElseIf intCol = 2 Then
                    If Not DataGridCol2(intRow) Is Nothing Then
                        b.AppendText(DataGridCol2(intRow))
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

End Class
