Partial Public Class frmMain

    Private Sub DataAnalyze(ByVal str As String)
    End Sub

End Class
