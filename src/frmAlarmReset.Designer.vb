<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlarmReset
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnAlarmClear = New System.Windows.Forms.Button()
        Me.btnBuzzerStop = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnAlarmClear
        '
        Me.btnAlarmClear.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.btnAlarmClear.Location = New System.Drawing.Point(12, 12)
        Me.btnAlarmClear.Name = "btnAlarmClear"
        Me.btnAlarmClear.Size = New System.Drawing.Size(120, 40)
        Me.btnAlarmClear.Text = "Alarm Clear"
        '
        'btnBuzzerStop
        '
        Me.btnBuzzerStop.Font = New System.Drawing.Font("Meiryo UI", 9.0!)
        Me.btnBuzzerStop.Location = New System.Drawing.Point(144, 12)
        Me.btnBuzzerStop.Name = "btnBuzzerStop"
        Me.btnBuzzerStop.Size = New System.Drawing.Size(120, 40)
        Me.btnBuzzerStop.Text = "Buzzer Stop"
        '
        'frmAlarmReset
        '
        Me.ClientSize = New System.Drawing.Size(276, 64)
        Me.Controls.Add(Me.btnBuzzerStop)
        Me.Controls.Add(Me.btnAlarmClear)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlarmReset"
        Me.Text = "Alarm and Buzzer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnAlarmClear As System.Windows.Forms.Button
    Friend WithEvents btnBuzzerStop As System.Windows.Forms.Button
End Class
