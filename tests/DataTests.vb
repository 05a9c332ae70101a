' 測定ログ（CSV）と、測定データのプログラムへのインポート
Public Class DataTests

    ''' <summary>
    ''' Friend so that ImportTests can reuse both this accessor and MakeLog.
    ''' </summary>
    Friend Shared ReadOnly Property Ctl As frmControl
        Get
            Return AppHarness.Forms.frmControl
        End Get
    End Property

    ''' <summary>ログを有効にして起動し、20 V で出力を数サンプリング周期 ON にしてから OFF にする。出力中の安定した行と計測値を返す</summary>
    Friend Shared Function MakeLog(ByVal app As AppHarness, ByVal dir As String, ByRef file As String, ByRef meas As Double()) As String()
        ' FileSave is on only while Login runs and is reset in Finally, even if Login throws. The
        ' rows still expected afterwards show that logging is decided at login, while later
        ' harnesses start with it off.
        AppHarness.Settings.FileSave = True
        AppHarness.Settings.FilePath = dir
        ' A one-second sampling interval gives one row per second. The waits here and the
        ' 1.5-second sleep in the log test are sized for this.
        AppHarness.Settings.SampSec = 1
        Try
            app.Login()
        Finally
            AppHarness.Settings.FileSave = False
        End Try
        app.Ui(Sub() AppHarness.TypeEnter(Ctl, "txtPreset", "20"))
        Assert.True(app.WaitFor(Function() app.Device("VOLT") = 20))
        app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnOutOn").PerformClick())
        ' 出力 ON 直後の行はポーリングが追いつく前の値のことがあるので、モニタに電力が出た後の 2 行目から見る
        Assert.True(app.WaitFor(Function() AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, "lblMeasPow").Text = "0.040"))
        ' When no file exists yet, lines returns a single empty string, so its length is 1 and
        ' counting works before the log file is created.
        Dim lines = Function() If(IO.Directory.GetFiles(dir).Length = 0, {""}, IO.File.ReadAllLines(IO.Directory.GetFiles(dir)(0)))
        ' Skip is the current line count plus one, so one more row is dropped besides the header
        ' and earlier rows. For example, with 3 lines present, skip is 4 and the wait needs 6
        ' lines, meaning two stable rows.
        Dim skip = lines().Length + 1
        Assert.True(app.WaitFor(Function() lines().Length >= skip + 2))
        ' The stub's measurement is read while output is still on and after the rows exist. The
        ' row comparison therefore relies on the reading staying steady at 20 V.
        meas = app.Device.Measure()
        file = IO.Directory.GetFiles(dir)(0)
        ' Assigning the function name sets the return value without leaving the function, so
        ' output is still switched off before returning.
        MakeLog = lines().Skip(skip).ToArray()
        app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnOutOff").PerformClick())
        ' Returning only at APP_OUTPUT_OFF lets callers count file lines knowing that no further
        ' rows should follow.
        Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_OFF))
    End Function

    <Fact>
    Public Sub LogMeasurements_OneRowPerIntervalWhileTheOutputIsOn()
        ' Each test gets a fresh random temp directory, so the first file found in MakeLog is this
        ' run's log.
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Using app As New AppHarness()
            Dim file As String = Nothing, m As Double() = Nothing
            Dim rows = MakeLog(app, dir, file, m)
            ' The name must be 8 digits, underscore, 6 digits, then _0001.csv.
            Assert.Matches("^\d{8}_\d{6}_0001\.csv$", IO.Path.GetFileName(file))
            Assert.Equal("Address,Time,Elapsed Time,Running Position,Number of Repetition,Voltage,Current,Power,Output Mode,Status1,Status2,Status3,Status4", IO.File.ReadAllLines(file)(0))
            For Each row In rows
                Dim f = row.Split(","c)
                ' In manual operation, columns 2 to 4 hold "--" and column 8 holds the mode, CV
                ' here. The address is the local stub's.
                Assert.Equal({"127.0.0.1", "--", "--", "--", "CV"}, {f(0), f(2), f(3), f(4), f(8)})
                ' Every row must carry the voltage, current and power the stub reported, compared
                ' exactly after parsing.
                Assert.Equal({m(0), m(1), m(2)}, {CDbl(f(5)), CDbl(f(6)), CDbl(f(7))})
                ' Status1 is parsed as hexadecimal and masked with StatusOutput, so each row
                ' written while output was on must have that bit set.
                Assert.NotEqual(0UI, Convert.ToUInt32(f(9), 16) And DeviceStub.DeviceServer.StatusOutput)
                ' Status4 is written as 0x followed by eight uppercase hex digits.
                Assert.Matches("^0x[0-9A-F]{8}$", f(12))
            Next
            ' 出力 OFF の後は書かない
            Dim count = IO.File.ReadAllLines(file).Length
            ' 1.5 seconds is longer than the 1-second sampling interval, so at least one row would
            ' have been added if logging had continued.
            Thread.Sleep(1500)
            Assert.Equal(count, IO.File.ReadAllLines(file).Length)
        End Using
    End Sub

End Class

' インポートは別のクラス（run.sh がクラスごとに別プロセスで走らせる）：同じプロセスで続けると終了時にドメインのアンロードが時間切れになる
Public Class ImportTests

    Private Shared ReadOnly Property Ctl As frmControl
        Get
            Return DataTests.Ctl
        End Get
    End Property

    ''' <summary>メニューから開くファイルを選び、インポート画面で開始位置・間隔・制御時間・種別を入れて OK を押す</summary>
    Private Shared Sub Import(ByVal app As AppHarness, ByVal menu As String, ByVal file As String, ByVal startRow As String, Optional ByVal col As String = "6")
        ' The menu item is looked up on the main form by its field name.
        Dim item = AppHarness.Member(Of ToolStripMenuItem)(app.Main, menu)
        ' BeginInvoke queues the click, so the test thread does not wait on it while the modal
        ' file dialog is open.
        app.Main.BeginInvoke(Sub() item.PerformClick())
        Dim dlg As Form = Nothing
        Assert.True(app.WaitFor(Function()
                                    ' The file dialog is found by its title prefix among the open
                                    ' forms, polling until it appears.
                                    dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text.StartsWith("Import Measurement Data to"))
                                    Return dlg IsNot Nothing
                                End Function))
        app.Ui(Sub()
                   ' ファイルを開くダイアログ：ファイル名の欄に入れて「Open」
                   dlg.Controls.OfType(Of ComboBox).First(Function(c) c.Text = "").Text = file
                   dlg.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick()
               End Sub)
        Dim imp As frmImport = Nothing
        Assert.True(app.WaitFor(Function()
                                    imp = Application.OpenForms.OfType(Of frmImport).FirstOrDefault()
                                    ' A non-empty DataGridView1 shows that the import form has
                                    ' loaded its preview of the file.
                                    Return imp IsNot Nothing AndAlso imp.DataGridView1.RowCount > 0
                                End Function))
        ' 未入力のままの OK では閉じない
        app.Ui(Sub() imp.btnOK.PerformClick())
        ' If OK had accepted the empty fields, the form would have closed and Visible would be
        ' false.
        Assert.True(app.Ui(Function() imp.Visible))
        app.Ui(Sub()
                   AppHarness.TypeEnter(imp, "txtBox_StartRow", startRow)
                   AppHarness.TypeEnter(imp, "txtBox_StartColumn", col)
                   AppHarness.TypeEnter(imp, "txtBox_Interval", "1")
                   AppHarness.TypeEnter(imp, "txtBox_CtlTime", "5")
                   ' With index 1 selected and a control time of 5, the imported rows carry
                   ' "SWEEP" and 5.0, as the grid checks in the tests expect.
                   imp.cmbBox_PrgMode.SelectedIndex = 1
                   imp.btnOK.PerformClick()
               End Sub)
        ' No frmImport left open shows that OK accepted the entries and closed the form.
        Assert.True(app.WaitFor(Function() Application.OpenForms.OfType(Of frmImport).Count = 0))
        ' 閉じたダイアログ（持ち主はメイン画面）はここで破棄する。Mono では残すと終了時のファイナライザが落ち、ドメインのアンロードが時間切れになる
        app.Ui(Sub()
                   imp.Dispose()
                   dlg.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub ImportMeasuredData_FillsTheInternalAndExternalGrids()
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Using app As New AppHarness()
            Dim file As String = Nothing, m As Double() = Nothing
            ' 2 行目からの電圧欄（6 列目）
            DataTests.MakeLog(app, dir, file, m)
            ' These are the sixth-column values of every row after the header, which is what an
            ' import from row 2, column 6 should yield.
            Dim volts = IO.File.ReadAllLines(file).Skip(1).Select(Function(l) CDbl(l.Split(","c)(5))).ToArray()
            Dim n = volts.Length
            ' The Int menu fills DataGridView1 and the Ext menu fills the DataGridCol arrays, as
            ' the checks below show.
            Import(app, "tsmiImpMeasDataInt", file, "2")
            app.Ui(Sub()
                       For i = 0 To n - 1
                           Assert.Equal({volts(i), 5.0}, {CDbl(Ctl.DataGridView1(0, i).Value), CDbl(Ctl.DataGridView1(1, i).Value)})
                           Assert.Equal("SWEEP", Ctl.DataGridView1(2, i).Value)
                       Next
                       ' The cell after the last imported row is an empty string, so the import
                       ' stopped at the end of the file.
                       Assert.Equal("", Ctl.DataGridView1(0, n).Value)
                   End Sub)
            Import(app, "tsmiImpMeasDataExt", file, "2")
            app.Ui(Sub()
                       ' The external side holds strings: the time appears as "5.0" and entries
                       ' past the end are Nothing.
                       Assert.Equal(volts(n - 1), CDbl(Ctl.DataGridCol0(n - 1)))
                       Assert.Equal({"5.0", "SWEEP"}, {Ctl.DataGridCol1(n - 1), Ctl.DataGridCol2(n - 1)})
                       Assert.Null(Ctl.DataGridCol0(n))
                   End Sub)
            ' BOM 付き UTF-8 のファイルも 1 行目の 1 列目から読める
            Dim bom = IO.Path.Combine(dir, "bom.csv")
            ' WriteAllText with Text.Encoding.UTF8 writes a byte order mark first. The first value
            ' must still read as 1.5, so the mark must not stick to it.
            IO.File.WriteAllText(bom, "1.5,a" & vbLf & "2.5,b" & vbLf, Text.Encoding.UTF8)
            Import(app, "tsmiImpMeasDataInt", bom, "1", "1")
            ' Imported values appear in the grid with four decimals.
            Assert.Equal({"1.5000", "2.5000", ""}, app.Ui(Function() {Ctl.DataGridView1(0, 0).Value, Ctl.DataGridView1(0, 1).Value, Ctl.DataGridView1(0, 2).Value}))
            ' 見出しのあとの空行：改行コードは最初の 1 つで数え、行の位置がずれない
            Dim blank = IO.Path.Combine(dir, "blank.csv")
            IO.File.WriteAllText(blank, "V,A" & vbCrLf & vbCrLf & "3.5,a" & vbCrLf & "4.5,b" & vbCrLf)
            ' Start row 3 skips the header and the blank line. The values land in rows 0 and 1
            ' only if the CRLF pair was counted as one line break.
            Import(app, "tsmiImpMeasDataInt", blank, "3", "1")
            Assert.Equal({"3.5000", "4.5000", ""}, app.Ui(Function() {Ctl.DataGridView1(0, 0).Value, Ctl.DataGridView1(0, 1).Value, Ctl.DataGridView1(0, 2).Value}))
            ' 最後の行に改行がないファイルも、最後の行まで取り込む
            Dim last = IO.Path.Combine(dir, "last.csv")
            IO.File.WriteAllText(last, "V,A" & vbCrLf & "6.5,a" & vbCrLf & "7.5,b")
            Import(app, "tsmiImpMeasDataInt", last, "2", "1")
            Assert.Equal({"6.5000", "7.5000", ""}, app.Ui(Function() {Ctl.DataGridView1(0, 0).Value, Ctl.DataGridView1(0, 1).Value, Ctl.DataGridView1(0, 2).Value}))
            ' 1 行目（見出し）の電圧欄は数値でない：メッセージを出し、何も取り込まない
            Import(app, "tsmiImpMeasDataInt", file, "1")
            ' The message names the column (6) and the row (1) that held the non-numeric value.
            Assert.True(app.MessageSeen("6列の1行目に不正な値があります"))
            ' The first cell is empty afterwards, so the refused import also leaves none of the
            ' previous import's values there.
            Assert.Equal("", app.Ui(Function() Ctl.DataGridView1(0, 0).Value))
        End Using
    End Sub

End Class
