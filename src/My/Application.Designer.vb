Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' 起動フォーム
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication.frmMain
        End Sub

    End Class

End Namespace
