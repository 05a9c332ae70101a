Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.SerialPort = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip = New System.Windows.Forms.MenuStrip
        Me.tsmiFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNew = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNewInt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiNewExt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenInt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOpenExt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSave = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSaveInt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiSaveExt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImpMeasData = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImpMeasDataInt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiImpMeasDataExt = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiQuit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiOption = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiFunction = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiWindow = New System.Windows.Forms.ToolStripMenuItem
        Me.chkMontor = New System.Windows.Forms.ToolStripMenuItem
        Me.chkControl = New System.Windows.Forms.ToolStripMenuItem
        Me.chkProgview = New System.Windows.Forms.ToolStripMenuItem
        Me.chkRealview = New System.Windows.Forms.ToolStripMenuItem
        Me.chkAlarm = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DefaultLocation = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiManual = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFwverUpdata = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX400LUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX400MUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX400HUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX800LUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX800MUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX800HUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX1600LUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX1600MUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZX1600HUpdater = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmiAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 703)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(977, 23)
        Me.StatusStrip.TabIndex = 0
        Me.StatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(820, 18)
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SerialPort
        '
        '
        'Timer
        '
        Me.Timer.Interval = 10
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiFile, Me.tsmiOption, Me.tsmiWindow, Me.tsmiHelp})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(977, 24)
        Me.MenuStrip.TabIndex = 1
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'tsmiFile
        '
        Me.tsmiFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNew, Me.tsmiOpen, Me.tsmiSave, Me.tsmiImpMeasData, Me.tsmiQuit})
        Me.tsmiFile.Name = "tsmiFile"
        Me.tsmiFile.Size = New System.Drawing.Size(51, 20)
        Me.tsmiFile.Text = "File(&F)"
        '
        'tsmiNew
        '
        Me.tsmiNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNewInt, Me.tsmiNewExt})
        Me.tsmiNew.Name = "tsmiNew"
        Me.tsmiNew.Size = New System.Drawing.Size(231, 22)
        Me.tsmiNew.Text = "Creating Program Data"
        '
        'tsmiNewInt
        '
        Me.tsmiNewInt.Name = "tsmiNewInt"
        Me.tsmiNewInt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiNewInt.Text = "Internal Step"
        '
        'tsmiNewExt
        '
        Me.tsmiNewExt.Name = "tsmiNewExt"
        Me.tsmiNewExt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiNewExt.Text = "External Step"
        '
        'tsmiOpen
        '
        Me.tsmiOpen.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiOpenInt, Me.tsmiOpenExt})
        Me.tsmiOpen.Name = "tsmiOpen"
        Me.tsmiOpen.Size = New System.Drawing.Size(231, 22)
        Me.tsmiOpen.Text = "Open Program Data"
        '
        'tsmiOpenInt
        '
        Me.tsmiOpenInt.Name = "tsmiOpenInt"
        Me.tsmiOpenInt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiOpenInt.Text = "Internal Step"
        '
        'tsmiOpenExt
        '
        Me.tsmiOpenExt.Name = "tsmiOpenExt"
        Me.tsmiOpenExt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiOpenExt.Text = "External Step"
        '
        'tsmiSave
        '
        Me.tsmiSave.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveInt, Me.tsmiSaveExt})
        Me.tsmiSave.Name = "tsmiSave"
        Me.tsmiSave.Size = New System.Drawing.Size(231, 22)
        Me.tsmiSave.Text = "Save Program Data with name"
        '
        'tsmiSaveInt
        '
        Me.tsmiSaveInt.Name = "tsmiSaveInt"
        Me.tsmiSaveInt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSaveInt.Text = "Internal Step"
        '
        'tsmiSaveExt
        '
        Me.tsmiSaveExt.Name = "tsmiSaveExt"
        Me.tsmiSaveExt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiSaveExt.Text = "External Step"
        '
        'tsmiImpMeasData
        '
        Me.tsmiImpMeasData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImpMeasDataInt, Me.tsmiImpMeasDataExt})
        Me.tsmiImpMeasData.Name = "tsmiImpMeasData"
        Me.tsmiImpMeasData.Size = New System.Drawing.Size(231, 22)
        Me.tsmiImpMeasData.Text = "Import Measurement Data"
        '
        'tsmiImpMeasDataInt
        '
        Me.tsmiImpMeasDataInt.Name = "tsmiImpMeasDataInt"
        Me.tsmiImpMeasDataInt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiImpMeasDataInt.Text = "Internal Step"
        '
        'tsmiImpMeasDataExt
        '
        Me.tsmiImpMeasDataExt.Name = "tsmiImpMeasDataExt"
        Me.tsmiImpMeasDataExt.Size = New System.Drawing.Size(142, 22)
        Me.tsmiImpMeasDataExt.Text = "External Step"
        '
        'tsmiQuit
        '
        Me.tsmiQuit.Name = "tsmiQuit"
        Me.tsmiQuit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.tsmiQuit.Size = New System.Drawing.Size(231, 22)
        Me.tsmiQuit.Text = "End(&X)"
        '
        'tsmiOption
        '
        Me.tsmiOption.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiConfig, Me.tsmiFunction})
        Me.tsmiOption.Name = "tsmiOption"
        Me.tsmiOption.Size = New System.Drawing.Size(73, 20)
        Me.tsmiOption.Text = "Option(&O)"
        '
        'tsmiConfig
        '
        Me.tsmiConfig.Name = "tsmiConfig"
        Me.tsmiConfig.Size = New System.Drawing.Size(242, 22)
        Me.tsmiConfig.Text = "Configuration(&C)"
        '
        'tsmiFunction
        '
        Me.tsmiFunction.Name = "tsmiFunction"
        Me.tsmiFunction.Size = New System.Drawing.Size(242, 22)
        Me.tsmiFunction.Text = "Function Settings of the RZ-X(&F)"
        '
        'tsmiWindow
        '
        Me.tsmiWindow.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkMontor, Me.chkControl, Me.chkProgview, Me.chkRealview, Me.chkAlarm, Me.ToolStripMenuItem1, Me.DefaultLocation})
        Me.tsmiWindow.Name = "tsmiWindow"
        Me.tsmiWindow.Size = New System.Drawing.Size(82, 20)
        Me.tsmiWindow.Text = "Window(&W)"
        '
        'chkMontor
        '
        Me.chkMontor.Checked = True
        Me.chkMontor.CheckOnClick = True
        Me.chkMontor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMontor.Name = "chkMontor"
        Me.chkMontor.Size = New System.Drawing.Size(260, 22)
        Me.chkMontor.Text = "Monitor"
        '
        'chkControl
        '
        Me.chkControl.Checked = True
        Me.chkControl.CheckOnClick = True
        Me.chkControl.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkControl.Name = "chkControl"
        Me.chkControl.Size = New System.Drawing.Size(260, 22)
        Me.chkControl.Text = "Control"
        '
        'chkProgview
        '
        Me.chkProgview.CheckOnClick = True
        Me.chkProgview.Name = "chkProgview"
        Me.chkProgview.Size = New System.Drawing.Size(260, 22)
        Me.chkProgview.Text = "Program Data Viewer"
        '
        'chkRealview
        '
        Me.chkRealview.Checked = My.MySettings.Default.chkRealWindow
        Me.chkRealview.CheckOnClick = True
        Me.chkRealview.Name = "chkRealview"
        Me.chkRealview.Size = New System.Drawing.Size(260, 22)
        Me.chkRealview.Text = "Real-time Viewer"
        '
        'chkAlarm
        '
        Me.chkAlarm.CheckOnClick = True
        Me.chkAlarm.Name = "chkAlarm"
        Me.chkAlarm.Size = New System.Drawing.Size(260, 22)
        Me.chkAlarm.Text = "Alarm and Buzzer"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(260, 22)
        Me.ToolStripMenuItem1.Text = "Command Line"
        '
        'DefaultLocation
        '
        Me.DefaultLocation.Name = "DefaultLocation"
        Me.DefaultLocation.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DefaultLocation.Size = New System.Drawing.Size(260, 22)
        Me.DefaultLocation.Text = "Alignment of screen(&D)"
        '
        'tsmiHelp
        '
        Me.tsmiHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiManual, Me.tsmFwverUpdata, Me.tsmiAbout})
        Me.tsmiHelp.Name = "tsmiHelp"
        Me.tsmiHelp.Size = New System.Drawing.Size(61, 20)
        Me.tsmiHelp.Text = "Help(&H)"
        '
        'tsmiManual
        '
        Me.tsmiManual.Name = "tsmiManual"
        Me.tsmiManual.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmiManual.Size = New System.Drawing.Size(171, 22)
        Me.tsmiManual.Text = "Manual(&M)"
        '
        'tsmFwverUpdata
        '
        Me.tsmFwverUpdata.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmZX400LUpdater, Me.tsmZX400MUpdater, Me.tsmZX400HUpdater, Me.tsmZX800LUpdater, Me.tsmZX800MUpdater, Me.tsmZX800HUpdater, Me.tsmZX1600LUpdater, Me.tsmZX1600MUpdater, Me.tsmZX1600HUpdater})
        Me.tsmFwverUpdata.Enabled = False
        Me.tsmFwverUpdata.Name = "tsmFwverUpdata"
        Me.tsmFwverUpdata.Size = New System.Drawing.Size(171, 22)
        Me.tsmFwverUpdata.Text = "装置F/Wアップデート"
        Me.tsmFwverUpdata.Visible = False
        '
        'tsmZX400LUpdater
        '
        Me.tsmZX400LUpdater.Name = "tsmZX400LUpdater"
        Me.tsmZX400LUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX400LUpdater.Text = "ZX400L/LAタイプ"
        '
        'tsmZX400MUpdater
        '
        Me.tsmZX400MUpdater.Name = "tsmZX400MUpdater"
        Me.tsmZX400MUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX400MUpdater.Text = "ZX400M/MAタイプ"
        '
        'tsmZX400HUpdater
        '
        Me.tsmZX400HUpdater.Name = "tsmZX400HUpdater"
        Me.tsmZX400HUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX400HUpdater.Text = "ZX400H/HAタイプ"
        '
        'tsmZX800LUpdater
        '
        Me.tsmZX800LUpdater.Name = "tsmZX800LUpdater"
        Me.tsmZX800LUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX800LUpdater.Text = "ZX800L/LAタイプ"
        '
        'tsmZX800MUpdater
        '
        Me.tsmZX800MUpdater.Name = "tsmZX800MUpdater"
        Me.tsmZX800MUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX800MUpdater.Text = "ZX800M/MAタイプ"
        '
        'tsmZX800HUpdater
        '
        Me.tsmZX800HUpdater.Name = "tsmZX800HUpdater"
        Me.tsmZX800HUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX800HUpdater.Text = "ZX800H/HAタイプ"
        '
        'tsmZX1600LUpdater
        '
        Me.tsmZX1600LUpdater.Name = "tsmZX1600LUpdater"
        Me.tsmZX1600LUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX1600LUpdater.Text = "ZX1600L/LAタイプ"
        '
        'tsmZX1600MUpdater
        '
        Me.tsmZX1600MUpdater.Name = "tsmZX1600MUpdater"
        Me.tsmZX1600MUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX1600MUpdater.Text = "ZX1600M/MAタイプ"
        '
        'tsmZX1600HUpdater
        '
        Me.tsmZX1600HUpdater.Name = "tsmZX1600HUpdater"
        Me.tsmZX1600HUpdater.Size = New System.Drawing.Size(174, 22)
        Me.tsmZX1600HUpdater.Text = "ZX1600H/HAタイプ"
        '
        'tsmiAbout
        '
        Me.tsmiAbout.Name = "tsmiAbout"
        Me.tsmiAbout.Size = New System.Drawing.Size(171, 22)
        Me.tsmiAbout.Text = "Version(&A)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(977, 726)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuStrip)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "frmMain"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents SerialPort As System.IO.Ports.SerialPort
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmiFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOption As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWindow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiQuit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkMontor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkControl As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkRealview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkProgview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
