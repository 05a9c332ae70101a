' Starts the main MDI window. On load it checks the runtime version, then the stored license key
' and disk label, and runs InitializeSequence only when both license checks pass.
' InitializeSequence loads the settings, parses the TCP/IP host list, opens the client, starts the
' worker threads and shows the child windows. The menu bar stays disabled until then, so a failed
' check leaves a window with no usable menus. The file-name fields shown in the title are shared
' by Form1_Load and FormRename.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Property NoDelay As Boolean

#Region "FormInitializeFunctions"

    ''' <summary>
    ''' フォームロード
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The title uses the same shared file-name fields that FormRename updates later.
        Me.Text = APP_NAME & strIntFileName & " / " & strExtFileName

        'スレッドの名称化
        If (Threading.Thread.CurrentThread.Name Is Nothing) Then Threading.Thread.CurrentThread.Name = "MainThread"

        ' デバイスパラメータ初期化
        cpConfig.strLicenseKey = My.Settings.LicenseKey
        cpConfig.strHddLabel = My.Settings.Label
        cpConfig.strInstDate = My.Settings.Build

        ' メニューバーを全て無効
        tsmiFile.Enabled = False
        ' These menus are enabled again only by InitializeSequence, so every early exit below
        ' leaves them disabled.
        tsmiOption.Enabled = False
        tsmiHelp.Enabled = False
        tsmiAbout.Enabled = False
        tsmiWindow.Enabled = False

        ' .NET Framework ver.4チェック
        Dim strVer As String = ""
        strVer = System.Reflection.Assembly.GetExecutingAssembly.ImageRuntimeVersion
        ' For example, "v4.0.30319" contains "v4" and passes, while "v2.0.50727" gives -1 and
        ' exits before any license check.
        If strVer.IndexOf("v4") = -1 Then
            ' When blnMsgLng is True the Japanese text is shown, otherwise the English text; every
            ' message in this file follows this pattern.
            If blnMsgLng = True Then
                MessageBox.Show("本ソフトウェアの動作には、" & ".NET Framework 4 以上が必要です。" & vbCrLf & _
                                "お手数ですがCD-ROMから、.NET Framework をインストールして下さい。",
                                Me.GetType.Assembly.GetName.Name,
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                MessageBox.Show("In order to run this software, more than" & " "".NET Framework 4"" is required.",
                                Me.GetType.Assembly.GetName.Name,
                                MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
            Exit Sub
        End If

        ' ライセンスキー確認
        If cpConfig.strLicenseKey = "" Then
            ' キー入力がない場合、キー入力フォームのロード
            frmLicenseKey.StartPosition = FormStartPosition.CenterScreen
            ' With no stored key, the key form opens as a child window and InitializeSequence is
            ' not called on this path.
            frmLicenseKey.MdiParent = Me
            frmLicenseKey.Show()
        Else
            ' Both checks must pass: KeyCheck judges the key itself, then the label from
            ' GetHddLabel must equal the stored label exactly.
            If frmLicenseKey.KeyCheck(cpConfig.strLicenseKey) = True Then
                ' キーの復号
                If frmLicenseKey.GetHddLabel = cpConfig.strHddLabel Then
                    ' ライセンスキーが正常
                    Call InitializeSequence()
                Else
                    ' マウントディスクのシリアルが異なる場合、立ち上げない
                    If blnMsgLng = True Then
                        MessageBox.Show("ソフトウェアの不正コピーを検知しました。" & vbCrLf & _
                                        "誤検知の恐れがある場合は、お手数ですが弊社までご連絡ください。",
                                        Me.GetType.Assembly.GetName.Name,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Detected an illegal copy of this software." & vbCrLf & _
                                        "If there is any possibility of false detection, please contact us.",
                                        Me.GetType.Assembly.GetName.Name,
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    ' Offline here means the menus were never enabled, and no threads or
                    ' connection were started.
                    intAppStat = AppStateNum.APP_OFFLINE        ' ソフトウェアの状態変更   
                End If
            Else
                ' フォーマットが異なる場合、立ち上げない
                MsgLicenseKeyIncorrect()

                intAppStat = AppStateNum.APP_OFFLINE        ' ソフトウェアの状態変更   
            End If
        End If

    End Sub

    ''' <summary>
    ''' ライセンスキーが正しくない旨の表示（起動時の確認と、キー入力画面の OK）
    ''' </summary>
    Public Sub MsgLicenseKeyIncorrect()
        If blnMsgLng = True Then
            MessageBox.Show("ライセンスキーが正しく認識できませんでした。" & vbCrLf & _
                            "誤認識の恐れがある場合は、お手数ですが弊社までご連絡ください。",
                            Me.GetType.Assembly.GetName.Name,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Your License Key is incorrect." & vbCrLf & _
                            "If there is any possibility of false detection, please contact us.",
                            Me.GetType.Assembly.GetName.Name,
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' 文字列の暗号化（ライセンスキー用）
    ''' </summary>
    Private Function Encrypt(ByVal text As String) As String
        Try
            ' AES-128 in CBC mode with PKCS7 padding, returned as Base64; Decrypt below must keep
            ' the same key, IV, mode, padding and text encoding.
            Dim securityKey As Security.Cryptography.AesCryptoServiceProvider
            securityKey = New Security.Cryptography.AesCryptoServiceProvider

            ' 128bit長 (16bytes)
            securityKey.BlockSize = 128
            ' 128bit長 (16bytes)
            securityKey.KeySize = 128
            ' The key and IV are the UTF-8 bytes of the constants; an IV that is not 16 bytes, or
            ' a key of a length AES rejects, throws and ends in the Catch.
            securityKey.IV = Encoding.UTF8.GetBytes(AES_IV)
            securityKey.Key = Encoding.UTF8.GetBytes(AES_KEY)
            securityKey.Mode = Security.Cryptography.CipherMode.CBC
            securityKey.Padding = Security.Cryptography.PaddingMode.PKCS7

            ' The text is encoded as UTF-16, so "AB" becomes 4 bytes, is padded to one 16-byte
            ' block, and gives 24 Base64 characters.
            Dim sourceBuffer As Byte() = Encoding.Unicode.GetBytes(text)
            Using encrypter As Security.Cryptography.ICryptoTransform = securityKey.CreateEncryptor()
                Dim transformBuffer As Byte() = encrypter.TransformFinalBlock(sourceBuffer, 0, sourceBuffer.Length)
                Return Convert.ToBase64String(transformBuffer)
            End Using
        Catch ex As Exception
            ' On any failure a fixed string is returned instead of an exception, so callers cannot
            ' tell a failure from a real result.
            Return "7PaBJvddd2h7LtKCEE8GCQ=="
        End Try
    End Function

    ''' <summary>
    ''' 文字列の復号（ライセンスキー用）
    ''' </summary>
    Private Function Decrypt(ByVal text As String) As String
        Try
            Dim securityKey As Security.Cryptography.AesCryptoServiceProvider
            securityKey = New Security.Cryptography.AesCryptoServiceProvider

            ' 128bit長 (16bytes)
            securityKey.BlockSize = 128
            ' 128bit長 (16bytes)
            securityKey.KeySize = 128
            securityKey.IV = Encoding.UTF8.GetBytes(AES_IV)
            securityKey.Key = Encoding.UTF8.GetBytes(AES_KEY)
            securityKey.Mode = Security.Cryptography.CipherMode.CBC
            securityKey.Padding = Security.Cryptography.PaddingMode.PKCS7

            ' Input that is not Base64 throws FormatException, and a wrong key or bad padding
            ' throws CryptographicException; both return "0".
            Dim sourceBuffer As Byte() = Convert.FromBase64String(text)
            Using decrypter As Security.Cryptography.ICryptoTransform = securityKey.CreateDecryptor()
                Dim transformBuffer As Byte() = decrypter.TransformFinalBlock(sourceBuffer, 0, sourceBuffer.Length)
                ' The bytes are decoded as UTF-16 to mirror the encoding step in Encrypt.
                Return Encoding.Unicode.GetString(transformBuffer)
            End Using
        Catch ex As Exception
            Return "0"
        End Try

    End Function

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    Public Sub InitializeSequence()

        ' メニューバーを有効
        tsmiFile.Enabled = True
        tsmiOption.Enabled = True
        tsmiHelp.Enabled = True
        tsmiAbout.Enabled = True
        tsmiWindow.Enabled = True

        ' HostIp and HostPort are loaded here but are replaced below by the first entry of
        ' TCPIPSettings.
        cpConfig.intInterface = My.Settings.UseIF   ' 通信デバイス設定 
        cpConfig.strHostIp = My.Settings.HostIp     ' IPアドレス
        cpConfig.intHostPort = My.Settings.HostPort ' Portナンバー
        cpConfig.strFilePath = My.Settings.FilePath ' Filepath    
        cpConfig.blnFileSave = My.Settings.FileSave ' 記録ON/OFF

        cpConfig.intSampSec = My.Settings.SampSec   ' Sampling time(period) for logging 

        ' This fills the software limit values in SWLimit before the threads below start.
        SWLimit_Load()

        ' TCP/IP設定
        Dim strPort As String
        Dim strIp As String
        Dim intCnt As Integer
        Dim intCntIp As Integer
        ' IPアドレス・ポートを分ける
        strIp = My.Settings("TCPIPSettings").ToString   ' 全体のIPアドレス：ポートを定数に
        intCnt = strIp.IndexOf(",")                     ' 「,」を検索
        ' Split is called twice to get two separate arrays of the same length; the loop then
        ' rewrites each element in place.
        arrayIPAddr = strIp.Split(",")
        arrayPortNum = strIp.Split(",")
        ' IPアドレス・ポートを分ける
        For intCntIp = 0 To arrayIPAddr.Length - 1
            ' For example, "a:1,b:2" ends as arrayIPAddr = {"a","b"} and arrayPortNum = {"1","2"}.
            intCnt = arrayIPAddr(intCntIp).IndexOf(":") ' 「:」を検索
            strPort = arrayIPAddr(intCntIp)             '  全体のIPアドレス：ポートを定数に
            ' An entry with no ":" gives an index of -1, and Substring(0, -1) throws; that
            ' exception is not caught in this method.
            arrayIPAddr(intCntIp) = strPort.Substring(0, intCnt)                ' IPアドレス部
            arrayPortNum(intCntIp) = strPort.Substring(intCnt + 1, strPort.Length - (intCnt + 1))  ' Port部
        Next intCntIp
        ' デバイスパラメータ（IPアドレス・ポート）初期化
        cpConfig.strHostIp = arrayIPAddr(0)
        ' Only the first entry becomes the active host, and CInt throws if its port part is not
        ' numeric.
        cpConfig.intHostPort = CInt(arrayPortNum(0))

        ' 保存場所が見つからない時の例外処理
        If System.IO.Directory.Exists(cpConfig.strFilePath) Then
        Else
            ' If the saved folder is missing, the user's Documents folder is used instead, so
            ' later file saves have an existing directory.
            cpConfig.strFilePath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments).ToString
        End If

        ' The client is set up before InitPsParam, and InitPsParam runs before
        ' frmControlInitialize reads pspPS(intDevAddr).
        TcpClient_Initialize(cpConfig.strHostIp, cpConfig.intHostPort)
        InitPsParam()

        frmControl.frmControlInitialize(pspPS(intDevAddr))  ' 上記の設定項目をもとに、各フォーム、タイマー等の更新

        Call frmMonitor.Para_Dev_Set(1)

        ' スレッドの生成
        thCtrlMan.Priority = ThreadPriority.AboveNormal
        thCtrlMan.Name = "thCtrlMan"
        ' A Thread can be started only once, so calling InitializeSequence a second time throws
        ' ThreadStateException here.
        thCtrlMan.Start()

        thDataSend.Priority = ThreadPriority.Highest
        thDataSend.Name = "thDataSend"
        thDataSend.Start()

        thInitSeq.Name = "thInitSeq"
        thInitSeq.Start()

        thMeasFile.Name = "thMeasFile"
        thMeasFile.Priority = ThreadPriority.AboveNormal
        thMeasFile.Start()

        'タイマースタート
        Timer.Enabled = True

        ' The measurement counter starts from zero on each start-up.
        tmManage.lngMeas = 0

        ' フラグの設定
        mfLogData.blnInitDone = False
        seStopEvent.blnStopEvent_Ena = False    ' 強制停止イベントイネーブル 

        seStopEvent.blnVoltLower_Ena = False    ' 下限電圧強制停止イネーブル
        seStopEvent.blnVoltUpper_Ena = False    ' 上限電圧強制停止イネーブル
        seStopEvent.blnVoltLower_Act = False    ' 下限電圧強制停止状態

        ' A new Stopwatch is created stopped, so the elapsed time starts at zero until it is
        ' started.
        seStopEvent.swElapsedTime = New Stopwatch()

        ' モニタ・コントロールウィンドウの表示
        frmMonitor.MdiParent = Me
        ' The monitor and control windows are shown only after the threads and the timer are
        ' running.
        frmMonitor.Show()
        frmControl.MdiParent = Me
        frmControl.Show()

        ' 環境設定値からプログラム表示ウィンドウ表示スイッチの読み込み
        chkProgview.Checked = My.Settings.chkProgWindow
        If chkProgview.Checked Then
            ' intProgEnd is set to -1 before the program view window opens.
            frmControl.intProgEnd = -1
            frmProgView.MdiParent = Me
            frmProgView.Show()

        End If
        ' 環境設定値からリアルタイム表示ウィンドウ表示スイッチの読み込み
        chkRealview.Checked = My.Settings.chkRealWindow
        If chkRealview.Checked Then
            frmRealTimeViewer.MdiParent = Me
            frmRealTimeViewer.Show()

        End If

    End Sub

    ''' <summary>
    ''' ソフトウェアリミッタの設定値を My.Settings から読み込む（起動時と、設定画面の OK）
    ''' </summary>
    Public Sub SWLimit_Load()
        ' Each value is read by its setting name and converted from Object, so a renamed setting
        ' or a value of the wrong type throws here.
        SWLimit.blnSoftVoltLim = My.Settings("chkSoftVoltLim")
        SWLimit.dblSoftVoltMAX = My.Settings("SoftVoltMAX")
        SWLimit.dblSoftVoltmin = My.Settings("SoftVoltmin")

        SWLimit.blnSoftCurrLim = My.Settings("chkSoftCurrLim")
        SWLimit.dblSoftCurrMAX = My.Settings("SoftCurrMAX")
        SWLimit.dblSoftCurrmin = My.Settings("SoftCurrmin")

        SWLimit.blnSoftPowLim = My.Settings("chkSoftPowLim")
        SWLimit.dblSoftPowMAX = My.Settings("SoftPowMAX")
        SWLimit.dblSoftPowmin = My.Settings("SoftPowmin")

        SWLimit.blnSoftResLim = My.Settings("chkSoftResLim")
        SWLimit.dblSoftResMAX = My.Settings("SoftResMAX")
        SWLimit.dblSoftResmin = My.Settings("SoftResmin")
    End Sub

    ''' <summary>
    ''' タイトルバーのファイル名表示
    ''' </summary>
    Private Sub FormRename(ByVal strInt As String, ByVal strExt As String)

        ' An empty argument leaves the previous name in place, so only one of the two names can be
        ' updated at a time.
        If Not (strInt = "") Then
            Try
                ' Everything up to the last "\" is removed, so "C:\data\run1.csv" becomes
                ' "run1.csv"; a name with no "\" gives -1 + 1 = 0 and stays whole.
                strIntFileName = strInt.Remove(0, strInt.LastIndexOf("\") + 1)
            Catch ex As Exception
                strIntFileName = "untitled"
            End Try
        End If

        If Not (strExt = "") Then
            Try
                strExtFileName = strExt.Remove(0, strExt.LastIndexOf("\") + 1)
            Catch ex As Exception
                strExtFileName = "untitled"
            End Try
        End If

        ' The title keeps the same format as the one set in Form1_Load.
        Me.Text = APP_NAME + strIntFileName + " / " + strExtFileName

    End Sub

#End Region

End Class
