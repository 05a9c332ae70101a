' Restores which traces (VOLT, CURR, POW) appear on two charts when the form is first shown, and
' lays out their scale labels to match. Each chart has a saved integer code in the application
' settings. The code picks a combination of traces, ticks the matching check boxes, and passes
' each trace name with True or False to Change_Prog_Wave or Change_Real_Wave. It then sizes the
' chart's plot area and moves the labels into columns. Chart1 and the LblProg labels follow
' ProgShowWav; Chart2 and the LblReal labels follow RealShowWav. Finally, two caption texts are
' set from frmControl's selected mode and frmMain's view flag and equipment model.
Imports System
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Resources
Imports WindowsApplication.CGlobal
Imports WindowsApplication.PublicClass
Imports System.Management
Imports WindowsApplication.CommonClass
Imports WindowsApplication.frmMain
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Shown, which Windows Forms raises only the first time the form is displayed, so the
    ''' saved layout is applied once per form instance and not each time the form is reactivated.
    ''' </summary>
    Private Sub frmConfig_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' CInt converts the setting, so a value that cannot become an integer throws here. Codes
        ' map as 0 voltage, 1 current, 2 power, 3 current and power, 4 voltage and power, 5
        ' voltage and current, 6 all three. Any other value matches no case and leaves the check
        ' boxes, traces, plot area and labels as they were.
        Select Case CInt(My.Settings("ProgShowWav"))
            ' Single-trace cases place the trace's caption and its Max/Mid/Min labels at a fixed X
            ' of 168, not in the LBL*_LOCA_X columns used when traces share the chart.
            Case 0%
                ' Check boxes are only ever set to True, so a box outside the chosen combination
                ' keeps whatever state it already had.
                chkProgVolt.Checked = True
                Change_Prog_Wave("VOLT", True)
                Change_Prog_Wave("CURR", False)
                Change_Prog_Wave("POW", False)
                ' ChartArea Position values are percentages of the chart's size. X 11 with Width
                ' 82 makes the plot span 11% to 93%, and every one- or two-trace case uses this
                ' layout.
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgVolt.Location = New Point(168, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New Point(168, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New Point(168, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New Point(168, LblProgVoltMin.Location.Y)
            Case 1%
                chkProgCurr.Checked = True
                Change_Prog_Wave("VOLT", False)
                Change_Prog_Wave("CURR", True)
                Change_Prog_Wave("POW", False)
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgCurr.Location = New Point(168, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New Point(168, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New Point(168, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New Point(168, LblProgCurrMin.Location.Y)
            Case 2%
                chkProgPow.Checked = True
                Change_Prog_Wave("VOLT", False)
                Change_Prog_Wave("CURR", False)
                Change_Prog_Wave("POW", True)
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgPow.Location = New Point(168, LblProgPow.Location.Y)
                LblProgPowMax.Location = New Point(168, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New Point(168, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New Point(168, LblProgPowMin.Location.Y)
            ' In two-trace cases, the columns are filled by position, not by quantity. Here
            ' current, the first visible trace, takes the LBLVOLT_LOCA_X column and power takes
            ' LBLCURR_LOCA_X.
            Case 3%
                chkProgCurr.Checked = True
                chkProgPow.Checked = True
                Change_Prog_Wave("VOLT", False)
                Change_Prog_Wave("CURR", True)
                Change_Prog_Wave("POW", True)
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgCurr.Location = New Point(LBLVOLT_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New Point(LBLVOLT_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New Point(LBLVOLT_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New Point(LBLVOLT_LOCA_X, LblProgCurrMin.Location.Y)

                ' The power caption uses a fixed X of 176, while its Max/Mid/Min labels use
                ' LBLCURR_LOCA_X.
                LblProgPow.Location = New Point(176, LblProgPow.Location.Y)
                LblProgPowMax.Location = New Point(LBLCURR_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New Point(LBLCURR_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New Point(LBLCURR_LOCA_X, LblProgPowMin.Location.Y)
            ' Voltage keeps its own column, and power moves into the second column, the one
            ' current occupies in cases 5 and 6.
            Case 4%
                chkProgVolt.Checked = True
                chkProgPow.Checked = True
                Change_Prog_Wave("VOLT", True)
                Change_Prog_Wave("CURR", False)
                Change_Prog_Wave("POW", True)
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgVolt.Location = New Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)
                LblProgPow.Location = New Point(LBLCURR_LOCA_X, LblProgPow.Location.Y)
                LblProgPowMax.Location = New Point(LBLCURR_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New Point(LBLCURR_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New Point(LBLCURR_LOCA_X, LblProgPowMin.Location.Y)
            ' Voltage and current each keep their own column, and none of the power labels are
            ' moved.
            Case 5%
                chkProgVolt.Checked = True
                chkProgCurr.Checked = True
                Change_Prog_Wave("VOLT", True)
                Change_Prog_Wave("CURR", True)
                Change_Prog_Wave("POW", False)
                Chart1.ChartAreas(0).Position.X = 11.0F
                Chart1.ChartAreas(0).Position.Width = 82.0F
                LblProgVolt.Location = New Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)
                LblProgCurr.Location = New Point(LBLCURR_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMin.Location.Y)
            ' With all three traces, each quantity gets its own column, with power in the third
            ' column, LBLPOW_LOCA_X.
            Case 6%
                chkProgVolt.Checked = True
                chkProgCurr.Checked = True
                chkProgPow.Checked = True
                Change_Prog_Wave("VOLT", True)
                Change_Prog_Wave("CURR", True)
                Change_Prog_Wave("POW", True)
                ' The plot area starts at 17% instead of 11% and narrows to 76%, so its right edge
                ' stays at 93% (17 + 76). The left margin widens by 6 points to make room for the
                ' third column of labels.
                Chart1.ChartAreas(0).Position.X = 17.0F
                Chart1.ChartAreas(0).Position.Width = 76.0F
                LblProgVolt.Location = New Point(LBLVOLT_LOCA_X, LblProgVolt.Location.Y)
                LblProgVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMax.Location.Y)
                LblProgVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMid.Location.Y)
                LblProgVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblProgVoltMin.Location.Y)
                LblProgCurr.Location = New Point(LBLCURR_LOCA_X, LblProgCurr.Location.Y)
                LblProgCurrMax.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMax.Location.Y)
                LblProgCurrMid.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMid.Location.Y)
                LblProgCurrMin.Location = New Point(LBLCURR_LOCA_X, LblProgCurrMin.Location.Y)
                ' The power caption sits at a fixed X of 190, whereas its Max/Mid/Min labels use
                ' LBLPOW_LOCA_X.
                LblProgPow.Location = New Point(190, LblProgPow.Location.Y)
                LblProgPowMax.Location = New Point(LBLPOW_LOCA_X, LblProgPowMax.Location.Y)
                LblProgPowMid.Location = New Point(LBLPOW_LOCA_X, LblProgPowMid.Location.Y)
                LblProgPowMin.Location = New Point(LBLPOW_LOCA_X, LblProgPowMin.Location.Y)
        End Select

        ' Uses the same code-to-trace mapping for the second chart, driven by RealShowWav,
        ' Change_Real_Wave, Chart2 and the LblReal labels. The two settings are read
        ' independently, so the charts can show different combinations.
        Select Case CInt(My.Settings("RealShowWav"))
            Case 0%
                chkRealVolt.Checked = True
                Change_Real_Wave("VOLT", True)
                Change_Real_Wave("CURR", False)
                Change_Real_Wave("POW", False)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealVolt.Location = New Point(168, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(168, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(168, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(168, LblRealVoltMin.Location.Y)
            Case 1%
                chkRealCurr.Checked = True
                Change_Real_Wave("VOLT", False)
                Change_Real_Wave("CURR", True)
                Change_Real_Wave("POW", False)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealCurr.Location = New Point(168, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(168, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(168, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(168, LblRealCurrMin.Location.Y)
            Case 2%
                chkRealPow.Checked = True
                Change_Real_Wave("VOLT", False)
                Change_Real_Wave("CURR", False)
                Change_Real_Wave("POW", True)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealPow.Location = New Point(168, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(168, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(168, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(168, LblRealPowMin.Location.Y)
            ' Current takes the first column and power the second, mirroring case 3 of the first
            ' chart.
            Case 3%
                chkRealCurr.Checked = True
                chkRealPow.Checked = True
                Change_Real_Wave("VOLT", False)
                Change_Real_Wave("CURR", True)
                Change_Real_Wave("POW", True)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealCurr.Location = New Point(LBLVOLT_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLVOLT_LOCA_X, LblRealCurrMin.Location.Y)

                ' As on the first chart, the power caption uses a fixed 176 while its scale labels
                ' use LBLCURR_LOCA_X.
                LblRealPow.Location = New Point(176, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLCURR_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLCURR_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLCURR_LOCA_X, LblRealPowMin.Location.Y)
            Case 4%
                chkRealVolt.Checked = True
                chkRealPow.Checked = True
                Change_Real_Wave("VOLT", True)
                Change_Real_Wave("CURR", False)
                Change_Real_Wave("POW", True)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)
                LblRealPow.Location = New Point(LBLCURR_LOCA_X, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLCURR_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLCURR_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLCURR_LOCA_X, LblRealPowMin.Location.Y)
            Case 5%
                chkRealVolt.Checked = True
                chkRealCurr.Checked = True
                Change_Real_Wave("VOLT", True)
                Change_Real_Wave("CURR", True)
                Change_Real_Wave("POW", False)
                Chart2.ChartAreas(0).Position.X = 11.0F
                Chart2.ChartAreas(0).Position.Width = 82.0F
                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)
                LblRealCurr.Location = New Point(LBLCURR_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMin.Location.Y)
            ' All three traces are shown, and the column placement is the same as in case 6 of the
            ' first chart.
            Case 6%
                chkRealVolt.Checked = True
                chkRealCurr.Checked = True
                chkRealPow.Checked = True
                Change_Real_Wave("VOLT", True)
                Change_Real_Wave("CURR", True)
                Change_Real_Wave("POW", True)
                ' This is the same widened left margin as Chart1 in case 6: 17 + 76 keeps the
                ' right edge at 93%.
                Chart2.ChartAreas(0).Position.X = 17.0F
                Chart2.ChartAreas(0).Position.Width = 76.0F
                LblRealVolt.Location = New Point(LBLVOLT_LOCA_X, LblRealVolt.Location.Y)
                LblRealVoltMax.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMax.Location.Y)
                LblRealVoltMid.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMid.Location.Y)
                LblRealVoltMin.Location = New Point(LBLVOLT_LOCA_X, LblRealVoltMin.Location.Y)
                LblRealCurr.Location = New Point(LBLCURR_LOCA_X, LblRealCurr.Location.Y)
                LblRealCurrMax.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMax.Location.Y)
                LblRealCurrMid.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMid.Location.Y)
                LblRealCurrMin.Location = New Point(LBLCURR_LOCA_X, LblRealCurrMin.Location.Y)
                ' The caption sits at a fixed 190, while its Max/Mid/Min labels use LBLPOW_LOCA_X.
                LblRealPow.Location = New Point(190, LblRealPow.Location.Y)
                LblRealPowMax.Location = New Point(LBLPOW_LOCA_X, LblRealPowMax.Location.Y)
                LblRealPowMid.Location = New Point(LBLPOW_LOCA_X, LblRealPowMid.Location.Y)
                LblRealPowMin.Location = New Point(LBLPOW_LOCA_X, LblRealPowMin.Location.Y)
        End Select

        ' The first chart's voltage caption doubles as the unit label for the mode chosen in
        ' frmControl's combo box. It is overwritten whether or not the voltage trace was made
        ' visible above. Index 1 gives amperes, 2 power and 3 ohms. Index 0, -1 (nothing selected)
        ' and any other index fall through to volts.
        Select Case frmControl.cmbEddProgMode.SelectedIndex
            Case 1%
                LblProgVolt.Text = "[A]"
            Case 2%
                ' Watts are shown only when frmMain's blnW_View flag is True and the equipment
                ' model is EQUIPMENTMODEL_10kW. If the flag is off, or the model is any other, the
                ' caption shows kilowatts.
                If frmMain.blnW_View = True AndAlso frmMain.intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
                    LblProgVolt.Text = "[W]"
                Else
                    LblProgVolt.Text = "[kW]"
                End If

            Case 3%
                LblProgVolt.Text = "[Ω]"
            ' Reached for index 0, for -1 when the combo box has no selection, and for any index
            ' above 3.
            Case Else
                LblProgVolt.Text = "[V]"
        End Select
        ' The second chart's power caption follows the same watt/kilowatt rule on every call,
        ' independent of the mode selection. Its voltage and current captions are not changed
        ' here.
        If frmMain.blnW_View = True AndAlso frmMain.intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
            LblRealPow.Text = "[W]"

        Else
            LblRealPow.Text = "[kW]"
        End If
    End Sub

End Class
