' Loads one of twenty program buffers held on frmMain into the edit controls and the step grid,
' and protects that view from losing unsaved edits. While blnIntEdit is set, the selection handler
' asks whether to discard the edits, and cmbEddProgNum_Change refuses to reload. Once reloading is
' allowed, cmbEddProgNum_Change copies the chosen buffer and fills the mode, cycle, name and grid
' rows. It also locks the controls when that program is the one running. Program_Name_Refresh
' writes a new name back into a buffer from a comma-separated header, and two key filters limit
' what can be typed into the name boxes. blnIntEdit and frmMain.intPreEddProg are the state these
' handlers share.
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the user commits a new choice in cmbEddProgNum. It acts only while blnIntEdit is
    ''' True. The prompt language follows frmMain.blnMsgLng, and the title is the assembly name.
    ''' </summary>
    Private Sub cmbEddProgNum_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEddProgNum.SelectionChangeCommitted
        Dim intRtn As DialogResult
        If blnIntEdit = True Then
            If frmMain.blnMsgLng Then
                intRtn = MessageBox.Show("プログラムデータが編集されています。" & vbCrLf & _
                                         "編集内容を破棄して選択したプログラムデータを表示しますか?", Me.GetType().Assembly.GetName().Name, _
                                         MessageBoxButtons.YesNo, _
                                         MessageBoxIcon.Question)
            Else
                intRtn = MessageBox.Show("Program Data is under editing." & vbCrLf & _
                                         "Are you sure you want to display the selected Program Data by deleting the edited content?", Me.GetType().Assembly.GetName().Name, _
                                         MessageBoxButtons.YesNo, _
                                         MessageBoxIcon.Question)
            End If
            ' Yes clears blnIntEdit, so cmbEddProgNum_Change is no longer blocked and can load the
            ' selected program. No puts back the index saved in frmMain.intPreEddProg. Because
            ' blnIntEdit stays True, the change handler raised by that assignment exits at once
            ' and the edited content stays on screen.
            If intRtn = DialogResult.Yes Then
                blnIntEdit = False
            Else
                cmbEddProgNum.SelectedIndex = frmMain.intPreEddProg
            End If
        End If

    End Sub

    ''' <summary>
    ''' Every change of the selected value goes through cmbEddProgNum_Change, whether the user or
    ''' code made it.
    ''' </summary>
    Private Sub cmbEddProgNum_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEddProgNum.SelectedValueChanged
        cmbEddProgNum_Change()

    End Sub

    ''' <summary>
    ''' Rebuilds the edit view from the buffer picked by cmbEddProgNum. Each buffer is a string
    ''' array: element 1 holds the mode name, 2 the cycle, 3 the program name, and each element from
    ''' 10 onward holds one tab-separated step row. The empty Catch ends the method quietly at
    ''' whatever step throws, and the steps after it are skipped.
    ''' </summary>
    Public Sub cmbEddProgNum_Change()
        Dim intTerm As Integer
        Dim strTemp As String
        Dim strReData() As String
        Dim intProg As Integer
        Try

            ' Pending edits are never overwritten here. The selection handler clears the flag
            ' first when the user agrees to discard them.
            If blnIntEdit = True Then
                Exit Sub
            End If

            ' Ten header slots come before the step rows. With intProgRows = 100, intTerm is 110
            ' and intEdd is declared with indices 0 to 110.
            intTerm = frmMain.intProgRows + 10

            Dim intEdd(intTerm) As String
            ' blnProgUpdate stays True while the controls are filled and is set back to False
            ' after the grid loop.
            frmMain.blnProgUpdate = True
            ProgramEditNew1()

            ' Saved so the selection handler can restore this index if the user keeps pending
            ' edits.
            frmMain.intPreEddProg = cmbEddProgNum.SelectedIndex

            ' Index 0 to 19 selects strProgArray1 to strProgArray20. Any other index, such as -1
            ' for no selection, matches no case and leaves intEdd empty. " MODE" is appended to
            ' the mode name so it matches the combo item text. The whole buffer is copied so the
            ' step rows can be read below, and Array.Copy throws if a buffer is longer than
            ' intEdd.
            Select Case frmMain.intPreEddProg
                Case 0
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray1(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray1(2)
                    txtEddProgName.Text = frmMain.strProgArray1(3)
                    Array.Copy(frmMain.strProgArray1, intEdd, frmMain.strProgArray1.Length)
                Case 1
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray2(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray2(2)
                    txtEddProgName.Text = frmMain.strProgArray2(3)
                    Array.Copy(frmMain.strProgArray2, intEdd, frmMain.strProgArray2.Length)
                Case 2
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray3(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray3(2)
                    txtEddProgName.Text = frmMain.strProgArray3(3)
                    Array.Copy(frmMain.strProgArray3, intEdd, frmMain.strProgArray3.Length)
                Case 3
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray4(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray4(2)
                    txtEddProgName.Text = frmMain.strProgArray4(3)
                    Array.Copy(frmMain.strProgArray4, intEdd, frmMain.strProgArray4.Length)
                Case 4
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray5(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray5(2)
                    txtEddProgName.Text = frmMain.strProgArray5(3)
                    Array.Copy(frmMain.strProgArray5, intEdd, frmMain.strProgArray5.Length)
                Case 5
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray6(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray6(2)
                    txtEddProgName.Text = frmMain.strProgArray6(3)
                    Array.Copy(frmMain.strProgArray6, intEdd, frmMain.strProgArray6.Length)
                Case 6
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray7(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray7(2)
                    txtEddProgName.Text = frmMain.strProgArray7(3)
                    Array.Copy(frmMain.strProgArray7, intEdd, frmMain.strProgArray7.Length)
                Case 7
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray8(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray8(2)
                    txtEddProgName.Text = frmMain.strProgArray8(3)
                    Array.Copy(frmMain.strProgArray8, intEdd, frmMain.strProgArray8.Length)
                Case 8
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray9(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray9(2)
                    txtEddProgName.Text = frmMain.strProgArray9(3)
                    Array.Copy(frmMain.strProgArray9, intEdd, frmMain.strProgArray9.Length)
                Case 9
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray10(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray10(2)
                    txtEddProgName.Text = frmMain.strProgArray10(3)
                    Array.Copy(frmMain.strProgArray10, intEdd, frmMain.strProgArray10.Length)
                Case 10
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray11(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray11(2)
                    txtEddProgName.Text = frmMain.strProgArray11(3)
                    Array.Copy(frmMain.strProgArray11, intEdd, frmMain.strProgArray11.Length)
                Case 11
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray12(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray12(2)
                    txtEddProgName.Text = frmMain.strProgArray12(3)
                    Array.Copy(frmMain.strProgArray12, intEdd, frmMain.strProgArray12.Length)
                Case 12
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray13(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray13(2)
                    txtEddProgName.Text = frmMain.strProgArray13(3)
                    Array.Copy(frmMain.strProgArray13, intEdd, frmMain.strProgArray13.Length)
                Case 13
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray14(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray14(2)
                    txtEddProgName.Text = frmMain.strProgArray14(3)
                    Array.Copy(frmMain.strProgArray14, intEdd, frmMain.strProgArray14.Length)
                Case 14
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray15(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray15(2)
                    txtEddProgName.Text = frmMain.strProgArray15(3)
                    Array.Copy(frmMain.strProgArray15, intEdd, frmMain.strProgArray15.Length)
                Case 15
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray16(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray16(2)
                    txtEddProgName.Text = frmMain.strProgArray16(3)
                    Array.Copy(frmMain.strProgArray16, intEdd, frmMain.strProgArray16.Length)
                Case 16
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray17(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray17(2)
                    txtEddProgName.Text = frmMain.strProgArray17(3)
                    Array.Copy(frmMain.strProgArray17, intEdd, frmMain.strProgArray17.Length)
                Case 17
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray18(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray18(2)
                    txtEddProgName.Text = frmMain.strProgArray18(3)
                    Array.Copy(frmMain.strProgArray18, intEdd, frmMain.strProgArray18.Length)
                Case 18
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray19(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray19(2)
                    txtEddProgName.Text = frmMain.strProgArray19(3)
                    Array.Copy(frmMain.strProgArray19, intEdd, frmMain.strProgArray19.Length)
                Case 19
                    cmbEddProgMode.SelectedItem = frmMain.strProgArray20(1) & " MODE"
                    txtEddProgCycle.Text = frmMain.strProgArray20(2)
                    txtEddProgName.Text = frmMain.strProgArray20(3)
                    Array.Copy(frmMain.strProgArray20, intEdd, frmMain.strProgArray20.Length)
            End Select

            ' The mode index is saved before it chooses the header unit below. An empty cycle
            ' field is shown as 0.
            frmMain.intPreEddMode = cmbEddProgMode.SelectedIndex
            If txtEddProgCycle.Text = "" Then txtEddProgCycle.Text = "0"
            ' Sets the header unit for the preset column from the mode index: 1 gives A, 2 gives
            ' kW, 3 gives Ω, and 0 or any other index gives V.
            Select Case cmbEddProgMode.SelectedIndex
                Case 1
                    DataGridView1.Columns(0).HeaderText = "Preset [A]"
                Case 2
                    If frmMain.blnW_View = True AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                    Else
                        DataGridView1.Columns(0).HeaderText = "Preset [kW]"
                    End If

                Case 3
                    DataGridView1.Columns(0).HeaderText = "Preset [Ω]"
                Case Else
                    DataGridView1.Columns(0).HeaderText = "Preset [V]"
            End Select
            ' Shrinks intEdd to intTerm elements, which drops its last slot. With intTerm 110,
            ' indices 0 to 109 are kept: the ten header slots plus the 100 rows the loop reads.
            Array.Resize(intEdd, intTerm)

            ' blnCheckCell is False while the grid is filled and is set back to True after the
            ' loop.
            blnCheckCell = False
            ' Grid row intProg comes from intEdd(intProg + 10). The loop stops at the first slot
            ' that is Nothing or empty, because VB string comparison treats both as equal to
            ' vbNullString.
            For intProg = 0 To frmMain.intProgRows - 1
                strTemp = intEdd(intProg + 10)
                If strTemp = vbNullString Then Exit For


                ' A row such as "1.5<Tab>10<Tab>x" puts 1.5 in column 0, 10 in column 1 and x in
                ' column 2. A row with fewer than three fields throws IndexOutOfRangeException,
                ' the Catch swallows it, and filling stops there.
                strReData = strTemp.Split(ControlChars.Tab)
                DataGridView1(0, intProg).Value = strReData(0)
                ' intCol and intRow are set to the cell just written before each CellDataCheck
                ' call. Columns 0 and 1 are checked; column 2 only has the fields set.
                intCol = 0
                intRow = intProg
                CellDataCheck()
                DataGridView1(1, intProg).Value = strReData(1)
                intCol = 1
                intRow = intProg
                CellDataCheck()

                DataGridView1(2, intProg).Value = strReData(2)
                intCol = 2
                intRow = intProg

            Next intProg
            blnCheckCell = True
            cmbEddProgNum.Focus()

            ' Loading is finished, so the flag is cleared before the refresh and the calls that
            ' follow.
            frmMain.blnProgUpdate = False
            DataGridView1.Refresh()
            ' Check_Prog runs only while frmProgView is shown.
            If frmProgView.Visible = True Then
                Check_Prog()
            End If
            GetProgramIndexEnd()

            ' The view now matches the stored buffer, so no edits are pending.
            blnIntEdit = False
            ' Editing is locked only when a program is running and it is also the one chosen in
            ' cmbSelProgNum. Otherwise all the edit controls and the register and delete buttons
            ' are enabled.
            If frmMain.intAppStat = frmMain.AppStateNum.APP_PROGRAM_RUN AndAlso cmbSelProgNum.SelectedIndex = cmbEddProgNum.SelectedIndex Then
                txtEddProgCycle.Enabled = False
                txtEddProgName.Enabled = False
                DataGridView1.ReadOnly = True
                cmbEddProgMode.Enabled = False
                btnPrgRegist.Enabled = False
                btnPrgDel.Enabled = False
            Else
                txtEddProgCycle.Enabled = True
                txtEddProgName.Enabled = True
                DataGridView1.ReadOnly = False
                cmbEddProgMode.Enabled = True
                btnPrgRegist.Enabled = True
                btnPrgDel.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Expects a comma-separated header with at least four fields: field 0 is the program index as
    ''' text, "0" to "19", and field 3 is the new name. With "3,a,b,Test", the name box shows Test
    ''' and strProgArray4(3) becomes Test. An index outside that range, or one with spaces, updates
    ''' only the text box. Fewer than four fields throws IndexOutOfRangeException to the caller,
    ''' since nothing here catches it.
    ''' </summary>
    Public Sub Program_Name_Refresh(ByVal strProgHead As String)
        Dim strReData() As String
        strReData = strProgHead.Split(","c)
        txtEddProgName.Text = strReData(3)
        ' The name box is set from stored data here, so it is not counted as an edit under way.
        blnIntEdit = False
        Select Case strReData(0)
            Case "0"
                frmMain.strProgArray1(3) = strReData(3)
            Case "1"
                frmMain.strProgArray2(3) = strReData(3)
            Case "2"
                frmMain.strProgArray3(3) = strReData(3)
            Case "3"
                frmMain.strProgArray4(3) = strReData(3)
            Case "4"
                frmMain.strProgArray5(3) = strReData(3)
            Case "5"
                frmMain.strProgArray6(3) = strReData(3)
            Case "6"
                frmMain.strProgArray7(3) = strReData(3)
            Case "7"
                frmMain.strProgArray8(3) = strReData(3)
            Case "8"
                frmMain.strProgArray9(3) = strReData(3)
            Case "9"
                frmMain.strProgArray10(3) = strReData(3)
            Case "10"
                frmMain.strProgArray11(3) = strReData(3)
            Case "11"
                frmMain.strProgArray12(3) = strReData(3)
            Case "12"
                frmMain.strProgArray13(3) = strReData(3)
            Case "13"
                frmMain.strProgArray14(3) = strReData(3)
            Case "14"
                frmMain.strProgArray15(3) = strReData(3)
            Case "15"
                frmMain.strProgArray16(3) = strReData(3)
            Case "16"
                frmMain.strProgArray17(3) = strReData(3)
            Case "17"
                frmMain.strProgArray18(3) = strReData(3)
            Case "18"
                frmMain.strProgArray19(3) = strReData(3)
            Case "19"
                frmMain.strProgArray20(3) = strReData(3)
        End Select


    End Sub

    ''' <summary>
    ''' Lets through digits, ASCII letters, space, backspace and the listed symbols, and blocks
    ''' every other key by setting e.Handled. Comma and double quote are not listed, so they cannot
    ''' be typed; note that Program_Name_Refresh splits its header on commas. A key pressed while
    ''' Control is the only modifier held always passes, so control characters such as those from
    ''' Ctrl+C or Ctrl+V are not blocked by this filter.
    ''' </summary>
    Private Sub txtEddProgName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEddProgName.KeyPress
        Try
            If Not ("0"c <= e.KeyChar AndAlso e.KeyChar <= "9"c) AndAlso _
                Not ("a"c <= e.KeyChar AndAlso e.KeyChar <= "z"c) AndAlso _
                Not ("A"c <= e.KeyChar AndAlso e.KeyChar <= "Z"c) AndAlso _
                Not (e.KeyChar = " "c) AndAlso _
                Not (e.KeyChar = "!"c) AndAlso _
                Not (e.KeyChar = "#"c) AndAlso _
                Not (e.KeyChar = "$"c) AndAlso _
                Not (e.KeyChar = "%"c) AndAlso _
                Not (e.KeyChar = "&"c) AndAlso _
                Not (e.KeyChar = "'"c) AndAlso _
                Not (e.KeyChar = "("c) AndAlso _
                Not (e.KeyChar = ")"c) AndAlso _
                Not (e.KeyChar = "*"c) AndAlso _
                Not (e.KeyChar = "+"c) AndAlso _
                Not (e.KeyChar = "-"c) AndAlso _
                Not (e.KeyChar = "."c) AndAlso _
                Not (e.KeyChar = "/"c) AndAlso _
                Not (e.KeyChar = "["c) AndAlso _
                Not (e.KeyChar = "\"c) AndAlso _
                Not (e.KeyChar = "]"c) AndAlso _
                Not (e.KeyChar = "^"c) AndAlso _
                Not (e.KeyChar = "_"c) AndAlso _
                Not (e.KeyChar = "'"c) AndAlso _
                Not (e.KeyChar = "{"c) AndAlso _
                Not (e.KeyChar = "|"c) AndAlso _
                Not (e.KeyChar = "}"c) AndAlso _
                Not (e.KeyChar = "~"c) AndAlso _
                Not (e.KeyChar = ":"c) AndAlso _
                Not (e.KeyChar = ";"c) AndAlso _
                Not (e.KeyChar = "<"c) AndAlso _
                Not (e.KeyChar = ">"c) AndAlso _
                Not (e.KeyChar = "="c) AndAlso _
                Not (e.KeyChar = "?"c) AndAlso _
                Not (e.KeyChar = "@"c) AndAlso _
                Not (e.KeyChar = "`"c) AndAlso _
                Not (e.KeyChar = vbBack) AndAlso _
                (Control.ModifierKeys <> Keys.Control) Then  'デリートキーが押された時は無視

                e.Handled = True
            End If
        Catch ex As Exception
            ' If the check throws, the name box is emptied.
            txtEddProgName.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same character filter to txtEddProgName2, including the rule that key presses
    ''' with only Control held pass.
    ''' </summary>
    Private Sub txtEddProgName2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEddProgName2.KeyPress
        Try
            If Not ("0"c <= e.KeyChar AndAlso e.KeyChar <= "9"c) AndAlso _
                Not ("a"c <= e.KeyChar AndAlso e.KeyChar <= "z"c) AndAlso _
                Not ("A"c <= e.KeyChar AndAlso e.KeyChar <= "Z"c) AndAlso _
                Not (e.KeyChar = " "c) AndAlso _
                Not (e.KeyChar = "!"c) AndAlso _
                Not (e.KeyChar = "#"c) AndAlso _
                Not (e.KeyChar = "$"c) AndAlso _
                Not (e.KeyChar = "%"c) AndAlso _
                Not (e.KeyChar = "&"c) AndAlso _
                Not (e.KeyChar = "'"c) AndAlso _
                Not (e.KeyChar = "("c) AndAlso _
                Not (e.KeyChar = ")"c) AndAlso _
                Not (e.KeyChar = "*"c) AndAlso _
                Not (e.KeyChar = "+"c) AndAlso _
                Not (e.KeyChar = "-"c) AndAlso _
                Not (e.KeyChar = "."c) AndAlso _
                Not (e.KeyChar = "/"c) AndAlso _
                Not (e.KeyChar = "["c) AndAlso _
                Not (e.KeyChar = "\"c) AndAlso _
                Not (e.KeyChar = "]"c) AndAlso _
                Not (e.KeyChar = "^"c) AndAlso _
                Not (e.KeyChar = "_"c) AndAlso _
                Not (e.KeyChar = "'"c) AndAlso _
                Not (e.KeyChar = "{"c) AndAlso _
                Not (e.KeyChar = "|"c) AndAlso _
                Not (e.KeyChar = "}"c) AndAlso _
                Not (e.KeyChar = "~"c) AndAlso _
                Not (e.KeyChar = ":"c) AndAlso _
                Not (e.KeyChar = ";"c) AndAlso _
                Not (e.KeyChar = "<"c) AndAlso _
                Not (e.KeyChar = ">"c) AndAlso _
                Not (e.KeyChar = "="c) AndAlso _
                Not (e.KeyChar = "?"c) AndAlso _
                Not (e.KeyChar = "@"c) AndAlso _
                Not (e.KeyChar = "`"c) AndAlso _
                Not (e.KeyChar = vbBack) AndAlso _
                (Control.ModifierKeys <> Keys.Control) Then  'デリートキーが押された時は無視

                e.Handled = True
            End If
        Catch ex As Exception
            ' If the check throws, this box is emptied, not the first name box.
            txtEddProgName2.Text = ""
        End Try
    End Sub
End Class
