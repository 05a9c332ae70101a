' ファンクション設定：読出し、変更して送信、ファンクション設定ファイルの保存と読込み
Public Class FunctionTests

    Private Shared ReadOnly Property Fn As frmFunction
        Get
            Return AppHarness.Forms.frmFunction
        End Get
    End Property

    ''' <summary>全項目の読出しが終わったか（最後の応答で立つ）</summary>
    Private Shared Function Loaded(ByVal app As AppHarness) As Boolean
        ' blnFncRcvEnd is read by name through Member. The form must also be visible.
        Return app.WaitFor(Function() Fn.Visible AndAlso AppHarness.Member(Of Boolean)(Fn, "blnFncRcvEnd"))
    End Function

    ''' <summary>Option > ファンクション設定で開く（Show）</summary>
    Private Shared Sub Open(ByVal app As AppHarness)
        app.Login()
        ' The menu click shows the function form, and Loaded waits until all of its settings have
        ' been read.
        app.Ui(Sub() app.Main.tsmiFunction.PerformClick())
        Assert.True(Loaded(app))
    End Sub

    ''' <summary>ボタンを押し、開いたファイルダイアログ（Mono の DialogForm）にパスを入れて確定する</summary>
    Private Shared Sub ClickWithFile(ByVal app As AppHarness, ByVal btn As Button, ByVal path As String)
        app.Ui(Sub()
                   ' PerformClick does not return until the modal dialog closes. A UI-thread timer
                   ' therefore polls every 100 ms and fills the dialog from inside that modal
                   ' loop.
                   Dim t As New Windows.Forms.Timer With {.Interval = 100}
                   AddHandler t.Tick, Sub()
                                          ' The dialog form is found by the type name DialogForm,
                                          ' and its owner field gives the FileDialog.
                                          Dim f = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType.Name = "DialogForm")
                                          If f Is Nothing Then Return
                                          t.Stop()
                                          Dim dlg = AppHarness.Member(Of FileDialog)(f, "owner")
                                          Const flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                          ' The timer is stopped first so it cannot act twice. The
                                          ' path then goes into the private fileNameComboBox, and
                                          ' openSaveButton confirms it.
                                          CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dlg), ComboBox).Text = path
                                          CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dlg), Button).PerformClick()
                                      End Sub
                   t.Start()
                   btn.PerformClick()
                   ' The timer is disposed only after PerformClick returns, that is, after the
                   ' dialog has closed.
                   t.Dispose()
               End Sub)
    End Sub

    <Fact>
    Public Sub Read_ShowsTheDeviceFunctionSettings()
        ' The stub's values are set before the harness starts, so they are in place for the first
        ' read.
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        device("VOLT:SLEW:RIS") = 2.5
        device("CURR:SLEW:FALL") = 0.75
        device("CURR:EXT:SOUR") = 1
        device("SYST:KLOC:MODE") = 2
        device("SYST:COMM:LAN:SMAS") = 16
        device("SYST:COMM:LAN:PORT") = 50000
        device.Addresses("SYST:COMM:LAN:IPAD") = "10.1.2.3"
        device.Addresses("SYST:COMM:LAN:GAT") = "10.1.2.254"
        Using app As New AppHarness(device)
            Open(app)
            app.Ui(Sub()
                       Assert.Equal("2.500", Fn.TxtVoltSlewRis.Text)
                       ' VOLT:SLEW:FALL was not set and reads "10.000" from the stub.
                       Assert.Equal("10.000", Fn.TxtVoltSlewFall.Text)
                       Assert.Equal("0.750", Fn.TxtCurrSlewFall.Text)
                       Assert.Equal(1, Fn.CmbCurrExtSour.SelectedIndex)
                       Assert.Equal(2, Fn.CmbSystKlocMode.SelectedIndex)
                       ' The address is split over four boxes, which are joined with dots for the
                       ' check.
                       Assert.Equal("10.1.2.3", String.Join(".", Fn.TxtSystCommLanIpad1.Text, Fn.TxtSystCommLanIpad2.Text, Fn.TxtSystCommLanIpad3.Text, Fn.TxtSystCommLanIpad4.Text))
                       Assert.Equal("10.1.2.254", String.Join(".", Fn.TxtSystCommLanGat1.Text, Fn.TxtSystCommLanGat2.Text, Fn.TxtSystCommLanGat3.Text, Fn.TxtSystCommLanGat4.Text))
                       Assert.Equal("16", Fn.TxtSystCommLanSmas.Text)
                       Assert.Equal("50000", Fn.TxtSystCommLanPort.Text)
                   End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub Send_OnlyChangedValuesReachTheDeviceAndAnOutOfRangeSlewIsClamped()
        ' 数値の応答でも、設定コマンドの応答は読出し値として画面に入らない
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort()) With {.AckText = "0"}
        Using app As New AppHarness(device)
            Open(app)
            app.Ui(Sub()
                       AppHarness.TypeEnter(Fn, "TxtVoltSlewRis", "2.5")
                       ' 確定した値のあとに数値でない入力を Enter すると受信値に戻り、送らない
                       AppHarness.TypeEnter(Fn, "TxtVoltSlewFall", "5")
                       AppHarness.TypeEnter(Fn, "TxtVoltSlewFall", "abc")
                       AppHarness.TypeEnter(Fn, "TxtCurrSlewRis", "500")
                       Fn.CmbOutpPon.SelectedIndex = 1
                       AppHarness.TypeEnter(Fn, "TxtSystCommLanIpad1", "10")
                   End Sub)
            ' The typed 500 is clamped to 100 and shown as "100.000".
            Assert.Equal("100.000", app.Ui(Function() Fn.TxtCurrSlewRis.Text))
            ' The log is cleared after editing, so Received holds only what the send produces.
            ' That list must be exactly the changed values plus SYST:CONF:GEN:INP, in order, with
            ' no fall slew.
            device.ClearLog()
            app.Ui(Sub() Fn.btnFncSnd.PerformClick())
            ' The address is awaited because it is the last command sent. It is built from all
            ' four boxes, with only the first changed to 10.
            Assert.True(app.WaitFor(Function() device.Addresses("SYST:COMM:LAN:IPAD") = "10.0.0.1"))
            Assert.Equal(2.5, device("VOLT:SLEW:RIS"))
            Assert.Equal(100.0, device("CURR:SLEW:RIS"))
            Assert.Equal(1.0, device("OUTP:PON"))
            ' 外部制御端子は変更がなくても毎回送る
            Assert.Equal({"VOLT:SLEW:RIS 2.500", "CURR:SLEW:RIS 100.000", "SYST:CONF:GEN:INP 0", "OUTP:PON 1", "SYST:COMM:LAN:IPAD 10.0.0.1"},
                         device.Received().Where(Function(c) Not c.Contains("?")).ToArray())
            ' AckText "0" answers every set command with "0". The box still shows 2.500, so that
            ' reply was not taken as a read value.
            Assert.Equal("2.500", app.Ui(Function() Fn.TxtVoltSlewRis.Text))
        End Using
    End Sub

    <Fact>
    Public Sub File_SavedSettingsOpenAgainAndAnotherDevicesFileIsRefused()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "fn" & AppHarness.FreePort() & ".csv")
        Using app As New AppHarness()
            Open(app)
            app.Ui(Sub()
                       AppHarness.TypeEnter(Fn, "TxtVoltSlewFall", "3.25")
                       Fn.CmbSystConfAisl.SelectedIndex = 1
                   End Sub)
            ' 保存ボタンはダイアログの後で SaveFunction(パス) を呼ぶ
            app.Ui(Sub() GetType(frmFunction).GetMethod("SaveFunction", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Fn, {path}))
            Dim lines = IO.File.ReadAllLines(path)
            ' The fall slew of 3.25 is stored as 32500, an integer 10000 times the shown value.
            Assert.Equal({"Function Settings", app.Main.strDevice_Info, "100000", "32500"}, lines.Take(4).ToArray())
            ' 装置の値を読み直してから、ファイルを開く
            app.Ui(Sub() Fn.btnFncRcv.PerformClick())
            Assert.True(Loaded(app))
            Assert.Equal("10.000", app.Ui(Function() Fn.TxtVoltSlewFall.Text))
            ClickWithFile(app, app.Ui(Function() Fn.btnFncOpen), path)
            app.Ui(Sub()
                       Assert.Equal("3.250", Fn.TxtVoltSlewFall.Text)
                       Assert.Equal(1, Fn.CmbSystConfAisl.SelectedIndex)
                       Assert.Equal(path, Fn.txtFncFileName.Text)
                       ' Receive is clicked again to reset the form for the refusal case. Loaded
                       ' waits for it below.
                       Fn.btnFncRcv.PerformClick()
                   End Sub)
            ' 系列名のない別装置のファイルは読まない
            lines(1) = lines(1).Split(","c)(0) & ",PS-100,1,1.0"
            lines(3) = "50000"
            IO.File.WriteAllLines(path, lines)
            Assert.True(Loaded(app))
            ClickWithFile(app, app.Ui(Function() Fn.btnFncOpen), path)
            ' Either message text is accepted.
            Assert.True(app.MessageSeen("format error") OrElse app.MessageSeen("フォーマットが不正"))
            Assert.Equal("10.000", app.Ui(Function() Fn.TxtVoltSlewFall.Text))
            ' After the refusal, the form keeps the device's value and clears the file name box.
            Assert.Equal("", app.Ui(Function() Fn.txtFncFileName.Text))
        End Using
        IO.File.Delete(path)
    End Sub

    <Fact>
    Public Sub SafeDischarge_LimitsReadAgainAfterAThresholdWriteApplyOnTheNextEntry()
        ' OptionValue 1 on the stub is what this safe-discharge test is run with.
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort()) With {.OptionValue = 1}
        Using app As New AppHarness(device)
            Open(app)
            ' 装置側で、しきい値に合わせて下限電圧の上限が変わる
            device.Settings("SYST:CONF:EXT:VOLT:LOW").BaseMax = 50
            app.Ui(Sub()
                       AppHarness.TypeEnter(Fn, "txtSystConfExtVoltThrLow", "8")
                       Fn.btnFncSnd.PerformClick()
                   End Sub)
            ' After the threshold is sent, the app must hold 500000 as the new limit, 10000 times
            ' the stub's BaseMax of 50.
            Assert.True(app.WaitFor(Function() app.Main.sdifMax.intConfExtVoltLow = 500000))
            Assert.Equal(8.0, device("SYST:CONF:EXT:VOLT:THR:LOW"))
            app.Ui(Sub()
                       ' GotFocus is raised first because, as the test name says, the new limit
                       ' applies on the next entry into the box.
                       AppHarness.Raise(Fn.txtSystConfExtVoltLow, "OnGotFocus", EventArgs.Empty)
                       AppHarness.TypeEnter(Fn, "txtSystConfExtVoltLow", "80")
                   End Sub)
            ' 80 is above the new maximum of 50, so the box shows "50.000".
            Assert.Equal("50.000", app.Ui(Function() Fn.txtSystConfExtVoltLow.Text))
        End Using
    End Sub

End Class
