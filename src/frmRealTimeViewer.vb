' Shows a scrolling live chart of voltage, current and power as FastLine series, with a column of
' scale labels on the left and editable min/max boxes for each quantity. Code outside this form
' sets viewerReady after each batch of five values. The worker thread started in the Shown handler
' wakes on that signal and posts ChartRealtime_Access to the UI thread, which pushes the copied
' values onto the front of each series and trims the tail to the width chosen in CmbsecDiv.
' Voltage and current share ChartArea1 on its primary and secondary Y axes. Power normally draws
' in ChartArea2, an identically placed transparent area laid over it, and Series_Change moves it
' onto ChartArea1 when voltage is hidden. Ranges, division, visible traces, colours and window
' bounds come from My.Settings and go back there.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Public Class frmRealTimeViewer
    ''' <summary>
    ''' Point count for the "100" division. Every selectable division maps to 50 times its number,
    ''' so this is 100 × 50.
    ''' </summary>
    Const MAX_PROT = 5000

    Dim intProtcnt As Integer

    ' 名前は凡例・ツールチップに出る。Series_Change は電力を "Power" で探す
    Dim seriesVolt As New Series("Voltage")
    Dim seriesCurr As New Series("Current")
    Dim seriesPow As New Series("Power")

    'Elapsed time
    Dim lngmeasTime As Long
    ''' <summary>
    ''' Last elapsed time copied from frmMain.tspnElapsedTime in ChartRealtime_Access. It is read
    ''' and written only on the UI thread.
    ''' </summary>
    Dim ts As TimeSpan

    'Max&min
    '（閉じるときに保存した範囲を読み戻す）
    Dim dblMaxVolt As Double = My.Settings.RealScaleMAXV
    Dim dblMinVolt As Double = My.Settings.RealScaleminV
    Dim dblMaxCurr As Double = My.Settings.RealScaleMAXC
    Dim dblMinCurr As Double = My.Settings.RealScaleminC
    Dim dblMaxPow As Double = My.Settings.RealScaleMAXP
    Dim dblMinPow As Double = My.Settings.RealScaleminP

    'Format
    Dim strFormat As String = "0.0"

    ''' <summary>
    ''' ChartArea1 carries voltage on AxisY and current on AxisY2. ChartArea2 gets the same Position
    ''' and InnerPlotPosition and a transparent background in the Load handler, so it lies exactly
    ''' over ChartArea1 and draws power with its own Y scale.
    ''' </summary>
    Dim ChartArea1 As New ChartArea
    Dim ChartArea2 As New ChartArea
    ''' <summary>
    ''' Thin horizontal strips on ChartArea1's Y axes that carry the elapsed-time captions.
    ''' ChartRealtime_Access writes their text and Change_CurrScl sets their offset. StripLine1
    ''' keeps the default text alignment, StripLine2 centres its text and StripLine3 puts it at the
    ''' near end, so the three captions spread across the plot width.
    ''' </summary>
    Dim StripLine1 As New StripLine
    Dim StripLine2 As New StripLine
    Dim StripLine3 As New StripLine
    ''' <summary>
    ''' Number of points across the plot for the selected division, set only by
    ''' CmbsecDiv_SelectedIndexChanged. It fixes the X axis maximum, the trimmed series length and
    ''' the offsets of the time captions.
    ''' </summary>
    Dim intProtInt As Integer

    ' 計測値 5 点分（frmMain.DataAnalyze が詰め、5 点そろうと Copy へ写して viewerReady をセットする）
    Public dblVoltProt(4) As Double
    Public dblCurrProt(4) As Double
    Public dblPowProt(4) As Double
    ''' <summary>
    ''' Read on the UI thread by ChartRealtime_Access. Element 4 ends up newest on screen because
    ''' each element is inserted at the front in index order.
    ''' </summary>
    Public dblVoltProtCopy(4) As Double
    Public dblCurrProtCopy(4) As Double
    Public dblPowProtCopy(4) As Double

    ''' <summary>
    ''' Public and not read in this form. Clear_RealTimeViewer zeroes it each time the plot is
    ''' emptied.
    ''' </summary>
    Public intArraySetCnt As Integer
    ''' <summary>
    ''' Manual-reset event: once set, it stays signalled until RefreshRTViewer resets it, so the
    ''' worker handles one wake-up per loop pass.
    ''' </summary>
    Public viewerReady As New Threading.ManualResetEvent(False)

    ''' <summary>
    ''' How many traces are shown (1 to 3), which is also the number of 40-pixel label columns in
    ''' Panel2. The resize code in RealShowWav_Settings_Change works from the difference between the
    ''' old value and the new one.
    ''' </summary>
    Dim intIndLine As Integer
    Private Const WM_SETREDRAW As Integer = &HB
    Dim swRefreshTimer As System.Diagnostics.Stopwatch
    ''' <summary>
    ''' Worker created in the Shown handler. IsBackground is never set, so it is a foreground
    ''' thread, and the FormClosed handler aborts it explicitly.
    ''' </summary>
    Dim thRefreshRTViewer As Thread

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SendMessage")> _
    Private Shared Function SendMessage(ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal msg As Integer, ByVal wParam As System.IntPtr, ByVal lParam As System.IntPtr) As System.IntPtr
    End Function

    ''' <summary>
    ''' Counts occurrences of c by removing them and comparing lengths: for "1.2.3" and '.' the
    ''' result is 5 − 3 = 2. The KeyPress handlers use it to reject text with more than one point or
    ''' minus sign.
    ''' </summary>
    Public Shared Function CountChar(ByVal s As String, ByVal c As Char) As Integer

        Return s.Length - s.Replace(c.ToString(), "").Length

    End Function

    ''' <summary>
    ''' Builds both chart areas in code and attaches the series, strip lines and legend, then
    ''' applies colours and stored ranges. Color_Set and Div_Change must come after the Add calls
    ''' because they index ChartAreas(0), ChartAreas(1) and Series(0) to Series(2).
    ''' </summary>
    Private Sub frmRealtimeViewer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Size = My.Settings.frmRealSize
        Me.Location = My.Settings.frmRealLocation

        ' The X values set here (maximum 5000, label interval 2500) are placeholders. They are
        ' replaced when Div_Change selects a division and CmbsecDiv_SelectedIndexChanged runs.
        ' AxisX.Minimum stays at 1 throughout.
        ChartArea1.AxisX.IsLabelAutoFit = False
        ChartArea1.AxisX.LabelStyle.Enabled = False
        ChartArea1.AxisX.LabelStyle.Interval = 2500
        ChartArea1.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisX.MinorGrid.Enabled = True
        ChartArea1.AxisY.MinorGrid.Enabled = True
        ChartArea1.AxisY2.MinorGrid.Enabled = True
        ChartArea1.AxisX.MinorGrid.Interval = 500
        ChartArea1.AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisX.MajorTickMark.Size = 0
        ChartArea1.AxisX.Maximum = 5000
        ChartArea1.AxisX.Minimum = 1
        ChartArea1.AxisX.ScrollBar.Enabled = False
        ChartArea1.AxisX.ScrollBar.IsPositionedInside = False
        ChartArea1.AxisX2.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisY.IsLabelAutoFit = False
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ChartArea1.AxisY.MinorGrid.Interval = 12.5
        ChartArea1.AxisY.MinorGrid.IntervalOffset = 0
        ChartArea1.AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisY.MajorTickMark.Enabled = False
        ChartArea1.AxisY.Maximum = 100
        ChartArea1.AxisY.Minimum = 1
        ChartArea1.AxisX.MajorGrid.Interval = 5000
        ChartArea1.AxisY.MajorGrid.Interval = 100
        ChartArea1.AxisY2.MajorGrid.Interval = 100
        ChartArea1.AxisY.MinorTickMark.TickMarkStyle = TickMarkStyle.None
        ChartArea1.AxisY2.IsLabelAutoFit = False
        ChartArea1.AxisY2.LabelStyle.Enabled = False
        ChartArea1.AxisY2.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea1.AxisY2.MajorTickMark.Enabled = False
        ChartArea1.AxisY2.Maximum = 80
        ChartArea1.AxisY2.TitleForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        ChartArea1.BorderDashStyle = ChartDashStyle.Solid
        ChartArea1.CursorY.AxisType = AxisType.Secondary
        ' Fixed plot geometry in percent of the chart. ChartArea2 repeats these exact numbers, so
        ' its plot rectangle lines up with this one and the power trace shares the same X
        ' positions.
        ChartArea1.InnerPlotPosition.Auto = False
        ChartArea1.InnerPlotPosition.Height = 95
        ChartArea1.InnerPlotPosition.Width = 100
        ChartArea1.InnerPlotPosition.X = 0
        ChartArea1.InnerPlotPosition.Y = 0
        ChartArea1.Position.Height = 93
        ChartArea1.Position.Width = 94
        ChartArea1.Position.X = 3
        ChartArea1.Position.Y = 5
        ChartArea1.Name = "ChartArea1"

        ' Set up like ChartArea1, but without AxisY2 settings because only power is drawn here,
        ' and with X and Y minor grids disabled.
        ChartArea2.AxisX.IsLabelAutoFit = False
        ChartArea2.AxisX.LabelStyle.Enabled = False
        ChartArea2.AxisX.LabelStyle.Interval = 2500
        ChartArea2.AxisX.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisX.MinorGrid.Enabled = False
        ChartArea2.AxisY.MinorGrid.Enabled = False
        ChartArea2.AxisX.MinorGrid.Interval = 500
        ChartArea2.AxisX.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea2.AxisX.MajorTickMark.Size = 0
        ChartArea2.AxisX.Maximum = 5000
        ChartArea2.AxisX.Minimum = 1
        ChartArea2.AxisX.ScrollBar.Enabled = False
        ChartArea2.AxisX.ScrollBar.IsPositionedInside = False
        ChartArea2.AxisY.IsLabelAutoFit = False
        ChartArea2.AxisY.LabelStyle.Enabled = False
        ChartArea2.AxisY.LabelStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        ChartArea2.AxisY.MinorGrid.Interval = 12.5
        ChartArea2.AxisY.MinorGrid.IntervalOffset = 0
        ChartArea2.AxisY.MinorGrid.LineDashStyle = ChartDashStyle.Dot
        ChartArea2.AxisY.MajorTickMark.Enabled = False
        ChartArea2.AxisY.Maximum = 100
        ChartArea2.AxisY.Minimum = 1
        ChartArea2.AxisX.MajorGrid.Interval = 5000
        ChartArea2.AxisY.MajorGrid.Interval = 100
        ChartArea2.AxisY.MinorTickMark.TickMarkStyle = TickMarkStyle.None
        ChartArea2.BorderDashStyle = ChartDashStyle.Solid
        ChartArea2.CursorY.AxisType = AxisType.Secondary
        ChartArea2.InnerPlotPosition.Auto = False
        ChartArea2.InnerPlotPosition.Height = 95
        ChartArea2.InnerPlotPosition.Width = 100
        ChartArea2.InnerPlotPosition.X = 0
        ChartArea2.InnerPlotPosition.Y = 0
        ChartArea2.Position.Height = 93
        ChartArea2.Position.Width = 94
        ChartArea2.Position.X = 3
        ChartArea2.Position.Y = 5
        ' Transparent, so the voltage and current traces in ChartArea1 show through where this
        ' area is drawn over it.
        ChartArea2.BackColor = Color.Transparent
        ChartArea2.Name = "ChartArea2"

        ChartRealtime.ChartAreas.Add(ChartArea1)
        ChartRealtime.ChartAreas.Add(ChartArea2)
        ' The designer's series are dropped so that only the three fields exist, in the order
        ' voltage, current, power.
        ChartRealtime.Series.Clear()
        ChartRealtime.Series.Add(seriesVolt)
        ChartRealtime.Series.Add(seriesCurr)
        ChartRealtime.Series.Add(seriesPow)

        ' Series(1) is seriesCurr. Putting it on AxisY2 lets current keep its own range beside
        ' voltage in the same area.
        ChartRealtime.Series(1).YAxisType = AxisType.Secondary


        seriesVolt.BorderWidth = 1
        seriesVolt.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        seriesCurr.BorderWidth = 1
        seriesCurr.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        seriesPow.BorderWidth = 1
        seriesPow.ChartType = DataVisualization.Charting.SeriesChartType.FastLine


        ' Power starts in ChartArea2. Series_Change moves it to ChartArea1 when voltage is hidden
        ' and back again when voltage returns.
        ChartRealtime.Series("Power") = seriesPow
        ChartRealtime.Series("Power").ChartArea = "ChartArea2"

        ' Reparenting the scale labels into Panel2 with transparent backs makes their positions
        ' relative to Panel2. Label_Location_Change then lays them out in 40-pixel columns.
        LblVolt.BackColor = Color.Transparent
        LblVolt.Parent = Panel2
        LblVoltMax.BackColor = Color.Transparent
        LblVoltMax.Parent = Panel2
        LblVoltMiddle.BackColor = Color.Transparent
        LblVoltMiddle.Parent = Panel2
        LblVoltMin.BackColor = Color.Transparent
        LblVoltMin.Parent = Panel2
        LblCurr.BackColor = Color.Transparent
        LblCurr.Parent = Panel2
        LblCurrMax.BackColor = Color.Transparent
        LblCurrMax.Parent = Panel2
        LblCurrMiddle.BackColor = Color.Transparent
        LblCurrMiddle.Parent = Panel2
        LblCurrMin.BackColor = Color.Transparent
        LblCurrMin.Parent = Panel2
        LblPow.BackColor = Color.Transparent
        LblPow.Parent = Panel2
        LblPowMax.BackColor = Color.Transparent
        LblPowMax.Parent = Panel2
        LblPowMiddle.BackColor = Color.Transparent
        LblPowMiddle.Parent = Panel2
        LblPowMin.BackColor = Color.Transparent
        LblPowMin.Parent = Panel2

        Panel1.BackColor = Color.WhiteSmoke
        Panel2.BackColor = Color.Transparent

        ' StripWidthType is set to Seconds and then to Number. The last assignment is the one in
        ' effect, so the 0.001 width is in plain axis units.
        StripLine1.Font = New System.Drawing.Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        StripLine1.StripWidth = 0.001
        StripLine1.StripWidthType = DateTimeIntervalType.Seconds
        StripLine1.Text = ""
        StripLine1.StripWidthType = DateTimeIntervalType.Number

        StripLine2.Font = New System.Drawing.Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        StripLine2.StripWidth = 0.001
        StripLine2.StripWidthType = DateTimeIntervalType.Seconds
        StripLine2.Text = ""
        StripLine2.TextAlignment = StringAlignment.Center
        StripLine2.StripWidthType = DateTimeIntervalType.Number

        StripLine3.Font = New System.Drawing.Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        StripLine3.StripWidth = 0.001
        StripLine3.StripWidthType = DateTimeIntervalType.Seconds
        StripLine3.Text = ""
        StripLine3.TextAlignment = StringAlignment.Near
        StripLine3.StripWidthType = DateTimeIntervalType.Number


        ' The same three StripLine objects are added to both Y axes of ChartArea1, so one change
        ' to an object's text or offset reaches both collections.
        ChartArea1.AxisY.StripLines.Add(StripLine1)
        ChartArea1.AxisY.StripLines.Add(StripLine2)
        ChartArea1.AxisY.StripLines.Add(StripLine3)

        ChartArea1.AxisY2.StripLines.Add(StripLine1)
        ChartArea1.AxisY2.StripLines.Add(StripLine2)
        ChartArea1.AxisY2.StripLines.Add(StripLine3)

        ' Color_Set reads the stored colours. Div_Change then fills the division list, whose
        ' selection change clears the series, and pushes the stored ranges to the axes.
        Color_Set()

        Div_Change()

        ' Legend1 comes from the designer. Docking it to ChartArea1's top edge, outside the plot
        ' and right-aligned, keeps it off the traces.
        ChartRealtime.Legends("Legend1").DockedToChartArea = "ChartArea1"
        ChartRealtime.Legends("Legend1").IsDockedInsideChartArea = False
        ChartRealtime.Legends("Legend1").Alignment = StringAlignment.Far
        ChartRealtime.Legends("Legend1").Docking = DataVisualization.Charting.Docking.Top
        ChartRealtime.Legends("Legend1").BackColor = Color.Transparent

        ' The power unit caption reads W only when frmMain.blnW_View is on and the model is the 10
        ' kW one. Every other combination shows kW.
        If frmMain.blnW_View = True AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
            Label9.Text = "Power Display" + ControlChars.CrLf + "Range[W]"
            LblPow.Text = "[W]"
        Else
            Label9.Text = "Power Display" + ControlChars.CrLf + "Range[kW]"
            LblPow.Text = "[kW]"
        End If

        ' Both X axes are reversed together so that the overlaid areas scroll the same way. New
        ' points go in at the front of each series, and the reversed axis puts that end at the
        ' right edge, so older points move left.
        ChartRealtime.ChartAreas(0).AxisX.IsReversed = True

        ChartRealtime.ChartAreas(1).AxisX.IsReversed = True

    End Sub

    ''' <summary>
    ''' Restores the visible traces from RealShowWav, sizes Panel2 and the chart for that many label
    ''' columns, then starts the worker. Starting it here rather than in Load means the window
    ''' handle already exists when the worker calls BeginInvoke.
    ''' </summary>
    Private Sub frmRealView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        ' Setting values 0 to 6 stand for V, C, P, C+P, V+P, V+C and all three, the same numbering
        ' RealShowWav_Settings_Change writes. A value outside that range matches no case, leaves
        ' intIndLine at 0 and skips the resize below.
        Select Case CInt(My.Settings.Item("RealShowWav"))
            Case 0
                Volt_Wave_True()
                Curr_Wave_False()
                Pow_Wave_False()
                intIndLine = 1
            Case 1
                Volt_Wave_False()
                Curr_Wave_True()
                Pow_Wave_False()
                intIndLine = 1
            Case 2
                Volt_Wave_False()
                Curr_Wave_False()
                Pow_Wave_True()
                intIndLine = 1
            Case 3
                Volt_Wave_False()
                Curr_Wave_True()
                Pow_Wave_True()
                intIndLine = 2
            Case 4
                Volt_Wave_True()
                Curr_Wave_False()
                Pow_Wave_True()
                intIndLine = 2
            Case 5
                Volt_Wave_True()
                Curr_Wave_True()
                Pow_Wave_False()
                intIndLine = 2
            Case 6
                Volt_Wave_True()
                Curr_Wave_True()
                Pow_Wave_True()
                intIndLine = 3
        End Select

        ' Panel2 and the chart share the width. Shrinking Panel2 to 40 or 80 pixels widens the
        ' chart by 80 or 40, which matches a three-column panel of 120 pixels, the width
        ' RealShowWav_Settings_Change uses for all three traces. With three traces nothing is
        ' resized.
        If (intIndLine = 1) Then
            Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
            ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 80, ChartRealtime.Size.Height)
            ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
        ElseIf (intIndLine = 2) Then
            Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
            ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
            ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
        End If

        Label_Location_Change()

        ' The worker only waits and posts. All chart work runs on the UI thread through
        ' BeginInvoke.
        thRefreshRTViewer = New Thread(AddressOf RefreshRTViewer)
        thRefreshRTViewer.Name = "thRefreshRTViewer"
        thRefreshRTViewer.Priority = System.Threading.ThreadPriority.BelowNormal
        thRefreshRTViewer.Start()

    End Sub

    ''' <summary>
    ''' Stores the ranges and the division index, clears frmMain.chkRealview and aborts the worker.
    ''' Window bounds are stored only when the form is not minimized. The range values go into
    ''' My.Settings on both paths, but only the non-minimized path calls My.Settings.Save here.
    ''' </summary>
    Private Sub frmRealtimeViewer_closed() Handles MyBase.FormClosed

        My.Settings.Item("RealScaleMAXV") = dblMaxVolt
        My.Settings.Item("RealScaleminV") = dblMinVolt
        My.Settings.Item("RealScaleMAXC") = dblMaxCurr
        My.Settings.Item("RealScaleminC") = dblMinCurr
        My.Settings.Item("RealScaleMAXP") = dblMaxPow
        My.Settings.Item("RealScaleminP") = dblMinPow
        My.Settings.Item("RealScaleTime") = CmbsecDiv.SelectedIndex
        frmMain.chkRealview.CheckState = CheckState.Unchecked
        frmMain.chkRealview.Checked = False

        ' A minimized window does not report its normal position and size, so those are not
        ' stored. This path returns before My.Settings.Save, which is why it aborts the worker
        ' itself.
        If Me.WindowState = FormWindowState.Minimized Then
            thRefreshRTViewer.Abort()
            Exit Sub ' Skip saving Location/Width/Height if minimized
        End If

        My.Settings.Item("frmRealLocation") = Me.Location
        My.Settings.Item("frmRealSize") = Me.Size
        My.Settings.Save()

        ' Abort raises ThreadAbortException in the worker, and its Try/Catch absorbs it as the
        ' thread ends.
        thRefreshRTViewer.Abort()

    End Sub

    Private Delegate Sub ChartRealtimeDelegate()

    ''' <summary>
    ''' Worker loop. For each signal on viewerReady it queues one ChartRealtime_Access call on the
    ''' UI thread and goes back to waiting. BeginInvoke does not wait for the drawing, so the loop
    ''' is ready for the next signal at once.
    ''' </summary>
    Private Sub RefreshRTViewer()

        Dim delegateHandle As ChartRealtimeDelegate

        Try

            delegateHandle = AddressOf ChartRealtime_Access

            While True

                ' The reset comes before WaitOne, so a signal set before this point is discarded
                ' and the worker blocks until the next Set. Without the reset, the manual-reset
                ' event would stay signalled and the loop would post calls without pause.
                viewerReady.Reset()

                viewerReady.WaitOne()

                ' Any exception ends the loop through the Catch and finishes the thread. This
                ' covers the abort from the close handler and BeginInvoke failing once the form's
                ' handle is gone.
                Me.BeginInvoke(delegateHandle)

            End While


        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Runs on the UI thread for each batch. It refreshes the time captions, pushes the five copied
    ''' values onto the front of each series and trims the back, so no series grows past intProtInt
    ''' + 1 points. Exceptions are swallowed so that one failed update does not stop later ones.
    ''' </summary>
    Private Sub ChartRealtime_Access()

        Try

            ' Captions are shown only while frmMain.intAppStat reports a running program. In any
            ' other state they are blanked.
            If frmMain.intAppStat = frmMain.AppStateNum.APP_PROGRAM_RUN Then

                ' ts is shown unrounded, so this label can carry fractions of a second that the
                ' other two drop. 経過時間はモニタが frmMain.tspnElapsedTime に求めている。
                ts = frmMain.tspnElapsedTime
                StripLine1.Text = ts.ToString()
                ' StripLine2 is intProtInt / 10 seconds earlier than StripLine1, and StripLine3 is
                ' intProtInt / 5 seconds earlier. For the "10" division (intProtInt = 500) and 125
                ' s elapsed, the captions read 00:02:05, 00:01:15 and 00:00:25. The whole-second
                ' total includes days, and an elapsed time shorter than the offset gives a
                ' negative TimeSpan.
                StripLine2.Text = New TimeSpan(0, 0, (ts.Hours + 24 * ts.Days) * 3600 + ts.Minutes * 60 + ts.Seconds - CInt(intProtInt / 10)).ToString()
                StripLine3.Text = New TimeSpan(0, 0, (ts.Hours + 24 * ts.Days) * 3600 + ts.Minutes * 60 + ts.Seconds - CInt(intProtInt / 5)).ToString()

            Else

                StripLine1.Text = ""
                StripLine2.Text = ""
                StripLine3.Text = ""

            End If

            ' Updates are suspended across the inserts and removals so that the chart redraws once
            ' for the whole batch instead of once per point.
            seriesPow.Points.SuspendUpdates()
            seriesCurr.Points.SuspendUpdates()
            seriesVolt.Points.SuspendUpdates()

            ' Inserting each value at index 0 in the order 0 to 4 reverses them: after the loop,
            ' element 4 is at the front and element 0 is fifth.
            For i As Integer = 0 To 4

                seriesVolt.Points.InsertY(0, dblVoltProtCopy(i))
                seriesCurr.Points.InsertY(0, dblCurrProtCopy(i))
                seriesPow.Points.InsertY(0, dblPowProtCopy(i))

            Next

            ' Clear_RealTimeViewer leaves one point and each batch adds five, so the count runs 1,
            ' 6, …, intProtInt + 1. With intProtInt = 500, the count reaches 501 with no removal.
            ' The next batch makes 506, the test 501 < 506 passes, and indices 505 down to 501 are
            ' removed, giving 501 again. Every intProtInt value is a multiple of five, so the
            ' count lands exactly on intProtInt + 1. Removing from the highest index down keeps
            ' the lower indices stable.
            If intProtInt + 1 < seriesVolt.Points.Count Then
                For i As Integer = 1 To 5
                    seriesVolt.Points.RemoveAt(intProtInt + 6 - i)
                    seriesCurr.Points.RemoveAt(intProtInt + 6 - i)
                    seriesPow.Points.RemoveAt(intProtInt + 6 - i)
                Next
            End If

            seriesPow.Points.ResumeUpdates()
            seriesCurr.Points.ResumeUpdates()
            seriesVolt.Points.ResumeUpdates()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Maps the three menu check states to the RealShowWav number and resizes Panel2 and the chart
    ''' from the old column count in intIndLine to the new one. Panel2 ends at 40, 80 or 120 pixels
    ''' and the chart width changes by the opposite amount, so their combined width stays constant.
    ''' No case matches when all three are unchecked; the menu click handlers re-check an item to
    ''' keep that state from arising.
    ''' </summary>
    Public Sub RealShowWav_Settings_Change()

        Select Case True
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                My.Settings.Item("RealShowWav") = 0

                ' Single-trace cases: coming from two columns the chart gains 40 pixels, and from
                ' three it gains 80.
                If (intIndLine <> 1) Then
                    If (intIndLine = 2) Then
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 80, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                My.Settings.Item("RealShowWav") = 1

                If (intIndLine <> 1) Then
                    If (intIndLine = 2) Then
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 80, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Checked
                My.Settings.Item("RealShowWav") = 2

                If (intIndLine <> 1) Then
                    If (intIndLine = 2) Then
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New System.Drawing.Size(40, Panel2.Size.Height)
                        ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 80, ChartRealtime.Size.Height)
                        ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Checked
                My.Settings.Item("RealShowWav") = 3

                ' Two-trace cases: from one column the chart loses 40 pixels, from three it gains
                ' 40, and at two nothing changes.
                If (intIndLine = 1) Then
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width - 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                ElseIf (intIndLine = 2) Then

                Else
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Checked
                My.Settings.Item("RealShowWav") = 4
                If (intIndLine = 1) Then
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width - 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                ElseIf (intIndLine = 2) Then

                Else
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                My.Settings.Item("RealShowWav") = 5
                If (intIndLine = 1) Then
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width - 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                ElseIf (intIndLine = 2) Then

                Else
                    Panel2.Size = New System.Drawing.Size(80, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width + 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Checked
                My.Settings.Item("RealShowWav") = 6
                ' All three traces: Panel2 goes to 120 and the chart loses 80 from one column or
                ' 40 from two. At intIndLine 3 the sizes are already right.
                If (intIndLine = 1) Then
                    Panel2.Size = New System.Drawing.Size(120, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width - 80, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                ElseIf (intIndLine = 2) Then
                    Panel2.Size = New System.Drawing.Size(120, Panel2.Size.Height)
                    ChartRealtime.Size = New System.Drawing.Size(ChartRealtime.Size.Width - 40, ChartRealtime.Size.Height)
                    ChartRealtime.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 3
        End Select

    End Sub

    ''' <summary>
    ''' Applies every stored colour: form and chart background, the series colours by index (0
    ''' voltage, 1 current, 2 power), the plot background, the minor grids, and the label text. Each
    ''' label's colour follows its trace's colour. ChartArea2's background is not set here, so it
    ''' keeps whatever the Load handler or the power show/hide methods gave it.
    ''' </summary>
    Public Sub Color_Set()

        Me.BackColor = CType(My.Settings.Item("RealFrmCol"), System.Drawing.Color)

        ChartRealtime.BackColor = CType(My.Settings.Item("RealFrmCol"), System.Drawing.Color)

        ChartRealtime.Series(0).Color = CType(My.Settings.Item("RealVoltCol"), System.Drawing.Color)

        ChartRealtime.Series(1).Color = CType(My.Settings.Item("RealCurrCol"), System.Drawing.Color)

        ChartRealtime.Series(2).Color = CType(My.Settings.Item("RealPowCol"), System.Drawing.Color)

        ' ChartArea1 and ChartAreas(0) are the same object, added first in the Load handler.
        ChartArea1.BackColor = CType(My.Settings.Item("RealBackCol"), System.Drawing.Color)

        ChartRealtime.ChartAreas(0).BackColor = CType(My.Settings.Item("RealBackCol"), System.Drawing.Color)

        ChartRealtime.ChartAreas(0).AxisX.MinorGrid.LineColor = CType(My.Settings.Item("RealGridCol"), System.Drawing.Color)

        ChartRealtime.ChartAreas(0).AxisY.MinorGrid.LineColor = CType(My.Settings.Item("RealGridCol"), System.Drawing.Color)

        ChartRealtime.ChartAreas(0).AxisY2.MinorGrid.LineColor = CType(My.Settings.Item("RealGridCol"), System.Drawing.Color)

        ' ChartArea2 uses no AxisY2, so only its X and Y minor grids are coloured.
        ChartRealtime.ChartAreas(1).AxisX.MinorGrid.LineColor = CType(My.Settings.Item("RealGridCol"), System.Drawing.Color)

        ChartRealtime.ChartAreas(1).AxisY.MinorGrid.LineColor = CType(My.Settings.Item("RealGridCol"), System.Drawing.Color)


        LblVolt.ForeColor = CType(My.Settings.Item("RealVoltCol"), System.Drawing.Color)

        LblVoltMax.ForeColor = CType(My.Settings.Item("RealVoltCol"), System.Drawing.Color)

        LblVoltMiddle.ForeColor = CType(My.Settings.Item("RealVoltCol"), System.Drawing.Color)

        LblVoltMin.ForeColor = CType(My.Settings.Item("RealVoltCol"), System.Drawing.Color)

        LblCurr.ForeColor = CType(My.Settings.Item("RealCurrCol"), System.Drawing.Color)

        LblCurrMax.ForeColor = CType(My.Settings.Item("RealCurrCol"), System.Drawing.Color)

        LblCurrMiddle.ForeColor = CType(My.Settings.Item("RealCurrCol"), System.Drawing.Color)

        LblCurrMin.ForeColor = CType(My.Settings.Item("RealCurrCol"), System.Drawing.Color)

        LblPow.ForeColor = CType(My.Settings.Item("RealPowCol"), System.Drawing.Color)

        LblPowMax.ForeColor = CType(My.Settings.Item("RealPowCol"), System.Drawing.Color)

        LblPowMiddle.ForeColor = CType(My.Settings.Item("RealPowCol"), System.Drawing.Color)

        LblPowMin.ForeColor = CType(My.Settings.Item("RealPowCol"), System.Drawing.Color)

    End Sub

    ''' <summary>
    ''' Fills CmbsecDiv with the selectable divisions and selects the stored one. Setting
    ''' SelectedIndex raises CmbsecDiv_SelectedIndexChanged, which sets intProtInt and the X axes
    ''' and clears the series. The method then pushes the stored Y ranges to the axes and labels and
    ''' shows them in the text boxes.
    ''' </summary>
    Private Sub Div_Change()
        Dim arrcmb(8) As String

        arrcmb(0) = "1"
        arrcmb(1) = "2"
        arrcmb(2) = "5"
        arrcmb(3) = "10"
        arrcmb(4) = "20"
        arrcmb(5) = "50"
        arrcmb(6) = "100"
        arrcmb(7) = "200"
        arrcmb(8) = "500"

        CmbsecDiv.Items.AddRange(arrcmb)
        ' A stored index outside 0 to 8 makes this assignment throw.
        CmbsecDiv.SelectedIndex = CInt(My.Settings.Item("RealScaleTime"))


        ' At this point every series still has Enabled at its default of true, so Change_VoltScl
        ' writes to ChartArea1 and Change_PowScl to ChartArea2. The Shown handler applies the
        ' stored visibility afterwards.
        Change_VoltScl()
        Change_CurrScl()
        Change_PowScl()

        txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
        txtMinVolt.Text = Format(dblMinVolt, strFormat)
        txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
        txtMinCurr.Text = Format(dblMinCurr, strFormat)
        txtMaxPow.Text = Format(dblMaxPow, strFormat)
        txtMinPow.Text = Format(dblMinPow, strFormat)

    End Sub


    ''' <summary>
    ''' Lets only digits, Backspace, '.' and '-' be typed. Every other key, Enter included, is
    ''' marked handled so it does not reach the box, but Enter still triggers the commit below.
    ''' </summary>
    Private Sub txtMaxVolt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxVolt.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        ' On Enter the text is rejected and the last committed value restored if it has more than
        ' one '.' or '-', is a lone '-', is empty or a lone '.', or fails IsNumeric. An accepted
        ' value must exceed the minimum box plus 0.2 and is capped at 9999. With the minimum at
        ' 10.0, typing 10.1 commits 10.2 and typing 12000 commits 9999.
        If keyascii = 13 Then

            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMaxVolt.Text, "."c)
            minusCount = CountChar(txtMaxVolt.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
            Else

                If minusCount = 1 AndAlso txtMaxVolt.Text.Length = 1 Then

                    txtMaxVolt.Text = Format(dblMaxVolt, strFormat)

                Else

                    If txtMaxVolt.Text <> "" AndAlso txtMaxVolt.Text <> "." AndAlso IsNumeric(txtMaxVolt.Text) Then
                        ' The minimum is read from txtMinVolt's text. After Enter or LostFocus
                        ' that box shows the committed minimum formatted to one decimal, so the
                        ' comparison uses that rounded value.
                        If CDbl(txtMinVolt.Text) + 0.2 < CDbl(txtMaxVolt.Text) Then
                            If 9999 >= CDbl(txtMaxVolt.Text) Then
                                dblMaxVolt = CDbl(txtMaxVolt.Text)
                                txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
                            Else
                                dblMaxVolt = 9999
                                txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
                            End If

                        Else
                            dblMaxVolt = CDbl(txtMinVolt.Text) + 0.2
                            txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
                        End If

                        Change_VoltScl()
                    Else
                        txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
                    End If

                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Leaving the box without Enter throws away the typed text and shows the committed value
    ''' again, so only Enter changes a range.
    ''' </summary>
    Private Sub txtMaxVolt_LostFocus() Handles txtMaxVolt.LostFocus

        txtMaxVolt.Text = Format(dblMaxVolt, strFormat)
    End Sub

    ''' <summary>
    ''' Uses the same key filter and rejection rules as txtMaxVolt_KeyPress, mirrored: an accepted
    ''' value must be below the maximum box minus 0.2 and is floored at −9999. With the maximum at
    ''' 50.0, typing 49.9 commits 49.8.
    ''' </summary>
    Private Sub txtMinVolt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinVolt.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        If keyascii = 13 Then


            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMinVolt.Text, "."c)
            minusCount = CountChar(txtMinVolt.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMinVolt.Text = Format(dblMinVolt, strFormat)
            Else

                If minusCount = 1 AndAlso txtMinVolt.Text.Length = 1 Then

                    txtMinVolt.Text = Format(dblMinVolt, strFormat)


                Else
                    If txtMinVolt.Text <> "" AndAlso txtMinVolt.Text <> "." AndAlso IsNumeric(txtMinVolt.Text) Then

                        If CDbl(txtMinVolt.Text) < CDbl(txtMaxVolt.Text) - 0.2 Then
                            If -9999 <= CDbl(txtMinVolt.Text) Then
                                dblMinVolt = CDbl(txtMinVolt.Text)
                                txtMinVolt.Text = Format(dblMinVolt, strFormat)
                            Else
                                dblMinVolt = -9999
                                txtMinVolt.Text = Format(dblMinVolt, strFormat)
                            End If

                        Else
                            dblMinVolt = CDbl(txtMaxVolt.Text) - 0.2
                            txtMinVolt.Text = Format(dblMinVolt, strFormat)
                        End If

                        Change_VoltScl()

                    Else
                        txtMinVolt.Text = Format(dblMinVolt, strFormat)
                    End If

                End If

            End If
        End If
    End Sub

    Private Sub txtMinVolt_LostFocus() Handles txtMinVolt.LostFocus

        txtMinVolt.Text = Format(dblMinVolt, strFormat)
    End Sub

    ''' <summary>
    ''' Same rules as txtMaxVolt_KeyPress, applied to the current range.
    ''' </summary>
    Private Sub txtMaxCurr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxCurr.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        If keyascii = 13 Then

            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMaxCurr.Text, "."c)
            minusCount = CountChar(txtMaxCurr.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
            Else
                If minusCount = 1 AndAlso txtMaxCurr.Text.Length = 1 Then

                    txtMaxCurr.Text = Format(dblMaxCurr, strFormat)


                Else

                    If txtMaxCurr.Text <> "" AndAlso txtMaxCurr.Text <> "." AndAlso IsNumeric(txtMaxCurr.Text) Then
                        ' The 0.2 gap and the ±9999 limits are the same for all three quantities,
                        ' whatever unit the power labels show.
                        If CDbl(txtMinCurr.Text) + 0.2 < CDbl(txtMaxCurr.Text) Then
                            If 9999 >= CDbl(txtMaxCurr.Text) Then
                                dblMaxCurr = CDbl(txtMaxCurr.Text)
                                txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
                            Else
                                dblMaxCurr = 9999
                                txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
                            End If

                        Else
                            dblMaxCurr = CDbl(txtMinCurr.Text) + 0.2
                            txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
                        End If

                        Change_CurrScl()

                    Else
                        txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub txtMaxCurr_LostFocus() Handles txtMaxCurr.LostFocus

        txtMaxCurr.Text = Format(dblMaxCurr, strFormat)
    End Sub

    ''' <summary>
    ''' Same rules as txtMinVolt_KeyPress, applied to the current range.
    ''' </summary>
    Private Sub txtMinCurr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinCurr.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        If keyascii = 13 Then

            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMinCurr.Text, "."c)
            minusCount = CountChar(txtMinCurr.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMinCurr.Text = Format(dblMinCurr, strFormat)
            Else
                If minusCount = 1 AndAlso txtMinCurr.Text.Length = 1 Then

                    txtMinCurr.Text = Format(dblMinCurr, strFormat)


                Else

                    If txtMinCurr.Text <> "" AndAlso txtMinCurr.Text <> "." AndAlso IsNumeric(txtMinCurr.Text) Then

                        If CDbl(txtMinCurr.Text) < CDbl(txtMaxCurr.Text) - 0.2 Then
                            If -9999 <= CDbl(txtMinCurr.Text) Then
                                dblMinCurr = CDbl(txtMinCurr.Text)
                                txtMinCurr.Text = Format(dblMinCurr, strFormat)
                            Else
                                dblMinCurr = -9999
                                txtMinCurr.Text = Format(dblMinCurr, strFormat)
                            End If

                        Else
                            dblMinCurr = CDbl(txtMaxCurr.Text) - 0.2
                            txtMinCurr.Text = Format(dblMinCurr, strFormat)
                        End If

                        Change_CurrScl()
                    Else
                        txtMinCurr.Text = Format(dblMinCurr, strFormat)
                    End If

                End If
            End If
        End If
    End Sub

    Private Sub txtMinCurr_LostFocus() Handles txtMinCurr.LostFocus

        txtMinCurr.Text = Format(dblMinCurr, strFormat)
    End Sub

    ''' <summary>
    ''' Same rules as txtMaxVolt_KeyPress, applied to the power range.
    ''' </summary>
    Private Sub txtMaxPow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxPow.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        If keyascii = 13 Then

            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMaxPow.Text, "."c)
            minusCount = CountChar(txtMaxPow.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMaxPow.Text = Format(dblMaxPow, strFormat)
            Else
                If minusCount = 1 AndAlso txtMaxPow.Text.Length = 1 Then

                    txtMaxPow.Text = Format(dblMaxPow, strFormat)


                Else

                    If txtMaxPow.Text <> "" AndAlso txtMaxPow.Text <> "." AndAlso IsNumeric(txtMaxPow.Text) Then
                        If CDbl(txtMinPow.Text) + 0.2 < CDbl(txtMaxPow.Text) Then
                            If 9999 >= CDbl(txtMaxPow.Text) Then
                                dblMaxPow = CDbl(txtMaxPow.Text)
                                txtMaxPow.Text = Format(dblMaxPow, strFormat)
                            Else
                                dblMaxPow = 9999
                                txtMaxPow.Text = Format(dblMaxPow, strFormat)
                            End If

                        Else
                            dblMaxPow = CDbl(txtMinPow.Text) + 0.2
                            txtMaxPow.Text = Format(dblMaxPow, strFormat)
                        End If

                        Change_PowScl()

                    Else
                        txtMaxPow.Text = Format(dblMaxPow, strFormat)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtMaxPow_LostFocus() Handles txtMaxPow.LostFocus

        txtMaxPow.Text = Format(dblMaxPow, strFormat)
    End Sub

    ''' <summary>
    ''' Same rules as txtMinVolt_KeyPress, applied to the power range.
    ''' </summary>
    Private Sub txtMinPow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMinPow.KeyPress

        Dim keyascii As Short = Asc(e.KeyChar)

        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And (e.KeyChar <> vbBack) And (e.KeyChar <> ".") And (e.KeyChar <> "-") Then
            e.Handled = True
        End If

        If keyascii = 13 Then

            Dim decimalCount As Integer
            Dim minusCount As Integer
            decimalCount = CountChar(txtMinPow.Text, "."c)
            minusCount = CountChar(txtMinPow.Text, "-"c)

            If decimalCount > 1 Or minusCount > 1 Then
                txtMinPow.Text = Format(dblMinPow, strFormat)
            Else
                If minusCount = 1 AndAlso txtMinPow.Text.Length = 1 Then

                    txtMinPow.Text = Format(dblMinPow, strFormat)


                Else

                    If txtMinPow.Text <> "" AndAlso txtMinPow.Text <> "." AndAlso IsNumeric(txtMinPow.Text) Then

                        If CDbl(txtMinPow.Text) < CDbl(txtMaxPow.Text) - 0.2 Then
                            If -9999 <= CDbl(txtMinPow.Text) Then
                                dblMinPow = CDbl(txtMinPow.Text)
                                txtMinPow.Text = Format(dblMinPow, strFormat)
                            Else
                                dblMinPow = -9999
                                txtMinPow.Text = Format(dblMinPow, strFormat)
                            End If

                        Else
                            dblMinPow = CDbl(txtMaxPow.Text) - 0.2
                            txtMinPow.Text = Format(dblMinPow, strFormat)
                        End If

                        Change_PowScl()

                    Else
                        txtMinPow.Text = Format(dblMinPow, strFormat)
                    End If

                End If
            End If
        End If


    End Sub

    Private Sub txtMinPow_LostFocus() Handles txtMinPow.LostFocus

        txtMinPow.Text = Format(dblMinPow, strFormat)
    End Sub

    ''' <summary>
    ''' Applies the voltage range to ChartArea1's primary Y axis only while the voltage trace is
    ''' shown, because when it is hidden that axis may carry power (see Series_Change). The labels
    ''' are updated either way. For max 100 and min 0, minor grid lines fall every 25, the axis
    ''' interval is 50, the middle label reads 50, and the major grid spans the full 100, so major
    ''' lines fall only at the ends.
    ''' </summary>
    Private Sub Change_VoltScl()

        If seriesVolt.Enabled = True Then

            With ChartRealtime.ChartAreas(0).AxisY
                .Maximum = dblMaxVolt
                LblVoltMax.Text = dblMaxVolt.ToString()
                .Minimum = dblMinVolt
                LblVoltMin.Text = dblMinVolt.ToString()
                .MinorGrid.Interval = (dblMaxVolt - dblMinVolt) / 4
                .Interval = (dblMaxVolt - dblMinVolt) / 2
                LblVoltMiddle.Text = ((dblMaxVolt - dblMinVolt) / 2 + dblMinVolt).ToString()
            End With

            ChartArea1.AxisY.MajorGrid.Interval = dblMaxVolt - dblMinVolt

        Else

            LblVoltMax.Text = dblMaxVolt.ToString()
            LblVoltMin.Text = dblMinVolt.ToString()
            LblVoltMiddle.Text = ((dblMaxVolt - dblMinVolt) / 2 + dblMinVolt).ToString()
        End If

    End Sub

    ''' <summary>
    ''' Current always sits on ChartArea1's AxisY2, so this runs regardless of visibility. It also
    ''' sets the strip lines' IntervalOffset to the current minimum; because the same StripLine
    ''' objects sit on both Y axes, that one offset applies to both.
    ''' </summary>
    Private Sub Change_CurrScl()

        With ChartRealtime.ChartAreas(0).AxisY2
            .Maximum = dblMaxCurr
            LblCurrMax.Text = dblMaxCurr.ToString()
            .Minimum = dblMinCurr
            LblCurrMin.Text = dblMinCurr.ToString()
            .MinorGrid.Interval = (dblMaxCurr - dblMinCurr) / 4
            .Interval = (dblMaxCurr - dblMinCurr) / 2
            LblCurrMiddle.Text = ((dblMaxCurr - dblMinCurr) / 2 + dblMinCurr).ToString()
        End With
        ChartArea1.AxisY2.MajorGrid.Interval = dblMaxCurr - dblMinCurr
        StripLine1.IntervalOffset = dblMinCurr
        StripLine2.IntervalOffset = dblMinCurr
        StripLine3.IntervalOffset = dblMinCurr

    End Sub

    ''' <summary>
    ''' Chooses the axis from seriesVolt.Enabled. With voltage shown, power is in ChartArea2, so
    ''' ChartArea2's Y axis gets the range. With voltage hidden, the range goes to ChartArea1's
    ''' primary Y axis, where Series_Change places power when power is shown without voltage. The
    ''' labels are written on both paths.
    ''' </summary>
    Private Sub Change_PowScl()

        If seriesVolt.Enabled = True Then

            With ChartRealtime.ChartAreas(1).AxisY
                .Maximum = dblMaxPow
                LblPowMax.Text = dblMaxPow.ToString()
                .Minimum = dblMinPow
                LblPowMin.Text = dblMinPow.ToString()
                .MinorGrid.Interval = (dblMaxPow - dblMinPow) / 4
                .Interval = (dblMaxPow - dblMinPow) / 2
                LblPowMiddle.Text = ((dblMaxPow - dblMinPow) / 2 + dblMinPow).ToString()
            End With

            ChartArea2.AxisY.MajorGrid.Interval = dblMaxPow - dblMinPow

        Else

            With ChartRealtime.ChartAreas(0).AxisY
                .Maximum = dblMaxPow
                LblPowMax.Text = dblMaxPow.ToString()
                .Minimum = dblMinPow
                LblPowMin.Text = dblMinPow.ToString()
                .MinorGrid.Interval = (dblMaxPow - dblMinPow) / 4
                .Interval = (dblMaxPow - dblMinPow) / 2
                LblPowMiddle.Text = ((dblMaxPow - dblMinPow) / 2 + dblMinPow).ToString()
            End With

            ChartArea1.AxisY.MajorGrid.Interval = dblMaxPow - dblMinPow
        End If


    End Sub

    Private Sub CmbsecDiv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbsecDiv.SelectedIndexChanged

        Dim Sel As String

        ' SelectedItem is one of the strings added in Div_Change, so exactly one case matches.
        Sel = CmbsecDiv.SelectedItem.ToString

        ' Each division number n maps to 50 × n points: "1" gives 50, "10" gives 500 and "500"
        ' gives 25000.
        Select Case Sel
            Case "1"
                intProtInt = 50
            Case "2"
                intProtInt = 100
            Case "5"
                intProtInt = 250
            Case "10"
                intProtInt = 500
            Case "20"
                intProtInt = 1000
            Case "50"
                intProtInt = 2500
            Case "100"
                intProtInt = MAX_PROT
            Case "200"
                intProtInt = 10000
            Case "500"
                intProtInt = 25000
        End Select

        ' The X maximum of intProtInt + 1 matches the trimmed series length. Labels fall every
        ' half width, minor grid lines every tenth and the major grid spans the whole width: for
        ' 500, minor lines every 50 points. Both areas get identical X settings so that the
        ' overlay stays aligned.
        ChartArea1.AxisX.Maximum = intProtInt + 1
        ChartArea1.AxisX.LabelStyle.Interval = intProtInt / 2
        ChartArea1.AxisX.MinorGrid.Interval = intProtInt / 10
        ChartArea1.AxisX.MajorGrid.Interval = intProtInt

        ChartArea2.AxisX.Maximum = intProtInt + 1
        ChartArea2.AxisX.LabelStyle.Interval = intProtInt / 2
        ChartArea2.AxisX.MinorGrid.Interval = intProtInt / 10
        ChartArea2.AxisX.MajorGrid.Interval = intProtInt

        ' The series are cleared so that a new width never starts with points laid out for the old
        ' one, and the count restarts at one point.
        Clear_RealTimeViewer()

    End Sub

    ''' <summary>
    ''' Empties the three series and seeds each with one point at X 0, taken from element 4 of
    ''' dblVoltProt, dblCurrProt and dblPowProt rather than the copies. This leaves every trace with
    ''' one point, so the count in ChartRealtime_Access stays at 1 plus a multiple of five.
    ''' </summary>
    Public Sub Clear_RealTimeViewer()

        intArraySetCnt = 0

        seriesVolt.Points.Clear()
        seriesVolt.Points.Dispose()

        seriesCurr.Points.Clear()
        seriesCurr.Points.Dispose()

        seriesPow.Points.Clear()
        seriesPow.Points.Dispose()

        seriesVolt.Points.AddXY(0, dblVoltProt(4))
        seriesCurr.Points.AddXY(0, dblCurrProt(4))
        seriesPow.Points.AddXY(0, dblPowProt(4))

    End Sub

    ''' <summary>
    ''' Over a data point, the tooltip shows the series name and Y value, for example
    ''' "Voltage:12.5"; argument 0 fills no placeholder in the format. Any exception while reading
    ''' the point is dropped by the Catch, leaving the tooltip unchanged.
    ''' </summary>
    Private Sub ChartRealtime_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles ChartRealtime.GetToolTipText

        Try

            If e.HitTestResult.ChartElementType = ChartElementType.DataPoint Then
                ToolTip1.SetToolTip(Me.ChartRealtime, String.Format("{1}:{2}", _
                                                             0, _
                                                             e.HitTestResult.Series.Name, _
                                                             e.HitTestResult.Series.Points(e.HitTestResult.PointIndex).YValues(0)))
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Voltage menu item. If the item reads checked, the trace is shown. If unchecked, the trace is
    ''' hidden only while current or power is still shown; otherwise the item is checked again so at
    ''' least one trace stays visible. Labels are then placed and the panel resized, in that order,
    ''' from the final check states.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click

        If ToolStripMenuItem1.CheckState = CheckState.Checked Then
            Volt_Wave_True()
        Else
            If ToolStripMenuItem8.CheckState = CheckState.Checked OrElse ToolStripMenuItem9.CheckState = CheckState.Checked Then
                Volt_Wave_False()
            Else
                ToolStripMenuItem1.CheckState = CheckState.Checked
            End If
        End If
        Label_Location_Change()

        RealShowWav_Settings_Change()
    End Sub

    ''' <summary>
    ''' Same rule as the voltage item, for the current trace.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click

        If ToolStripMenuItem8.CheckState = CheckState.Checked Then
            Curr_Wave_True()
        Else
            If ToolStripMenuItem1.CheckState = CheckState.Checked OrElse ToolStripMenuItem9.CheckState = CheckState.Checked Then
                Curr_Wave_False()
            Else
                ToolStripMenuItem8.CheckState = CheckState.Checked
            End If
        End If
        Label_Location_Change()

        RealShowWav_Settings_Change()
    End Sub

    ''' <summary>
    ''' Same rule as the voltage item, for the power trace.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click

        If ToolStripMenuItem9.CheckState = CheckState.Checked Then
            Pow_Wave_True()
        Else
            If ToolStripMenuItem1.CheckState = CheckState.Checked OrElse ToolStripMenuItem8.CheckState = CheckState.Checked Then
                Pow_Wave_False()
            Else
                ToolStripMenuItem9.CheckState = CheckState.Checked
            End If
        End If
        Label_Location_Change()

        RealShowWav_Settings_Change()
    End Sub

    ''' <summary>
    ''' Each of the six show/hide methods keeps the menu check, the series Enabled flag and the
    ''' label visibility in step, then calls Series_Change so the Y axes match the new set of
    ''' visible traces.
    ''' </summary>
    Public Sub Volt_Wave_True()
        ToolStripMenuItem1.CheckState = CheckState.Checked
        seriesVolt.Enabled = True
        LblVolt.Visible = True
        LblVoltMax.Visible = True
        LblVoltMiddle.Visible = True
        LblVoltMin.Visible = True
        Series_Change()
    End Sub

    Public Sub Volt_Wave_False()
        ToolStripMenuItem1.CheckState = CheckState.Unchecked
        seriesVolt.Enabled = False
        LblVolt.Visible = False
        LblVoltMax.Visible = False
        LblVoltMiddle.Visible = False
        LblVoltMin.Visible = False
        Series_Change()
    End Sub

    Public Sub Curr_Wave_True()
        ToolStripMenuItem8.CheckState = CheckState.Checked
        seriesCurr.Enabled = True
        LblCurr.Visible = True
        LblCurrMax.Visible = True
        LblCurrMiddle.Visible = True
        LblCurrMin.Visible = True
        Series_Change()
    End Sub

    Public Sub Curr_Wave_False()
        ToolStripMenuItem8.CheckState = CheckState.Unchecked
        seriesCurr.Enabled = False
        LblCurr.Visible = False
        LblCurrMax.Visible = False
        LblCurrMiddle.Visible = False
        LblCurrMin.Visible = False
        Series_Change()
    End Sub

    ''' <summary>
    ''' Showing power also makes ChartArea2 visible and transparent, so it overlays ChartArea1
    ''' without hiding the other traces.
    ''' </summary>
    Public Sub Pow_Wave_True()
        ToolStripMenuItem9.CheckState = CheckState.Checked
        seriesPow.Enabled = True
        ChartArea2.Visible = True
        ChartRealtime.ChartAreas(1).BackColor = Color.Transparent

        LblPow.Visible = True
        LblPowMax.Visible = True
        LblPowMiddle.Visible = True
        LblPowMin.Visible = True
        Series_Change()
    End Sub

    ''' <summary>
    ''' Hiding power hides ChartArea2 and gives it the ProgBackCol colour from settings.
    ''' </summary>
    Public Sub Pow_Wave_False()
        ToolStripMenuItem9.CheckState = CheckState.Unchecked
        seriesPow.Enabled = False
        ChartArea2.Visible = False
        ChartRealtime.ChartAreas(1).BackColor = CType(My.Settings.Item("ProgBackCol"), System.Drawing.Color)
        LblPow.Visible = False
        LblPowMax.Visible = False
        LblPowMiddle.Visible = False
        LblPowMin.Visible = False
        Series_Change()
    End Sub

    ''' <summary>
    ''' Decides where power is drawn and which range ChartArea1's primary Y axis uses. With voltage
    ''' and power shown, power goes in ChartArea2 and each area gets its own range. With power shown
    ''' without voltage, power moves into ChartArea1 and takes its primary Y range. With power
    ''' hidden, power returns to ChartArea2 and ChartArea1 gets the voltage range, even if voltage
    ''' is hidden too. Current stays on AxisY2 and is never touched here.
    ''' </summary>
    Private Sub Series_Change()

        If seriesPow.Enabled = True Then
            If seriesVolt.Enabled = True Then
                ChartRealtime.Series("Power").ChartArea = "ChartArea2"
                With ChartRealtime.ChartAreas(0).AxisY
                    .Maximum = dblMaxVolt
                    LblVoltMax.Text = dblMaxVolt.ToString()
                    .Minimum = dblMinVolt
                    LblVoltMin.Text = dblMinVolt.ToString()
                    .MinorGrid.Interval = (dblMaxVolt - dblMinVolt) / 4
                    .Interval = (dblMaxVolt - dblMinVolt) / 2
                    LblVoltMiddle.Text = ((dblMaxVolt - dblMinVolt) / 2 + dblMinVolt).ToString()
                End With
                ChartArea1.AxisY.MajorGrid.Interval = dblMaxVolt - dblMinVolt

                With ChartRealtime.ChartAreas(1).AxisY
                    .Maximum = dblMaxPow
                    LblPowMax.Text = dblMaxPow.ToString()
                    .Minimum = dblMinPow
                    LblPowMin.Text = dblMinPow.ToString()
                    .MinorGrid.Interval = (dblMaxPow - dblMinPow) / 4
                    .Interval = (dblMaxPow - dblMinPow) / 2
                    LblPowMiddle.Text = ((dblMaxPow - dblMinPow) / 2 + dblMinPow).ToString()
                End With
                ChartArea2.AxisY.MajorGrid.Interval = dblMaxPow - dblMinPow

            Else
                '"電力"
                ChartRealtime.Series("Power").ChartArea = "ChartArea1"
                With ChartRealtime.ChartAreas(0).AxisY
                    .Maximum = dblMaxPow
                    LblPowMax.Text = dblMaxPow.ToString()
                    .Minimum = dblMinPow
                    LblPowMin.Text = dblMinPow.ToString()
                    .MinorGrid.Interval = (dblMaxPow - dblMinPow) / 4
                    .Interval = (dblMaxPow - dblMinPow) / 2
                    LblPowMiddle.Text = ((dblMaxPow - dblMinPow) / 2 + dblMinPow).ToString()
                End With
                ChartArea1.AxisY.MajorGrid.Interval = dblMaxPow - dblMinPow
            End If
        Else
            '"電力" OFF        
            ChartRealtime.Series("Power").ChartArea = "ChartArea2"
            With ChartRealtime.ChartAreas(0).AxisY
                .Maximum = dblMaxVolt
                LblVoltMax.Text = dblMaxVolt.ToString()
                .Minimum = dblMinVolt
                LblVoltMin.Text = dblMinVolt.ToString()
                .MinorGrid.Interval = (dblMaxVolt - dblMinVolt) / 4
                .Interval = (dblMaxVolt - dblMinVolt) / 2
                LblVoltMiddle.Text = ((dblMaxVolt - dblMinVolt) / 2 + dblMinVolt).ToString()
            End With
            ChartArea1.AxisY.MajorGrid.Interval = dblMaxVolt - dblMinVolt

        End If
    End Sub

    ''' <summary>
    ''' Puts the visible label groups into 40-pixel columns in the order voltage, current, power,
    ''' skipping hidden ones: with current and power alone, current goes at 0 and power at 40. Every
    ''' group takes its Y positions from the voltage labels, so the rows line up even when voltage
    ''' is hidden. If all three are unchecked, no case matches and the labels stay where they are.
    ''' </summary>
    Public Sub Label_Location_Change()

        Select Case True
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                LblCurr.Location = New Point(0, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Checked
                LblPow.Location = New Point(0, LblVolt.Location.Y)
                LblPowMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Unchecked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Checked
                LblCurr.Location = New Point(0, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblPow.Location = New Point(40, LblVolt.Location.Y)
                LblPowMax.Location = New Point(40, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(40, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(40, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Unchecked And ToolStripMenuItem9.CheckState = CheckState.Checked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblPow.Location = New Point(40, LblVolt.Location.Y)
                LblPowMax.Location = New Point(40, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(40, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(40, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Unchecked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblCurr.Location = New Point(40, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(40, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(40, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(40, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = CheckState.Checked And ToolStripMenuItem8.CheckState = CheckState.Checked And ToolStripMenuItem9.CheckState = CheckState.Checked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblCurr.Location = New Point(40, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(40, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(40, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(40, LblVoltMin.Location.Y)
                LblPow.Location = New Point(80, LblVolt.Location.Y)
                LblPowMax.Location = New Point(80, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(80, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(80, LblVoltMin.Location.Y)
        End Select

    End Sub

    ''' <summary>
    ''' Form and chart background. The dialog opens on the current colour, and the choice is stored
    ''' in My.Settings, which My.Settings.Save in the close handler writes out.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click


        ColorDialog1.Color = BackColor

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealFrmCol") = ColorDialog1.Color
            BackColor = ColorDialog1.Color
            ChartRealtime.BackColor = ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' Plot background of ChartArea1 only; ChartArea2 is not changed.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click

        ColorDialog1.Color = ChartRealtime.ChartAreas(0).BackColor

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealBackCol") = ColorDialog1.Color
            ChartRealtime.ChartAreas(0).BackColor = ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' The grid colour goes to the same five minor grids that Color_Set colours.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click

        ColorDialog1.Color = ChartRealtime.ChartAreas(0).AxisX.MinorGrid.LineColor

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealGridCol") = ColorDialog1.Color
            ChartRealtime.ChartAreas(0).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            ChartRealtime.ChartAreas(0).AxisY.MinorGrid.LineColor = ColorDialog1.Color
            ChartRealtime.ChartAreas(0).AxisY2.MinorGrid.LineColor = ColorDialog1.Color
            ChartRealtime.ChartAreas(1).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            ChartRealtime.ChartAreas(1).AxisY.MinorGrid.LineColor = ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' Series colours go through Color_Set, which also recolours that quantity's scale labels.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click

        ColorDialog1.Color = ChartRealtime.Series(0).Color

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealVoltCol") = ColorDialog1.Color
            Color_Set()

        End If

    End Sub

    ''' <summary>
    ''' Same as the voltage colour item, for current.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ColorDialog1.Color = ChartRealtime.Series(1).Color

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealCurrCol") = ColorDialog1.Color
            Color_Set()

        End If
    End Sub

    ''' <summary>
    ''' Same as the voltage colour item, for power.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ColorDialog1.Color = ChartRealtime.Series(2).Color

        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.Item("RealPowCol") = ColorDialog1.Color
            Color_Set()

        End If
    End Sub
End Class
