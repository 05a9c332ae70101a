''' <summary>
''' バージョン情報
''' </summary>
Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Trailing spaces and hyphens are trimmed from the name, so a name ending in " -" is shown
        ' without them.
        lblAppName.Text = frmMain.APP_NAME.TrimEnd(" "c, "-"c)
        lblVersion.Text = "Version " & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
