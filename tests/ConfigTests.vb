' 設定画面：接続先一覧、データ保存、ソフトウェアリミッタ、ビューアの色と波形、言語
Public Class ConfigTests
    Implements IDisposable

    ''' <summary>
    ''' Reads the per-thread default frmConfig instance, so it is only used inside app.Ui or
    ''' app.WaitFor.
    ''' </summary>
    Private Shared ReadOnly Property Cfg As frmConfig
        Get
            Return AppHarness.Forms.frmConfig
        End Get
    End Property

    ''' <summary>Option > Configuration を開き、ツリーで page のページへ移る</summary>
    Private Shared Sub OpenConfig(ByVal app As AppHarness, ByVal page As Integer)
        ' The page number is both the tree node index and the tab index that the wait expects.
        app.Ui(Sub()
                   app.Main.tsmiConfig.PerformClick()
                   Cfg.TreeView1.SelectedNode = Cfg.TreeView1.Nodes(page)
               End Sub)
        ' Mono はページを少し遅れて表示する。見えるまで待つ（見えないボタンは PerformClick で押せない）
        Assert.True(app.WaitFor(Function() Cfg.TabControl1.SelectedIndex = page AndAlso Cfg.TabControl1.SelectedTab.Visible))
    End Sub

    ''' <summary>Add / Edit で frmConfigTCP を開き、fill で入力して OK を押す</summary>
    Private Shared Sub TcpDialog(ByVal app As AppHarness, ByVal button As String, ByVal fill As Action(Of frmConfigTCP))
        ' Opening the dialog, filling it and pressing OK all happen in one UI-thread call, on the
        ' default frmConfigTCP instance.
        app.Ui(Sub()
                   AppHarness.Member(Of Button)(Cfg, button).PerformClick()
                   fill(AppHarness.Forms.frmConfigTCP)
                   AppHarness.Forms.frmConfigTCP.Button1.PerformClick()
               End Sub)
    End Sub

    Private Shared Sub Click(ByVal app As AppHarness, ByVal button As String)
        app.Ui(Sub() AppHarness.Member(Of Button)(Cfg, button).PerformClick())
    End Sub

    <Fact>
    Public Sub TcpList_AddEditDeleteIsSavedAndOfferedAtTheNextStart()
        ' This server is not started here. The second harness starts it, so during the first block
        ' its port only ends up in the saved setting.
        Dim second As New DeviceStub.DeviceServer(AppHarness.FreePort())
        Using app As New AppHarness()
            app.Login()
            OpenConfig(app, 0)
            TcpDialog(app, "Button3", Sub(f)
                                          For Each b In {"txtIP1:127", "txtIP2:0", "txtIP3:0", "txtIP4:300", "txtPortNum:1"}
                                              AppHarness.TypeEnter(f, b.Split(":"c)(0), b.Split(":"c)(1))
                                          Next
                                          ' 255 を超えるオクテットは 255 に丸められる
                                          Assert.Equal("255", f.txtIP4.Text)
                                          AppHarness.TypeEnter(f, "txtIP4", "1")
                                      End Sub)
            ' Selects row 1, the entry just added, so that Button4 edits it and changes its port
            ' to the second server's.
            app.Ui(Sub() Cfg.dgvTCPSettings.CurrentCell = Cfg.dgvTCPSettings(0, 1))
            TcpDialog(app, "Button4", Sub(f)
                                          Assert.Equal("127", f.txtIP1.Text)
                                          AppHarness.TypeEnter(f, "txtPortNum", second.Port.ToString)
                                      End Sub)
            ' Row 0 holds the harness's first connection target. Deleting it with Button5 leaves
            ' only the edited entry, so the saved string names just the second server.
            app.Ui(Sub() Cfg.dgvTCPSettings.CurrentCell = Cfg.dgvTCPSettings(0, 0))
            Click(app, "Button5")
            Click(app, "btnOk")
            Assert.Equal("127.0.0.1:" & second.Port, AppHarness.Settings.TCPIPSettings)
        End Using
        ' 次回起動時：制御画面の接続先一覧に載り、その接続先（スタンドイン）につながる
        Using app As New AppHarness(second, AppHarness.Settings.TCPIPSettings)
            app.Login()
            Assert.True(second.WaitForCommand("*IDN?", 10000))
            ' The address list shows only the address, without the port.
            Assert.Equal({"127.0.0.1"}, app.Ui(Function() AppHarness.Forms.frmControl.cmbAddr.Items.Cast(Of String).ToArray()))
        End Using
    End Sub

    <Fact>
    Public Sub FileSave_IsSavedAndHandedOnAndCancelKeepsIt()
        ' A free port number makes the temporary folder name unique for this run.
        Dim dir = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "cfglog" & AppHarness.FreePort())).FullName
        Using app As New AppHarness()
            app.Login()
            OpenConfig(app, 1)
            app.Ui(Sub()
                       Cfg.chkFileSave.Checked = True
                       Assert.True(Cfg.txtSampSec.Enabled AndAlso Cfg.txtFilePath.Enabled)
                       Cfg.txtFilePath.Text = dir
                       AppHarness.TypeEnter(Cfg, "txtSampSec", "5")
                   End Sub)
            Click(app, "btnOk")
            ' GetConfig fills cp with the values frmMain holds, which are checked separately from
            ' the persisted settings.
            Dim cp As New frmMain.ConfigParam
            app.Ui(Sub() app.Main.GetConfig(cp))
            Assert.True(cp.blnFileSave AndAlso cp.strFilePath = dir AndAlso cp.intSampSec = 5)
            Assert.True(AppHarness.Settings.FileSave AndAlso AppHarness.Settings.FilePath = dir AndAlso AppHarness.Settings.SampSec = 5)
            ' 取り消しは保存しない
            OpenConfig(app, 1)
            ' Unchecking disables the sample box, and Cancel must leave the saved FileSave true.
            app.Ui(Sub() Cfg.chkFileSave.Checked = False)
            Assert.False(app.Ui(Function() Cfg.txtSampSec.Enabled))
            Click(app, "btnCancel")
            Assert.True(AppHarness.Settings.FileSave)
        End Using
    End Sub

    <Fact>
    Public Sub SoftwareLimiter_ClampsThePresetAndRefusesMinAboveMax()
        Using app As New AppHarness()
            app.Login()
            OpenConfig(app, 2)
            app.Ui(Sub()
                       Cfg.chkSoftVoltLim.Checked = True
                       AppHarness.TypeEnter(Cfg, "txtSoftVoltMAX", "100")
                       ' With a maximum of 100, the minimum of 150 is refused and becomes 100 −
                       ' 0.0001 = 99.9999, one step in the four-decimal format the limits use.
                       AppHarness.TypeEnter(Cfg, "txtSoftVoltmin", "150")
                   End Sub)
            ' 下限が上限以上なら上限の 1 つ下に直る
            Assert.Equal(99.9999D, app.Ui(Function() CDec(Cfg.txtSoftVoltmin.Text)))
            ' A valid minimum of 10, so the saved range is 10 to 100.
            app.Ui(Sub() AppHarness.TypeEnter(Cfg, "txtSoftVoltmin", "10"))
            ' 打ちかけのプリセット（"."）は色の判定から外す
            app.Ui(Sub() AppHarness.Forms.frmControl.txtPreset.Text = ".")
            Click(app, "btnOk")
            Assert.True(AppHarness.Settings.chkSoftVoltLim AndAlso AppHarness.Settings.SoftVoltMAX = 100 AndAlso AppHarness.Settings.SoftVoltMAXEna)
            ' The status bar formats the range with F4 in the current culture, so the expected
            ' text is built the same way instead of being written out.
            Assert.Contains("(" & 10.0.ToString("F4") & "V to " & 100.0.ToString("F4") & "V)", app.Ui(Function() app.Main.ToolStripStatusLabel1.Text))
            ' A preset of 200 is above the limit, so the device must receive 100.
            app.Ui(Sub() AppHarness.TypeEnter(AppHarness.Forms.frmControl, "txtPreset", "200"))
            Assert.True(app.WaitFor(Function() app.Device("VOLT") = 100))
            ' 数値でない上限を Enter で確定したあとも、Enter なしで離れた入力は保存値に戻る
            OpenConfig(app, 2)
            app.Ui(Sub()
                       ' "abc" is confirmed with Enter, while 7 is left by losing focus without
                       ' Enter. Both boxes must then show the saved 100.0000 and 10.0000.
                       AppHarness.TypeEnter(Cfg, "txtSoftVoltMAX", "abc")
                       Cfg.txtSoftVoltmin.Text = "7"
                       AppHarness.Raise(Cfg.txtSoftVoltmin, "OnLostFocus", EventArgs.Empty)
                   End Sub)
            Assert.Equal({"100.0000", "10.0000"}, app.Ui(Function() {Cfg.txtSoftVoltMAX.Text, Cfg.txtSoftVoltmin.Text}))
        End Using
    End Sub

    <Fact>
    Public Sub ViewerColoursAndTraces_AreSavedAndAnOpenViewerTakesThem()
        ' Both colours are set to red first, so reading DodgerBlue afterwards shows the buttons
        ' changed them. The constructor's snapshot, taken before this, is restored in Dispose.
        AppHarness.Settings.ProgVoltCol = Color.Red
        AppHarness.Settings.RealVoltCol = Color.Red
        Using app As New AppHarness()
            app.Login()
            app.Ui(Sub() app.Main.chkProgview.PerformClick())
            Assert.True(app.WaitFor(Function() AppHarness.Forms.frmProgView.Visible))
            OpenConfig(app, 3)
            app.Ui(Sub()
                       ' The assertions below expect both voltage colours to become DodgerBlue
                       ' after these two buttons.
                       Cfg.Button1.PerformClick()
                       Cfg.Button2.PerformClick()
                       ' CheckBox has no PerformClick, so its protected OnClick is raised instead.
                       AppHarness.Raise(Cfg.chkRealCurr, "OnClick", EventArgs.Empty)    ' 電流を外す
                   End Sub)
            Click(app, "btnOk")
            Assert.True(AppHarness.Settings.RealVoltCol = Color.DodgerBlue AndAlso AppHarness.Settings.ProgVoltCol = Color.DodgerBlue)
            Assert.Equal(4, AppHarness.Settings.RealShowWav)
            ' The chart is read late-bound through Object. Series 1 of the already open viewer
            ' must carry the new colour without the viewer being reopened.
            Assert.Equal(Color.DodgerBlue, app.Ui(Function() AppHarness.Member(Of Object)(AppHarness.Forms.frmProgView, "ChartProgView").Series(1).Color))
        End Using
    End Sub

    <Fact>
    Public Sub MessageLanguage_FollowsTheChoiceAfterOk()
        Using app As New AppHarness()
            app.Login()
            ' Each pair is a radio button name and a part of the message expected when the manual
            ' fails to open. The message box text recorded by the harness must be in the chosen
            ' language.
            For Each lng In {"rbtnEng:Failed to open the Manual", "rbtnJpn:Adobe Readerがインストールされていません"}
                OpenConfig(app, 4)
                app.Ui(Sub() AppHarness.Member(Of RadioButton)(Cfg, lng.Split(":"c)(0)).Checked = True)
                Click(app, "btnOk")
                app.Ui(Sub() app.Main.tsmiManual.PerformClick())
                Assert.True(app.WaitFor(Function() app.MessageSeen(lng.Split(":"c)(1))))
            Next
        End Using
    End Sub

    ' 変えた設定は終わりに戻し、後のテストへ持ち越さない
    Private ReadOnly saved As New Dictionary(Of String, Object)

    ''' <summary>
    ''' xUnit makes a new instance for each test and disposes it afterwards, so the snapshot is
    ''' taken before every test.
    ''' </summary>
    Public Sub New()
        For Each p In AppHarness.Settings.Properties.Cast(Of Configuration.SettingsProperty)
            ' テストの実行環境（Mono、プログラムの App.config が効かない）では、読まれる前に Save された色の設定が空になる。既定に戻す
            If Color.Empty.Equals(AppHarness.Settings(p.Name)) Then AppHarness.Settings(p.Name) = New ColorConverter().ConvertFromInvariantString(CStr(p.DefaultValue))
            saved(p.Name) = AppHarness.Settings(p.Name)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restores every setting, including colours that the constructor reset to their defaults.
        For Each kv In saved
            AppHarness.Settings(kv.Key) = kv.Value
        Next
    End Sub

End Class
