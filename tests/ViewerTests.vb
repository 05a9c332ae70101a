Imports System.Windows.Forms.DataVisualization.Charting

' ビューア：プログラムデータビューア、リアルタイムビューア、設定画面のプレビュー
Public Class ViewerTests

    ''' <summary>
    ''' Shortcut to the control form used throughout.
    ''' </summary>
    Private Shared ReadOnly Property Ctl As frmControl
        Get
            Return AppHarness.Forms.frmControl
        End Get
    End Property

    Private Shared Function Steps() As String
        ' Lists the preset series as x:y pairs joined by spaces, so a whole chart can be compared
        ' against one string.
        Return String.Join(" ", AppHarness.Member(Of Series)(AppHarness.Forms.frmProgView, "seriesPreset").Points.Select(Function(p) p.XValue & ":" & p.YValues(0)))
    End Function

    Private Shared Sub Click(ByVal form As Object, ByVal name As String)
        AppHarness.Member(Of ToolStripItem)(form, name).PerformClick()
    End Sub

    ''' <summary>ビューアの入力欄は KeyPress の Enter で確定する</summary>
    Private Shared Sub TypeReturn(ByVal form As Object, ByVal name As String, ByVal text As String)
        Dim box = AppHarness.Member(Of TextBox)(form, name)
        box.Text = text
        ' Character 13 is the Enter key.
        AppHarness.Raise(box, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>色メニューを選び、開いた色ダイアログで c を選んで OK を押す</summary>
    Private Shared Sub PickColour(ByVal form As Form, ByVal item As String, ByVal c As Color)
        ' The colour dialog is modal, so the click below blocks; a Windows Forms timer still ticks
        ' inside the dialog's message loop on the UI thread and finishes the dialog from there.
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Waits until the dialog window exists, then stops the timer so it
                               ' acts once, puts the colour into the form's ColorDialog1 and
                               ' closes with OK.
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = "DialogForm")
                               If dlg Is Nothing Then Return
                               t.Stop()
                               AppHarness.Member(Of ColorDialog)(form, "ColorDialog1").Color = c
                               dlg.DialogResult = DialogResult.OK
                           End Sub
        ' The timer must be started before the click, since the click doesn't return until the
        ' dialog closes.
        t.Start()
        Click(form, item)
    End Sub

    <Fact>
    Public Sub ProgramViewer_ShowsTheInternalStepsAndScalesAndColoursWork()
        ' Auto scale is set before the harness starts, so the viewer opens with it on.
        AppHarness.Settings.ProgAutoScale = True
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       ' Tab index 1 is the internal step editor, whose grid is filled here.
                       AppHarness.Member(Of TabControl)(Ctl, "tabControl").SelectedIndex = 1
                       ' Mono は同じ値の書込みでも CellValueChanged を起こし CellDataCheck が再帰するので、現在セルなしで入れる
                       Ctl.DataGridView1.CurrentCell = Nothing
                       Dim cells = {"10", "2", "STEP", "20", "3", "STEP"}
                       For i = 0 To 5
                           Ctl.DataGridView1(i Mod 3, i \ 3).Value = cells(i)
                       Next
                       AppHarness.Member(Of Button)(Ctl, "btnPrgView").PerformClick()
                   End Sub)
            Dim pv = app.Ui(Function() AppHarness.Forms.frmProgView)
            Dim area = app.Ui(Function() pv.ChartProgView.ChartAreas(0))
            Assert.True(app.Ui(Function() pv.Visible))
            ' Rows of 10 for 2 s and 20 for 3 s give a point at each step's start and end, with
            ' the final point repeated at 5 s.
            Assert.Equal("0:10 2:10 2:20 5:20 5:20", app.Ui(Function() Steps()))
            ' The view spans the 5 s total; with auto scale on, the expected Y range is 5 to 50.
            Assert.Equal({5.0, 50, 5}, app.Ui(Function() {area.AxisX.ScaleView.Size, area.AxisY.Maximum, area.AxisY.Minimum}))
            ' 手動スケール：範囲を入れると軸と設定に入る。自動に戻すと計算した範囲に戻る
            app.Ui(Sub()
                       ' A value of 2 per division is expected to give a 20 s view;
                       ' ToolStripMenuItem11 turns auto scale off before the range is typed.
                       TypeReturn(pv, "txtsecDiv", "2")
                       Click(pv, "ToolStripMenuItem11")
                       TypeReturn(pv, "txtMaxPreset", "30")
                       TypeReturn(pv, "txtMinPreset", "-5")
                   End Sub)
            Assert.Equal({20.0, 30, -5}, app.Ui(Function() {area.AxisX.ScaleView.Size, area.AxisY.Maximum, area.AxisY.Minimum}))
            ' The manual range is also written to the settings.
            Assert.Equal({30.0, -5}, {AppHarness.Settings.ProgScaleMAX, AppHarness.Settings.ProgScalemin})
            ' The same item turns auto scale back on, which restores the computed range and the
            ' setting.
            app.Ui(Sub() Click(pv, "ToolStripMenuItem11"))
            Assert.Equal({50.0, 5}, app.Ui(Function() {area.AxisY.Maximum, area.AxisY.Minimum}))
            Assert.True(AppHarness.Settings.ProgAutoScale)
            app.Ui(Sub()
                       ' Both colours are saved to settings, and the second also recolours series
                       ' 1.
                       PickColour(pv, "ToolStripMenuItem4", Color.Navy)
                       PickColour(pv, "ToolStripMenuItem6", Color.Yellow)
                   End Sub)
            Assert.Equal({Color.Navy.ToArgb, Color.Yellow.ToArgb}, {AppHarness.Settings.ProgBackCol.ToArgb, AppHarness.Settings.ProgVoltCol.ToArgb})
            Assert.Equal(Color.Yellow.ToArgb, app.Ui(Function() pv.ChartProgView.Series(1).Color.ToArgb))
        End Using
    End Sub

    <Fact>
    Public Sub ProgramViewer_FromTheExternalTabAndTheWindowMenu_AlignmentClosesIt()
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       ' Tab index 2 is the external step editor, whose rows live in the
                       ' DataGridCol arrays rather than a bound grid.
                       AppHarness.Member(Of TabControl)(Ctl, "tabControl").SelectedIndex = 2
                       Ctl.DataGridCol0(0) = "5" : Ctl.DataGridCol1(0) = "1.5" : Ctl.DataGridCol2(0) = "STEP"
                       Ctl.DataGridCol0(1) = "0" : Ctl.DataGridCol1(1) = "1" : Ctl.DataGridCol2(1) = "OUT OFF"
                       AppHarness.Member(Of Button)(Ctl, "btnPrgView2").PerformClick()
                   End Sub)
            ' The OUT OFF row is drawn at 0 for its 1 s, after 5 held for 1.5 s.
            Const shown = "0:5 1.5:5 1.5:0 2.5:0 2.5:0"
            Assert.Equal(shown, app.Ui(Function() Steps()))
            ' Window メニュー：外しで閉じ、付けで外部ステップのタブから開き直す
            app.Ui(Sub() app.Main.chkProgview.PerformClick())
            Assert.False(app.Ui(Function() Application.OpenForms.OfType(Of frmProgView).Any()))
            app.Ui(Sub() app.Main.chkProgview.PerformClick())
            Assert.Equal(shown, app.Ui(Function() Steps()))
            ' 画面の整列：左半分の大きさにして閉じる（大きさは閉じるときに保存）
            app.Ui(Sub() app.Main.DefaultLocation.PerformClick())
            Assert.False(app.Ui(Function() Application.OpenForms.OfType(Of frmProgView).Any() OrElse app.Main.chkProgview.Checked))
            Assert.Equal(app.Ui(Function() CInt(app.Main.ClientRectangle.Width / 2) - 2), AppHarness.Settings.frmProgSize.Width)
        End Using
    End Sub

    <Fact>
    Public Sub RealTimeViewer_ScrollsTheMeasuredTracesAndKeepsItsSettings()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        device("VOLT") = 12
        ' These stored values are set before start so the viewer opens with them; both are
        ' expected to have changed by the end.
        AppHarness.Settings.RealShowWav = 6
        AppHarness.Settings.RealScaleTime = 3
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub()
                       AppHarness.Member(Of Button)(Ctl, "btnOutOn").PerformClick()
                       app.Main.chkRealview.PerformClick()
                   End Sub)
            Dim rv = app.Ui(Function() AppHarness.Forms.frmRealTimeViewer)
            Dim volt = AppHarness.Member(Of Series)(rv, "seriesVolt"), curr = AppHarness.Member(Of Series)(rv, "seriesCurr")
            Dim area = rv.ChartRealtime.ChartAreas(0)
            ' 計測値は 5 点ずつ先頭（右端）に入り、古い点は左へ流れる
            Assert.True(app.WaitFor(Function() volt.Points.Count >= 6 AndAlso volt.Points(0).YValues(0) = 12))
            Dim n = app.Ui(Function() volt.Points.Count)
            Assert.True(app.WaitFor(Function() volt.Points.Count >= n + 5))
            ' At 12 V the stub's current reads 1.2, and the power trace is compared to six decimal
            ' places.
            Assert.Equal(1.2, app.Ui(Function() curr.Points(0).YValues(0)))
            Assert.Equal(0.0144, app.Ui(Function() AppHarness.Member(Of Series)(rv, "seriesPow").Points(0).YValues(0)), 6)
            ' 1 s/DIV は 50 点の幅：描き直して、幅を超えた点は捨てる
            app.Ui(Sub()
                       ' Time index 0 is 1 s/DIV, whose 50-point width gives an X maximum of 51;
                       ' ToolStripMenuItem8 hides the current trace.
                       rv.CmbsecDiv.SelectedIndex = 0
                       TypeReturn(rv, "txtMaxVolt", "20")
                       TypeReturn(rv, "txtMinVolt", "0")
                       Click(rv, "ToolStripMenuItem8")
                       PickColour(rv, "ToolStripMenuItem6", Color.Magenta)
                   End Sub)
            Assert.Equal({51.0, 20, 0}, app.Ui(Function() {area.AxisX.Maximum, area.AxisY.Maximum, area.AxisY.Minimum}))
            ' 数値にならない入力（"-."）は前の値に戻す
            app.Ui(Sub() TypeReturn(rv, "txtMaxVolt", "-."))
            Assert.Equal({"20.0", "20"}, app.Ui(Function() {rv.txtMaxVolt.Text, area.AxisY.Maximum.ToString}))
            ' With the width fixed, the count stops at 51 and stays there after 1.5 s more of
            ' incoming data.
            Assert.True(app.WaitFor(Function() volt.Points.Count = 51, 40))
            Thread.Sleep(1500)
            Assert.Equal(51, app.Ui(Function() volt.Points.Count))
            Assert.False(app.Ui(Function() curr.Enabled))
            Assert.Equal(Color.Magenta.ToArgb, app.Ui(Function() volt.Color.ToArgb))
            ' Hiding the current trace changes the stored trace setting from 6 to 4.
            Assert.Equal({4, Color.Magenta.ToArgb}, {AppHarness.Settings.RealShowWav, AppHarness.Settings.RealVoltCol.ToArgb})
            ' 閉じると範囲と時間軸を保存し、開き直すと読み戻す
            app.Ui(Sub() app.Main.chkRealview.PerformClick())
            Assert.Equal({20.0, 0, 0}, {AppHarness.Settings.RealScaleMAXV, AppHarness.Settings.RealScaleminV, AppHarness.Settings.RealScaleTime})
            app.Ui(Sub() app.Main.chkRealview.PerformClick())
            rv = app.Ui(Function() AppHarness.Forms.frmRealTimeViewer)
            Assert.Equal("20.0 0", app.Ui(Function() rv.txtMaxVolt.Text & " " & rv.CmbsecDiv.SelectedIndex))
        End Using
    End Sub

    <Fact>
    Public Sub Configuration_OpensWithItsPreviewCharts()
        ' Mono は触れていない設定を空で保存し、次の起動で色が Empty（透明）になって Load が止まる（別の問題）。先のテストの保存に左右されないよう色を入れる
        AppHarness.Settings.ProgFrmCol = Color.PowderBlue : AppHarness.Settings.RealFrmCol = Color.WhiteSmoke
        Using app As New AppHarness()
            app.Login()
            ' Opening the configuration window is expected to draw both preview charts with 3
            ' series each and 6 points in the first series.
            app.Ui(Sub() app.Main.tsmiConfig.PerformClick())
            Dim cf = app.Ui(Function() AppHarness.Forms.frmConfig)
            Assert.True(app.Ui(Function() cf.Visible))
            Assert.Equal({3, 3, 6}, app.Ui(Function() {cf.Chart1.Series.Count, cf.Chart2.Series.Count, cf.Chart1.Series(0).Points.Count}))
        End Using
    End Sub

End Class
