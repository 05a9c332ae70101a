' KeyCheck はスタンドイン：ライセンスキーの方式と定数（AES_KEY / AES_IV）は公開されていないため、
' どのキーも受け付けない。ライセンス確認はそのまま有効で、このフォームからは起動しない。

''' <summary>
''' ライセンスキー入力：キーが保存されていない場合、Form1_Load が MDI 子フォームとして開く。
''' </summary>
Public Class frmLicenseKey

    ''' <summary>
    ''' ライセンスキーのフォーマット確認（スタンドイン：常に False）
    ''' </summary>
    Public Function KeyCheck(ByVal strKey As String) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' 本ソフトウェアを実行しているマウントディスクのシリアル
    ''' </summary>
    Public Function GetHddLabel() As String
        ' GetFullPath makes the startup folder absolute. On Windows its first two characters are
        ' taken as the DeviceID of the Win32_LogicalDisk whose VolumeSerialNumber is returned.
        Dim strPath As String = System.IO.Path.GetFullPath(Application.StartupPath)
        Try
            If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                Using disk As New System.Management.ManagementObject("Win32_LogicalDisk.DeviceID=""" & strPath.Substring(0, 2) & """")
                    Return disk("VolumeSerialNumber").ToString
                End Using
            End If
            ' Linux: 実行フォルダを含むファイルシステムの UUID
            Dim psi As New ProcessStartInfo("findmnt", "-n -o UUID -T """ & strPath & """")
            ' Shell execution must be off for standard output to be redirected and read back here.
            psi.UseShellExecute = False
            psi.RedirectStandardOutput = True
            Using proc As Process = Process.Start(psi)
                ' ReadToEnd returns once findmnt closes its output, and Trim drops the trailing
                ' newline.
                Return proc.StandardOutput.ReadToEnd.Trim
            End Using
        Catch ex As Exception
        End Try
        ' Any exception from WMI or from starting findmnt is swallowed and ends here.
        Return ""
    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim strKey As String = txtKey.Text.Trim

        ' The key is trimmed before the check. A failed check saves nothing and leaves this form
        ' open.
        If KeyCheck(strKey) = False Then
            frmMain.MsgLicenseKeyIncorrect()
            Exit Sub
        End If

        ' キーとディスクのシリアル、登録日を保存し、初期化処理へ
        Dim cpConfig As New frmMain.ConfigParam
        ' The current config is fetched first, so every field other than these three carries over
        ' into SetConfig.
        frmMain.GetConfig(cpConfig)
        cpConfig.strLicenseKey = strKey
        cpConfig.strHddLabel = GetHddLabel()
        cpConfig.strInstDate = Now.ToString("yyyyMMdd")
        My.Settings.LicenseKey = cpConfig.strLicenseKey
        My.Settings.Label = cpConfig.strHddLabel
        My.Settings.Build = cpConfig.strInstDate
        My.Settings.Save()
        frmMain.SetConfig(cpConfig)
        Me.Close()
        frmMain.InitializeSequence()
    End Sub

    ' キー入力がなければ起動できないため、終了する
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        frmMain.Close()
    End Sub

End Class
