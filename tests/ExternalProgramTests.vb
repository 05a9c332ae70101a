' 外部ステップ：仮想グリッドの編集、ファイル（新規・開く・保存）、PC からの運転と停止
Public Class ExternalProgramTests

    Private Shared ReadOnly Property Ctl As frmControl
        Get
            Return AppHarness.Forms.frmControl
        End Get
    End Property

    ''' <summary>
    ''' The external-step grid that TypeCell, Key and the cut and paste steps act on.
    ''' </summary>
    Private Shared ReadOnly Property Grid As DataGridView
        Get
            Return Ctl.DataGridView2
        End Get
    End Property

    ''' <summary>セルに入力して次のセルへ移る（ここで検証が走る）</summary>
    Private Shared Sub TypeCell(ByVal col As Integer, ByVal row As Integer, ByVal text As String)
        ' Editing is started on the target cell, and the text is set on the editing control.
        ' Moving the current cell to column 2 of the same row then ends the edit, so validation
        ' runs before the next cell is typed.
        Grid.CurrentCell = Grid(col, row)
        Grid.BeginEdit(True)
        Grid.EditingControl.Text = text
        Grid.CurrentCell = Grid(2, row)
    End Sub

    ''' <summary>一行入力する：プリセット、時間、種類メニュー（0 STEP / 1 SWEEP / 2 OUT OFF）</summary>
    Private Shared Sub TypeRow(ByVal row As Integer, ByVal preset As String, ByVal time As String, ByVal kind As Integer)
        TypeCell(0, row, preset)
        TypeCell(1, row, time)
        ' The current cell is already on this row's column 2, so the kind chosen from the context
        ' menu lands on this row.
        Ctl.ContextMenuStrip2.Items(kind).PerformClick()
    End Sub

    Private Shared Sub Key(ByVal k As Keys)
        ' Raise calls the protected OnKeyDown by name, so the grid's shortcut handling runs
        ' without real keyboard input.
        AppHarness.Raise(Grid, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    Private Shared Function Rows(ByVal n As Integer) As String()
        ' Each row is read from DataGridCol0 to DataGridCol2 and joined with "|". An empty row
        ' reads "||".
        Return Enumerable.Range(0, n).Select(Function(i) Ctl.DataGridCol0(i) & "|" & Ctl.DataGridCol1(i) & "|" & Ctl.DataGridCol2(i)).ToArray()
    End Function

    ''' <summary>新規作成して行と繰返し回数を入力し、システム設定のタブで外部ステップを選ぶ</summary>
    Private Shared Sub MakeProgram(ByVal app As AppHarness, ByVal cycle As String, ParamArray rowsText() As String)
        app.Ui(Sub()
                   ' New clears the grid first, and the rows are then typed from index 0. Each
                   ' text is "preset,time,kind".
                   app.Main.tsmiNewExt.PerformClick()
                   For i = 0 To rowsText.Length - 1
                       Dim f = rowsText(i).Split(","c)
                       TypeRow(i, f(0), f(1), CInt(f(2)))
                   Next
                   ' Tab 0 plus rbtnExternal selects the external steps as the program that Start
                   ' runs.
                   AppHarness.TypeEnter(Ctl, "txtEddProgCycle2", cycle)
                   AppHarness.Member(Of TabControl)(Ctl, "tabControl").SelectedIndex = 0
                   Ctl.rbtnExternal.Checked = True
               End Sub)
    End Sub

    Private Shared Function Monitor(ByVal app As AppHarness, ByVal name As String) As String
        Return app.Ui(Function() AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, name).Text)
    End Function

    <Fact>
    Public Sub Edit_TypeMenuCutPasteRowJumpAndCycle()
        Using app As New AppHarness()
            app.Login()
            MakeProgram(app, "1", "10,1.25,0", "20,2,1", "abc,0.01,2")
            ' Presets show four decimals and times one decimal: 1.25 shows as 1.3 and 0.01 as 0.1.
            ' A non-numeric preset such as "abc" is left empty.
            Assert.Equal({"10.0000|1.3|STEP", "20.0000|2.0|SWEEP", "|0.1|OUT OFF"}, app.Ui(Function() Rows(3)))
            ' 繰返し回数は 65535 に丸め、外部ステップ選択中はプログラム運転側へも写る
            app.Ui(Sub() AppHarness.TypeEnter(Ctl, "txtEddProgCycle2", "70000"))
            Assert.Equal({"65535", "65535"}, app.Ui(Function() {Ctl.txtEddProgCycle2.Text, Ctl.txtSelProgCycle.Text}))
            ' 2、3 行目を切り取って 5 行目へ貼り付ける
            app.Ui(Sub()
                       Grid.CurrentCell = Grid(0, 1)
                       ' All three cells of rows 1 and 2 are selected, so the cut takes whole
                       ' rows.
                       For r = 1 To 2 : For c = 0 To 2 : Grid(c, r).Selected = True : Next : Next
                       Key(Keys.Control Or Keys.X)
                       Grid.CurrentCell = Grid(0, 4)
                       Key(Keys.Control Or Keys.V)
                   End Sub)
            ' Cut empties rows 1 and 2 instead of removing them, and pasting at row 4 fills rows 4
            ' and 5. Rows 1 to 3 are therefore empty.
            Assert.Equal({"10.0000|1.3|STEP", "||", "||", "||", "20.0000|2.0|SWEEP", "|0.1|OUT OFF"}, app.Ui(Function() Rows(6)))
            ' The typed 5000 leads to index 4999, so the box counts rows from 1. The grid both
            ' selects that row and scrolls it to the top.
            app.Ui(Sub() AppHarness.TypeEnter(Ctl, "txtScrollRow", "5000"))
            Assert.Equal(4999, app.Ui(Function() Grid.CurrentCellAddress.Y))
            Assert.Equal(4999, app.Ui(Function() Grid.FirstDisplayedScrollingRowIndex))
        End Using
    End Sub

    ''' <summary>プログラムファイル（タブ区切り）を書く。行は "プリセット|時間|種類"</summary>
    Private Shared Function WriteFile(ByVal kind As String, ParamArray lines() As String) As String
        Dim f = IO.Path.GetTempFileName()
        ' The header is tab-joined with the kind last. Each body line has "|" turned into tabs.
        IO.File.WriteAllLines(f, {String.Join(vbTab, "Program Data", "VER1", "SC2", "X", kind)}.Concat(lines.Select(Function(l) l.Replace("|", vbTab))))
        Return f
    End Function

    ''' <summary>メニューがファイルダイアログの後にパスで呼ぶ処理（開く OpenEditFile_Ext／名前を付けて保存 SaveEditFile2）</summary>
    Private Shared Function CallFile(ByVal app As AppHarness, ByVal name As String, ByVal f As String) As Object
        ' Reflection calls the private instance method directly, skipping the file dialog the menu
        ' would show.
        Return app.Ui(Function() GetType(frmMain).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(app.Main, {f}))
    End Function

    <Fact>
    Public Sub Files_OpenSaveNewAndAFileOfTheWrongKindIsRefused()
        ' The body is the repetition count "3", then "0", then the name "prog", then two rows. The
        ' repetition count and name are checked after opening.
        Dim body = {"3", "0", "prog", "10.0000|1.0|STEP", "20.0000|2.0|SWEEP"}
        Dim ext = WriteFile("EXT", body), int = WriteFile("INT", body), saved = IO.Path.GetTempFileName()
        Using app As New AppHarness()
            app.Login()
            Assert.True(CBool(CallFile(app, "OpenEditFile_Ext", ext)))
            Assert.Equal({"10.0000|1.0|STEP", "20.0000|2.0|SWEEP", "||"}, app.Ui(Function() Rows(3)))
            Assert.Equal({"3", "prog"}, app.Ui(Function() {Ctl.txtEddProgCycle2.Text, Ctl.txtEddProgName2.Text}))
            CallFile(app, "SaveEditFile2", saved)
            ' Apart from the header, the saved file must match the opened one line for line. Of
            ' the header, only its last field is checked.
            Assert.Equal(IO.File.ReadAllLines(ext).Skip(1), IO.File.ReadAllLines(saved).Skip(1))
            Assert.EndsWith(vbTab & "EXT", IO.File.ReadAllLines(saved)(0))
            ' 内部ステップのファイルは断られ、編集中のプログラムは残る
            Assert.False(CBool(CallFile(app, "OpenEditFile_Ext", int)))
            Assert.True(app.MessageSeen("フォーマットが不正"))
            ' The first row of the program edited before the refused open is still in the grid.
            Assert.Equal("10.0000|1.0|STEP", app.Ui(Function() Rows(1)(0)))
            ' 新規作成：編集中のものを保存するかには「いいえ」
            app.Answer = "No"
            app.Ui(Sub() app.Main.tsmiNewExt.PerformClick())
            Assert.True(app.MessageSeen("保存しますか"))
            ' After New, the grid reads as a single empty row and the repetition count is "0".
            Assert.Equal({"||"}, app.Ui(Function() Rows(1)))
            Assert.Equal("0", app.Ui(Function() Ctl.txtEddProgCycle2.Text))
        End Using
        For Each f In {ext, int, saved} : IO.File.Delete(f) : Next
    End Sub

    <Fact>
    Public Sub Run_StepsTheRowsForItsRepetitionsThenSwitchesTheOutputOff()
        Using app As New AppHarness()
            app.Login()
            ' The rows are a 5 V step, a 10 V sweep and a 2 V step, run twice. chkProgStop makes
            ' output go off at the end.
            MakeProgram(app, "2", "5,1,0", "10,1,1", "2,1,0")
            app.Ui(Sub()
                       Ctl.chkProgStop.Checked = True
                       ' The log is cleared just before Start, so Received holds only this run's
                       ' commands.
                       app.Device.ClearLog()
                       AppHarness.Member(Of Button)(Ctl, "btnPrgStart").PerformClick()
                   End Sub)
            Assert.True(app.WaitFor(Function() Monitor(app, "lblMeasVolt") = "5.000"))
            ' "2 / 2" shows the second of two repetitions under way.
            Assert.True(app.WaitFor(Function() Monitor(app, "lblPrgLoop") = "2 / 2"))
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_OFF AndAlso Not app.Device.Output))
            ' 受け取った設定値（同じ値の続きは一つに）：回ごとに 5 V、10 V へ上がるランプ、2 V
            Dim sent = app.Device.Received().Where(Function(c) c.StartsWith("VOLT ") OrElse c.StartsWith("OUTP ")).ToList()
            Assert.Equal("OUTP 0", sent.Last(Function(c) c.StartsWith("OUTP ")))
            ' Only VOLT commands before the final OUTP 0 are kept. Each value is parsed with Val
            ' after the five-character "VOLT " prefix.
            Dim volts = sent.Take(sent.LastIndexOf("OUTP 0")).Where(Function(c) c.StartsWith("VOLT ")).Select(Function(c) Val(c.Substring(5))).ToList()
            ' Consecutive duplicates are dropped, so a value held over several sends counts once.
            volts = volts.Where(Function(v, i) i = 0 OrElse v <> volts(i - 1)).ToList()
            ' Splitting the joined values on " 2" cuts a pass at each 2 V step. For example, "5 6
            ' 8 10 2 5 7 9 10 2" gives "5 6 8 10" and "5 7 9 10".
            Dim passes = String.Join(" ", volts).Split({" 2"}, StringSplitOptions.RemoveEmptyEntries).Select(Function(p) p.Trim().Split(" "c).Select(AddressOf Val).ToList()).ToList()
            Assert.Equal(2, passes.Count)
            For Each p In passes
                ' Each pass must start at 5, have at least five distinct values, reach 9 or more,
                ' and rise strictly, which shows the sweep was sent as a ramp. The joined values
                ' form the failure message.
                Assert.True(p(0) = 5 AndAlso p.Count >= 5 AndAlso p.Max() >= 9 AndAlso p.Zip(p.Skip(1), Function(a, b) a < b).All(Function(x) x), String.Join(" ", volts))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Stop_EndsAnEndlessRunAndLeavesTheOutputOn()
        Using app As New AppHarness()
            app.Login()
            ' A repetition count of 0 makes the run endless, shown as "Loop" on the monitor.
            MakeProgram(app, "0", "5,0.5,0", "6,0.5,0")
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnPrgStart").PerformClick())
            ' Waiting for the monitor to read "2 / Loop" ensures the endless run is under way
            ' before New is tried.
            Assert.True(app.WaitFor(Function() Monitor(app, "lblPrgLoop") = "2 / Loop"))
            ' 運転中は新規作成できない
            app.Ui(Sub() app.Main.tsmiNewExt.PerformClick())
            Assert.True(app.MessageSeen("RUN中のため"))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnPrgStop").PerformClick())
            ' Stop returns the app to APP_OUTPUT_ON rather than OFF.
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_ON))
            ' The VOLT count taken before a 1.5-second sleep, three times the 0.5-second step
            ' time, must not grow, showing that stepping stopped.
            Dim n = app.Device.Received().Count(Function(c) c.StartsWith("VOLT "))
            Thread.Sleep(1500)
            Assert.Equal(n, app.Device.Received().Count(Function(c) c.StartsWith("VOLT ")))
            Assert.True(app.Device.Output)
            ' After Stop, the repetition box can be edited again.
            Assert.True(app.Ui(Function() Ctl.txtEddProgCycle2.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub Run_IsRefusedForARowOverTheRatingOrAnEmptyProgram()
        ' Row 2 holds 99999, which is over the rating. The empty third body line is the program
        ' name.
        Dim f = WriteFile("EXT", "1", "0", "", "5.0000|1.0|STEP", "99999|1.0|STEP")
        Using app As New AppHarness()
            app.Login()
            ' ファイルから読んだ値は丸めずに残る
            Assert.True(CBool(CallFile(app, "OpenEditFile_Ext", f)))
            app.Ui(Sub()
                       AppHarness.Member(Of TabControl)(Ctl, "tabControl").SelectedIndex = 0
                       Ctl.rbtnExternal.Checked = True
                       ' Start is refused with a message naming row 2.
                       AppHarness.Member(Of Button)(Ctl, "btnPrgStart").PerformClick()
                   End Sub)
            Assert.True(app.MessageSeen("2行目に定格を超える値"))
            app.Answer = "No"
            app.Ui(Sub()
                       ' New with "No" leaves an empty program, so Start is refused for having no
                       ' valid rows.
                       app.Main.tsmiNewExt.PerformClick()
                       AppHarness.Member(Of TabControl)(Ctl, "tabControl").SelectedIndex = 0
                       AppHarness.Member(Of Button)(Ctl, "btnPrgStart").PerformClick()
                   End Sub)
            Assert.True(app.MessageSeen("有効なプログラム編集行がありません"))
            ' Neither refusal sent a mode or voltage command, and the app stays in the output-off
            ' state.
            Assert.DoesNotContain(app.Device.Received(), Function(c) c.StartsWith("OUTP:MODE ") OrElse c.StartsWith("VOLT "))
            Assert.Equal(frmMain.AppStateNum.APP_OUTPUT_OFF, app.Ui(Function() app.Main.intAppStat))
        End Using
        IO.File.Delete(f)
    End Sub

End Class
