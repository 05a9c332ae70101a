' Builds static previews for two meter panels, the "Prog" panel on Chart1 and the "Real" panel on
' Chart2, and handles the file-save settings. Each view-setting routine binds three line series to
' its chart, fills them with fixed sample points, then copies the colors chosen in the swatch
' labels onto the chart lines and the value labels. The swatch labels' BackColor is the shared
' state, so re-running a routine after a swatch changes refreshes that preview. The file part lets
' the user pick a save folder and disables the related controls when saving is off.
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Redraws the progress-panel preview from the current swatch colors; it takes no inputs and
    ''' can be called repeatedly.
    ''' </summary>
    Private Sub progview_setting()

        ' Clearing first means a repeat call still leaves exactly three series, in the order that
        ' the index-based color assignments below rely on.
        Chart1.Series.Clear()
        Chart1.Series.Add(series1)
        Chart1.Series.Add(series2)
        Chart1.Series.Add(series5)
            
        series1.ChartType = DataVisualization.Charting.SeriesChartType.Line
        series2.ChartType = DataVisualization.Charting.SeriesChartType.Line
        series5.ChartType = DataVisualization.Charting.SeriesChartType.Line
            
            
        ' X positions are multiples of this step, so every preview spans x = 0 to 100.
        Const interval As Integer = 10
            
        series1.Points.Clear()
        ' Y values are doubled, so series1 runs 40, 40, 15, then back to 40 at the same x = 50 (a
        ' vertical jump), then 40 and 15 again, giving a two-tooth sample shape.
        series1.Points.AddXY(0 * interval, 20 * 2)
        series1.Points.AddXY(2 * interval, 20 * 2)
        series1.Points.AddXY(5 * interval, 7.5 * 2)
        series1.Points.AddXY(5 * interval, 20 * 2)
        series1.Points.AddXY(7 * interval, 20 * 2)
        series1.Points.AddXY(10 * interval, 7.5 * 2)
            
        series2.Points.Clear()
        ' series2 and series5 are flat reference lines at 60 and 80, each from x = 0 to 100.
        series2.Points.AddXY(0 * interval, 30 * 2)
        series2.Points.AddXY(10 * interval, 30 * 2)
            
        series5.Points.Clear()
        series5.Points.AddXY(0 * interval, 40 * 2)
        series5.Points.AddXY(10 * interval, 40 * 2)
            
        ' Indices 0, 1 and 2 follow the Add order above (series1, series2, series5); changing that
        ' order would put the wrong swatch color on a line.
        Chart1.Series(0).Color = Me.LblProgVoltCol.BackColor
        Chart1.Series(1).Color = Me.LblProgCurrCol.BackColor
        Chart1.Series(2).Color = Me.LblProgPowCol.BackColor

        '기구의 뒷배경과 전체 전압, 전류 테두리색을 프로그레스 그룹박스 색상으로 동일하게
        Me.LblProgVolt.BackColor = Me.LblProgFrmCol.BackColor
        ' Each value label gets the frame swatch as its background and its quantity's line color
        ' as its text, so the main, Max, Mid and Min readouts match their chart line.
        Me.LblProgVolt.ForeColor = Me.LblProgVoltCol.BackColor
        Me.LblProgVoltMax.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgVoltMax.ForeColor = Me.LblProgVoltCol.BackColor
        Me.LblProgVoltMid.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgVoltMid.ForeColor = Me.LblProgVoltCol.BackColor
        Me.LblProgVoltMin.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgVoltMin.ForeColor = Me.LblProgVoltCol.BackColor

        Me.LblProgCurr.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgCurr.ForeColor = Me.LblProgCurrCol.BackColor
        Me.LblProgCurrMax.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgCurrMax.ForeColor = Me.LblProgCurrCol.BackColor
        Me.LblProgCurrMid.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgCurrMid.ForeColor = Me.LblProgCurrCol.BackColor
        Me.LblProgCurrMin.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgCurrMin.ForeColor = Me.LblProgCurrCol.BackColor

        Me.LblProgPow.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgPow.ForeColor = Me.LblProgPowCol.BackColor
        Me.LblProgPowMax.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgPowMax.ForeColor = Me.LblProgPowCol.BackColor
        Me.LblProgPowMid.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgPowMid.ForeColor = Me.LblProgPowCol.BackColor
        Me.LblProgPowMin.BackColor = Me.LblProgFrmCol.BackColor
        Me.LblProgPowMin.ForeColor = Me.LblProgPowCol.BackColor

    End Sub


    ''' <summary>
    ''' Applies the same scheme as the progress preview to Chart2 and the Real swatch labels,
    ''' clearing first so repeat calls do not stack series.
    ''' </summary>
    Private Sub realview_setting()

        Chart2.Series.Clear()
        Chart2.Series.Add(series3)
        Chart2.Series.Add(series4)
        Chart2.Series.Add(series6)

        series3.ChartType = DataVisualization.Charting.SeriesChartType.Line
        series4.ChartType = DataVisualization.Charting.SeriesChartType.Line
        series6.ChartType = DataVisualization.Charting.SeriesChartType.Line


        Const interval As Integer = 10

        series3.Points.Clear()
        ' Three flat lines at 20, 40 and 60, all from x = 0 to 100.
        series3.Points.AddXY(0 * interval, 10 * 2)
        series3.Points.AddXY(10 * interval, 10 * 2)

        series4.Points.Clear()
        series4.Points.AddXY(0 * interval, 20 * 2)
        series4.Points.AddXY(10 * interval, 20 * 2)

        series6.Points.Clear()
        series6.Points.AddXY(0 * interval, 30 * 2)
        series6.Points.AddXY(10 * interval, 30 * 2)


        ' The order matches the Add calls: series3, series4, series6.
        Chart2.Series(0).Color = Me.LblRealVoltCol.BackColor
        Chart2.Series(1).Color = Me.LblRealCurrCol.BackColor
        Chart2.Series(2).Color = Me.LblRealPowCol.BackColor


        Me.LblRealVolt.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealVolt.ForeColor = Me.LblRealVoltCol.BackColor
        Me.LblRealVoltMax.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealVoltMax.ForeColor = Me.LblRealVoltCol.BackColor
        Me.LblRealVoltMid.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealVoltMid.ForeColor = Me.LblRealVoltCol.BackColor
        Me.LblRealVoltMin.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealVoltMin.ForeColor = Me.LblRealVoltCol.BackColor

        Me.LblRealCurr.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealCurr.ForeColor = Me.LblRealCurrCol.BackColor
        Me.LblRealCurrMax.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealCurrMax.ForeColor = Me.LblRealCurrCol.BackColor
        Me.LblRealCurrMid.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealCurrMid.ForeColor = Me.LblRealCurrCol.BackColor
        Me.LblRealCurrMin.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealCurrMin.ForeColor = Me.LblRealCurrCol.BackColor

        Me.LblRealPow.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealPow.ForeColor = Me.LblRealPowCol.BackColor
        Me.LblRealPowMax.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealPowMax.ForeColor = Me.LblRealPowCol.BackColor
        Me.LblRealPowMid.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealPowMid.ForeColor = Me.LblRealPowCol.BackColor
        Me.LblRealPowMin.BackColor = Me.LblRealFrmCol.BackColor
        Me.LblRealPowMin.ForeColor = Me.LblRealPowCol.BackColor


    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim cdFolderDlg As New FolderBrowserDialog

        cdFolderDlg.Description = "Select file save destination"
        cdFolderDlg.RootFolder = Environment.SpecialFolder.MyComputer
        ' The dialog opens at the stored path; only OK copies the choice into txtFilePath, so
        ' Cancel leaves the text box unchanged, and cpConfig itself is not written here.
        cdFolderDlg.SelectedPath = cpConfig.strFilePath

        If (cdFolderDlg.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            txtFilePath.Text = cdFolderDlg.SelectedPath
        End If

        ' Dispose runs after either result, releasing the dialog.
        cdFolderDlg.Dispose()

    End Sub

    Private Sub chkFileSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFileSave.CheckedChanged
        ' Load と同じ組み合わせを、データ保存の有無に合わせて有効／無効にする
        txtFilePath.Enabled = chkFileSave.Checked
        ' Every control here follows the checkbox state, so unchecking disables the path box,
        ' browse button, sample-seconds box and their labels together.
        btnSelect.Enabled = chkFileSave.Checked
        Label7.Enabled = chkFileSave.Checked
        txtSampSec.Enabled = chkFileSave.Checked
        Label133.Enabled = chkFileSave.Checked
        Label135.Enabled = chkFileSave.Checked
    End Sub

End Class
