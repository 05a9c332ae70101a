' Stores and applies display settings for two charts on the configuration form: Chart2 shows
' measured voltage, current and power, and Chart1 shows the programmed waveform. Clicking a colour
' swatch label opens ColorDialog1, and the swatch's BackColor then keeps the chosen colour.
' Clicking a check box shows or hides one series and its scale labels, and Change_Real_Wave then
' re-lays out Chart2 from the labels' Visible flags. Each group of check boxes keeps at least one
' series shown. The two reset buttons restore default colours and visible series. Pressing Enter
' in the sampling-time box clamps the entry into hdnSampSec.
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

#Region "Private Declarations"

    ' 定数


#End Region

#Region "Form Events"
#End Region

#Region "Form Functions"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' 実測電圧・電流値の表示／非表示を操作する
    ''' </summary>
    ''' <param name="Target">ターゲット値（VOLT／CURR／POW）</param>
    ''' <param name="LinEnab">
    ''' ターゲット値に設定された実測値ライン設定
    ''' </param>
    ''' -----------------------------------------------------------------------------
    Private Sub Change_Real_Wave(ByVal Target As String, ByVal LinEnab As Boolean)

        ' Switches one series and its four labels together, so label Visibility always matches the
        ' series' Enabled state. The layout step below uses that Visibility as its only record of
        ' which series are shown. A Target other than the three strings changes nothing here but
        ' still runs the layout step.
        Select Case Target

            'VOLT選択時
            Case "VOLT"

                If LinEnab = True Then

                    series3.Enabled = True
                    LblRealVolt.Visible = True
                    LblRealVoltMax.Visible = True
                    LblRealVoltMid.Visible = True
                    LblRealVoltMin.Visible = True

                Else

                    series3.Enabled = False
                    LblRealVolt.Visible = False
                    LblRealVoltMax.Visible = False
                    LblRealVoltMid.Visible = False
                    LblRealVoltMin.Visible = False

                End If

            Case "CURR"

                If LinEnab = True Then

                    series4.Enabled = True
                    LblRealCurr.Visible = True
                    LblRealCurrMax.Visible = True
                    LblRealCurrMid.Visible = True
                    LblRealCurrMin.Visible = True

                Else

                    series4.Enabled = False
                    LblRealCurr.Visible = False
                    LblRealCurrMax.Visible = False
                    LblRealCurrMid.Visible = False
                    LblRealCurrMin.Visible = False

                End If

            Case "POW"

                If LinEnab = True Then

                    series6.Enabled = True
                    LblRealPow.Visible = True
                    LblRealPowMax.Visible = True
                    LblRealPowMid.Visible = True
                    LblRealPowMin.Visible = True

                Else

                    series6.Enabled = False
                    LblRealPow.Visible = False
                    LblRealPowMax.Visible = False
                    LblRealPowMid.Visible = False
                    LblRealPowMin.Visible = False

                End If

        End Select

        ' Select Case True runs only the first case whose condition holds. The seven cases cover
        ' every mix of visible labels except none visible. With no label visible, no case matches
        ' and the layout stays as it was. The click handlers stop that mix from arising.
        Select Case True

            'VOLT選択時
            Case LblRealVolt.Visible = True And LblRealCurr.Visible = False And LblRealPow.Visible = False

                ' ChartArea Position is a percentage of the chart. A single series uses X 11 and
                ' Width 82, so the plot ends at 93 percent.
                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                ' Only the X coordinate changes, and each label keeps its designer Y. With one
                ' series shown, its title and scale labels all line up at x 168.
                LblRealVolt.Location = New Point(168, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(168, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(168, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(168, LblRealVoltMin.Location.Y)

                'CURR選択時
            Case LblRealVolt.Visible = False And LblRealCurr.Visible = True And LblRealPow.Visible = False

                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                LblRealCurr.Location = New Point(168, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(168, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(168, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(168, LblRealCurrMin.Location.Y)

                'POW選択時
            Case LblRealVolt.Visible = False And LblRealCurr.Visible = False And LblRealPow.Visible = True

                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                LblRealPow.Location = New Point(168, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(168, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(168, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(168, LblRealPowMin.Location.Y)

                'CURR、POW選択時
            Case LblRealVolt.Visible = False And LblRealCurr.Visible = True And LblRealPow.Visible = True

                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                ' With two series shown, the first visible one goes to the LBLVOLT_LOCA_X column
                ' and the second to the LBLCURR_LOCA_X column. In this case current takes the
                ' first column and power the second.
                LblRealCurr.Location = New Point(LBLVOLT_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMin.Location.Y)

                ' The power title label sits at the literal x 176 here. Its scale labels use the
                ' LBLCURR_LOCA_X column.
                LblRealPow.Location = New Point(176, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLCURR_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLCURR_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLCURR_LOCA_X, LblRealPowMin.Location.Y)

                'VOLT、POW選択時
            Case LblRealVolt.Visible = True And LblRealCurr.Visible = False And LblRealPow.Visible = True

                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)

                LblRealPow.Location = New Point(LBLCURR_LOCA_X, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLCURR_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLCURR_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLCURR_LOCA_X, LblRealPowMin.Location.Y)

                'VOLT、CURR選択時
            Case LblRealVolt.Visible = True And LblRealCurr.Visible = True And LblRealPow.Visible = False

                Chart2.ChartAreas(0).Position.X = 11
                Chart2.ChartAreas(0).Position.Width = 82

                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)

                LblRealCurr.Location = New Point(LBLCURR_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMin.Location.Y)

                'すべて選択時
            Case LblRealVolt.Visible = True And LblRealCurr.Visible = True And LblRealPow.Visible = True

                ' Three label columns need a wider left margin. X moves from 11 to 17 and Width
                ' shrinks from 82 to 76, so the right edge stays at 17 + 76 = 93 percent.
                Chart2.ChartAreas(0).Position.X = 17
                Chart2.ChartAreas(0).Position.Width = 76

                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)

                LblRealCurr.Location = New Point(LBLCURR_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMin.Location.Y)

                ' The power column uses LBLPOW_LOCA_X for its scale labels. Its title label uses
                ' the literal x 190.
                LblRealPow.Location = New Point(190, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLPOW_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLPOW_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLPOW_LOCA_X, LblRealPowMin.Location.Y)

        End Select

    End Sub

#Region "画面上のコントロールイベント"

    Private Sub LblRealFrmCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealFrmCol.Click

        ' The dialog opens on the swatch's current colour. If the user cancels, the swatch and the
        ' chart are left untouched.
        ColorDialog1.Color = LblRealFrmCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealFrmCol.BackColor = ColorDialog1.Color
            ' The frame colour goes straight onto Chart2 before realview_setting runs. The
            ' swatch's BackColor is where the chosen colour is kept.
            Chart2.BackColor = ColorDialog1.Color
            realview_setting()
        End If

    End Sub

    Private Sub LblRealBackCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealBackCol.Click

        ColorDialog1.Color = LblRealBackCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealBackCol.BackColor = ColorDialog1.Color
            ' The plot background is written only to the chart area. This handler does not call
            ' realview_setting.
            Chart2.ChartAreas(0).BackColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub LblRealGridCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealGridCol.Click

        ColorDialog1.Color = LblRealGridCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealGridCol.BackColor = ColorDialog1.Color
            ' The chosen colour goes to the minor grid lines of both axes. The X-axis major grid
            ' is always reset to black, whatever colour was picked.
            Chart2.ChartAreas(0).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            Chart2.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Black
            Chart2.ChartAreas(0).AxisY.MinorGrid.LineColor = ColorDialog1.Color
        End If

    End Sub

    Private Sub LblRealVoltCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealVoltCol.Click

        ColorDialog1.Color = LblRealVoltCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealVoltCol.BackColor = ColorDialog1.Color
            ' This handler writes nothing to Chart2 itself. The new voltage colour reaches the
            ' chart only through realview_setting, after the swatch has been updated. The current
            ' and power handlers below follow the same pattern.
            realview_setting()
        End If

    End Sub

    Private Sub LblRealCurrCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealCurrCol.Click

        ColorDialog1.Color = LblRealCurrCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealCurrCol.BackColor = ColorDialog1.Color
            realview_setting()
        End If

    End Sub

    Private Sub LblRealPowCol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblRealPowCol.Click

        ColorDialog1.Color = LblRealPowCol.BackColor
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            LblRealPowCol.BackColor = ColorDialog1.Color
            realview_setting()
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ' Restores Chart1's default colours. The swatches are set first and then copied onto
        ' Chart1, so the swatches and the chart agree before progview_setting runs.
        LblProgFrmCol.BackColor = Color.PowderBlue
        LblProgBackCol.BackColor = Color.White
        LblProgGridCol.BackColor = Color.Black
        LblProgVoltCol.BackColor = Color.DodgerBlue
        LblProgCurrCol.BackColor = Color.Orange
        LblProgPowCol.BackColor = Color.FromArgb(0, 192, 0)
        '---------------------------------------------------------------
        Chart1.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Black
        '---------------------------------------------------------------
        Chart1.BackColor = LblProgFrmCol.BackColor
        Chart1.ChartAreas(0).BackColor = LblProgBackCol.BackColor
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = LblProgGridCol.BackColor
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = LblProgGridCol.BackColor
        progview_setting()
        '---------------------------------------------------------------
        chkProgVolt.Checked = True
        Call Change_Prog_Wave("VOLT", True)
        '---------------------------------------------------------------

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Restores Chart2's defaults in the same order as Button2: swatches first, then the chart,
        ' then realview_setting.
        LblRealFrmCol.BackColor = Color.WhiteSmoke
        LblRealBackCol.BackColor = Color.White
        LblRealGridCol.BackColor = Color.Black
        LblRealVoltCol.BackColor = Color.DodgerBlue
        LblRealCurrCol.BackColor = Color.Orange
        LblRealPowCol.BackColor = Color.FromArgb(0, 192, 0)
        '-----------------------------------------------------------------------------------------
        Chart2.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Black
        '-----------------------------------------------------------------------------------------
        Chart2.BackColor = LblRealFrmCol.BackColor
        Chart2.ChartAreas(0).BackColor = LblRealBackCol.BackColor
        Chart2.ChartAreas(0).AxisX.MinorGrid.LineColor = LblRealGridCol.BackColor
        Chart2.ChartAreas(0).AxisY.MinorGrid.LineColor = LblRealGridCol.BackColor
        realview_setting()
        '-----------------------------------------------------------------------------------------
        chkRealVolt.Checked = True
        chkRealCurr.Checked = True
        chkRealPow.Checked = True

        Call Change_Real_Wave("VOLT", True)
        Call Change_Real_Wave("CURR", True)
        Call Change_Real_Wave("POW", True)

    End Sub

#End Region


#End Region

#Region "Control Events"

    ''' <summary>
    ''' The handler is wired to Click, which fires after the check box has already toggled, so
    ''' Checked holds the new state. All six check-box handlers share this pattern.
    ''' </summary>
    Private Sub chkProgVolt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgVolt.Click

        ' If this click would leave no programmed series shown, the box is re-checked and nothing
        ' else happens. Re-checking from code does not raise Click again, so the handler does not
        ' re-enter.
        If chkProgVolt.Checked = False And chkProgCurr.Checked = False And chkProgPow.Checked = False Then

            chkProgVolt.Checked = True

            Return

        End If

        ' Checked is passed through as the visible flag for the voltage series of Chart1.
        If chkProgVolt.Checked = True Then

            Call Change_Prog_Wave("VOLT", True)

        Else

            Call Change_Prog_Wave("VOLT", False)

        End If

    End Sub

    Private Sub chkProgCurr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgCurr.Click

        If chkProgVolt.Checked = False And chkProgCurr.Checked = False And chkProgPow.Checked = False Then

            chkProgCurr.Checked = True

            Return

        End If

        If chkProgCurr.Checked = True Then

            Call Change_Prog_Wave("CURR", True)

        Else

            Call Change_Prog_Wave("CURR", False)

        End If

    End Sub

    Private Sub chkProgPow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProgPow.Click

        If chkProgVolt.Checked = False And chkProgCurr.Checked = False And chkProgPow.Checked = False Then

            chkProgPow.Checked = True

            Return

        End If

        If chkProgPow.Checked = True Then

            Call Change_Prog_Wave("POW", True)

        Else

            Call Change_Prog_Wave("POW", False)

        End If

    End Sub

    ''' <summary>
    ''' This is the same at-least-one rule as for the programmed series. It guarantees that
    ''' Change_Real_Wave always finds one matching layout case.
    ''' </summary>
    Private Sub chkRealVolt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRealVolt.Click

        If chkRealVolt.Checked = False And chkRealCurr.Checked = False And chkRealPow.Checked = False Then

            chkRealVolt.Checked = True

            Return

        End If

        ' The new Checked state decides whether the measured-voltage series and labels are shown.
        ' Change_Real_Wave then recalculates every column position.
        If chkRealVolt.Checked = True Then

            Call Change_Real_Wave("VOLT", True)

        Else

            Call Change_Real_Wave("VOLT", False)

        End If

    End Sub

    ''' <summary>
    ''' Current uses the same rule. If the click would leave all three boxes clear, the box is
    ''' re-checked and the layout stays unchanged.
    ''' </summary>
    Private Sub chkRealCurr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRealCurr.Click

        If chkRealVolt.Checked = False And chkRealCurr.Checked = False And chkRealPow.Checked = False Then

            chkRealCurr.Checked = True

            Return

        End If

        If chkRealCurr.Checked = True Then

            Call Change_Real_Wave("CURR", True)

        Else

            Call Change_Real_Wave("CURR", False)

        End If

    End Sub

    ''' <summary>
    ''' Power uses the same rule, and its change goes through the shared layout step in
    ''' Change_Real_Wave.
    ''' </summary>
    Private Sub chkRealPow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRealPow.Click

        If chkRealVolt.Checked = False And chkRealCurr.Checked = False And chkRealPow.Checked = False Then

            chkRealPow.Checked = True

            Return

        End If

        If chkRealPow.Checked = True Then

            Call Change_Real_Wave("POW", True)

        Else

            Call Change_Real_Wave("POW", False)

        End If

    End Sub

    Private Sub txtSampSec_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSampSec.KeyDown

        Try

            ' KeyData includes modifier keys, so only a plain Enter commits the value. Shift+Enter
            ' or Ctrl+Enter does nothing.
            If e.KeyData = Keys.Enter Then

                ' TryParse writes the parsed number into the inpSampSec field. On failure the
                ' field is overwritten, so the else branch uses hdnSampSec instead.
                If Integer.TryParse(txtSampSec.Text, inpSampSec) Then

                    ' This repeats the conversion TryParse has already done. Since the text was
                    ' just parsed as an Integer, the value is the same.
                    inpSampSec = CInt(txtSampSec.Text)

                    ' The value is clamped to the range 1 to TIM_MEAS_MAX, and hdnSampSec always
                    ' ends up inside that range. For example, "0" or "-5" becomes 1, and anything
                    ' above TIM_MEAS_MAX becomes TIM_MEAS_MAX. In both cases the text box is
                    ' rewritten to show the clamped value.
                    If inpSampSec < 1 Then

                        txtSampSec.Text = 1.ToString()
                        hdnSampSec = 1

                    ElseIf TIM_MEAS_MAX < inpSampSec Then

                        txtSampSec.Text = TIM_MEAS_MAX.ToString()
                        hdnSampSec = TIM_MEAS_MAX

                    Else

                        hdnSampSec = inpSampSec

                    End If

                Else

                    ' Text that is not a whole number, such as "abc", is replaced with the last
                    ' accepted value. hdnSampSec is left unchanged.
                    txtSampSec.Text = hdnSampSec.ToString()

                End If

            End If

        Catch ex As Exception

            ' On any exception the box is cleared. hdnSampSec keeps whatever value it held before.
            txtSampSec.Text = ""

        End Try

    End Sub

#End Region

End Class
