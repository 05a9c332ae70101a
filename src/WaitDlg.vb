''' <summary>
''' 進捗表示（モードレス）：frmImport がファイル読込とデータコピーの間に表示する。
''' </summary>
Public Class WaitDlg

    ''' <summary>
    ''' Minimum and maximum pass straight through to the progress bar, so ProgressValue clamps
    ''' against whatever range the bar holds when the value is set.
    ''' </summary>
    Public Property ProgressMin As Integer
        Get
            Return pbProgress.Minimum
        End Get
        Set(ByVal value As Integer)
            pbProgress.Minimum = value
        End Set
    End Property

    Public Property ProgressMax As Integer
        Get
            Return pbProgress.Maximum
        End Get
        Set(ByVal value As Integer)
            pbProgress.Maximum = value
        End Set
    End Property

    ''' <summary>
    ''' 進捗値：ProgressMax より先に設定されることがあるため、範囲内に丸める
    ''' </summary>
    Public Property ProgressValue As Integer
        Get
            Return pbProgress.Value
        End Get
        Set(ByVal value As Integer)
            ' With Minimum 0 and Maximum 100, setting 150 stores 100 and setting -5 stores 0.
            pbProgress.Value = Math.Min(Math.Max(value, pbProgress.Minimum), pbProgress.Maximum)
        End Set
    End Property

    Public Property MainMsg As String
        Get
            Return lblMainMsg.Text
        End Get
        Set(ByVal value As String)
            lblMainMsg.Text = value
        End Set
    End Property

End Class
