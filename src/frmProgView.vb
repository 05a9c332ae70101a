' Plots a stepped preset waveform on a two-area chart from the program step arrays that frmControl
' holds, with current and power series and columns of scale labels in Panel2 beside it. Load
' copies the step data and takes either the empty-program path (NothingProg) or the data path:
' Set_Interval derives the axes, Chart_Initialize attaches the series and Draw_Graph builds the
' preset line. The Y bounds live in dblMaxPreset and dblMinPreset and are shared by Set_Interval,
' the bound text boxes, Change_VoltScl and the settings. Set_Interval derives them while
' ToolStripMenuItem11 is checked; otherwise they come from saved settings. Which waveforms are
' shown, the bounds, the colors and the window bounds persist through My.Settings.
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices

Public Class frmProgView

#Region "フィールド変数"
    ''' <summary>
    ''' Y-axis bounds of chart area 0. The ±9999 start values are the same limits the bound text
    ''' boxes clamp to. They stay at these values until Set_Interval or the saved settings replace
    ''' them.
    ''' </summary>
    Private dblMaxPreset As Double = 9999
    Private dblMinPreset As Double = -9999
    ''' <summary>
    ''' Display format for the scale and time-division text boxes: one decimal place, so 2.36 shows
    ''' as "2.4".
    ''' </summary>
    Dim strFormat As String = "0.0"

    ''' <summary>
    ''' One Series object per trace, kept for the form's lifetime. Chart_Initialize attaches them in
    ''' a fixed order, and Color_Set and the color menu handlers address them by position (0 area, 1
    ''' preset, 2 current, 3 power), so that order must stay in step.
    ''' </summary>
    Private seriesPreset As Series = New Series("Preset")
    Private seriesCurr As Series = New Series("電流")
    Private seriesPow As Series = New Series("電力")
    Private seriesArea As Series = New Series("背景色")

    ''' <summary>
    ''' 1048576-entry buffers (indexes 0 to 1048575), filled element by element in Load. Draw_Graph
    ''' later points these fields at frmControl's own arrays, so from then on both forms share the
    ''' same data.
    ''' </summary>
    Private arrayDGPreset() As Double = New Double(1048575) {}
    Private arrayDGTime() As Double = New Double(1048575) {}
    Private arrayDGMode() As Double = New Double(1048575) {}

    ''' <summary>
    ''' Index of the last program row. -1 means there is no program, and Load, Clear_All_Plot and
    ''' Auto_Scale_Enable branch on that value. In system mode 2 the value comes from intProgEnd2.
    ''' </summary>
    Private intProgEnd As Integer
    ''' <summary>
    ''' Chosen from frmControl.ProgMode. Change_Plot reads it as 0 voltage, 1 current, otherwise
    ''' power.
    ''' </summary>
    Private intProgMode As Integer

    ''' <summary>
    ''' Number of waveforms currently shown (1 to 3), which is also the number of 36-pixel label
    ''' columns in Panel2. ProgShowWav_Settings_Change compares the old value with the new one to
    ''' work out how far the chart must grow or shrink.
    ''' </summary>
    Private intIndLine As Integer

    ''' <summary>
    ''' Default X maximum and grid step used by NothingProg when there is no program.
    ''' </summary>
    Private Const dblDefTimDiv As Double = 100
#End Region

    ''' <summary>
    ''' Counts c by comparing the length before and after removing every occurrence. For example,
    ''' "1.2.3" with "." gives 5 - 3 = 2. The key handlers use it to reject text with more than one
    ''' "." or "-".
    ''' </summary>
    Public Shared Function CountChar(ByVal s As String, ByVal c As Char) As Integer
        Return s.Length - s.Replace(c.ToString(), "").Length
    End Function

    ' Declare は名前の完全一致で探すので Mono では EntryPointNotFoundException になる。frmImport と同じ DllImport の形にする
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As HandleRef, ByVal msg As Int32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' With WM_SETREDRAW, a wParam of 0 stops a window repainting and a wParam of 1 lets it repaint
    ''' again.
    ''' </summary>
    Private Const WM_SETREDRAW As Integer = &HB

    ''' <summary>
    ''' Freezes painting of the control. It must be paired with EndControlUpdate, or the chart stays
    ''' frozen on screen.
    ''' </summary>
    Private Shared Sub BeginControlUpdate(ByVal control As Control)
        SendMessage(New HandleRef(control, control.Handle), WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
    End Sub

    Private Shared Sub EndControlUpdate(ByVal control As Control)
        SendMessage(New HandleRef(control, control.Handle), WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
        ' Turning redraw back on does not by itself repaint what changed while it was off, so the
        ' control is invalidated to force a full repaint.
        control.Invalidate()
    End Sub

    ''' <summary>
    ''' Restores the window bounds and the scale mode, moves the labels onto Panel2, copies the
    ''' program data from frmControl, and then prepares either an empty chart or the program's
    ''' chart.
    ''' </summary>
    Private Sub frmProgView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '前回の保存場所に戻す
        Me.Size = My.Settings.frmProgSize
        Me.Location = My.Settings.frmProgLocation

        ' With auto scale on, the bounds stay at ±9999 here until Set_Interval derives them. With
        ' it off, the saved manual bounds are used. The settings keys are spelled "ProgScaleMAX"
        ' and "ProgScalemin" exactly as written.
        If CBool(My.Settings.Item("ProgAutoScale")) = True Then
            ToolStripMenuItem11.CheckState = CheckState.Checked
        Else
            ToolStripMenuItem11.CheckState = CheckState.Unchecked
            dblMaxPreset = CDbl(My.Settings.Item("ProgScaleMAX"))
            txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
            dblMinPreset = CDbl(My.Settings.Item("ProgScalemin"))
            txtMinPreset.Text = Format(dblMinPreset, strFormat)
        End If

        ' Each label is moved into Panel2 with a transparent background, so the panel's background
        ' shows behind the text.
        LblVoltMax.BackColor = Color.Transparent
        LblVoltMax.Parent = Panel2
        LblVoltMiddle.BackColor = Color.Transparent
        LblVoltMiddle.Parent = Panel2
        LblVoltMin.BackColor = Color.Transparent
        LblVoltMin.Parent = Panel2
        LblCurrMax.BackColor = Color.Transparent
        LblCurrMax.Parent = Panel2
        LblCurrMiddle.BackColor = Color.Transparent
        LblCurrMiddle.Parent = Panel2
        LblCurrMin.BackColor = Color.Transparent
        LblCurrMin.Parent = Panel2
        LblPowMax.BackColor = Color.Transparent
        LblPowMax.Parent = Panel2
        LblPowMiddle.BackColor = Color.Transparent
        LblPowMiddle.Parent = Panel2
        LblPowMin.BackColor = Color.Transparent
        LblPowMin.Parent = Panel2

        Panel2.BackColor = Color.Transparent
        LblVolt.BackColor = Color.Transparent
        LblVolt.Parent = Panel2
        LblCurr.BackColor = Color.Transparent
        LblCurr.Parent = Panel2
        LblPow.BackColor = Color.Transparent
        LblPow.Parent = Panel2

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim intIndPre As Integer

        ' Copies every one of the 1048576 slots, whatever intProgEnd is. frmControl's arrays must
        ' therefore be at least that long.
        For intIndPre = 0 To 1048575
            arrayDGPreset(intIndPre) = frmControl.arrayDGVolt(intIndPre)
            arrayDGTime(intIndPre) = frmControl.arrayDGTime(intIndPre)
            arrayDGMode(intIndPre) = frmControl.arrayDGMode(intIndPre)
        Next

        ' System mode 2 takes its last-row index from the second program. Draw_Graph makes the
        ' same choice.
        If frmControl.intSystemMode = 2 Then
            intProgEnd = frmControl.intProgEnd2
        Else
            intProgEnd = frmControl.intProgEnd
        End If

        intProgMode = frmControl.ProgMode

        ' Starting view width of 1000 on both X axes. Set_Interval or NothingProg replaces it.
        ChartProgView.ChartAreas(0).AxisX.ScaleView.Size = 1000
        ChartProgView.ChartAreas(1).AxisX.ScaleView.Size = 1000

        ColorDialog1.FullOpen = True

        ' With no program, NothingProg puts single (0,0) points on the Series objects before
        ' Chart_Initialize attaches them to the chart, and the method stops there.
        If intProgEnd = -1 Then
            ' プログラムデータが無い場合
            Call NothingProg()
            If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
                dblMaxPreset = CDbl(My.Settings.Item("ProgScaleMAX"))
                txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
                dblMinPreset = CDbl(My.Settings.Item("ProgScalemin"))
                txtMinPreset.Text = Format(dblMinPreset, strFormat)
            End If

            Call Chart_Initialize()
            Exit Sub
        End If

        ' プログラムデータがある場合
        Call Set_Interval()
        Call Chart_Initialize()

        txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
        txtMinPreset.Text = Format(dblMinPreset, strFormat)

        Call Draw_Graph()
    End Sub

    ''' <summary>
    ''' ProgShowWav holds which traces are visible: 0 voltage, 1 current, 2 power, 3 current and
    ''' power, 4 voltage and power, 5 voltage and current, 6 all three. intIndLine records how many
    ''' traces that is. A value outside 0 to 6 matches no case and leaves intIndLine at 0.
    ''' </summary>
    Private Sub frmProgView_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Select Case CInt(My.Settings.Item("ProgShowWav"))
            Case 0
                Call Volt_Wave_True()
                Call Curr_Wave_False()
                Call Pow_Wave_False()
                intIndLine = 1
            Case 1
                Call Volt_Wave_False()
                Call Curr_Wave_True()
                Call Pow_Wave_False()
                intIndLine = 1
            Case 2
                Call Volt_Wave_False()
                Call Curr_Wave_False()
                Call Pow_Wave_True()
                intIndLine = 1
            Case 3
                Call Volt_Wave_False()
                Call Curr_Wave_True()
                Call Pow_Wave_True()
                intIndLine = 2
            Case 4
                Call Volt_Wave_True()
                Call Curr_Wave_False()
                Call Pow_Wave_True()
                intIndLine = 2
            Case 5
                Call Volt_Wave_True()
                Call Curr_Wave_True()
                Call Pow_Wave_False()
                intIndLine = 2
            Case 6
                Call Volt_Wave_True()
                Call Curr_Wave_True()
                Call Pow_Wave_True()
                intIndLine = 3
        End Select

        '文字表示部のサイズ決定
        Select Case intIndLine
            ' Panel2 is 37 pixels wide plus 36 for each extra column (37, 73, 109), and the chart
            ' widens by whatever the panel gives up. With one column the panel loses 72 pixels;
            ' with three, the designed layout is kept unchanged.
            Case 1
                Panel2.Size = New Size(37, Panel2.Size.Height)
                ChartProgView.Size = New Size(ChartProgView.Size.Width + 72, ChartProgView.Size.Height)
                ChartProgView.Location = New Point(Panel2.Size.Width, 0)
            Case 2
                Panel2.Size = New Size(73, Panel2.Size.Height)
                ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                ChartProgView.Location = New Point(Panel2.Size.Width, 0)
        End Select

        '文字表示部の位置決定
        Call Label_Location_Change()
    End Sub

    Private Sub frmProgView_closed() Handles Me.FormClosed

        ' Manual bounds are stored only while auto scale is off, so a derived range never
        ' overwrites the user's own bounds.
        If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
            My.Settings.Item("ProgScaleMAX") = dblMaxPreset
            My.Settings.Item("ProgScalemin") = dblMinPreset
        End If

        ' Unchecks the main window's toggle so that it matches this window being closed.
        frmMain.chkProgview.CheckState = CheckState.Unchecked
        frmMain.chkProgview.Checked = False

        ' A minimized window's Location and Size are not its normal bounds, so nothing is stored
        ' then. Note that My.Settings.Save below is also skipped in that case.
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        '位置とサイズを記憶する
        My.Settings.Item("frmProgLocation") = Me.Location
        My.Settings.Item("frmProgSize") = Me.Size
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Detaches every series and reattaches the four Series objects in the order that fixes their
    ''' positions 0 to 3. Chart styles and colors are then applied. Color_Set runs last because it
    ''' addresses the series by those positions.
    ''' </summary>
    Private Sub Chart_Initialize()

        ChartProgView.Series.Clear()

        ChartProgView.Series.Add(seriesArea)
        ChartProgView.Series.Add(seriesPreset)
        ChartProgView.Series.Add(seriesCurr)
        ' Current is drawn against the secondary Y axis of area 0, so it keeps its own scale
        ' beside the preset.
        ChartProgView.Series.Item(2).YAxisType = AxisType.Secondary
        ChartProgView.Series.Item("電力") = seriesPow
        ' Power is placed in "ChartArea2", so it plots in the second area, apart from the preset
        ' and current traces.
        ChartProgView.Series.Item("電力").ChartArea = "ChartArea2"

        seriesPreset.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        seriesCurr.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        seriesPow.ChartType = DataVisualization.Charting.SeriesChartType.FastLine
        ' The area series draws the row highlight bands that BackColor_Change adds.
        seriesArea.ChartType = DataVisualization.Charting.SeriesChartType.Area

        seriesPreset.BorderWidth = 1
        seriesCurr.BorderWidth = 1
        seriesPow.BorderWidth = 1
        seriesArea.BorderWidth = 1

        Call Me.Color_Set()

        ' The highlight band series is left out of the legend.
        ChartProgView.Series.Item(0).IsVisibleInLegend = False

    End Sub

    ''' <summary>
    ''' Reads every color from the settings and applies them to the form, the chart, the series and
    ''' the matching label groups. Voltage, current and power colors go to series 1, 2 and 3
    ''' respectively, so Chart_Initialize must already have added all four series. The color menus
    ''' call this after storing a new color.
    ''' </summary>
    Public Sub Color_Set()

        Me.BackColor = CType(My.Settings.Item("ProgFrmCol"), System.Drawing.Color)
        ChartProgView.BackColor = CType(My.Settings.Item("ProgFrmCol"), System.Drawing.Color)
        ChartProgView.Series.Item(1).Color = CType(My.Settings.Item("ProgVoltCol"), System.Drawing.Color)
        ChartProgView.Series.Item(2).Color = CType(My.Settings.Item("ProgCurrCol"), System.Drawing.Color)
        ChartProgView.Series.Item(3).Color = CType(My.Settings.Item("ProgPowCol"), System.Drawing.Color)
        ' The highlight band is always red with an alpha of 50 out of 255, whatever the settings
        ' say.
        ChartProgView.Series.Item(0).Color = Color.FromArgb(50, Color.Red)
        ChartProgView.ChartAreas(0).BackColor = CType(My.Settings.Item("ProgBackCol"), System.Drawing.Color)
        ChartProgView.ChartAreas(0).AxisX.MinorGrid.LineColor = CType(My.Settings.Item("ProgGridCol"), System.Drawing.Color)
        ChartProgView.ChartAreas(0).AxisY.MinorGrid.LineColor = CType(My.Settings.Item("ProgGridCol"), System.Drawing.Color)
        ChartProgView.ChartAreas(0).AxisY2.MinorGrid.LineColor = CType(My.Settings.Item("ProgGridCol"), System.Drawing.Color)
        ChartProgView.ChartAreas(1).AxisX.MinorGrid.LineColor = CType(My.Settings.Item("ProgGridCol"), System.Drawing.Color)
        ChartProgView.ChartAreas(1).AxisY.MinorGrid.LineColor = CType(My.Settings.Item("ProgGridCol"), System.Drawing.Color)

        LblVolt.ForeColor = CType(My.Settings.Item("ProgVoltCol"), System.Drawing.Color)
        LblVoltMax.ForeColor = CType(My.Settings.Item("ProgVoltCol"), System.Drawing.Color)
        LblVoltMiddle.ForeColor = CType(My.Settings.Item("ProgVoltCol"), System.Drawing.Color)
        LblVoltMin.ForeColor = CType(My.Settings.Item("ProgVoltCol"), System.Drawing.Color)

        LblCurr.ForeColor = CType(My.Settings.Item("ProgCurrCol"), System.Drawing.Color)
        LblCurrMax.ForeColor = CType(My.Settings.Item("ProgCurrCol"), System.Drawing.Color)
        LblCurrMiddle.ForeColor = CType(My.Settings.Item("ProgCurrCol"), System.Drawing.Color)
        LblCurrMin.ForeColor = CType(My.Settings.Item("ProgCurrCol"), System.Drawing.Color)

        LblPow.ForeColor = CType(My.Settings.Item("ProgPowCol"), System.Drawing.Color)
        LblPowMax.ForeColor = CType(My.Settings.Item("ProgPowCol"), System.Drawing.Color)
        LblPowMiddle.ForeColor = CType(My.Settings.Item("ProgPowCol"), System.Drawing.Color)
        LblPowMin.ForeColor = CType(My.Settings.Item("ProgPowCol"), System.Drawing.Color)

    End Sub

    ''' <summary>
    ''' Rebuilds the preset trace from frmControl's current step data as a stepped line, thins out
    ''' very long programs, and sets the unit labels from the selected program mode. It only appends
    ''' to seriesPreset and never clears it, so calling it again without Clear_All_Plot first
    ''' doubles the trace.
    ''' </summary>
    Public Sub Draw_Graph()

        Dim dblVoltWork As Double
        Dim dblTimeWork As Double
        Dim dblUppMod As Double

        Dim intIndPrev As Integer
        Dim intIndNext As Integer
        Dim intIndStep As Integer = 1

        ' Layout, repainting and point updates are all suspended while points are added, and
        ' released again at the end of the method.
        ChartProgView.SuspendLayout()
        BeginControlUpdate(ChartProgView)

        ' These are reference assignments, so from here on these fields and frmControl use the
        ' same arrays. Later edits there show up on the next redraw, and Set_Interval reads the
        ' same data.
        arrayDGPreset = frmControl.arrayDGVolt
        arrayDGTime = frmControl.arrayDGTime
        arrayDGMode = frmControl.arrayDGMode

        If frmControl.intSystemMode = 2 Then
            intProgEnd = frmControl.intProgEnd2
        Else
            intProgEnd = frmControl.intProgEnd
        End If

        intProgMode = frmControl.ProgMode

        seriesPreset.Points.SuspendUpdates()

        '**************************************************************************************************************
        'ここでプログラムデータをグラフに反映させる
        '**************************************************************************************************************
        'ステップ数が多いときに作図にかかる時間を短縮するための条件分岐。
        If 1000000 <= intProgEnd Then
            intIndStep = 100
        ElseIf 100000 <= intProgEnd Then
            intIndStep = 10
        End If

        ' A mode-2 first row is forced to 0. Because the array is now shared, this writes into
        ' frmControl.arrayDGVolt itself.
        If arrayDGMode(0) = 2 Then arrayDGPreset(0) = 0

        ' The first point always sits at X = 0. When row 0 is mode 1, the ramp starts from the
        ' live value in pspCtrl, chosen by the shown program's mode index (cmbEddProgMode2 in
        ' system mode 2): 1 current, 2 power, 3 resistance, otherwise voltage.
        If arrayDGMode(0) <> 1 Then
            seriesPreset.Points.AddXY(0, arrayDGPreset(0))
        Else
            Select Case If(frmControl.intSystemMode = 2, frmControl.cmbEddProgMode2, frmControl.cmbEddProgMode).SelectedIndex
                Case 1
                    seriesPreset.Points.AddXY(0, frmControl.pspCtrl.dblCurr)
                Case 2
                    ' When blnW_View is set and the model is 10kW, the live power reading is
                    ' divided by 1000 before it becomes the start point.
                    If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_10kW Then
                        seriesPreset.Points.AddXY(0, frmControl.pspCtrl.dblPow / 1000)
                    Else
                        seriesPreset.Points.AddXY(0, frmControl.pspCtrl.dblPow)
                    End If
                Case 3
                    seriesPreset.Points.AddXY(0, frmControl.pspCtrl.dblRes)
                Case Else
                    seriesPreset.Points.AddXY(0, frmControl.pspCtrl.dblVolt)
            End Select
        End If

        ' Each row's time is where the line moves to the next row's level. For example, rows (t
        ' 10, value 5) and (t 20, value 8), both in mode 0, give the points (0,5) (10,5) (10,8)
        ' (20,8) (20,8). That is 5 held until 10, a vertical jump, then 8 held until 20. If the
        ' second row were mode 1, the points would be (10,5) (10,5) (20,8), a straight ramp from 5
        ' to 8.
        For intIndPrev = 0 To intProgEnd Step intIndStep

            ' Clamps the look-ahead row to the last row. For example, with intProgEnd 25 and a
            ' step of 10 the passes visit 0, 10, 20 and then 25.
            intIndNext = Math.Min(intIndPrev + intIndStep, intProgEnd)
            dblVoltWork = arrayDGPreset(intIndPrev)
            dblTimeWork = arrayDGTime(intIndPrev)

            ' Mode-2 rows plot at 0 whatever value they store.
            If arrayDGMode(intIndPrev) = 2 Then
                seriesPreset.Points.AddXY(dblTimeWork, 0)
            Else
                seriesPreset.Points.AddXY(dblTimeWork, dblVoltWork)
            End If

            If intIndPrev <> intProgEnd Then

                ' The mode of the next plotted row decides how this row's point is joined to it.
                dblUppMod = arrayDGMode(intIndNext)

                ' A mode-1 next row repeats the current point, so the next pass draws a slope from
                ' here instead of a vertical jump.
                If dblUppMod = 1 Then
                    seriesPreset.Points.AddXY(dblTimeWork, dblVoltWork)
                End If

                ' Any other next row adds a vertical jump at this row's time, to the next row's
                ' value or to 0 for mode 2.
                If dblUppMod <> 1 Then
                    If dblUppMod = 2 Then
                        seriesPreset.Points.AddXY(dblTimeWork, 0)
                    Else
                        seriesPreset.Points.AddXY(dblTimeWork, arrayDGPreset(intIndNext))
                    End If
                End If

            Else

                ' The final row adds a closing point unless it is mode 1.
                If arrayDGMode(intIndPrev) <> 1 Then
                    seriesPreset.Points.AddXY(dblTimeWork, dblVoltWork)
                End If

            End If

            ' A shortened final step makes the next pass land on the last row.
            If intIndPrev <> intProgEnd Then intIndPrev = intIndNext - intIndStep

        Next

        ' Sets the unit text from the mode combo's index: 1 gives A, 2 gives kW, 3 gives Ω, and
        ' anything else gives V. System mode 2 reads cmbEddProgMode2. In the power case both
        ' branches set kW.
        If frmControl.intSystemMode = 2 Then

            Select Case frmControl.cmbEddProgMode2.SelectedIndex
                Case 1
                    lblPreset.Text = "Preset Display" & Chr(13) & Chr(10) & "Range[A]"
                    LblVolt.Text = "[A]"
                Case 2
                    If frmMain.blnW_View OrElse frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_100kW Then
                        lblPreset.Text = "Preset Display" & Chr(13) & Chr(10) & "Range[kW]"
                        LblVolt.Text = "[kW]"
                    Else
                        lblPreset.Text = "Preset Display" & Chr(13) & Chr(10) & "Range[kW]"
                        LblVolt.Text = "[kW]"
                    End If
                Case 3
                    lblPreset.Text = "Preset Display" & Chr(13) & Chr(10) & "Range[Ω]"
                    LblVolt.Text = "[Ω]"
                Case Else
                    lblPreset.Text = "Preset Display" & Chr(13) & Chr(10) & "Range[V]"
                    LblVolt.Text = "[V]"
            End Select
        Else

            Select Case frmControl.cmbEddProgMode.SelectedIndex
                Case 1
                    lblPreset.Text = "Preset Display" & vbCrLf & "Range[A]"
                    LblVolt.Text = "[A]"
                Case 2
                    If frmMain.blnW_View OrElse frmMain.intEquipmentModel = frmMain.EquipmentModel.EQUIPMENTMODEL_100kW Then
                        lblPreset.Text = "Preset Display" & vbCrLf & "Range[kW]"
                        LblVolt.Text = "[kW]"
                    Else
                        lblPreset.Text = "Preset Display" & vbCrLf & "Range[kW]"
                        LblVolt.Text = "[kW]"
                    End If
                Case 3
                    lblPreset.Text = "Preset Display" & vbCrLf & "Range[Ω]"
                    LblVolt.Text = "[Ω]"
                Case Else
                    lblPreset.Text = "Preset Display" & vbCrLf & "Range[V]"
                    LblVolt.Text = "[V]"
            End Select
        End If

        ' Painting is turned back on first, so the Invalidate in EndControlUpdate repaints the
        ' finished trace.
        EndControlUpdate(ChartProgView)
        ChartProgView.ResumeLayout()
        seriesPreset.Points.ResumeUpdates()

    End Sub

    ''' <summary>
    ''' Derives both X axes and the preset Y bounds from the program. The X range runs up to the
    ''' last row's time with ten grid divisions. The Y bounds start from the minimum and maximum
    ''' preset values and are rounded outward on a 1-2-5 ladder. If manual scaling is on, they are
    ''' finally replaced by the saved bounds before Change_VoltScl applies them. Any exception, such
    ''' as a grid cell that CType cannot turn into Decimal, ends the method at that point without a
    ''' message and leaves the remaining steps undone.
    ''' </summary>
    Public Sub Set_Interval()

        Dim dblPresetAve As Double
        Dim dblPresetMax As Double = -9999
        Dim dblPresetMin As Double = 9999
        Dim dblFirstTime As Double = 1
        Dim blnChkOff As Boolean = False
        Dim intIndet As Integer
        Dim scaleViewPreset As DataVisualization.Charting.AxisScaleView
        Dim scaleViewCurr As DataVisualization.Charting.AxisScaleView

        Try

            scaleViewPreset = ChartProgView.ChartAreas(0).AxisX.ScaleView
            scaleViewCurr = ChartProgView.ChartAreas(1).AxisX.ScaleView

            ' Both X axes end at the last row's time.
            ChartProgView.ChartAreas.Item(0).AxisX.Maximum = arrayDGTime(intProgEnd)
            ChartProgView.ChartAreas.Item(1).AxisX.Maximum = arrayDGTime(intProgEnd)
            dblFirstTime = arrayDGTime(intProgEnd)
            ' The view width is rounded up to whole seconds. For example, a last time of 37.2
            ' gives a view of 38, ten divisions of 3.8, and "3.8" shown in txtsecDiv.
            dblFirstTime = Math.Ceiling(dblFirstTime)

            With scaleViewPreset
                .SmallScrollSize = 1
                .Position = 0
                .Size = dblFirstTime
            End With

            With scaleViewCurr
                .SmallScrollSize = 1
                .Position = 0
                .Size = dblFirstTime
            End With

            txtsecDiv.Text = Format(dblFirstTime / 10, "0.0")

            ChartProgView.ChartAreas(0).AxisX.MinorGrid.Interval = dblFirstTime / 10
            ChartProgView.ChartAreas(1).AxisX.MinorGrid.Interval = dblFirstTime / 10
            ChartProgView.ChartAreas(0).AxisX.Interval = dblFirstTime / 10
            ChartProgView.ChartAreas(1).AxisX.Interval = dblFirstTime / 10

            ChartProgView.ChartAreas(0).AxisX.LabelStyle.Interval = dblFirstTime / 10
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Interval = dblFirstTime / 10

            ' Scans every row 0 to intProgEnd, with no decimation here, for the extreme preset
            ' values and for any mode-2 row.
            For intIndet = 0 To intProgEnd
                dblPresetAve = arrayDGPreset(intIndet)

                dblPresetMax = Math.Max(dblPresetMax, dblPresetAve)
                dblPresetMin = Math.Min(dblPresetMin, dblPresetAve)

                If arrayDGMode(intIndet) = 2 Then
                    blnChkOff = True
                End If
            Next

            ' Mode-2 rows plot at 0, so 0 is pulled into range. If every value is 0 or above, the
            ' minimum becomes 0. If every value is negative, the maximum becomes -1 and is rounded
            ' from there below.
            If blnChkOff = True Then

                If 0 <= dblPresetMax AndAlso 0 <= dblPresetMin Then
                    dblPresetMin = 0

                ElseIf dblPresetMax < 0 AndAlso dblPresetMin < 0 Then
                    dblPresetMax = -1

                End If

            End If
            ' A non-negative maximum rounds up to the next step of 1, 2, 5, 10, 20, 50, up to
            ' 10000. For example, 37 gives 50, 2 gives 5 and 0.4 gives 1.
            If 0 <= dblPresetMax Then
                If 5000 <= dblPresetMax Then
                    dblPresetMax = 10000
                ElseIf 2000 <= dblPresetMax Then
                    dblPresetMax = 5000
                ElseIf 1000 <= dblPresetMax Then
                    dblPresetMax = 2000
                ElseIf 500 <= dblPresetMax Then
                    dblPresetMax = 1000
                ElseIf 200 <= dblPresetMax Then
                    dblPresetMax = 500
                ElseIf 100 <= dblPresetMax Then
                    dblPresetMax = 200
                ElseIf 50 <= dblPresetMax Then
                    dblPresetMax = 100
                ElseIf 20 <= dblPresetMax Then
                    dblPresetMax = 50
                ElseIf 10 <= dblPresetMax Then
                    dblPresetMax = 20
                ElseIf 5 <= dblPresetMax Then
                    dblPresetMax = 10
                ElseIf 2 <= dblPresetMax Then
                    dblPresetMax = 5
                ElseIf 1 <= dblPresetMax Then
                    dblPresetMax = 2
                Else
                    dblPresetMax = 1
                End If

            Else

                ' A negative maximum rounds toward zero on the same ladder. For example, -37 gives
                ' -10, -3 gives -1, and anything above -2 gives 0.
                If dblPresetMax <= -10000 Then
                    dblPresetMax = -5000
                ElseIf dblPresetMax <= -5000 Then
                    dblPresetMax = -2000
                ElseIf dblPresetMax <= -2000 Then
                    dblPresetMax = -1000
                ElseIf dblPresetMax <= -1000 Then
                    dblPresetMax = -500
                ElseIf dblPresetMax <= -500 Then
                    dblPresetMax = -200
                ElseIf dblPresetMax <= -200 Then
                    dblPresetMax = -100
                ElseIf dblPresetMax <= -100 Then
                    dblPresetMax = -50
                ElseIf dblPresetMax <= -50 Then
                    dblPresetMax = -20
                ElseIf dblPresetMax <= -20 Then
                    dblPresetMax = -10
                ElseIf dblPresetMax <= -10 Then
                    dblPresetMax = -5
                ElseIf dblPresetMax <= -5 Then
                    dblPresetMax = -2
                ElseIf dblPresetMax <= -2 Then
                    dblPresetMax = -1
                ElseIf dblPresetMax <= -1 Then
                    dblPresetMax = 0
                Else
                    dblPresetMax = 0
                End If

            End If

            ' The derived maximum is shown right away. It may be replaced again below if auto
            ' scale is off.
            dblMaxPreset = dblPresetMax
            txtMaxPreset.Text = Format(dblMaxPreset, strFormat)

            ' When the first row's column 2 reads "SWEEP" and the live reading for the selected
            ' mode is below that row's column 0 value, the live reading becomes the minimum, so
            ' the slope up from the current output stays in view. System mode 2 reads DataGridCol0
            ' and DataGridCol2; otherwise DataGridView1 is read.
            If frmControl.intSystemMode = 2 Then

                Select Case frmControl.cmbEddProgMode2.SelectedIndex
                    Case 1
                        If frmControl.pspCtrl.dblCurr < CType(frmControl.DataGridCol0(0), Decimal) AndAlso frmControl.DataGridCol2(0) = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblCurr
                        End If
                    Case 2
                        If frmControl.pspCtrl.dblPow < CType(frmControl.DataGridCol0(0), Decimal) AndAlso frmControl.DataGridCol2(0) = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblPow
                        End If
                    Case 3
                        If frmControl.pspCtrl.dblRes < CType(frmControl.DataGridCol0(0), Decimal) AndAlso frmControl.DataGridCol2(0) = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblRes
                        End If
                    Case Else
                        If frmControl.pspCtrl.dblVolt < CType(frmControl.DataGridCol0(0), Decimal) AndAlso frmControl.DataGridCol2(0) = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblVolt
                        End If
                End Select
            Else

                Select Case frmControl.cmbEddProgMode.SelectedIndex
                    Case 1
                        If frmControl.pspCtrl.dblCurr < CType(frmControl.DataGridView1(0, 0).Value, Decimal) AndAlso frmControl.DataGridView1(2, 0).Value.ToString = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblCurr
                        End If
                    Case 2
                        If frmControl.pspCtrl.dblPow < CType(frmControl.DataGridView1(0, 0).Value, Decimal) AndAlso frmControl.DataGridView1(2, 0).Value.ToString = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblPow
                        End If
                    Case 3
                        If frmControl.pspCtrl.dblRes < CType(frmControl.DataGridView1(0, 0).Value, Decimal) AndAlso frmControl.DataGridView1(2, 0).Value.ToString = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblRes
                        End If
                    Case Else
                        If frmControl.pspCtrl.dblVolt < CType(frmControl.DataGridView1(0, 0).Value, Decimal) AndAlso frmControl.DataGridView1(2, 0).Value.ToString = "SWEEP" Then
                            dblPresetMin = frmControl.pspCtrl.dblVolt
                        End If
                End Select

            End If

            ' A non-negative minimum rounds down on the ladder, using a strict test. For example,
            ' 37 gives 20, 5 gives 2, and anything up to 1 gives 0.
            If 0 <= dblPresetMin Then
                If 5000 < dblPresetMin Then
                    dblPresetMin = 5000
                ElseIf 2000 < dblPresetMin Then
                    dblPresetMin = 2000
                ElseIf 1000 < dblPresetMin Then
                    dblPresetMin = 1000
                ElseIf 500 < dblPresetMin Then
                    dblPresetMin = 500
                ElseIf 200 < dblPresetMin Then
                    dblPresetMin = 200
                ElseIf 100 < dblPresetMin Then
                    dblPresetMin = 100
                ElseIf 50 < dblPresetMin Then
                    dblPresetMin = 50
                ElseIf 20 < dblPresetMin Then
                    dblPresetMin = 20
                ElseIf 10 < dblPresetMin Then
                    dblPresetMin = 10
                ElseIf 5 < dblPresetMin Then
                    dblPresetMin = 5
                ElseIf 2 < dblPresetMin Then
                    dblPresetMin = 2
                ElseIf 1 < dblPresetMin Then
                    dblPresetMin = 1
                Else
                    dblPresetMin = 0
                End If
            Else
                ' A negative minimum rounds away from zero. For example, -37 gives -50 and -0.5
                ' gives -1.
                If dblPresetMin <= -5000 Then
                    dblPresetMin = -10000
                ElseIf dblPresetMin <= -2000 Then
                    dblPresetMin = -5000
                ElseIf dblPresetMin <= -1000 Then
                    dblPresetMin = -2000
                ElseIf dblPresetMin <= -500 Then
                    dblPresetMin = -1000
                ElseIf dblPresetMin <= -200 Then
                    dblPresetMin = -500
                ElseIf dblPresetMin <= -100 Then
                    dblPresetMin = -200
                ElseIf dblPresetMin <= -50 Then
                    dblPresetMin = -100
                ElseIf dblPresetMin <= -20 Then
                    dblPresetMin = -50
                ElseIf dblPresetMin <= -10 Then
                    dblPresetMin = -20
                ElseIf dblPresetMin <= -5 Then
                    dblPresetMin = -10
                ElseIf dblPresetMin <= -2 Then
                    dblPresetMin = -5
                ElseIf dblPresetMin <= -1 Then
                    dblPresetMin = -2
                Else
                    dblPresetMin = -1
                End If
            End If

            dblMinPreset = dblPresetMin
            txtMinPreset.Text = Format(dblMinPreset, strFormat)

            ' In manual mode the derived bounds are thrown away in favor of the saved ones.
            If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
                dblMaxPreset = CDbl(My.Settings.Item("ProgScaleMAX"))
                txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
                dblMinPreset = CDbl(My.Settings.Item("ProgScalemin"))
                txtMinPreset.Text = Format(dblMinPreset, strFormat)
            End If

            Call Change_VoltScl()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Time-per-division entry. Keystrokes other than digits, backspace and "." are swallowed.
    ''' Enter applies the value to both X axes as ten divisions starting at time 0.
    ''' </summary>
    Private Sub txtSecDiv_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtsecDiv.KeyPress

        Dim dblSecDiv As Double
        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If (eventArgs.KeyChar < "0" Or eventArgs.KeyChar > "9") And eventArgs.KeyChar <> vbBack And eventArgs.KeyChar <> "." Then
            eventArgs.Handled = True
        End If

        ' Enter (13) is also outside the allowed keys, so it is marked handled above and never
        ' reaches the text box as a character.
        If KeyAscii = 13 Then

            Dim decimalCount As Integer = CountChar(txtsecDiv.Text, "."c)

            ' Accepted only with at most one ".", not empty, not a lone ".", and numeric.
            If decimalCount <= 1 And txtsecDiv.Text <> "" And txtsecDiv.Text <> "." And IsNumeric(txtsecDiv.Text) Then

                If txtsecDiv.Text = "0" Then
                    txtsecDiv.Text = CStr(0.1)
                End If
                ' Values below 0.1, including "0", become 0.1.
                If CDbl(txtsecDiv.Text) < 0.1 Then
                    txtsecDiv.Text = CStr(0.1)
                End If
                ' VB converts the text to a number for this comparison. Anything over 99999999 is
                ' capped at that value.
                If txtsecDiv.Text > 99999999 Then
                    dblSecDiv = 99999999
                Else
                    dblSecDiv = CDbl(txtsecDiv.Text)
                End If

                ' Round-tripping through strFormat rounds to one decimal before use, so "2.36" is
                ' applied as 2.4.
                txtsecDiv.Text = Format(dblSecDiv, strFormat)
                dblSecDiv = CDbl(txtsecDiv.Text)

                ' The view shows ten divisions: a division of 2.4 gives a 24-second window with
                ' minor lines every 2.4 and one major line across the whole view. The view is then
                ' scrolled back to the start.
                With ChartProgView.ChartAreas(0).AxisX
                    .ScaleView.Size = dblSecDiv * 10
                    .MinorGrid.Interval = dblSecDiv
                    .MajorGrid.Interval = dblSecDiv * 10
                    .Interval = dblSecDiv
                    .LabelStyle.Interval = dblSecDiv
                    .ScaleView.Position = 0
                End With

                With ChartProgView.ChartAreas(1).AxisX
                    .ScaleView.Size = dblSecDiv * 10
                    .MinorGrid.Interval = dblSecDiv
                    .MajorGrid.Interval = dblSecDiv * 10
                    .Interval = dblSecDiv
                    .LabelStyle.Interval = dblSecDiv
                    .ScaleView.Position = 0
                End With

                txtsecDiv.Text = Format(dblSecDiv, strFormat)

            Else
                ' Malformed input (more than one ".", empty, only "." or not a number) restores the
                ' interval in use.
                txtsecDiv.Text = Format(ChartProgView.ChartAreas(0).AxisX.MinorGrid.Interval, strFormat)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Throws away unconfirmed text by showing the interval actually in use on area 0.
    ''' </summary>
    Private Sub txtSecDiv_LostFocus() Handles txtsecDiv.LostFocus

        txtsecDiv.Text = Format(ChartProgView.ChartAreas(0).AxisX.MinorGrid.Interval, strFormat)

    End Sub

    ''' <summary>
    ''' Upper bound entry. Digits, backspace, "." and "-" are allowed. On Enter the text must hold
    ''' at most one of each of "." and "-", and must not be a lone "-" or ".". Rejected text jumps
    ''' to the restore branch, which shows the last accepted maximum again.
    ''' </summary>
    Private Sub txtMaxPreset_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxPreset.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        If (eventArgs.KeyChar < "0" Or eventArgs.KeyChar > "9") AndAlso eventArgs.KeyChar <> vbBack AndAlso eventArgs.KeyChar <> "." AndAlso eventArgs.KeyChar <> "-" Then
            eventArgs.Handled = True
        End If
        If KeyAscii = 13 Then

            Dim decimalCount As Integer = CountChar(txtMaxPreset.Text, "."c)
            Dim minusCount As Integer = CountChar(txtMaxPreset.Text, "-"c)

            If decimalCount <= 1 AndAlso minusCount <= 1 Then
                If minusCount = 1 AndAlso txtMaxPreset.Text.Length = 1 Then
                    GoTo GoTo_LINE0001
                ElseIf txtMaxPreset.Text <> "" AndAlso txtMaxPreset.Text <> "." AndAlso IsNumeric(txtMaxPreset.Text) Then
                    ' Both texts are converted to numbers here. The maximum must exceed the
                    ' minimum shown in txtMinPreset by more than 0.2. If it does not, it becomes
                    ' that minimum plus 0.2: with a minimum of 1.0, typing 1.1 gives 1.2. Values
                    ' above 9999 are capped at 9999.
                    If txtMinPreset.Text + 0.2 < txtMaxPreset.Text Then
                        If txtMaxPreset.Text <= 9999 Then
                            dblMaxPreset = CDbl(txtMaxPreset.Text)
                        Else
                            dblMaxPreset = 9999
                        End If
                    Else
                        dblMaxPreset = txtMinPreset.Text + 0.2
                    End If
                Else

                    GoTo GoTo_LINE0001
                End If
                txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
                Call Change_VoltScl()
            Else
GoTo_LINE0001:
                txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
            End If
            ' In manual mode the maximum is stored on every Enter, including after rejected input,
            ' in which case the old value is stored again.
            If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
                My.Settings.Item("ProgScaleMAX") = dblMaxPreset
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the accepted maximum again, discarding any unconfirmed text.
    ''' </summary>
    Private Sub txtMaxPreset_LostFocus() Handles txtMaxPreset.LostFocus

        txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
        If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
            My.Settings.Item("ProgScaleMAX") = dblMaxPreset
        End If
    End Sub

    ''' <summary>
    ''' Lower bound entry, mirroring txtMaxPreset_KeyPress. The minimum must stay more than 0.2
    ''' below the maximum shown: with a maximum of 10, typing 9.9 gives 9.8. Values below -9999
    ''' become -9999.
    ''' </summary>
    Private Sub txtMinPreset_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtMinPreset.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))
        If (eventArgs.KeyChar < "0" Or eventArgs.KeyChar > "9") AndAlso eventArgs.KeyChar <> vbBack AndAlso eventArgs.KeyChar <> "." AndAlso eventArgs.KeyChar <> "-" Then
            eventArgs.Handled = True
        End If
        If KeyAscii = 13 Then

            Dim decimalCount As Integer = CountChar(txtMinPreset.Text, "."c)
            Dim minusCount As Integer = CountChar(txtMinPreset.Text, "-"c)

            If decimalCount <= 1 AndAlso minusCount <= 1 Then
                If minusCount = 1 AndAlso txtMinPreset.Text.Length = 1 Then
                    GoTo GoTo_LINE0001
                ElseIf txtMinPreset.Text <> "" AndAlso txtMinPreset.Text <> "." AndAlso IsNumeric(txtMinPreset.Text) Then
                    If txtMinPreset.Text < txtMaxPreset.Text - 0.2 Then
                        If -9999 <= txtMinPreset.Text Then
                            dblMinPreset = CDbl(txtMinPreset.Text)
                        Else
                            dblMinPreset = -9999
                        End If
                    Else
                        dblMinPreset = txtMaxPreset.Text - 0.2
                    End If
                Else
                    GoTo GoTo_LINE0001
                End If
                txtMinPreset.Text = Format(dblMinPreset, strFormat)
                Call Change_VoltScl()
            Else
GoTo_LINE0001:
                txtMinPreset.Text = Format(dblMinPreset, strFormat)
            End If
            If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
                My.Settings.Item("ProgScalemin") = dblMinPreset
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the accepted minimum again, discarding any unconfirmed text.
    ''' </summary>
    Private Sub txtMinPreset_LostFocus() Handles txtMinPreset.LostFocus

        txtMinPreset.Text = Format(dblMinPreset, strFormat)
        If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
            My.Settings.Item("ProgScalemin") = dblMinPreset
        End If
    End Sub

    ''' <summary>
    ''' Applies dblMaxPreset and dblMinPreset to area 0's primary Y axis and to the voltage label
    ''' column. For example, a maximum of 50 and a minimum of -10 give a span of 60, minor grid
    ''' lines every 15, axis labels every 30 and a middle label of 20. Any exception skips the
    ''' remaining settings without a message.
    ''' </summary>
    Private Sub Change_VoltScl()

        Try
            With ChartProgView.ChartAreas(0).AxisY
                .Maximum = dblMaxPreset
                ' CStr is used here, not strFormat, so the labels read "50" rather than "50.0".
                LblVoltMax.Text = CStr(dblMaxPreset)
                .Minimum = dblMinPreset
                LblVoltMin.Text = CStr(dblMinPreset)
                ' The intervals are worked out in Decimal and then converted back to Double.
                .MinorGrid.Interval = Convert.ToDouble((CDec(Math.Abs(dblMaxPreset - dblMinPreset)) / 4D))
                .Interval = Convert.ToDouble(CDec(Math.Abs(dblMaxPreset - dblMinPreset)) / 2D)
                LblVoltMiddle.Text = CStr((Math.Abs(dblMaxPreset - dblMinPreset)) / 2 + dblMinPreset)

                ChartProgView.ChartAreas(0).AxisY.MajorGrid.Interval = Convert.ToDouble(CDec(Math.Abs(dblMaxPreset - dblMinPreset)))
                ' The X major grid is set to the current view width, so a single major line spans
                ' the view.
                ChartProgView.ChartAreas(0).AxisX.MajorGrid.Interval = ChartProgView.ChartAreas(0).AxisX.ScaleView.Size

            End With
        Catch ex As Exception

        End Try

    End Sub

#Region "グラフデータ追加"
    ''' <summary>
    ''' Highlights one program row with a band at height 9999, the txtMaxPreset cap. Row 0 spans
    ''' time 0 to its own time; row n spans from row n-1's time to row n's time. Rows past
    ''' intProgEnd are ignored. Bands build up on seriesArea until Clear_Plot removes them.
    ''' </summary>
    Public Sub BackColor_Change(ByVal SelectRow As Integer)

        Dim intIndLin As Integer

        intIndLin = SelectRow
        If intIndLin <= intProgEnd Then
            If intIndLin = 0 Then
                seriesArea.Points.AddXY(0, 9999)
                seriesArea.Points.AddXY(frmControl.arrayDGTime(intIndLin), 9999)

                ' Series 0 is seriesArea itself, so every band is followed by a NaN point at X 0
                ' on the same series.
                ChartProgView.Series.Item(0).Points.AddXY(0, Double.NaN)
            Else
                seriesArea.Points.AddXY(frmControl.arrayDGTime(intIndLin - 1), 9999)
                seriesArea.Points.AddXY(frmControl.arrayDGTime(intIndLin), 9999)

                ChartProgView.Series.Item(0).Points.AddXY(0, Double.NaN)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Removes only the highlight bands; the traces are left alone.
    ''' </summary>
    Public Sub Clear_Plot()

        seriesArea.Points.Clear()

    End Sub

    ''' <summary>
    ''' Replaces the preset series with a fresh, empty object that keeps the visibility chosen in
    ''' the voltage menu. It reattaches all series through Chart_Initialize and empties the others.
    ''' Without a program it puts back the 1000-wide view and single (0,0) points.
    ''' </summary>
    Public Sub Clear_All_Plot()

        seriesPreset.Dispose()
        seriesPreset = New Series("Preset")
        ' A new Series starts enabled, so the voltage menu's state is copied onto it before it is
        ' attached.
        seriesPreset.Enabled = (ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked)

        Call Chart_Initialize()

        seriesPreset.Points.Clear()
        seriesCurr.Points.Clear()
        seriesPow.Points.Clear()
        Call Clear_Plot()

        If intProgEnd = -1 Then
            ChartProgView.ChartAreas(0).AxisX.MajorGrid.Interval = 1000
            ChartProgView.ChartAreas(0).AxisX.ScaleView.Size = 1000
            ChartProgView.ChartAreas(1).AxisX.MajorGrid.Interval = 1000
            ChartProgView.ChartAreas(1).AxisX.ScaleView.Size = 1000
            seriesPreset.Points.AddXY(0, 0)
            seriesCurr.Points.AddXY(0, 0)
            seriesPow.Points.AddXY(0, 0)
        End If

    End Sub

    ''' <summary>
    ''' Only when the active tab (1 or 2) has "SWEEP" in column 2 of its first row. The first point
    ''' of the preset trace, the start point placed at X 0 by Draw_Graph, is then replaced with the
    ''' live reading. InsertY supplies a Y value only. seriesPreset must already hold at least one
    ''' point.
    ''' </summary>
    Public Sub Change_Plot()
        If (frmControl.intTabControlSelectedtIndex = 1 AndAlso frmControl.DataGridView1(2, 0).Value.ToString = "SWEEP") OrElse (frmControl.intTabControlSelectedtIndex = 2 AndAlso frmControl.DataGridCol2(0) = "SWEEP") Then
        Else
            Exit Sub
        End If

        seriesPreset.Points.RemoveAt(0)
        If intProgMode = 0 Then
            seriesPreset.Points.InsertY(0, frmControl.pspCtrl.dblVolt)
        ElseIf intProgMode = 1 Then
            seriesPreset.Points.InsertY(0, frmControl.pspCtrl.dblCurr)
        Else
            seriesPreset.Points.InsertY(0, frmControl.pspCtrl.dblPow)
        End If
    End Sub

    ''' <summary>
    ''' Sets up an empty program display: saved bounds in manual mode (otherwise the current ones),
    ''' X axes running 0 to 100 with one division, and one (0,0) point on each trace.
    ''' </summary>
    Public Sub NothingProg()

        '// プログラム無時の初期値の設定
        If ToolStripMenuItem11.CheckState = Windows.Forms.CheckState.Unchecked Then
            dblMaxPreset = CDbl(My.Settings.Item("ProgScaleMAX"))
            dblMinPreset = CDbl(My.Settings.Item("ProgScalemin"))
        End If
        ' The view width is 1000 although the axis maximum set below is 100.
        ChartProgView.ChartAreas(0).AxisX.ScaleView.Size = 1000
        ChartProgView.ChartAreas(1).AxisX.ScaleView.Size = 1000
        Call Change_VoltScl()
        ChartProgView.ChartAreas(0).AxisX.Maximum = dblDefTimDiv
        ChartProgView.ChartAreas(0).AxisX.MinorGrid.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(0).AxisX.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(0).AxisX.LabelStyle.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(0).AxisX.ScaleView.Position = 0
        ChartProgView.ChartAreas(1).AxisX.Maximum = dblDefTimDiv
        ChartProgView.ChartAreas(1).AxisX.MinorGrid.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(1).AxisX.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(1).AxisX.LabelStyle.Interval = dblDefTimDiv
        ChartProgView.ChartAreas(1).AxisX.ScaleView.Position = 0
        seriesPreset.Points.AddXY(0, 0)
        seriesCurr.Points.AddXY(0, 0)
        seriesPow.Points.AddXY(0, 0)

        txtsecDiv.Text = Format(dblDefTimDiv, strFormat)
        txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
        txtMinPreset.Text = Format(dblMinPreset, strFormat)
    End Sub

    ''' <summary>
    ''' Maps the three menu check states to the same 0 to 6 code that frmProgView_Shown reads, and
    ''' stores it. It then resizes Panel2 to the new column count and gives or takes the difference
    ''' in width to the chart. For example, going from 3 columns to 1 widens the chart by 72 and
    ''' going from 1 to 2 narrows it by 36. If all three items are unchecked, no case matches.
    ''' </summary>
    Public Sub ProgShowWav_Settings_Change()

        Select Case True
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                My.Settings.Item("ProgShowWav") = 0

                If intIndLine <> 1 Then
                    If intIndLine = 2 Then
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 72, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1

            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                My.Settings.Item("ProgShowWav") = 1

                If intIndLine <> 1 Then
                    If intIndLine = 2 Then
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 72, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1

            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                My.Settings.Item("ProgShowWav") = 2

                If intIndLine <> 1 Then
                    If intIndLine = 2 Then
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    Else
                        Panel2.Size = New Size(37, Panel2.Size.Height)
                        ChartProgView.Size = New Size(ChartProgView.Size.Width + 72, ChartProgView.Size.Height)
                        ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                    End If
                End If

                intIndLine = 1
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                My.Settings.Item("ProgShowWav") = 3

                ' Going from one column to two narrows the chart by 36. Going from three columns
                ' widens it by 36. Staying at two changes nothing.
                If intIndLine = 1 Then
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width - 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                ElseIf intIndLine = 2 Then
                Else
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2

            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                My.Settings.Item("ProgShowWav") = 4

                If intIndLine = 1 Then
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width - 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                ElseIf intIndLine = 2 Then
                Else
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2

            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                My.Settings.Item("ProgShowWav") = 5

                If intIndLine = 1 Then
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width - 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                ElseIf intIndLine = 2 Then
                Else
                    Panel2.Size = New Size(73, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width + 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 2

            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                My.Settings.Item("ProgShowWav") = 6

                ' Going to three columns takes 72 pixels from the chart when coming from one
                ' column, or 36 when coming from two.
                If intIndLine = 1 Then
                    Panel2.Size = New Size(109, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width - 72, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                ElseIf intIndLine = 2 Then
                    Panel2.Size = New Size(109, Panel2.Size.Height)
                    ChartProgView.Size = New Size(ChartProgView.Size.Width - 36, ChartProgView.Size.Height)
                    ChartProgView.Location = New Point(Panel2.Size.Width, 0)
                End If

                intIndLine = 3

        End Select

    End Sub

    ''' <summary>
    ''' If the voltage item is checked, the trace is shown. If it is unchecked while another trace
    ''' is visible, the trace is hidden. If it is unchecked and nothing else is visible, the item is
    ''' checked again, so at least one waveform always stays on. The labels are then repositioned,
    ''' and the panel is resized and the setting stored.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked Then
            Call Volt_Wave_True()
        ElseIf ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked OrElse ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked Then
            Call Volt_Wave_False()
        Else
            ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked
        End If

        Call Label_Location_Change()

        '電圧波形表示設定が変わったら、設定を記憶する
        Call ProgShowWav_Settings_Change()

    End Sub

    ''' <summary>
    ''' Same rule as ToolStripMenuItem1_Click, applied to the current trace.
    ''' </summary>
    Private Sub ToolStripMenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        If ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked Then
            Call Curr_Wave_True()
        ElseIf ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked OrElse ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked Then
            Call Curr_Wave_False()
        Else
            ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked
        End If

        Call Label_Location_Change()

        Call ProgShowWav_Settings_Change()

    End Sub

    ''' <summary>
    ''' Same rule as ToolStripMenuItem1_Click, applied to the power trace.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        If ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked Then
            Call Pow_Wave_True()
        ElseIf ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked OrElse ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked Then
            Call Pow_Wave_False()
        Else
            ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
        End If

        Call Label_Location_Change()

        Call ProgShowWav_Settings_Change()

    End Sub

#End Region

#Region "波形表示の切り替え"

    ''' <summary>
    ''' Shows the preset trace and its label column. The test that follows, repeated in the other
    ''' five toggles, turns area 1's X-axis labels on only while both voltage and current are
    ''' unchecked. Here the voltage item has just been checked, so the labels end up off.
    ''' </summary>
    Public Sub Volt_Wave_True()

        seriesPreset.Enabled = True

        ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblVolt.Visible = True
        LblVoltMax.Visible = True
        LblVoltMiddle.Visible = True
        LblVoltMin.Visible = True

    End Sub

    ''' <summary>
    ''' Hides the preset trace and its label column. Area 1's X labels turn on if current is
    ''' unchecked too.
    ''' </summary>
    Public Sub Volt_Wave_False()

        seriesPreset.Enabled = False

        ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblVolt.Visible = False
        LblVoltMax.Visible = False
        LblVoltMiddle.Visible = False
        LblVoltMin.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the current trace and its label column. Since the current item has just been checked,
    ''' area 1's X labels end up off.
    ''' </summary>
    Public Sub Curr_Wave_True()

        seriesCurr.Enabled = True

        ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblCurr.Visible = True
        LblCurrMax.Visible = True
        LblCurrMiddle.Visible = True
        LblCurrMin.Visible = True

    End Sub

    ''' <summary>
    ''' Hides the current trace and its label column.
    ''' </summary>
    Public Sub Curr_Wave_False()

        seriesCurr.Enabled = False

        ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblCurr.Visible = False
        LblCurrMax.Visible = False
        LblCurrMiddle.Visible = False
        LblCurrMin.Visible = False

    End Sub

    Public Sub Pow_Wave_True()

        seriesPow.Enabled = True

        ' Area 1 is made visible with a transparent background, so whatever lies behind it stays
        ' visible.
        ChartProgView.ChartAreas(1).Visible = True
        ChartProgView.ChartAreas(1).BackColor = Color.Transparent
        ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblPow.Visible = True
        LblPowMax.Visible = True
        LblPowMiddle.Visible = True
        LblPowMin.Visible = True

    End Sub

    Public Sub Pow_Wave_False()

        seriesPow.Enabled = False

        ' Area 1 is hidden, and its background is set back to the saved chart background color.
        ChartProgView.ChartAreas(1).Visible = False
        ChartProgView.ChartAreas(1).BackColor = CType(My.Settings.Item("ProgBackCol"), System.Drawing.Color)
        ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked

        If ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked AndAlso ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked Then
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = True
        Else
            ChartProgView.ChartAreas(1).AxisX.LabelStyle.Enabled = False
        End If

        LblPow.Visible = False
        LblPowMax.Visible = False
        LblPowMiddle.Visible = False
        LblPowMin.Visible = False

    End Sub
#End Region

    ''' <summary>
    ''' Places the label columns of the visible traces at X 0, 36 and 72 in the order voltage,
    ''' current, power. Every column takes its Y positions from the voltage labels, so all columns
    ''' line up row by row. If nothing is checked, no case matches.
    ''' </summary>
    Public Sub Label_Location_Change()

        Select Case True
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                ' A current-only display reuses the first column, at the voltage labels' heights.
                LblCurr.Location = New Point(0, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                LblPow.Location = New Point(0, LblVolt.Location.Y)
                LblPowMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(0, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                LblCurr.Location = New Point(0, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(0, LblVoltMin.Location.Y)
                ' With current and power both shown, power takes the second column, at 36.
                LblPow.Location = New Point(36, LblVolt.Location.Y)
                LblPowMax.Location = New Point(36, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(36, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(36, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Unchecked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblPow.Location = New Point(36, LblVolt.Location.Y)
                LblPowMax.Location = New Point(36, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(36, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(36, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Unchecked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblCurr.Location = New Point(36, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(36, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(36, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(36, LblVoltMin.Location.Y)
            Case ToolStripMenuItem1.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem8.CheckState = Windows.Forms.CheckState.Checked And ToolStripMenuItem9.CheckState = Windows.Forms.CheckState.Checked
                LblVolt.Location = New Point(0, LblVolt.Location.Y)
                LblVoltMax.Location = New Point(0, LblVoltMax.Location.Y)
                LblVoltMiddle.Location = New Point(0, LblVoltMiddle.Location.Y)
                LblVoltMin.Location = New Point(0, LblVoltMin.Location.Y)
                LblCurr.Location = New Point(36, LblVolt.Location.Y)
                LblCurrMax.Location = New Point(36, LblVoltMax.Location.Y)
                LblCurrMiddle.Location = New Point(36, LblVoltMiddle.Location.Y)
                LblCurrMin.Location = New Point(36, LblVoltMin.Location.Y)
                ' With all three shown, power moves to the third column, at 72.
                LblPow.Location = New Point(72, LblVolt.Location.Y)
                LblPowMax.Location = New Point(72, LblVoltMax.Location.Y)
                LblPowMiddle.Location = New Point(72, LblVoltMiddle.Location.Y)
                LblPowMin.Location = New Point(72, LblVoltMin.Location.Y)
        End Select


    End Sub

    ''' <summary>
    ''' When the pointer is over a data point, the tooltip shows its X value, the series name and
    ''' its Y value.
    ''' </summary>
    Private Sub ChartProgView_GetToolTipText(ByVal sender As Object, ByVal e As System.Windows.Forms.DataVisualization.Charting.ToolTipEventArgs) Handles ChartProgView.GetToolTipText
        If e.HitTestResult.ChartElementType = ChartElementType.DataPoint Then
            Dim i As Integer = e.HitTestResult.PointIndex
            Dim dp As DataPoint = e.HitTestResult.Series.Points(i)

            ToolTip1.SetToolTip(ChartProgView, String.Format("Control Time:{0},{1}:{2}", dp.XValue, e.HitTestResult.Series.Name, dp.YValues(0)))
        End If
    End Sub

#Region "メニュースクリップのサブ"
    ''' <summary>
    ''' Form and chart background color. Like the other color items, it opens the dialog on the
    ''' current color, and on OK it stores the choice and applies it.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ColorDialog1.Color = BackColor

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgFrmCol") = ColorDialog1.Color
            BackColor = ColorDialog1.Color
            ChartProgView.BackColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Changes only area 0's background. Area 1 keeps the transparent or saved color set by the
    ''' power toggles.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ColorDialog1.Color = ChartProgView.ChartAreas(0).BackColor

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgBackCol") = ColorDialog1.Color
            ChartProgView.ChartAreas(0).BackColor = ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' The grid color goes to the minor grid lines of every axis in both areas.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ColorDialog1.Color = ChartProgView.ChartAreas(0).AxisX.MinorGrid.LineColor

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgGridCol") = ColorDialog1.Color
            ChartProgView.ChartAreas(0).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            ChartProgView.ChartAreas(0).AxisY.MinorGrid.LineColor = ColorDialog1.Color
            ChartProgView.ChartAreas(0).AxisY2.MinorGrid.LineColor = ColorDialog1.Color
            ChartProgView.ChartAreas(1).AxisX.MinorGrid.LineColor = ColorDialog1.Color
            ChartProgView.ChartAreas(1).AxisY.MinorGrid.LineColor = ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' The voltage color is applied through Color_Set, so the preset trace and its labels change
    ''' together.
    ''' </summary>
    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ColorDialog1.Color = ChartProgView.Series(1).Color

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgVoltCol") = ColorDialog1.Color
            Call Color_Set()
        End If
    End Sub

    ''' <summary>
    ''' The current color is applied through Color_Set, so the current trace and its labels change
    ''' together.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        ColorDialog1.Color = ChartProgView.Series(2).Color

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgCurrCol") = ColorDialog1.Color
            Call Color_Set()
        End If

    End Sub

    ''' <summary>
    ''' The power color is applied through Color_Set, so the power trace and its labels change
    ''' together.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ColorDialog1.Color = ChartProgView.Series(3).Color

        If ColorDialog1.ShowDialog = DialogResult.OK Then
            My.Settings.Item("ProgPowCol") = ColorDialog1.Color
            Call Color_Set()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Chooses between auto and manual scaling from the item's check state.
    ''' </summary>
    Private Sub ToolStripMenuItem11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem11.Click
        If ToolStripMenuItem11.CheckState = CheckState.Checked Then
            Call Auto_Scale_Enable()
        Else
            Call Auto_Scale_Disable()
        End If
    End Sub

    ''' <summary>
    ''' Also callable from outside, so the item is checked here if it is not already. With a program
    ''' loaded, it rebuilds the traces and then lets Set_Interval derive the bounds, which now stay
    ''' because the item is checked. Without a program, only the setting changes.
    ''' </summary>
    Public Sub Auto_Scale_Enable()
        If ToolStripMenuItem11.CheckState = CheckState.Unchecked Then ToolStripMenuItem11.CheckState = CheckState.Checked

        My.Settings.Item("ProgAutoScale") = CBool(True)

        If intProgEnd <> -1 Then
            Call Chart_Initialize()
            ' Clear_All_Plot calls Chart_Initialize again, with the fresh preset series, before
            ' Draw_Graph refills it.
            Call Clear_All_Plot()

            Call Draw_Graph()
            Call Set_Interval()
        End If
    End Sub

    ''' <summary>
    ''' Switches to manual scaling: unchecks the item if needed, loads the saved bounds and applies
    ''' them. The X axes are left as they are.
    ''' </summary>
    Public Sub Auto_Scale_Disable()
        If ToolStripMenuItem11.CheckState = CheckState.Checked Then ToolStripMenuItem11.CheckState = CheckState.Unchecked

        My.Settings.Item("ProgAutoScale") = CBool(False)
        dblMaxPreset = CDbl(My.Settings.Item("ProgScaleMAX"))
        txtMaxPreset.Text = Format(dblMaxPreset, strFormat)
        dblMinPreset = CDbl(My.Settings.Item("ProgScalemin"))
        txtMinPreset.Text = Format(dblMinPreset, strFormat)

        Call Change_VoltScl()
    End Sub

End Class
