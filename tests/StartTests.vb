' 起動・ライセンス・接続・モニタ・再接続・画面配置・バージョン・終了
Public Class StartTests

    <Fact>
    Public Sub Start_ShowsLicenceWindowAndRefusesAKey()
        Using app As New AppHarness()
            ' Without Login the harness stays at the licence window, and the File menu is
            ' disabled.
            Assert.True(app.Ui(Function() AppHarness.Forms.frmLicenseKey.Visible AndAlso Not app.Main.tsmiFile.Enabled))
            app.Ui(Sub()
                       ' The key is typed and submitted as a user would; the test expects it
                       ' refused, the state left at APP_INIT, no command sent to the device and
                       ' nothing stored as the licence key.
                       AppHarness.Forms.frmLicenseKey.txtKey.Text = "AAAA-BBBB-CCCC-DDDD"
                       AppHarness.Forms.frmLicenseKey.btnOK.PerformClick()
                   End Sub)
            Assert.True(app.WaitFor(Function() app.MessageSeen("License Key") OrElse app.MessageSeen("ライセンスキー")))
            Assert.Equal(frmMain.AppStateNum.APP_INIT, app.Ui(Function() app.Main.intAppStat))
            Assert.Empty(app.Device.Received())
            Assert.Equal("", AppHarness.Settings.LicenseKey)
        End Using
    End Sub

    <Fact>
    Public Sub Connect_ReadsLimitsAndMonitorShowsMeasuredVoltage()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' The stub reports 12.5 for VOLT, which the control panel should show after connecting.
        device("VOLT") = 12.5
        Using app As New AppHarness(device)
            app.Login()
            Assert.Equal(frmMain.AppStateNum.APP_OUTPUT_OFF, app.Ui(Function() app.Main.intAppStat))
            ' The control's voltage maximum comes from the limit the stub declares for VOLT.
            Assert.Equal(device.Settings("VOLT").Max, app.Ui(Function() AppHarness.Forms.frmControl.pspCtrl.dblVolt_MAX))
            Assert.Equal(12.5, app.Ui(Function() AppHarness.Forms.frmControl.pspCtrl.dblVolt))
            app.Ui(Sub() AppHarness.Member(Of Button)(AppHarness.Forms.frmControl, "btnOutOn").PerformClick())
            ' Once output is on, the monitor shows the measured voltage to three decimals.
            Assert.True(app.WaitFor(Function() AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, "lblMeasVolt").Text = "12.500"))
            Assert.True(device.Output)
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionPoint_SwitchReconnectsToTheOtherDevice()
        Dim second As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' The harness is handed the first server; the second is started and stopped here.
        second.Start()
        Dim first As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' The connection setting lists both endpoints separated by a comma, in the order the
        ' address list offers them.
        Using app As New AppHarness(first, "127.0.0.1:" & first.Port & ",127.0.0.1:" & second.Port)
            app.Login()
            app.Ui(Sub()
                       Dim cmb = AppHarness.Forms.frmControl.cmbAddr
                       cmb.SelectedIndex = 1
                       ' Setting SelectedIndex in code doesn't raise SelectionChangeCommitted, so
                       ' the event is raised directly to trigger the switch.
                       AppHarness.Raise(cmb, "OnSelectionChangeCommitted", EventArgs.Empty)
                   End Sub)
            ' The identity query reaching the second server shows the reconnect has happened,
            ' after which the state returns to output off.
            Assert.True(second.WaitForCommand("*IDN?", 10000))
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_OFF))
        End Using
        second.Stop()
    End Sub

    <Fact>
    Public Sub Menus_AlignmentPutsWindowsBackAndVersionShowsAbout()
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub()
                       ' The monitor is moved away first so the alignment has something to put
                       ' back.
                       AppHarness.Forms.frmMonitor.Location = New Point(300, 200)
                       app.Main.DefaultLocation.PerformClick()
                   End Sub)
            Assert.Equal(New Point(0, 0), app.Ui(Function() AppHarness.Forms.frmMonitor.Location))
            ' After alignment the control form sits directly to the right of the monitor.
            Assert.Equal(AppHarness.Forms.frmMonitor.Width, app.Ui(Function() AppHarness.Forms.frmControl.Left))
            app.Ui(Sub() app.Main.tsmiAbout.PerformClick())
            Assert.Contains(GetType(frmMain).Assembly.GetName.Version.ToString, app.Ui(Function() AppHarness.Forms.frmAbout.lblVersion.Text))
        End Using
    End Sub

    <Fact>
    Public Sub Quit_ReturnsTheDeviceToLocal()
        ' No Using block, because the device log must be read after Dispose.
        Dim app As New AppHarness()
        app.Login()
        ' Clearing the log after login leaves only what shutdown sends.
        app.Device.ClearLog()
        app.Dispose()
        Assert.Contains("SYST:LOC", app.Device.Received())
    End Sub

    <Fact>
    Public Sub ModelCheck_RefusesAnotherDevice()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' The identity names another model; the app is expected to go offline and show a message
        ' naming the expected model.
        device.Identity = "OTHER,PS-100,1,1.0"
        Using app As New AppHarness(device)
            ' The connection sequence is started directly rather than through Login.
            app.Ui(Sub() app.Main.InitializeSequence())
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OFFLINE))
            Assert.True(app.WaitFor(Function() app.MessageSeen("RZ-X")))
        End Using
    End Sub

    <Fact>
    Public Sub ReplyTimeout_GoesOffline()
        ' 接続は受けるが応答しない相手
        Dim silent As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system choose a free port, read back from LocalEndpoint; the listener
        ' never accepts, so the connection sits in the backlog and no reply ever comes.
        silent.Start()
        Using app As New AppHarness(tcpSettings:="127.0.0.1:" & CType(silent.LocalEndpoint, Net.IPEndPoint).Port)
            app.Ui(Sub() app.Main.InitializeSequence())
            Assert.True(app.WaitFor(Function() app.Main.intAppStat = frmMain.AppStateNum.APP_OFFLINE))
            ' Going offline also sets the status bar text.
            Assert.True(app.WaitFor(Function() app.Main.ToolStripStatusLabel1.Text = "(Non-connection)"))
        End Using
        silent.Stop()
    End Sub

End Class
