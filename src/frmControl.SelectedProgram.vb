' Fills the selected-program boxes on this form from one of twenty string arrays held by frmMain,
' chosen by cmbSelProgNum.SelectedIndex. It also copies the same values into frmMain's monitor
' strings and into the loop count shared by pspCtrl.intLoop and this form's intLoop. In each
' array, element 1 holds the mode, 2 the cycle count, 3 the name, and 4 a number that is turned
' into the value shown as txtMonProgIndex. The work runs only while rbtnInternal is checked and
' frmMain is not in APP_PROGRAM_RUN. Any exception during the update drops into a single reset
' that zeroes every field the method writes.
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. Its whole result is the text it writes into this
    ''' form's boxes, frmMain's txtMonProgIndex and txtMonProgCycle, and the two intLoop fields, all
    ''' driven by the current combo selection and the contents of the arrays at the moment of the
    ''' call.
    ''' </summary>
    Public Sub cmbSelProgNum_Change()
        ' updating program mode selection
        '==================================================================
        If rbtnInternal.Checked = True Then
            ' During APP_PROGRAM_RUN the method is a no-op, so the monitor index, monitor cycle
            ' and loop counts on both forms cannot be changed by a selection made while that state
            ' holds. No other application state is tested.
            If frmMain.intAppStat <> frmMain.AppStateNum.APP_PROGRAM_RUN Then
                ' Several steps inside the Try can throw: CDec on element 4, CInt on the cycle
                ' text, and indexing an array that is Nothing or has fewer than five elements.
                ' Each of these lands in the Catch, which overwrites whatever the matched case had
                ' already written, so a half-updated display is not left behind.
                Try
                    ' Index 0 to 19 reads strProgArray1 to strProgArray20 (index plus one). A
                    ' SelectedIndex of -1, or any value above 19, matches no case, so the boxes
                    ' keep their old text and the code after End Select parses whatever cycle text
                    ' is already displayed.
                    Select Case cmbSelProgNum.SelectedIndex
                        Case 0
                            ' Only elements 1 to 4 are read; element 0 of each array is never used
                            ' here. The mode text always gets the suffix " MODE", even when
                            ' element 1 is empty.
                            txtSelProgMode.Text = frmMain.strProgArray1(1) & " MODE"
                            ' The cycle string is displayed unchanged. It is only checked when
                            ' CInt parses it back out of this box after the Select, and a
                            ' non-numeric value there sends the whole call to the Catch.
                            txtSelProgCycle.Text = frmMain.strProgArray1(2)
                            txtSelProgName.Text = frmMain.strProgArray1(3)
                            ' Worked example: element 4 of "36" gives (36 - 4) / 8 = 4, shown as
                            ' "4", and "12" gives 1. Decimal division keeps fractions, so "10"
                            ' gives 0.75 and is stored as "0.75" rather than rounded to a whole
                            ' step.
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray1(4)) - 4) / 8).ToString
                            ' Element 4 equal to zero gives (0 - 4) / 8 = -0.5. The comparison
                            ' uses (-0.5D).ToString, which is formatted the same way as the result
                            ' just stored, so that one case is mapped to "0" instead of a negative
                            ' index.
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            ' The raw cycle string goes to frmMain here. The substitution of
                            ' "Loop" for "0" happens only once, after End Select, and applies only
                            ' to frmMain's copy.
                            frmMain.txtMonProgCycle = frmMain.strProgArray1(2)
                            ' This zero test compares strings, so only the exact text "0" blanks
                            ' the mode and name. A value such as "00" also produced -0.5 and was
                            ' mapped to index "0" above, but it still shows its mode and name.
                            If frmMain.strProgArray1(4) = "0" Then
                                ' The dashes overwrite the mode just written, so an empty entry
                                ' shows "----" with no " MODE" suffix. The cycle box keeps element
                                ' 2, and that value still feeds intLoop.
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        ' Cases 1 to 19 repeat case 0 line for line and only swap which array is
                        ' read. A change to the element layout, the index formula or the zero
                        ' handling must be made in all twenty branches to keep them consistent.
                        Case 1
                            txtSelProgMode.Text = frmMain.strProgArray2(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray2(2)
                            txtSelProgName.Text = frmMain.strProgArray2(3)
                            ' This is the same conversion as case 0. For example, element 4 of
                            ' "20" gives (20 - 4) / 8 = 2, and element 4 of "0" gives -0.5, which
                            ' the next line turns into "0".
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray2(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray2(2)
                            If frmMain.strProgArray2(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 2
                            txtSelProgMode.Text = frmMain.strProgArray3(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray3(2)
                            txtSelProgName.Text = frmMain.strProgArray3(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray3(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray3(2)
                            If frmMain.strProgArray3(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 3
                            txtSelProgMode.Text = frmMain.strProgArray4(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray4(2)
                            txtSelProgName.Text = frmMain.strProgArray4(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray4(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray4(2)
                            If frmMain.strProgArray4(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 4
                            txtSelProgMode.Text = frmMain.strProgArray5(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray5(2)
                            txtSelProgName.Text = frmMain.strProgArray5(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray5(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray5(2)
                            If frmMain.strProgArray5(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 5
                            txtSelProgMode.Text = frmMain.strProgArray6(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray6(2)
                            txtSelProgName.Text = frmMain.strProgArray6(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray6(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray6(2)
                            If frmMain.strProgArray6(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 6
                            txtSelProgMode.Text = frmMain.strProgArray7(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray7(2)
                            txtSelProgName.Text = frmMain.strProgArray7(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray7(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray7(2)
                            If frmMain.strProgArray7(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 7
                            txtSelProgMode.Text = frmMain.strProgArray8(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray8(2)
                            txtSelProgName.Text = frmMain.strProgArray8(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray8(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray8(2)
                            If frmMain.strProgArray8(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 8
                            txtSelProgMode.Text = frmMain.strProgArray9(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray9(2)
                            txtSelProgName.Text = frmMain.strProgArray9(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray9(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray9(2)
                            If frmMain.strProgArray9(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 9
                            txtSelProgMode.Text = frmMain.strProgArray10(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray10(2)
                            txtSelProgName.Text = frmMain.strProgArray10(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray10(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray10(2)
                            If frmMain.strProgArray10(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 10
                            txtSelProgMode.Text = frmMain.strProgArray11(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray11(2)
                            txtSelProgName.Text = frmMain.strProgArray11(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray11(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray11(2)
                            If frmMain.strProgArray11(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 11
                            txtSelProgMode.Text = frmMain.strProgArray12(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray12(2)
                            txtSelProgName.Text = frmMain.strProgArray12(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray12(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray12(2)
                            If frmMain.strProgArray12(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 12
                            txtSelProgMode.Text = frmMain.strProgArray13(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray13(2)
                            txtSelProgName.Text = frmMain.strProgArray13(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray13(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray13(2)
                            If frmMain.strProgArray13(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 13
                            txtSelProgMode.Text = frmMain.strProgArray14(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray14(2)
                            txtSelProgName.Text = frmMain.strProgArray14(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray14(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray14(2)
                            If frmMain.strProgArray14(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 14
                            txtSelProgMode.Text = frmMain.strProgArray15(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray15(2)
                            txtSelProgName.Text = frmMain.strProgArray15(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray15(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray15(2)
                            If frmMain.strProgArray15(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 15
                            txtSelProgMode.Text = frmMain.strProgArray16(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray16(2)
                            txtSelProgName.Text = frmMain.strProgArray16(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray16(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray16(2)
                            If frmMain.strProgArray16(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 16
                            txtSelProgMode.Text = frmMain.strProgArray17(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray17(2)
                            txtSelProgName.Text = frmMain.strProgArray17(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray17(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray17(2)
                            If frmMain.strProgArray17(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 17
                            txtSelProgMode.Text = frmMain.strProgArray18(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray18(2)
                            txtSelProgName.Text = frmMain.strProgArray18(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray18(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray18(2)
                            If frmMain.strProgArray18(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        Case 18
                            txtSelProgMode.Text = frmMain.strProgArray19(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray19(2)
                            txtSelProgName.Text = frmMain.strProgArray19(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray19(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray19(2)
                            If frmMain.strProgArray19(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                        ' Index 19 is the last handled selection. Any higher index falls through
                        ' every case without touching the display or frmMain's monitor strings.
                        Case 19
                            txtSelProgMode.Text = frmMain.strProgArray20(1) & " MODE"
                            txtSelProgCycle.Text = frmMain.strProgArray20(2)
                            txtSelProgName.Text = frmMain.strProgArray20(3)
                            frmMain.txtMonProgIndex = ((CDec(frmMain.strProgArray20(4)) - 4) / 8).ToString
                            If frmMain.txtMonProgIndex = (-0.5D).ToString Then frmMain.txtMonProgIndex = "0"
                            frmMain.txtMonProgCycle = frmMain.strProgArray20(2)
                            If frmMain.strProgArray20(4) = "0" Then
                                txtSelProgMode.Text = "----"
                                txtSelProgName.Text = "----"
                            End If
                    End Select
                    ' The count is read back from the text box rather than from the array, so it
                    ' is also set when no case matched. CInt throws on empty or non-numeric text,
                    ' which jumps to the Catch before either intLoop is changed. Fractional text
                    ' is rounded, so "2.5" becomes 2.
                    pspCtrl.intLoop = CInt(txtSelProgCycle.Text)
                    ' The local intLoop is copied from pspCtrl.intLoop only after that value is
                    ' set, so on this path both always end up holding the same count.
                    intLoop = pspCtrl.intLoop
                    ' On success the cycle box returns to the standard window background, matching
                    ' what the Catch does. Any other background the box had is cleared whenever
                    ' the update gets this far.
                    txtSelProgCycle.BackColor = System.Drawing.SystemColors.Window
                    ' Only frmMain's copy becomes "Loop". txtSelProgCycle still shows "0" and both
                    ' intLoop fields hold 0, so a zero count reads as looping on the monitor while
                    ' the numeric fields still read 0.
                    If frmMain.txtMonProgCycle = "0" Then frmMain.txtMonProgCycle = "Loop"
                Catch ex As Exception
                    ' This is the fallback for bad data. The mode and name boxes are cleared and
                    ' the cycle shows 0. frmMain shows step 0 with a count of 0, and both the
                    ' local intLoop and pspCtrl.intLoop are reset.
                    txtSelProgMode.Text = ""
                    ' Failure leaves mode and name empty rather than "----", so a bad entry looks
                    ' different from an entry whose element 4 is "0".
                    txtSelProgName.Text = ""
                    ' The index is forced to "0" directly here, skipping the (x - 4) / 8 formula,
                    ' so the monitor never shows a partial result from a case that threw midway.
                    frmMain.txtMonProgIndex = "0"
                    frmMain.txtMonProgCycle = "Loop"
                    pspCtrl.intLoop = 0
                    intLoop = 0
                    ' Putting "0" into the cycle box means a later call that matches no case will
                    ' parse 0 from it, instead of failing again on the text that caused this
                    ' exception.
                    txtSelProgCycle.Text = "0"
                    txtSelProgCycle.BackColor = System.Drawing.SystemColors.Window
                End Try
            End If
        End If
        '==================================================================
    End Sub
End Class ' frmControl
