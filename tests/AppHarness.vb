' テスト用：プログラムを専用の UI スレッドで起動し、装置スタンドインにつなぐ。
' 既定のフォームインスタンス（My.Forms）はスレッドごとなので、フォームへの操作はすべて Ui() で UI スレッドへ渡す。
' メッセージボックスは記録して、Answer のボタンで閉じる。
Public Class AppHarness
    Implements IDisposable

    ''' <summary>
    ''' The server the application talks to. The constructor starts it and Dispose stops it,
    ''' including a server that a test passes in.
    ''' </summary>
    Public ReadOnly Device As DeviceStub.DeviceServer
    ''' <summary>
    ''' Texts of each message box the timer has closed. The list is written on the UI thread and
    ''' read from the test thread, so both sides lock it.
    ''' </summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' The button caption the timer clicks on a message box. If no button has this caption, it
    ''' falls back to OK.
    ''' </summary>
    Public Answer As String = "Yes"
    ''' <summary>
    ''' Set on the UI thread before Application.Run. The constructor returns only after Main.Shown,
    ''' so Ui can already Invoke on it.
    ''' </summary>
    Public Main As frmMain
    Private ReadOnly thUi As Thread

    Public Sub New(Optional ByVal device As DeviceStub.DeviceServer = Nothing, Optional ByVal tcpSettings As String = Nothing)
        Me.Device = If(device, New DeviceStub.DeviceServer(FreePort()))
        Me.Device.Start()
        ' The settings are written before the UI thread starts, so frmMain is created with this
        ' connection target and an empty licence key.
        Settings.TCPIPSettings = If(tcpSettings, "127.0.0.1:" & Me.Device.Port)
        Settings.LicenseKey = ""
        Dim ready As New ManualResetEvent(False)
        thUi = New Thread(Sub()
                              ' Taking frmMain from My.Forms on this thread ties it, and every
                              ' default form used later, to the UI thread.
                              Main = WindowsApplication.My.MyProject.Forms.frmMain
                              ' A Windows Forms timer ticks on the UI thread, so it keeps running
                              ' inside a modal message box's own loop. Every 100 ms it closes
                              ' those boxes, which would otherwise block a test's Invoke.
                              Dim watcher As New Windows.Forms.Timer With {.Interval = 100}
                              AddHandler watcher.Tick, AddressOf CloseMessageBoxes
                              AddHandler Main.Shown, Sub() ready.Set()
                              watcher.Start()
                              Application.Run(Main)
                          End Sub)
        thUi.SetApartmentState(ApartmentState.STA)
        ' A background thread does not keep the test process alive if the window never closes.
        thUi.IsBackground = True
        thUi.Start()
        Assert.True(ready.WaitOne(30000), "main window did not show")
    End Sub

    Friend Shared ReadOnly Property Settings As WindowsApplication.My.MySettings
        Get
            Return WindowsApplication.My.MySettings.Default
        End Get
    End Property

    Friend Shared ReadOnly Property Forms As WindowsApplication.My.MyProject.MyForms
        Get
            Return WindowsApplication.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>フォームの非公開のコントロール・フィールド（WithEvents はプロパティ）を名前で取る</summary>
    Public Shared Function Member(Of T)(ByVal obj As Object, ByVal name As String) As T
        Const flags = Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        ' WithEvents controls are exposed as properties, so the property is tried first and the
        ' field second. A name that is neither causes an exception.
        Dim p = obj.GetType.GetProperty(name, flags)
        Return CType(If(p IsNot Nothing, p.GetValue(obj), obj.GetType.GetField(name, flags).GetValue(obj)), T)
    End Function

    ''' <summary>コントロールの保護された On～ メソッドでイベントを起こす（例：OnSelectionChangeCommitted）</summary>
    Public Shared Sub Raise(ByVal ctl As Object, ByVal method As String, ByVal arg As EventArgs)
        ctl.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {arg})
    End Sub

    ''' <summary>テキストボックスに入力して Enter を押す</summary>
    Public Shared Sub TypeEnter(ByVal form As Object, ByVal name As String, ByVal text As String)
        Dim box = Member(Of TextBox)(form, name)
        box.Text = text
        ' The text is set first, and then the protected OnKeyDown is raised with Enter, just as
        ' the form's key handler would see a real keypress.
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the system pick a free loopback port. The listener is stopped right away, so
        ' the number can be handed to a server.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
    End Function

    ''' <summary>UI スレッドで実行して結果を返す（フォームは Forms から取る）</summary>
    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        ' Invoke blocks until the delegate has run on the UI thread and returns its result as
        ' Object, which CType converts back to T.
        Return CType(Main.Invoke(f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Main.Invoke(a)
    End Sub

    ''' <summary>条件が UI スレッドで真になるまで待つ</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Do
            ' The condition is checked on the UI thread about every 50 ms. With the default of 20
            ' s, that allows at most about 400 tries.
            If Ui(cond) Then Return True
            Thread.Sleep(50)
        Loop While sw.Elapsed.TotalSeconds < seconds
        Return False
    End Function

    ''' <summary>ライセンス確認の後から始める：初期化シーケンスを呼び、初期化の終わりを待つ</summary>
    Public Sub Login()
        ' InitializeSequence is called directly, then the wait allows up to 60 s for intAppStat to
        ' leave APP_INIT.
        Ui(Sub() Main.InitializeSequence())
        Assert.True(WaitFor(Function() Main.intAppStat <> frmMain.AppStateNum.APP_INIT, 60), "initialisation did not end")
    End Sub

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        ' OpenForms is copied first, because clicking a box's button closes the box and changes
        ' the collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.GetType.Name.Contains("MessageBox") Then Continue For
            ' The private msgbox_text field is read where the box type has it; otherwise the box's
            ' caption is recorded.
            Dim text = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            SyncLock Messages
                Messages.Add(CStr(If(text IsNot Nothing, text.GetValue(f), f.Text)))
            End SyncLock
            Dim btns = f.Controls.OfType(Of Button)
            ' Ampersands are removed because they mark access keys in button captions. The Answer
            ' button is preferred, and OK is the fallback.
            Dim btn = If(btns.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Answer), btns.FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK"))
            btn.PerformClick()
        Next
    End Sub

    Public Function MessageSeen(ByVal part As String) As Boolean
        SyncLock Messages
            Return Messages.Any(Function(m) m IsNot Nothing AndAlso m.Contains(part))
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Ui(Sub() Main.Close())
            ' Closing and joining are wrapped so that any exception is swallowed and the server is
            ' still stopped.
            thUi.Join(30000)
        Catch ex As Exception
        End Try
        Device.Stop()
    End Sub

End Class
