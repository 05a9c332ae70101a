' 手動操作：出力モード、プリセットと出力、保護と制限、レンジ、運転準備／待機
Public Class ControlTests

    ''' <summary>
    ''' Every test reaches the control form through this accessor, which reads AppHarness.Forms
    ''' again on each access instead of keeping a reference.
    ''' </summary>
    Private Shared ReadOnly Property Ctl As frmControl
        Get
            Return AppHarness.Forms.frmControl
        End Get
    End Property

    <Fact>
    Public Sub OutputMode_IsSentAndShownByTheMonitor()
        ' Each test starts its own harness in a Using block, so disposing it at the end tears down
        ' the app and device that this test started.
        Using app As New AppHarness()
            app.Login()
            ' Index 1 must reach the device as OUTP:MODE 1. After output is switched on, the
            ' monitor must show "CC MODE", so this index is tied to that display.
            app.Ui(Sub() Ctl.cmbOpeMode.SelectedIndex = 1)
            Assert.True(app.WaitFor(Function() app.Device("OUTP:MODE") = 1))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnOutOn").PerformClick())
            Assert.True(app.WaitFor(Function() AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, "lblMode").Text = "CC MODE"))
        End Using
    End Sub

    <Fact>
    Public Sub Preset_IsSentOutputFollowsAndAPresetPastTheLimitIsRefused()
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub() AppHarness.TypeEnter(Ctl, "txtPreset", "20"))
            Assert.True(app.WaitFor(Function() app.Device("VOLT") = 20))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnOutOn").PerformClick())
            ' The monitor shows the measured voltage with three decimals, so the typed 20 comes
            ' back as "20.000".
            Assert.True(app.WaitFor(Function() AppHarness.Member(Of Label)(AppHarness.Forms.frmMonitor, "lblMeasVolt").Text = "20.000"))
            ' 上限を超える値は、ソフトウェアリミッタがなければ直前の値に戻る
            app.Ui(Sub() AppHarness.TypeEnter(Ctl, "txtPreset", "5000"))
            Assert.Equal("20.000", app.Ui(Function() AppHarness.Member(Of TextBox)(Ctl, "txtPreset").Text))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnOutOff").PerformClick())
            ' Both the device's output flag and the app state are awaited, so the check that
            ' follows runs only after the off sequence has finished.
            Assert.True(app.WaitFor(Function() Not app.Device.Output AndAlso app.Main.intAppStat = frmMain.AppStateNum.APP_OUTPUT_OFF))
            Assert.Equal(20.0, app.Device("VOLT"))
        End Using
    End Sub

    <Fact>
    Public Sub ProtectionsAndLimits_AreHeldByTheDeviceAfterEnterAndAnUnconfirmedBoxGoesBack()
        Using app As New AppHarness()
            app.Login()
            ' All seven boxes are entered in one UI call, so they run in this order. The wait
            ' below checks values from the later entries.
            app.Ui(Sub()
                       AppHarness.TypeEnter(Ctl, "txtOvp", "500")
                       AppHarness.TypeEnter(Ctl, "txtPocp", "50")
                       AppHarness.TypeEnter(Ctl, "txtNopp", "-2")
                       AppHarness.TypeEnter(Ctl, "txtPcl", "40")
                       AppHarness.TypeEnter(Ctl, "txtNcl", "-30")
                       AppHarness.TypeEnter(Ctl, "txtPpl", "5")
                       AppHarness.TypeEnter(Ctl, "txtNpl", "-99999")
                   End Sub)
            ' The power boxes use a different unit from the device. The typed 5 is held as 5000
            ' and -2 as -2000, while voltage and current values arrive unchanged.
            Assert.True(app.WaitFor(Function() app.Device("CURR:LIM:SINK") = -30 AndAlso app.Device("POW:LIM:SOUR") = 5000))
            Assert.Equal(500.0, app.Device("VOLT:PROT"))
            Assert.Equal(50.0, app.Device("CURR:PROT:SOUR"))
            Assert.Equal(-2000.0, app.Device("POW:PROT:SINK"))
            Assert.Equal(40.0, app.Device("CURR:LIM:SOUR"))
            ' 下限を超える値は装置の下限に丸める
            Assert.True(app.WaitFor(Function() app.Device("POW:LIM:SINK") = app.Device.Settings("POW:LIM:SINK").Min))
            ' The form keeps the typed 5 in dblPpl while the device holds 5000, so a maintainer
            ' must not compare the form field with the device value directly.
            Assert.Equal(5.0, app.Ui(Function() AppHarness.Forms.frmControl.pspCtrl.dblPpl))
            ' Enter なしで離れた欄（黄色）は保持している値の表示に戻り、送られない
            app.Ui(Sub()
                       Ctl.txtPcl.Focus()
                       Ctl.txtPcl.Text = "12"
                       Ctl.txtOvp.Focus()
                   End Sub)
            ' The text going back to "40.000" together with the background going back to the
            ' Window colour shows the box was reset, not just left as typed.
            Assert.Equal({"40.000", "Window"}, app.Ui(Function() {Ctl.txtPcl.Text, Ctl.txtPcl.BackColor.Name}))
            ' A fixed sleep is used instead of WaitFor because the test proves that nothing is
            ' sent. One second gives a stray send time to arrive before the device value is
            ' checked.
            Thread.Sleep(1000)
            Assert.Equal(40.0, app.Device("CURR:LIM:SOUR"))
        End Using
    End Sub

    <Fact>
    Public Sub VoltageRange_LowReadsTheDeviceLimitsBack()
        Using app As New AppHarness()
            app.Login()
            ' The high-range maximum is captured before switching, so the later wait can require
            ' the maximum to drop below it.
            Dim high = app.Ui(Function() Ctl.pspCtrl.dblVolt_MAX)
            app.Ui(Sub() Ctl.rbtnVRangeL.PerformClick())
            Assert.True(app.WaitFor(Function() app.Device("VOLT:RANG") = 0))
            ' The expected maximum is the stub's own VOLT setting maximum, so this only passes
            ' once the form has taken the limit from the device rather than keeping its old value.
            Assert.True(app.WaitFor(Function() Ctl.pspCtrl.dblVolt_MAX = app.Device.Settings("VOLT").Max AndAlso Ctl.pspCtrl.dblVolt_MAX < high))
            Assert.False(app.Ui(Function() Ctl.pspCtrl.blnVRange))
            ' The status bar must contain the new maximum with three decimals between "V to " and
            ' "V". For example, a maximum of 60 would appear as "V to 60.000V".
            Assert.True(app.WaitFor(Function() app.Main.ToolStripStatusLabel1.Text.Contains("V to " & app.Device.Settings("VOLT").Max.ToString("F3") & "V")))
        End Using
    End Sub

    <Fact>
    Public Sub StandbyAndReadyOn_WithTheOption()
        ' A dedicated stub is built so OptionValue 2 is set before startup. With it, the standby
        ' button is visible, as asserted next.
        Dim device As New DeviceStub.DeviceServer(AppHarness.FreePort()) With {.OptionValue = 2}
        Using app As New AppHarness(device)
            app.Login()
            Assert.True(app.Ui(Function() AppHarness.Member(Of Button)(Ctl, "btnStandby").Visible))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnStandby").PerformClick())
            ' Standby must send CONT:PERM:COND 0 and bring the form to ACDC_STATE1. Start-up then
            ' sends 1 and reaches ACDC_STATE4, so the two buttons are exercised in that order.
            Assert.True(app.WaitFor(Function() device("CONT:PERM:COND") = 0))
            Assert.True(app.WaitFor(Function() Ctl.eAcdcState = frmControl.AcdcStateNum.ACDC_STATE1))
            app.Ui(Sub() AppHarness.Member(Of Button)(Ctl, "btnStartUp").PerformClick())
            Assert.True(app.WaitFor(Function() device("CONT:PERM:COND") = 1))
            Assert.True(app.WaitFor(Function() Ctl.eAcdcState = frmControl.AcdcStateNum.ACDC_STATE4))
        End Using
    End Sub

End Class
