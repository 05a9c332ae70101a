' Validates and normalizes entries in the control form's two program-pattern grids, and turns
' their rows into the run tables. CellDataCheck works on the DataGridView1 cell at the shared
' intCol/intRow position. CellDataCheckExt works on the DataGridCol0-2 arrays indexed by
' DataGridView2 rows. Both reject non-numeric text, clamp times, and check levels against device
' and optional software limits chosen by program mode; they clamp when blnCheckCell is set and
' otherwise leave or flag the value. GetProgramIndexEnd and GetProgramIndexEnd2 count the leading
' complete rows of each source, and the second also copies them into prCtrl and resets pmCtrl run
' state. The remaining handlers keep the program plot in step with tab changes, insert
' STEP/SWEEP/OUT OFF from context menus, and clamp cycle-count text boxes.
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Checks the DataGridView1 cell at intCol/intRow, which the caller must set first. Column 1 is
    ''' a time clamped to dblInternalTimeMin..dblInternalTimeMax. Other columns are levels checked
    ''' against the mode's device range and then the software limit. With blnCheckCell set, an
    ''' out-of-range value is replaced by the bound. Otherwise it stays as typed and the cell turns
    ''' red (device range) or orange (software limit).
    ''' </summary>
    Public Sub CellDataCheck()
        Dim blnCheck As Boolean
        Try
            blnCheck = False

            ' The color is reset first so a red or orange mark from an earlier entry does not
            ' survive this check.
            DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White

            ' 入力された値は、空白文字以外である
            If DataGridView1.Item(intCol, intRow).Value IsNot Nothing AndAlso _
                0 > DataGridView1.Item(intCol, intRow).Value.ToString.IndexOf(vbTab) Then
                ' 数値（半角数字、小数点）の場合
                If number.IsMatch(DataGridView1.Item(intCol, intRow).Value.ToString) AndAlso _
                    1 >= CountChar(DataGridView1.Item(intCol, intRow).Value.ToString, "."c) AndAlso _
                    DataGridView1.Item(intCol, intRow).Value.ToString <> "." Then
                    ' Accepted only when the value is non-null, contains no tab, matches the
                    ' number pattern, has at most one '.' by CountChar and is not a lone ".";
                    ' anything else falls to the blanking below.
                    blnCheck = True
                End If
            End If

            If blnCheck = False Then
                ' Rejected text is blanked and the routine stops before blnIntEdit is set.
                DataGridView1.Item(intCol, intRow).Value = ""
                Exit Sub
            End If


            ' Raised only after the format check passed; every later path, including the clamps,
            ' runs with it set.
            blnIntEdit = True

            If intCol = 1 Then
                ' Each bound is formatted with strInternalTimeFormat and parsed back, so the
                ' comparison uses the bound as it would be displayed, rounded to that format's
                ' precision.
                If Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) < Double.Parse(Format(dblInternalTimeMin, strInternalTimeFormat)) Then
                    DataGridView1.Item(intCol, intRow).Value = Format(dblInternalTimeMin, strInternalTimeFormat)
                    ' A clamped time exits at once, so the stored bound is already in the display
                    ' format.
                    Exit Sub
                ElseIf Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) > Double.Parse(Format(dblInternalTimeMax, strInternalTimeFormat)) Then
                    DataGridView1.Item(intCol, intRow).Value = Format(dblInternalTimeMax, strInternalTimeFormat)
                    Exit Sub
                End If

                DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White
                ' In-range times are rewritten in strInternalTimeFormat so every stored time has
                ' the same form.
                DataGridView1.Item(intCol, intRow).Value = Format(Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString), strInternalTimeFormat)
                Exit Sub
            End If

            ' Selects the device range and software-limit settings for the current program mode;
            ' any index not listed uses the voltage fields. dblMAX, dblmin, strFormat and the SW
            ' limit values are declared outside this method, so they stay set after it returns.
            Select Case cmbEddProgMode.SelectedIndex
                Case frmMain.ProgramMode.CURR_MODE
                    ' (0).ToString("F4") yields "0.0000" with the current culture's separator,
                    ' which Format then uses as a custom pattern with four decimals, e.g.
                    ' 12.345678 becomes "12.3457".
                    strFormat = (0).ToString("F4")
                    ' A device maximum of exactly 9999.999 is replaced by 9999.9999; any other
                    ' maximum is used as read. The same rule repeats in each mode.
                    If pspCtrl.dblCurr_MAX = 9999.999 Then
                        dblMAX = 9999.9999
                    Else
                        dblMAX = pspCtrl.dblCurr_MAX
                    End If

                    dblmin = pspCtrl.dblCurr_min
                    blnSWLim_Ena = frmMain.SWLimit.blnSoftCurrLim
                    dblSWLim_MAX = frmMain.SWLimit.dblSoftCurrMAX
                    dblSWLim_min = frmMain.SWLimit.dblSoftCurrmin
                Case frmMain.ProgramMode.POW_MODE
                    strFormat = (0).ToString("F4")
                    ' With W display on the 10kW model, both power bounds are divided by 1000,
                    ' e.g. a maximum of 10000 becomes 10. The exact 9999.999 case maps to
                    ' 9.9999999 instead.
                    If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        ' 表示が「W」で10kWモデルの場合
                        If pspCtrl.dblPow_MAX = 9999.999 Then
                            dblMAX = 9.9999999
                        Else
                            dblMAX = pspCtrl.dblPow_MAX / 1000
                        End If

                        dblmin = pspCtrl.dblPow_min / 1000
                    Else
                        If pspCtrl.dblPow_MAX = 9999.999 Then
                            dblMAX = 9999.9999
                        Else
                            dblMAX = pspCtrl.dblPow_MAX
                        End If

                        dblmin = pspCtrl.dblPow_min
                    End If
                    blnSWLim_Ena = frmMain.SWLimit.blnSoftPowLim
                    dblSWLim_MAX = frmMain.SWLimit.dblSoftPowMAX
                    dblSWLim_min = frmMain.SWLimit.dblSoftPowmin
                Case frmMain.ProgramMode.RES_MODE
                    strFormat = (0).ToString("F4")
                    If pspCtrl.dblRes_MAX = 9999.999 Then
                        dblMAX = 9999.9999
                    Else
                        dblMAX = pspCtrl.dblRes_MAX
                    End If

                    dblmin = pspCtrl.dblRes_min
                    blnSWLim_Ena = frmMain.SWLimit.blnSoftResLim
                    dblSWLim_MAX = frmMain.SWLimit.dblSoftResMAX
                    dblSWLim_min = frmMain.SWLimit.dblSoftResmin
                Case Else
                    strFormat = (0).ToString("F4")
                    If pspCtrl.dblVolt_MAX = 9999.999 Then
                        dblMAX = 9999.9999
                    Else
                        dblMAX = pspCtrl.dblVolt_MAX
                    End If

                    dblmin = pspCtrl.dblVolt_min
                    blnSWLim_Ena = frmMain.SWLimit.blnSoftVoltLim
                    dblSWLim_MAX = frmMain.SWLimit.dblSoftVoltMAX
                    dblSWLim_min = frmMain.SWLimit.dblSoftVoltmin
            End Select

            ' The device range is tested before the software limit, so a value beyond the device
            ' bound is clamped or marked red there even when a software limit is enabled.
            If Double.Parse(Format(dblMAX, strFormat)) < Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) Then
                ' blnCheckCell selects auto-correction: the formatted bound replaces the entry and
                ' the cell stays white. Without it the entry is kept and flagged red.
                If blnCheckCell Then
                    DataGridView1.Item(intCol, intRow).Value = Format(dblMAX, strFormat)
                    DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White
                Else
                    DataGridView1.Item(intCol, intRow).Style.BackColor = Color.Red
                End If

            ElseIf Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) < Double.Parse(Format(dblmin, strFormat)) Then
                If blnCheckCell Then
                    DataGridView1.Item(intCol, intRow).Value = Format(dblmin, strFormat)
                    DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White
                Else

                    DataGridView1.Item(intCol, intRow).Style.BackColor = Color.Red
                End If

            ElseIf blnSWLim_Ena Then
                ' With auto-correction the value is clamped to dblSWLim_min..dblSWLim_MAX and
                ' reformatted, e.g. a limit max of 50 and an entry of 60 store "50.0000". Unlike
                ' the device bounds, these limits are compared unformatted.
                If blnCheckCell Then
                    ' コマンド値をSW上下限の範囲に自動転換する場合
                    If dblSWLim_MAX < Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) Then
                        DataGridView1.Item(intCol, intRow).Value = Format(dblSWLim_MAX, strFormat)
                    ElseIf Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) < dblSWLim_min Then
                        DataGridView1.Item(intCol, intRow).Value = Format(dblSWLim_min, strFormat)
                    Else
                        DataGridView1.Item(intCol, intRow).Value = Format(Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString), strFormat)
                    End If
                    DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White

                Else
                    ' コマンド値をSW上下限の範囲に自動転換しない場合、入力不可
                    If dblSWLim_MAX < Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) Then
                        ' Orange marks an entry inside the device range but outside the enabled
                        ' software limit; the text is left as typed.
                        DataGridView1.Item(intCol, intRow).Style.BackColor = Color.Orange
                    ElseIf Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString) < dblSWLim_min Then
                        DataGridView1.Item(intCol, intRow).Style.BackColor = Color.Orange
                    Else
                        DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White
                    End If

                End If

            Else
                DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White
                ' With no software limit the entry is only reformatted, e.g. "5" becomes "5.0000".
                DataGridView1.Item(intCol, intRow).Value = Format(Double.Parse(DataGridView1.Item(intCol, intRow).Value.ToString), strFormat)

            End If

        Catch ex As Exception
            ' 数値に変換できない場合
            DataGridView1.Item(intCol, intRow).Value = Nothing
            DataGridView1.Item(intCol, intRow).Style.BackColor = Color.White

            ' After any parse failure the cell is cleared and the shared position is reset to 0,0.
            ' A later call that does not set intCol/intRow again works on the top-left cell.
            intCol = 0
            intRow = 0
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same checks to the DataGridCol0-2 arrays at intCol/intRow, with strValue as the
    ''' typed text. Column 0 holds the level, with cmbEddProgMode2 index 0 using the voltage fields,
    ''' 1 the current fields and any other the power fields. Column 1 holds the time, and column 2
    ''' the control keyword. Results go into the arrays, with no cell coloring.
    ''' </summary>
    Public Sub CellDataCheckExt(ByVal strValue As String)
        Dim blnCheck As Boolean
        Dim dblLevel As Double
        Dim strFormat As String
        Dim dblMAX As Double

        Dim blnSoftLim_Ena As Boolean
        Dim dblSoftLim_MAX As Double
        Dim dblSoftLim_min As Double

        Try
            blnCheck = False

            ' Set before validation, so it is raised even for rejected input.
            blnExtEdit = True

            '   DataGridViewからの入力があった場合
            ' 入力された値は、空白文字以外である
            If strValue IsNot Nothing AndAlso _
                0 > strValue.IndexOf(vbTab) Then
                ' 数値（半角数字、小数点）の場合
                If number.IsMatch(strValue) AndAlso _
                    1 >= CountChar(strValue, "."c) AndAlso _
                    strValue <> "." Then
                    blnCheck = True
                End If
            End If

            '   DataGridViewから空白文字などの入力があった場合
            If blnCheck = False Then
                ' Handling of rejected text depends on the column; each branch writes the array
                ' entry directly and none can raise.
                Select Case intCol
                    Case 0
                        ' プログラムのプリセット値のチェック
                        If cmbEddProgMode2.SelectedIndex = 0 Then
                            If Double.TryParse(strValue, dblLevel) Then
                                ' If the text still parses as a Double and is 0 or below, zero is
                                ' stored with the mode's digit count, e.g. intVolt_Digit 2 gives
                                ' "0.00". A positive parseable value leaves the entry unchanged,
                                ' and unparseable text clears it.
                                If dblLevel <= 0 Then
                                    DataGridCol0(intRow) = (0).ToString("F" & pspCtrl.intVolt_Digit.ToString)
                                End If
                            Else
                                DataGridCol0(intRow) = Nothing
                            End If
                        ElseIf cmbEddProgMode2.SelectedIndex = 1 Then
                            If Double.TryParse(strValue, dblLevel) Then
                                If dblLevel <= 0 Then
                                    DataGridCol0(intRow) = (0).ToString("F" & pspCtrl.intCurr_Digit.ToString)
                                End If
                            Else
                                DataGridCol0(intRow) = Nothing
                            End If
                        Else
                            ' プログラムのプリセット値のチェック
                            If Double.TryParse(strValue, dblLevel) Then
                                If dblLevel <= 0 Then
                                    DataGridCol0(intRow) = (0).ToString("F" & pspCtrl.intPow_Digit.ToString)
                                End If

                            Else
                                DataGridCol0(intRow) = Nothing
                            End If
                        End If

                    Case 1
                        ' A rejected time is cleared.
                        DataGridCol1(intRow) = Nothing
                    Case 2
                        ' A rejected control entry keeps only the exact keywords STEP, SWEEP and
                        ' OUT OFF; anything else, including other letter case, clears it.
                        If strValue = "STEP" Then
                            DataGridCol2(intRow) = "STEP"
                        ElseIf strValue = "SWEEP" Then
                            DataGridCol2(intRow) = "SWEEP"
                        ElseIf strValue = "OUT OFF" Then
                            DataGridCol2(intRow) = "OUT OFF"
                        Else
                            DataGridCol2(intRow) = Nothing
                        End If
                End Select
                Exit Sub
            End If

            ' A numeric entry in the control column is not a keyword, so it is cleared.
            If intCol = 2 Then
                DataGridCol2(intRow) = Nothing
            ElseIf intCol = 1 Then
                ' The time is clamped to dbl_TIME_MIN..dbl_TIME_MAX, compared against bounds
                ' formatted with dbl_TIME_FORMAT, and stored in that format.
                If CDbl(strValue) < Double.Parse(Format(dbl_TIME_MIN, dbl_TIME_FORMAT)) Then
                    ' 最小値以下の場合
                    DataGridCol1(intRow) = Format(dbl_TIME_MIN, dbl_TIME_FORMAT)
                ElseIf CDbl(strValue) > Double.Parse(Format(dbl_TIME_MAX, dbl_TIME_FORMAT)) Then
                    ' 最大値以上の場合
                    DataGridCol1(intRow) = Format(dbl_TIME_MAX, dbl_TIME_FORMAT)
                Else
                    DataGridCol1(intRow) = Format(CDbl(strValue), dbl_TIME_FORMAT)
                End If
            ElseIf intCol = 0 Then

                ' Voltage and current take the device maximum as read; the 9999.999 replacement
                ' and the 10kW W-display division apply only in the power branch. dblmin is not a
                ' local here, so this writes the same field CellDataCheck uses.
                If cmbEddProgMode2.SelectedIndex = 0 Then
                    strFormat = (0).ToString("F4")
                    dblMAX = pspCtrl.dblVolt_MAX
                    dblmin = pspCtrl.dblVolt_min
                    blnSoftLim_Ena = frmMain.SWLimit.blnSoftVoltLim
                    dblSoftLim_MAX = frmMain.SWLimit.dblSoftVoltMAX
                    dblSoftLim_min = frmMain.SWLimit.dblSoftVoltmin
                ElseIf cmbEddProgMode2.SelectedIndex = 1 Then
                    strFormat = (0).ToString("F4")
                    dblMAX = pspCtrl.dblCurr_MAX
                    dblmin = pspCtrl.dblCurr_min
                    blnSoftLim_Ena = frmMain.SWLimit.blnSoftCurrLim
                    dblSoftLim_MAX = frmMain.SWLimit.dblSoftCurrMAX
                    dblSoftLim_min = frmMain.SWLimit.dblSoftCurrmin
                Else
                    strFormat = (0).ToString("F4")
                    If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        ' 表示が「W」で10kWモデルの場合
                        If pspCtrl.dblPow_MAX = 9999.999 Then
                            dblMAX = 9.9999999
                        Else
                            dblMAX = pspCtrl.dblPow_MAX / 1000
                        End If

                        dblmin = pspCtrl.dblPow_min / 1000
                    Else
                        If pspCtrl.dblPow_MAX = 9999.999 Then
                            dblMAX = 9999.9999
                        Else
                            dblMAX = pspCtrl.dblPow_MAX
                        End If

                        dblmin = pspCtrl.dblPow_min
                    End If
                    blnSoftLim_Ena = frmMain.SWLimit.blnSoftPowLim
                    dblSoftLim_MAX = frmMain.SWLimit.dblSoftPowMAX
                    dblSoftLim_min = frmMain.SWLimit.dblSoftPowmin
                End If

                ' The formatted value is stored first. Without blnCheckCell it is kept even when
                ' out of range.
                DataGridCol0(intRow) = Format(CDbl(strValue), strFormat)

                If blnCheckCell Then
                    ' The software limit is applied before the device range, so the device bounds
                    ' decide last. For example, soft max 120, device max 100 and entry 150 become
                    ' 120.0000 and then 100.0000.
                    If blnSoftLim_Ena Then
                        If dblSoftLim_MAX < CDbl(DataGridCol0(intRow)) Then
                            DataGridCol0(intRow) = Format(dblSoftLim_MAX, strFormat)
                        ElseIf dblSoftLim_min < dblMAX AndAlso CDbl(DataGridCol0(intRow)) < dblSoftLim_min Then
                            DataGridCol0(intRow) = Format(dblSoftLim_min, strFormat)
                        End If
                    End If

                    If CDbl(DataGridCol0(intRow)) > Double.Parse(Format(dblMAX, strFormat)) Then
                        DataGridCol0(intRow) = Format(dblMAX, strFormat)
                    ElseIf CDbl(DataGridCol0(intRow)) < Double.Parse(Format(dblmin, strFormat)) Then
                        DataGridCol0(intRow) = Format(dblmin, strFormat)
                    End If
                End If
            End If


        Catch ex As Exception
            ' 数値に変換できない場合
            If intCol = 0 Then
                ' On a conversion failure the entry of the current column is cleared; any column
                ' other than 0 or 1 clears column 2.
                DataGridCol0(intRow) = Nothing
            ElseIf intCol = 1 Then
                DataGridCol1(intRow) = Nothing
            Else
                DataGridCol2(intRow) = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Counts the leading complete rows of DataGridView1, where columns 0-2 are all non-empty,
    ''' stores the count in pmCtrl.intIndexEnd and returns it. It also sets frmMain.intErrRowNum to
    ''' the first row after that point that still holds data, or 0 when there is none. Example with
    ''' intProgRows 10: rows 0-2 are full, row 3 is empty and row 4 has a value, giving 3 with error
    ''' row 4.
    ''' </summary>
    Private Function GetProgramIndexEnd() As Integer
        Dim intRowCnt1 As Integer
        Dim intRowCnt3 As Integer
        Dim intColCheck1 As Integer
        Dim intColCheck2 As Integer
        Dim intColCheck3 As Integer
        Dim intColCheck11 As Integer
        Dim intColCheck13 As Integer

        For intRowCnt3 = 0 To (frmMain.intProgRows - 1)
            If DataGridView1.Item(0, intRowCnt3).Value Is Nothing OrElse _
                    DataGridView1.Item(0, intRowCnt3).Value.ToString.Length = 0 Then
                intColCheck1 = 1
            Else
                intColCheck1 = 0
            End If

            If DataGridView1.Item(1, intRowCnt3).Value Is Nothing OrElse _
                    DataGridView1.Item(1, intRowCnt3).Value.ToString.Length = 0 Then
                intColCheck2 = 1
            Else
                intColCheck2 = 0
            End If

            If DataGridView1.Item(2, intRowCnt3).Value Is Nothing OrElse _
                    DataGridView1.Item(2, intRowCnt3).Value.ToString.Length = 0 Then
                intColCheck3 = 1
            Else
                intColCheck3 = 0
            End If


            ' The Or of the 0/1 flags is nonzero when any of the three cells is empty, which ends
            ' the complete run there.
            If (intColCheck1 Or intColCheck2 Or intColCheck3) Then
                Exit For
            End If
        Next

        ' When the loop ends without Exit For, VB leaves the counter at intProgRows, so a fully
        ' filled grid yields intProgRows.
        pmCtrl.intIndexEnd = intRowCnt3

        ' There is no tail to inspect when the first row is already incomplete or every row is
        ' complete. intColCheck13 then stays 0, which gives intErrRowNum 0.
        If intRowCnt3 = 0 OrElse intRowCnt3 = frmMain.intProgRows Then
            ' 最初の行にゼロが有るか、全ての行にゼロがない場合

        Else
            intColCheck11 = intRowCnt3
            For intRowCnt1 = intRowCnt3 To (frmMain.intProgRows - 1)
                If DataGridView1.Item(0, intRowCnt1).Value Is Nothing OrElse _
                        DataGridView1.Item(0, intRowCnt1).Value.ToString.Length = 0 Then
                    intColCheck1 = 1
                Else
                    intColCheck1 = 0
                End If

                If DataGridView1.Item(1, intRowCnt1).Value Is Nothing OrElse _
                        DataGridView1.Item(1, intRowCnt1).Value.ToString.Length = 0 Then
                    intColCheck2 = 1
                Else
                    intColCheck2 = 0
                End If

                If DataGridView1.Item(2, intRowCnt1).Value Is Nothing OrElse _
                        DataGridView1.Item(2, intRowCnt1).Value.ToString.Length = 0 Then
                    intColCheck3 = 1
                Else
                    intColCheck3 = 0
                End If


                ' The And of the flags is 1 only when all three cells are empty. The scan stops at
                ' the first row holding any value, so a partly filled first incomplete row is
                ' itself reported.
                If (intColCheck1 And intColCheck2 And intColCheck3) = 0 Then
                    Exit For
                End If
            Next
            ' This equals intProgRows when every remaining row is blank.
            intColCheck13 = intRowCnt1
        End If

        If intColCheck13 = frmMain.intProgRows Then
            ' プログラムパターンに空欄が（入力値の無いセルが）ない場合
            frmMain.intErrRowNum = 0
        Else
            ' プログラムパターンに空欄が（入力値の無いセルが）ある場合
            frmMain.intErrRowNum = intColCheck13
        End If

        GetProgramIndexEnd = pmCtrl.intIndexEnd
    End Function

    ''' <summary>
    ''' Builds the run table from the DataGridCol0-2 arrays. Rows are copied into prCtrl up to the
    ''' first row with an empty cell, and then pmCtrl is reset for a fresh run. Returns the number
    ''' of rows copied.
    ''' </summary>
    Private Function GetProgramIndexEnd2() As Integer
        Dim intRowCnt4 As Integer

        pmCtrl.intMode = cmbOpeMode.SelectedIndex

        ' Comparing with vbNullString is true for both Nothing and "", so either one ends the
        ' list.
        For intRowCnt4 = 0 To 1048575
            ' 5/20 通信確認項目追加に伴う修正
            ' 2018/12/19(水) 条件を見直し（Nothing→vbNullString）
            If DataGridCol0(intRowCnt4) = vbNullString OrElse _
            DataGridCol1(intRowCnt4) = vbNullString OrElse _
            DataGridCol2(intRowCnt4) = vbNullString Then
                ' 2018/12/19(水) 各列に一つでも開白が有るとCtrlＮＯ９のサービスマン設定が正しく送れない
                ' Ver.1.22.28
                Exit For
            End If

            ' The string entries are assigned directly, relying on VB's implicit conversion to the
            ' prCtrl field types.
            prCtrl(intRowCnt4).dblPreset = DataGridCol0(intRowCnt4)
            prCtrl(intRowCnt4).dblTime = DataGridCol1(intRowCnt4)

            ' Ver.1.21.28
            If DataGridCol2(intRowCnt4).IndexOf("STEP") >= 0 Then
                prCtrl(intRowCnt4).intCtrl = 1
            ElseIf DataGridCol2(intRowCnt4).IndexOf("SWEEP") >= 0 Then
                prCtrl(intRowCnt4).intCtrl = 2
            ElseIf DataGridCol2(intRowCnt4).IndexOf("OUT OFF") >= 0 Then
                prCtrl(intRowCnt4).intCtrl = 0
            Else
                prCtrl(intRowCnt4).intCtrl = 1
            End If
        Next

        pmCtrl.dblSlew = 0
        pmCtrl.intIndex = 0
        ' The loop counter equals the number of copied rows, e.g. 5 when rows 0-4 are filled and
        ' row 5 has an empty cell.
        pmCtrl.intIndexEnd2 = intRowCnt4
        pmCtrl.intMode = cmbOpeMode.SelectedIndex
        pmCtrl.lngLap = 0
        pmCtrl.lngLoop = 1
        pmCtrl.pcProgramCtrl = frmMain.ProgramCtrlNum.CTRL_NONE
        ' CLng needs txtSelProgCycle to hold a number; TextBoxDataCheck brings it into 0..65535
        ' when Enter is pressed there.
        pmCtrl.lngLoopEnd = CLng(txtSelProgCycle.Text)

        Return pmCtrl.intIndexEnd2

    End Function

    ''' <summary>
    ''' Records the selected tab and keeps the program plot in step with it: tab 1 uses
    ''' DataGridView1 and tab 2 uses DataGridView2. blnSelectTab0 and intSelectTab are updated only
    ''' at the end, so the plot branches still see the previous tab. Returning from tab 0 to the
    ''' grid tab last shown only redraws with Change_Plot; any other change rebuilds the plot with
    ''' Check_Prog or Check_Prog2.
    ''' </summary>
    Private Sub tabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabControl.SelectedIndexChanged
        Dim Row As DataGridViewRow
        intTabControlSelectedtIndex = tabControl.SelectedIndex
        ' プログラムパターンタブが操作されたときは制御用の補助パターンの初期値を設定する
        If frmMain.intAppStat <> frmMain.AppStateNum.APP_INIT AndAlso _
            frmMain.intAppStat <> frmMain.AppStateNum.APP_OFFLINE AndAlso _
            intTabControlSelectedtIndex = 2 AndAlso cmbEddProgMode2.SelectedIndex = -1 Then
            ' Outside the init and offline states, entering tab 2 with no mode selected defaults
            ' cmbEddProgMode2 to index 0, which CellDataCheckExt treats as the voltage fields.
            cmbEddProgMode2.SelectedIndex = 0
        End If
        If frmProgView.Visible Then
            If intTabControlSelectedtIndex = 1 Then

                If blnSelectTab0 AndAlso intSelectTab = 1 Then
                    frmProgView.Change_Plot()
                Else
                    Check_Prog()
                End If

                ' Re-applies the highlight of the grid's selected rows to the redrawn plot.
                For Each Row In DataGridView1.SelectedRows
                    frmProgView.BackColor_Change(Row.Index)
                Next
            ElseIf intTabControlSelectedtIndex = 2 Then

                If blnSelectTab0 AndAlso intSelectTab = 2 Then
                    frmProgView.Change_Plot()
                Else
                    Check_Prog2()
                End If

                For Each Row2 As DataGridViewRow In DataGridView2.SelectedRows
                    frmProgView.BackColor_Change(Row2.Index)
                Next
            End If
        End If

        If intTabControlSelectedtIndex = 0 Then
            blnSelectTab0 = True
        ElseIf intTabControlSelectedtIndex = 1 Then
            blnSelectTab0 = False
            DataGridView1.Select()
            intSelectTab = 1
        Else
            blnSelectTab0 = False
            DataGridView2.Select()
            intSelectTab = 2
        End If

    End Sub

    ''' <summary>
    ''' Writes the menu item's text into the current DataGridView1 cell, commits the edit and moves
    ''' to column 2 of the next row. On the last row the current cell stays where it is.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        Change_ActColCell(ToolStripMenuItem1.Text)
        DataGridView1.EndEdit()
        If DataGridView1.CurrentCell.RowIndex < (DataGridView1.Rows.Count - 1) Then
            DataGridView1.CurrentCell = DataGridView1.Item(2, DataGridView1.CurrentCell.RowIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Same as the first item, with the second item's text.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Change_ActColCell(ToolStripMenuItem2.Text)
        DataGridView1.EndEdit()
        If DataGridView1.CurrentCell.RowIndex < (DataGridView1.Rows.Count - 1) Then
            DataGridView1.CurrentCell = DataGridView1.Item(2, DataGridView1.CurrentCell.RowIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Same as the first item, with the third item's text.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        Change_ActColCell(ToolStripMenuItem3.Text)
        DataGridView1.EndEdit()
        If DataGridView1.CurrentCell.RowIndex < (DataGridView1.Rows.Count - 1) Then
            DataGridView1.CurrentCell = DataGridView1.Item(2, DataGridView1.CurrentCell.RowIndex + 1)
        End If
    End Sub

    ''' <summary>
    ''' Writes to the current cell address whatever its column, closes the menu, and rebuilds the
    ''' plot only while the plot window is open.
    ''' </summary>
    Private Sub Change_ActColCell(ByVal SelectText As String)
        DataGridView1.Item(DataGridView1.CurrentCellAddress.X, DataGridView1.CurrentCellAddress.Y).Value = SelectText
        ContextMenuStrip1.Close()
        If frmProgView.Visible Then
            Check_Prog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the keyword menu at the mouse for double-clicks on Column3 while the grid is editable.
    ''' Exceptions, such as Columns.Item(-1) on a header double-click, are swallowed.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        Try
            If DataGridView1.ReadOnly = False Then
                Select Case DataGridView1.Columns.Item(e.ColumnIndex).Name
                    Case "Column3"
                        ContextMenuStrip1.Show(Cursor.Position, ToolStripDropDownDirection.BelowRight)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses ToolStripMenuItem1's text, so both grids insert the same keyword for the first item.
    ''' The value goes to the DataGridCol2 array through Change_ActColCell2.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click

        Change_ActColCell2(ToolStripMenuItem1.Text)
        DataGridView2.EndEdit()
        If DataGridView2.CurrentCell.RowIndex < (DataGridView2.Rows.Count - 1) Then
            DataGridView2.CurrentCell = DataGridView2.Item(2, DataGridView2.CurrentCell.RowIndex + 1)
        Else
            ' On the last row the current cell does not move, so Refresh redraws the grid to show
            ' the changed array entry.
            DataGridView2.Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Change_ActColCell2(ToolStripMenuItem2.Text)
        DataGridView2.EndEdit()
        If DataGridView2.CurrentCell.RowIndex < (DataGridView2.Rows.Count - 1) Then
            DataGridView2.CurrentCell = DataGridView2.Item(2, DataGridView2.CurrentCell.RowIndex + 1)
        Else
            DataGridView2.Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem32.Click
        Change_ActColCell2(ToolStripMenuItem3.Text)
        DataGridView2.EndEdit()
        If DataGridView2.CurrentCell.RowIndex < (DataGridView2.Rows.Count - 1) Then
            DataGridView2.CurrentCell = DataGridView2.Item(2, DataGridView2.CurrentCell.RowIndex + 1)
        Else
            DataGridView2.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Stores into DataGridCol2 at DataGridView2's current row rather than into the cell, and
    ''' rebuilds the plot from grid 2 if the plot window is open.
    ''' </summary>
    Private Sub Change_ActColCell2(ByVal SelectText As String)
        DataGridCol2(DataGridView2.CurrentCellAddress.Y) = SelectText
        ContextMenuStrip2.Close()
        If frmProgView.Visible Then
            Check_Prog2()
        End If
    End Sub

    ''' <summary>
    ''' Same as the DataGridView1 handler, for the column named DataGridViewTextBoxColumn3 and
    ''' ContextMenuStrip2.
    ''' </summary>
    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        Try
            If DataGridView2.ReadOnly = False Then
                Select Case DataGridView2.Columns.Item(e.ColumnIndex).Name
                    Case "DataGridViewTextBoxColumn3"
                        ContextMenuStrip2.Show(Cursor.Position, ToolStripDropDownDirection.BelowRight)
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clamps the cycle count to 0..65535, e.g. "70000" becomes "65535". CLng rounds half to even,
    ''' so "12.5" becomes "12" and "12.6" becomes "13". Without an argument it checks txtEddProgCycle.
    ''' </summary>
    Public Sub TextBoxDataCheck(Optional ByVal txtCycle As TextBox = Nothing)
        ' Without an argument the edit box txtEddProgCycle is checked.
        If txtCycle Is Nothing Then txtCycle = txtEddProgCycle
        Try
            If CLng(txtCycle.Text) > 65535 Then
                txtCycle.Text = 65535.ToString
            ElseIf CLng(txtCycle.Text) < 0 Then
                txtCycle.Text = "0"
            Else
                ' In-range text is rewritten in canonical form, e.g. "007" becomes "7".
                txtCycle.Text = CLng(txtCycle.Text).ToString

            End If
        Catch ex As Exception
            ' Empty or non-numeric text, or a value too large for Long, makes CLng throw, and the
            ' box is reset to "0".
            txtCycle.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' 繰返し回数（内部・外部ステップ編集）：Enter とフォーカス移動で 0～65535 に丸める。
    ''' 外部ステップ選択中は、実行が読む txtSelProgCycle へも反映する（rbtnInternal_CheckedChanged と同じ）
    ''' </summary>
    Private Sub txtEddProgCycle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtEddProgCycle.KeyDown, txtEddProgCycle2.KeyDown
        ' Enter reuses the LostFocus handler with the same sender, so both triggers get identical
        ' handling.
        If e.KeyData = Keys.Enter Then txtEddProgCycle_LostFocus(sender, e)
    End Sub
    Private Sub txtEddProgCycle_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtEddProgCycle.LostFocus, txtEddProgCycle2.LostFocus
        TextBoxDataCheck(CType(sender, TextBox))
        ' Only the external-step box is mirrored, and only while rbtnExternal is checked. The
        ' mirror also clears txtSelProgCycle's yellow edit mark.
        If sender Is txtEddProgCycle2 AndAlso rbtnExternal.Checked Then
            txtSelProgCycle.Text = txtEddProgCycle2.Text
            txtSelProgCycle.BackColor = SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' 繰返し回数（プログラム運転）：入力中の変更は黄色。Enter で 0～65535 に丸め、内部ステップは pspCtrl.intLoop へ
    ''' （Timer が OUTP:PROG:LOOP を送る）。アラーム中は受け付けない
    ''' </summary>
    Private Sub txtSelProgCycle_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtSelProgCycle.TextChanged
        ' Limited to focused edits, so text set by code, such as the mirror from txtEddProgCycle2,
        ' does not turn the box yellow.
        If txtSelProgCycle.Focused Then txtSelProgCycle.BackColor = System.Drawing.Color.Yellow
    End Sub
    Private Sub txtSelProgCycle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtSelProgCycle.KeyDown
        If e.KeyData <> Keys.Enter Then Exit Sub
        ' During an alarm the typed value is discarded and the current pspCtrl.intLoop is shown
        ' again; "F0" prints it without decimals.
        If frmMain.blnAlarmOccurring Then
            txtSelProgCycle.Text = pspCtrl.intLoop.ToString("F0")
        Else
            TextBoxDataCheck(txtSelProgCycle)
            If rbtnInternal.Checked Then
                ' After clamping, the text holds 0..65535, which CInt converts without overflow.
                ' In external mode intLoop is left unchanged.
                pspCtrl.intLoop = CInt(txtSelProgCycle.Text)
                ' モニタの繰返し回数（分母）も合わせる。0 は cmbSelProgNum_Change と同じく "Loop"
                frmMain.txtMonProgCycle = If(pspCtrl.intLoop = 0, "Loop", txtSelProgCycle.Text)
            End If
        End If
        ' Both branches end with the normal color, clearing the yellow mark.
        txtSelProgCycle.BackColor = SystemColors.Window
    End Sub

End Class
