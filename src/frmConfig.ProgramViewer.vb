' Manages the program-viewer part of the settings form: a numeric text box that flags uncommitted
' edits, colour pickers for the trace chart, and a routine that shows or hides the voltage,
' current and power traces and lays out their axis labels. The text box works through two
' form-level flags, blnfrmLoadEnd and blnPressEnter: TextChanged marks an edit, and LostFocus
' either keeps it or reverts it to the stored setting. Each colour picker stores its choice in its
' own label's BackColor. Some pickers write the colour straight into Chart1; others leave it to
' progview_setting. Change_Prog_Wave uses the Visible state of the three title labels as its
' record of which traces are on.
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Edits are flagged only once blnfrmLoadEnd is True, so text filled in while the form loads
    ''' does not turn the box yellow. Clearing blnPressEnter marks the new text as not yet
    ''' committed.
    ''' </summary>
    Private Sub txtSoftResmin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoftResmin.TextChanged
        If blnfrmLoadEnd Then
            blnPressEnter = False
            txtSoftResmin.BackColor = Color.Yellow
        End If
    End Sub

    ''' <summary>
    ''' When the box loses focus while still yellow and blnPressEnter is False, the edit is thrown
    ''' away. If blnPressEnter is True, the box keeps its yellow colour and the typed text.
    ''' </summary>
    Private Sub txtSoftResmin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoftResmin.LostFocus
        If txtSoftResmin.BackColor = Color.Yellow Then
            If Not blnPressEnter Then
                ' An empty box is left empty, but it still goes back to white.
                If txtSoftResmin.Text <> "" Then
                    ' The stored setting is shown with four decimals; for example, a stored 0.5 is
                    ' displayed as "0.5000". Assigning Text raises TextChanged again, which turns
                    ' the box yellow and clears blnPressEnter.
                    txtSoftResmin.Text = CDec(My.Settings("SoftResmin")).ToString("F4")
                End If
                ' This must come after the Text assignment above, because TextChanged would
                ' otherwise leave the box yellow.
                txtSoftResmin.BackColor = Color.White
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens on the label's current colour. Cancelling changes nothing. On OK, the outer
    ''' chart background changes at once and then progview_setting runs.
    ''' </summary>
    Private Sub LblProgFrmCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgFrmCol.Click
        ColorDialog1.Color = LblProgFrmCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgFrmCol.BackColor = ColorDialog1.Color
            Chart1.BackColor = ColorDialog1.Color
            progview_setting()
        End If
    End Sub
    ''' <summary>
    ''' Only the plot area of the first chart area is recoloured. No progview_setting call follows.
    ''' </summary>
    Private Sub LblProgBackCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgBackCol.Click
        ColorDialog1.Color = LblProgBackCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgBackCol.BackColor = ColorDialog1.Color
            Chart1.ChartAreas(0).BackColor = ColorDialog1.Color
        End If
    End Sub
    ''' <summary>
    ''' The chosen colour goes to the minor grid lines of both axes. The X major grid is reset to
    ''' black on every accepted choice. The Y major grid is not touched here.
    ''' </summary>
    Private Sub LblProgGridCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgGridCol.Click
        ColorDialog1.Color = LblProgGridCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgGridCol.BackColor = ColorDialog1.Color
            Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Black
            Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Only the label's colour is updated here. Applying it to the chart is left to
    ''' progview_setting. The current and power pickers below follow the same pattern.
    ''' </summary>
    Private Sub LblProgVoltCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgVoltCol.Click
        ColorDialog1.Color = LblProgVoltCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgVoltCol.BackColor = ColorDialog1.Color
            progview_setting()
        End If
    End Sub
    Private Sub LblProgCurrCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgCurrCol.Click
        ColorDialog1.Color = LblProgCurrCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgCurrCol.BackColor = ColorDialog1.Color
            progview_setting()
        End If
    End Sub

    Private Sub LblProgPowCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblProgPowCol.Click
        ColorDialog1.Color = LblProgPowCol.BackColor
        If (ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK) Then
            LblProgPowCol.BackColor = ColorDialog1.Color
            progview_setting()
        End If
    End Sub

    ''' <summary>
    ''' Target is matched against "VOLT", "CURR" or "POW". For any other string the first Select
    ''' does nothing, but the layout below is still recomputed. LinEnab switches a series and its
    ''' four labels (title, max, mid, min) on or off together.
    ''' </summary>
    Private Sub Change_Prog_Wave(ByVal Target As String, ByVal LinEnab As Boolean)

        Select Case Target
            Case "VOLT"
                If LinEnab Then
                    series1.Enabled = True
                    LblProgVolt.Visible = True
                    LblProgVoltMax.Visible = True
                    LblProgVoltMid.Visible = True
                    LblProgVoltMin.Visible = True
                Else
                    series1.Enabled = False
                    LblProgVolt.Visible = False
                    LblProgVoltMax.Visible = False
                    LblProgVoltMid.Visible = False
                    LblProgVoltMin.Visible = False
                End If
            Case "CURR"
                If LinEnab Then
                    series2.Enabled = True
                    LblProgCurr.Visible = True
                    LblProgCurrMax.Visible = True
                    LblProgCurrMid.Visible = True
                    LblProgCurrMin.Visible = True
                Else
                    series2.Enabled = False
                    LblProgCurr.Visible = False
                    LblProgCurrMax.Visible = False
                    LblProgCurrMid.Visible = False
                    LblProgCurrMin.Visible = False
                End If
            Case "POW"
                If LinEnab Then
                    series5.Enabled = True
                    LblProgPow.Visible = True
                    LblProgPowMax.Visible = True
                    LblProgPowMid.Visible = True
                    LblProgPowMin.Visible = True
                Else
                    series5.Enabled = False
                    LblProgPow.Visible = False
                    LblProgPowMax.Visible = False
                    LblProgPowMid.Visible = False
                    LblProgPowMin.Visible = False
                End If
        End Select

        ' The layout depends on the visibility of all three title labels, not only on Target. With
        ' Select Case True, the first case whose condition is True runs. The seven cases cover
        ' every combination except all three hidden; in that case the chart position and labels
        ' are left as they were. Visible reads False while the form itself is not shown.
        Select Case True
            ' With a single trace, its labels move to x = 168. The chart area starts at 11 percent
            ' of the chart width and is 82 percent wide, so its right edge is at 93.
            Case (LblProgVolt.Visible And Not LblProgCurr.Visible And Not LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgVolt.Location = New System.Drawing.Point(168, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New System.Drawing.Point(168, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New System.Drawing.Point(168, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New System.Drawing.Point(168, LblProgVoltMin.Location.Y)

            ' Same single-trace layout for current alone.
            Case (Not LblProgVolt.Visible And LblProgCurr.Visible And Not LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgCurr.Location = New System.Drawing.Point(168, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New System.Drawing.Point(168, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New System.Drawing.Point(168, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New System.Drawing.Point(168, LblProgCurrMin.Location.Y)

            ' Same single-trace layout for power alone.
            Case (Not LblProgVolt.Visible And Not LblProgCurr.Visible And LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgPow.Location = New System.Drawing.Point(168, LblProgPow.Location.Y)
                LblProgPowMax.Location = New System.Drawing.Point(168, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New System.Drawing.Point(168, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New System.Drawing.Point(168, LblProgPowMin.Location.Y)

            ' With current and power shown, current takes the voltage column (LBLVOLT_LOCA_X) and
            ' power takes the current column (LBLCURR_LOCA_X).
            Case (Not LblProgVolt.Visible And LblProgCurr.Visible And LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgCurr.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgCurrMin.Location.Y)

                ' The power title label goes to x = 176 instead of LBLCURR_LOCA_X, so it does not
                ' line up with its max, mid and min labels.
                LblProgPow.Location = New System.Drawing.Point(176, LblProgPow.Location.Y)
                LblProgPowMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMin.Location.Y)

            ' With voltage and power shown, voltage keeps its own column and power shifts into the
            ' current column.
            Case (LblProgVolt.Visible And Not LblProgCurr.Visible And LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgVolt.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)

                LblProgPow.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPow.Location.Y)
                LblProgPowMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgPowMin.Location.Y)

            ' With voltage and current shown, each keeps its own column. The chart area keeps 11
            ' and 82.
            Case (LblProgVolt.Visible And LblProgCurr.Visible And Not LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 11
                Chart1.ChartAreas(0).Position.Width = 82
                LblProgVolt.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)

                LblProgCurr.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMin.Location.Y)

            ' With all three traces shown, the chart area moves to 17 and narrows to 76, which
            ' keeps the right edge at 93 percent and gives a third axis column 6 more percent on
            ' the left.
            Case (LblProgVolt.Visible And LblProgCurr.Visible And LblProgPow.Visible)
                Chart1.ChartAreas(0).Position.X = 17
                Chart1.ChartAreas(0).Position.Width = 76
                LblProgVolt.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)

                LblProgCurr.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LblProgCurrMin.Location.Y)

                ' The power title label sits at x = 190. Its max, mid and min labels use
                ' LBLPOW_LOCA_X.
                LblProgPow.Location = New System.Drawing.Point(190, LblProgPow.Location.Y)
                LblProgPowMax.Location = New System.Drawing.Point(LBLPOW_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New System.Drawing.Point(LBLPOW_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New System.Drawing.Point(LBLPOW_LOCA_X, LblProgPowMin.Location.Y)
        End Select
    End Sub

End Class
