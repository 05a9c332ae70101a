' 内部ステッププログラム：表の編集、ファイル、装置への登録・削除、読み出し、最大行数、選択・運転・停止
Public Class ProgramTests

    ''' <summary>
    ''' Shortcut to the harness's control form, which every helper and test below reads through.
    ''' </summary>
    Private Shared ReadOnly Property Ctl As frmControl
        Get
            Return AppHarness.Forms.frmControl
        End Get
    End Property

    ''' <summary>表のセルに入力して確定する（制御種別は右クリックメニューの項目を選ぶ）</summary>
    Private Shared Sub TypeCell(ByVal col As Integer, ByVal row As Integer, ByVal text As String)
        Dim g = Ctl.DataGridView1
        g.CurrentCell = g(col, row)
        ' The kind column (index 2) takes no typed text: the value is picked from the context
        ' menu, where "STEP" chooses item 1, "SWEEP" chooses item 2 and any other text, such as
        ' "OUT OFF", chooses item 3.
        If col = 2 Then
            Call If(text = "STEP", Ctl.ToolStripMenuItem1, If(text = "SWEEP", Ctl.ToolStripMenuItem2, Ctl.ToolStripMenuItem3)).PerformClick()
            Return
        End If
        ' Entering edit mode and ending it with EndEdit commits the text through the grid's own
        ' edit path, so the form's handling of a committed cell runs as it would for typed input,
        ' including the formatting the first test checks.
        g.BeginEdit(True)
        g.EditingControl.Text = text
        g.EndEdit()
    End Sub

    ''' <summary>
    ''' Cells are given in reading order, three per row: index i lands in column i Mod 3 of row i \
    ''' 3, so the fifth value (i = 4) goes to column 1 of row 1.
    ''' </summary>
    Private Shared Sub TypeRows(ByVal ParamArray cells As String())
        For i = 0 To cells.Length - 1
            TypeCell(i Mod 3, i \ 3, cells(i))
        Next
    End Sub

    ''' <summary>
    ''' Joins the three cell values of row i with commas; an empty row reads ",,", which the tests
    ''' use to check cleared rows.
    ''' </summary>
    Private Shared Function Row(ByVal i As Integer) As String
        Dim g = Ctl.DataGridView1
        Return g(0, i).Value & "," & g(1, i).Value & "," & g(2, i).Value
    End Function

    ''' <summary>
    ''' Returns the click as a deferred action so it can be passed to app.Ui and run on the UI
    ''' thread; the button is looked up by name through the harness.
    ''' </summary>
    Private Shared Function Click(ByVal name As String) As Action
        Return Sub() AppHarness.Member(Of Button)(Ctl, name).PerformClick()
    End Function

    ''' <summary>非公開フィールドを基底クラスまでさかのぼって取る</summary>
    Private Shared Function Field(ByVal obj As Object, ByVal name As String) As Object
        ' Walks up from the object's runtime type until some class declares a non-public instance
        ' field of that name; the name must exist somewhere in the chain, or the walk runs out of
        ' base types.
        Dim t = obj.GetType
        Do Until t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(obj)
    End Function

    ''' <summary>メニューを選び、開いたファイルダイアログ（Mono）にファイル名を入れて開く／保存を押す</summary>
    Private Shared Sub FileMenu(ByVal item As ToolStripMenuItem, ByVal path As String)
        ' The forms already open before the click are remembered, so the helper answers only a
        ' dialog that this click opened.
        Dim old = Application.OpenForms.Cast(Of Form).ToList(), c As Control = Ctl, done As Boolean
        ' Runs on the UI thread: finds the new visible dialog window, reaches the file dialog
        ' object held in its owner field, types the path into the file name box and presses the
        ' open/save button.
        Dim answer As Action = Sub()
                                   Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "DialogForm" AndAlso x.Visible AndAlso Not old.Contains(x))
                                   If f Is Nothing OrElse done Then Return
                                   Dim dlg = Field(f, "owner")
                                   CType(Field(dlg, "fileNameComboBox"), ComboBox).Text = path
                                   CType(Field(dlg, "openSaveButton"), Button).PerformClick()
                               End Sub
        ' The menu click blocks inside the dialog's modal loop, so a background thread posts the
        ' answer every 100 ms with BeginInvoke, and the modal loop runs it; posting stops once
        ' done is set.
        Call New Thread(Sub()
                            Do Until done
                                Thread.Sleep(100)
                                ' BeginInvoke can throw InvalidOperationException when the control
                                ' has no usable handle; the poll simply tries again on the next
                                ' pass.
                                Try
                                    If Not done Then c.BeginInvoke(answer)
                                Catch ex As InvalidOperationException
                                End Try
                            Loop
                        End Sub) With {.IsBackground = True}.Start()
        ' Returns only after the dialog has closed; setting done then keeps later posts from
        ' typing into some other dialog.
        item.PerformClick()
        done = True
    End Sub

    ''' <summary>一時フォルダに行を書いた .csv</summary>
    Private Shared Function TempCsv(ByVal ParamArray lines As String()) As String
        ' Each call makes its own randomly named folder under the temp path, so tests never share
        ' or overwrite a file; the path is returned through the function name.
        TempCsv = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName, "t.csv")
        IO.File.WriteAllLines(TempCsv, lines)
    End Function

    ''' <summary>スタンドインに登録済みのプログラム（電圧、秒、種別の並び）</summary>
    Private Shared Function Stored(ByVal cycle As Integer, ByVal ParamArray rows As Double()) As DeviceStub.StoredProgram
        ' Rows come as flat triples of preset, seconds and kind, e.g. Stored(1, 5, 1, 1) gives one
        ' row of 5 for 1 second with kind 1; the body is encoded with the same two arguments the
        ' tests later pass to Decode.
        Dim r As New List(Of DeviceStub.ProgramRow)
        For i = 0 To rows.Length - 1 Step 3
            r.Add(New DeviceStub.ProgramRow(rows(i), rows(i + 1), CInt(rows(i + 2))))
        Next
        Return New DeviceStub.StoredProgram With {.Cycle = cycle, .Name = "P", .Body = DeviceStub.StoredProgram.Encode(r, 65536, 100)}
    End Function

    <Fact>
    Public Sub EditGrid_FormatsAndClampsRows_AValuePastTheLimitIsMarkedAndRefused()
        ' The file's first data row is in range and its second holds 2000, which the test later
        ' expects to be marked red in row 1.
        Dim path = TempCsv("Program Data" & vbTab & "VER1" & vbTab & "INT", "1", "0", "", "10" & vbTab & "1" & vbTab & "STEP", "2000" & vbTab & "1" & vbTab & "STEP")
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       ' Expected results below: 5000 is cut back to 1000.0000, 2.345 rounds to
                       ' 2.35 and 0.001 is raised to 0.01, with presets shown to four decimals and
                       ' times to two.
                       TypeRows("12.5", "1", "STEP", "5000", "2.345", "SWEEP", "3", "0.001", "OUT OFF")
                       ' A cycle count of 70000 is expected to be held at 65535.
                       AppHarness.TypeEnter(Ctl, "txtEddProgCycle", "70000")
                   End Sub)
            Assert.Equal({"12.5000,1.00,STEP", "1000.0000,2.35,SWEEP", "3.0000,0.01,OUT OFF"}, app.Ui(Function() {Row(0), Row(1), Row(2)}))
            Assert.Equal("65535", app.Ui(Function() Ctl.txtEddProgCycle.Text))
            ' 2 行を切り取って 5 行目へ貼り付けると、2 行とも元のまま戻る
            app.Ui(Sub()
                       Dim g = Ctl.DataGridView1
                       g.CurrentCell = g(0, 0)
                       For r = 0 To 1 : For c = 0 To 2 : g(c, r).Selected = True : Next : Next
                       ' Key presses go through the grid's protected OnKeyDown, raised by the
                       ' harness, with rows 0 and 1 fully selected for the cut and row 4 made
                       ' current before the paste.
                       AppHarness.Raise(g, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.X))
                       g.CurrentCell = g(0, 4)
                       AppHarness.Raise(g, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
                   End Sub)
            ' Rows 0 and 1 are left empty by the cut, row 2 is untouched, and the pasted block
            ' fills rows 4 and 5.
            Assert.Equal({",,", ",,", "3.0000,0.01,OUT OFF", ",,", "12.5000,1.00,STEP", "1000.0000,2.35,SWEEP"}, app.Ui(Function() Enumerable.Range(0, 6).Select(AddressOf Row).ToArray()))
            ' ファイルから読んだ定格超えの値は赤く示され、登録されない
            app.Answer = "No"
            app.Ui(Sub() FileMenu(app.Main.tsmiOpenInt, path))
            Assert.Equal(Color.Red, app.Ui(Function() Ctl.DataGridView1(0, 1).Style.BackColor))
            ' The log is cleared so the check below sees only what the registration attempt sends.
            app.Device.ClearLog()
            app.Answer = "Yes"
            app.Ui(Click("btnPrgRegist"))
            Assert.True(app.MessageSeen("over the Rated Value") OrElse app.MessageSeen("装置定格を超えた"))
            ' No register command may reach the device while a marked value remains in the grid.
            Assert.DoesNotContain(app.Device.Received(), Function(c) c.StartsWith("OUTP:PROG:REG "))
            ' CV → CP を Yes で受けて行を入れると、CV へ戻すときも確認され、見出しが従う
            app.Ui(Sub() Ctl.cmbEddProgMode.SelectedIndex = 0)
            app.Ui(Sub() Ctl.cmbEddProgMode.SelectedIndex = 2)
            app.Ui(Sub() TypeRows("1", "1", "STEP"))
            ' Messages is shared with the harness, so it is cleared under its lock; only the
            ' confirmation raised by the switch back should then be seen.
            SyncLock app.Messages
                app.Messages.Clear()
            End SyncLock
            app.Ui(Sub() Ctl.cmbEddProgMode.SelectedIndex = 0)
            Assert.True(app.MessageSeen("changing the Output Mode") OrElse app.MessageSeen("動作モードを変更"))
            ' Accepting the switch back also clears the entered row while restoring the voltage
            ' heading.
            Assert.Equal({"Preset [V]", ",,"}, app.Ui(Function() {Ctl.DataGridView1.Columns(0).HeaderText, Row(0)}))
        End Using
    End Sub

    <Fact>
    Public Sub File_SaveNewOpen_AndAFileWithoutTheTagIsRefused()
        Dim bad = TempCsv("Program Data" & vbTab & "VER2", "1", "0", "x")
        Dim path = IO.Path.Combine(IO.Path.GetDirectoryName(bad), "p.csv")
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       TypeRows("10", "1.5", "STEP", "20", "2", "SWEEP")
                       Ctl.txtEddProgName.Text = "file"
                       FileMenu(app.Main.tsmiSaveInt, path)
                   End Sub)
            Dim lines = IO.File.ReadAllLines(path)
            ' After the header come two lines of 0 and the program name, then one tab-separated
            ' line per grid row; the first empty row is written as two tabs.
            Assert.Equal({"0", "0", "file", "10.0000" & vbTab & "1.50" & vbTab & "STEP", "20.0000" & vbTab & "2.00" & vbTab & "SWEEP", vbTab & vbTab},
                         lines.Skip(1).Take(6))
            Assert.Equal("Program Data" & vbTab & "VER1" & vbTab & "SC2" & vbTab & "RZ-X-SIM" & vbTab & "INT", lines(0))
            ' The four leading lines plus one line for each of 1000 grid rows, empty ones
            ' included.
            Assert.Equal(4 + 1000, lines.Length)
            Assert.Contains("p.csv", app.Ui(Function() app.Main.Text))
            ' New clears the grid before the saved file is opened again, so the values read back
            ' must come from the file.
            app.Ui(Sub() app.Main.tsmiNewInt.PerformClick())
            Assert.Equal(",,", app.Ui(Function() Row(0)))
            app.Answer = "No"
            app.Ui(Sub() FileMenu(app.Main.tsmiOpenInt, path))
            Assert.Equal("20.0000,2.00,SWEEP", app.Ui(Function() Row(1)))
            Assert.Equal("file", app.Ui(Function() Ctl.txtEddProgName.Text))
            ' This file's header differs from the accepted one; the error message is polled with
            ' WaitFor rather than checked once.
            app.Ui(Sub() FileMenu(app.Main.tsmiOpenInt, bad))
            Assert.True(app.WaitFor(Function() app.MessageSeen("is format error") OrElse app.MessageSeen("フォーマットが不正")))
        End Using
    End Sub

    <Fact>
    Public Sub Register_TheSupplyHoldsTheBytes_AHeaderChangeGoesAlone_AndDelete()
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       ' Program number index 1 corresponds to the stub's slot 1, which is read
                       ' below.
                       Ctl.cmbEddProgNum.SelectedIndex = 1
                       TypeRows("10", "1", "STEP", "20.5", "0.25", "SWEEP")
                       Ctl.txtEddProgName.Text = "abc"
                       AppHarness.TypeEnter(Ctl, "txtEddProgCycle", "3")
                   End Sub)
            app.Ui(Click("btnPrgRegist"))
            Dim p = app.Device.Programs(1)
            Assert.NotNull(p)
            ' The stored header holds mode CV, cycle 3 and name abc, and two rows encode to a
            ' 20-byte body in the stub's format.
            Assert.Equal({"CV", "3", "abc", "20"}, {p.Mode, p.Cycle.ToString, p.Name, p.Body.Length.ToString})
            ' Decoding with the same arguments as Encode gives back each row's preset, seconds and
            ' kind, with STEP read as kind 1 and SWEEP as kind 2.
            Assert.Equal({10.0, 1.0, 1.0, 20.5, 0.25, 2.0}, p.Decode(65536, 100).SelectMany(Function(r) {r.Preset, r.Seconds, CDbl(r.Kind)}))
            ' After registering, no send flag is left set and no Dialog1 window stays open.
            Assert.False(app.Ui(Function() app.Main.blnSndProg OrElse Application.OpenForms.OfType(Of Dialog1).Any()))
            ' 名前だけの変更はヘッダーだけを送り、装置は本体を残す
            app.Ui(Sub() Ctl.txtEddProgName.Text = "xyz")
            app.Ui(Click("btnPrgRegist"))
            ' The header command ends in 0 and carries no body; the stub keeps the very same body
            ' array, which Assert.Same checks by reference.
            Assert.True(app.Device.WaitForCommand("OUTP:PROG:REG 1,CV,3,""xyz"",0", 5000))
            Assert.True(app.WaitFor(Function() app.Device.Programs(1).Name = "xyz"))
            Assert.Same(p.Body, app.Device.Programs(1).Body)
            ' Deleting empties the device slot and then clears the editor; both results are polled
            ' with WaitFor.
            app.Ui(Click("btnPrgDel"))
            Assert.True(app.WaitFor(Function() app.Device.Programs(1) Is Nothing))
            Assert.True(app.WaitFor(Function() Row(0) = ",,"))
        End Using
    End Sub

    <Fact>
    Public Sub ReadBack_AfterARestartTheEditorShowsTheStoredRows()
        ' One stub server is shared by two harness sessions, so the program stored in the first is
        ' still there when the second logs in.
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub()
                       Ctl.cmbEddProgNum.SelectedIndex = 2
                       ' 9999.99 seconds is expected back unchanged, and the OUT OFF kind is kept
                       ' as well.
                       TypeRows("5", "0.5", "STEP", "7.25", "9999.99", "OUT OFF")
                       Ctl.txtEddProgName.Text = "keep"
                   End Sub)
            app.Ui(Click("btnPrgRegist"))
            Assert.NotNull(device.Programs(2))
        End Using
        Using app As New AppHarness(device)
            app.Login()
            ' In the fresh session nothing is typed; selecting the number alone fills the editor,
            ' so the rows must come from the device.
            app.Ui(Sub() Ctl.cmbEddProgNum.SelectedIndex = 2)
            Assert.Equal({"5.0000,0.50,STEP", "7.2500,9999.99,OUT OFF", ",,"}, app.Ui(Function() {Row(0), Row(1), Row(2)}))
            Assert.Equal("keep", app.Ui(Function() Ctl.txtEddProgName.Text))
        End Using
    End Sub

    <Fact>
    Public Sub MaxRows_TheGridAndProgramNumbersFollowTheDevice()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' Slot 0 is filled before start; after the row change the selection is expected to be back
        ' at index 0 showing "----".
        device.Programs(0) = Stored(1, 5, 1, 1)
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub()
                       ' Button2 is pressed before 2000 is chosen; the test then polls both the
                       ' stub and the grid for 2000 rows.
                       Ctl.Button2.PerformClick()
                       Ctl.cmbProgRows.SelectedItem = "2000"
                   End Sub)
            Assert.True(app.WaitFor(Function() device.Rows = 2000 AndAlso Ctl.DataGridView1.RowCount = 2000))
            ' With 2000 rows both program number lists are expected to hold 10 entries.
            Assert.True(app.WaitFor(Function() Ctl.cmbEddProgNum.Items.Count = 10 AndAlso Ctl.cmbSelProgNum.Items.Count = 10))
            Assert.Equal(2000, app.Ui(Function() app.Main.intProgRows))
            Assert.True(app.WaitFor(Function() Ctl.cmbSelProgNum.SelectedIndex = 0 AndAlso Ctl.txtSelProgMode.Text = "----"))
        End Using
    End Sub

    <Fact>
    Public Sub Run_MonitorShowsPositionAndRepetition_OutputOffAtTheEnd_AndStop()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' Two rows of 0.6 seconds each keep a run of two cycles short.
        device.Programs(1) = Stored(1, 5, 0.6, 1, 10, 0.6, 1)
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub()
                       Ctl.cmbSelProgNum.SelectedIndex = 1
                       AppHarness.TypeEnter(Ctl, "txtSelProgCycle", "2")
                       Ctl.chkProgStop.Checked = True
                   End Sub)
            ' Selection index 1 reaches the device as program 2, alongside a loop count of 2 and a
            ' stop flag of 1.
            Assert.True(app.WaitFor(Function() device("OUTP:PROG:LOOP") = 2 AndAlso device("OUTP:PROG:STOP") = 1 AndAlso device("OUTP:PROG:SEL") = 2))
            app.Ui(Click("btnPrgStart"))
            ' The monitor must show the second row of the first cycle, then the second cycle, as
            ' the run advances.
            Assert.True(app.WaitFor(Function() AppHarness.Forms.frmMonitor.lblPrgLoop.Text = "1 / 2" AndAlso AppHarness.Forms.frmMonitor.lblPrgIndex.Text = "2 / 2"))
            Assert.True(app.WaitFor(Function() AppHarness.Forms.frmMonitor.lblPrgLoop.Text = "2 / 2"))
            ' After the last cycle the stub stops, output is off and the app returns to the
            ' output-off state, as the stop check requests.
            Assert.True(app.WaitFor(Function() Not device.Running AndAlso Not device.Output AndAlso app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_OFF))
            ' A second start, stopped by hand this time, checks the stop button rather than the
            ' run's natural end.
            app.Ui(Click("btnPrgStart"))
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_PROGRAM_RUN))
            app.Ui(Click("btnPrgStop"))
            Assert.True(app.WaitFor(Function() Not device.Running AndAlso app.Main.intAppStat <> frmMain.AppStateNum.APP_PROGRAM_RUN))
        End Using
    End Sub

    <Fact>
    Public Sub Download_ABadChecksumIsAskedAgainTwiceThenReported()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        device.Programs(3) = Stored(1, 5, 1, 1)
        ' Overwriting the first body byte makes the stored data fail its check when slot 3 is
        ' downloaded at login.
        device.Programs(3).Body(0) = 9
        Using app As New AppHarness(device)
            app.Login()
            ' Slot 3 is reported as No.4, numbering from one.
            Assert.True(app.WaitFor(Function() app.MessageSeen("Program Data No.4") OrElse app.MessageSeen("プログラムデータNo.4")))
            ' Three identical queries: the first read and two repeats.
            Assert.Equal(3, device.Received().Count(Function(c) c = "OUTP:PROG:REG? 3,0"))
        End Using
    End Sub

End Class
