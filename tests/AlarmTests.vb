' 警報（保護トリップ、警報ウィンドウ、解除、ブザー停止）とコマンドライン
Public Class AlarmTests

    ''' <summary>
    ''' Returns the text of the monitor window's lblMode, which the alarm tests compare with state
    ''' names such as "Vout_OVP", "OCP" or "- - - -". It reads a form control, so it is only called
    ''' inside app.Ui or app.WaitFor lambdas, which run on the UI thread.
    ''' </summary>
    Private Shared Function Mode() As String
        Return AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, "lblMode").Text
    End Function

    ''' <summary>
    ''' Returns the whole log of the free command window. The command-line test compares it exactly
    ''' or by its ending, so each command and each reply must show up as its own line ending in
    ''' vbCrLf.
    ''' </summary>
    Private Shared Function CmdLog() As String
        Return AppHarness.Member(Of TextBox)(AppHarness.Forms.frmFreeCmd, "txtLog").Text
    End Function

    <Fact>
    Public Sub OvpTrip_ShowsTheAlarmAndAlarmClearUnlocksTheControls()
        Using app As New AppHarness()
            app.Login()
            ' The control form is fetched on the UI thread because the default form instances are
            ' per thread. The later lambdas reuse this same instance.
            Dim ctl = app.Ui(Function() AppHarness.Forms.frmControl)
            app.Ui(Sub()
                       AppHarness.TypeEnter(ctl, "txtPreset", "20")
                       AppHarness.TypeEnter(ctl, "txtOvp", "10")
                   End Sub)
            ' The preset of 20 is above the protection level of 10, so turning the output on is
            ' what makes the device trip. Waiting until both values reach the server means the
            ' click cannot come before the device knows them.
            Assert.True(app.WaitFor(Function() app.Device("VOLT") = 20 AndAlso app.Device("VOLT:PROT") = 10))
            app.Ui(Sub() AppHarness.Member(Of Button)(ctl, "btnOutOn").PerformClick())
            ' オプションなしの機種：装置は出力を切り、状態値4の Vout_OVP を立てる
            Assert.True(app.WaitFor(Function() AppHarness.Forms.frmAlarmReset.Visible AndAlso app.Main.chkAlarm.Checked AndAlso Mode() = "Vout_OVP"))
            ' The harness timer closes the E028 message box and records its text, and MessageSeen
            ' searches those recorded texts.
            Assert.True(app.WaitFor(Function() app.MessageSeen("E028:Vout_OVP")))
            ' Output is read straight from the server, not through the UI, so this checks the
            ' device itself.
            Assert.False(app.Device.Output)
            ' 警報中はプリセットを受け付けない
            app.Ui(Sub() AppHarness.TypeEnter(ctl, "txtPreset", "5"))
            ' The refused preset leaves the control's stored voltage at 20 rather than 5.
            Assert.Equal(20.0, app.Ui(Function() ctl.pspCtrl.dblVolt))
            app.Ui(Sub() AppHarness.Member(Of Button)(AppHarness.Forms.frmAlarmReset, "btnBuzzerStop").PerformClick())
            ' Waits up to 5000 ms for the buzzer-stop command to reach the server.
            Assert.True(app.Device.WaitForCommand("OUTP:PROT:BUZZ", 5000))
            app.Ui(Sub() AppHarness.Member(Of Button)(AppHarness.Forms.frmAlarmReset, "btnAlarmClear").PerformClick())
            ' All three must hold together: no alarm bits on the server, the menu check cleared
            ' and the mode label back to its placeholder.
            Assert.True(app.WaitFor(Function() app.Device.AlarmBits = 0UI AndAlso Not app.Main.chkAlarm.Checked AndAlso Mode() = "- - - -"))
            app.Ui(Sub() AppHarness.TypeEnter(ctl, "txtPreset", "5"))
            ' The same preset that was refused during the alarm now reaches the device, which
            ' shows the controls are unlocked.
            Assert.True(app.WaitFor(Function() app.Device("VOLT") = 5))
            ' Window > Alarm and Buzzer で開閉する
            app.Ui(Sub() app.Main.chkAlarm.PerformClick())
            Dim win = app.Ui(Function() AppHarness.Forms.frmAlarmReset)
            Assert.True(app.Ui(Function() win.Visible))
            ' The second click closes the window, and the closed form is disposed, so the wait
            ' checks IsDisposed rather than Visible.
            app.Ui(Sub() app.Main.chkAlarm.PerformClick())
            Assert.True(app.WaitFor(Function() win.IsDisposed AndAlso Not app.Main.chkAlarm.Checked))
        End Using
    End Sub

    <Fact>
    Public Sub OcpTrip_WithTheOptionIsShownInStatusWord1()
        ' The server is set up before the harness starts it: option value 2 and VOLT 20 are
        ' already in place. The first output-on can therefore trip without any typing in the
        ' control window.
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort()) With {.OptionValue = 2}
        device("VOLT") = 20
        device("CURR:PROT:SOUR") = 1
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub() AppHarness.Member(Of Button)(AppHarness.Forms.frmControl, "btnOutOn").PerformClick())
            Assert.True(app.WaitFor(Function() Mode() = "OCP" AndAlso AppHarness.Forms.frmAlarmReset.Visible))
            Assert.True(app.WaitFor(Function() app.MessageSeen("OCP")))
            ' The server's alarm bits must equal exactly its AlarmOcp value.
            Assert.Equal(DeviceStub.DeviceServer.AlarmOcp, device.AlarmBits)
        End Using
    End Sub

    <Fact>
    Public Sub CommandLine_ShowsTheReplyAndErrorForAnUnknownCommand()
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort())
        ' The voltage is fixed on the server so the query's reply is known in advance; 12.5 comes
        ' back as "12.500".
        device("VOLT") = 12.5
        Using app As New AppHarness(device)
            app.Login()
            app.Ui(Sub()
                       app.Main.ToolStripMenuItem1.PerformClick()
                       AppHarness.TypeEnter(AppHarness.Forms.frmFreeCmd, "txtSend", "VOLT?")
                   End Sub)
            ' An exact comparison means the log held nothing before this command and its reply.
            Assert.True(app.WaitFor(Function() CmdLog() = "VOLT?" & vbCrLf & "12.500" & vbCrLf))
            app.Ui(Sub() AppHarness.TypeEnter(AppHarness.Forms.frmFreeCmd, "txtSend", "FOO?"))
            Assert.True(app.WaitFor(Function() CmdLog().EndsWith("FOO?" & vbCrLf & "ERROR" & vbCrLf)))
            ' 空の入力は送らない（装置は空行に応答しないので、送ると再送の末にオフラインになる）
            app.Ui(Sub()
                       ' If the blank entry had been sent, the log ending checked below would not
                       ' follow straight after the earlier ERROR line.
                       AppHarness.TypeEnter(AppHarness.Forms.frmFreeCmd, "txtSend", " ")
                       AppHarness.TypeEnter(AppHarness.Forms.frmFreeCmd, "txtSend", "VOLT?")
                   End Sub)
            Assert.True(app.WaitFor(Function() CmdLog().EndsWith("ERROR" & vbCrLf & "VOLT?" & vbCrLf & "12.500" & vbCrLf)))
        End Using
    End Sub

End Class
