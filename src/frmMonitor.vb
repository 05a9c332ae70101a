<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each of the six starts at 0 for every new form instance, unlike the Shared strings below,
    ''' which keep their values across instances.
    ''' </summary>
    Private uintStatus1Old As UInt32 = 0
    Private uintStatus2Old As UInt32 = 0
    Private uintStatus3Old As UInt32 = 0
    Private uintStatus4Old As UInt32 = 0
    Private uintStatus5Old As UInt32 = 0
    Private uintStatus6Old As UInt32 = 0

    ''' <summary>
    ''' No size given: Nothing until assigned, so indexing it earlier throws.
    ''' </summary>
    Private strRunStatus As String()

    ''' <summary>
    ''' Has no initializer, so it is Nothing until some code assigns it.
    ''' </summary>
    Private strunpre As String

    ' タイマー関連① 2016.6.14
    Private intTimCompOld As Integer = 0
    ' タイマー関連② 2016.6.14
    Private intAppStatOld As frmMain.AppStateNum = frmMain.AppStateNum.APP_INIT
    ''' <summary>
    ''' Shared, so one value holds for all instances of the form; each is Nothing until assigned.
    ''' </summary>
    Public Shared strElapsedTime As String
    ''' <summary>
    ''' Because these are Shared, values set while one monitor form is open are still there when a
    ''' later instance is created.
    ''' </summary>
    Public Shared strPrgIndex As String
    Public Shared strPrgLoop As String

    ''' <summary>
    ''' Field initializers such as the zeroed status values and the APP_INIT state run before this
    ''' body. InitializeComponent then builds the Timer and every label, and leaves the Timer
    ''' disabled, so other code must enable it before any Tick arrives.
    ''' </summary>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is Nothing until InitializeComponent runs; when disposing is False,
            ' managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMonitor))
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.lblMonPow = New System.Windows.Forms.Label()
        Me.label24 = New System.Windows.Forms.Label()
        Me.label23 = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.lblElapsedTime = New System.Windows.Forms.Label()
        Me.label19 = New System.Windows.Forms.Label()
        Me.lblOut = New System.Windows.Forms.Label()
        Me.lblName = New System.Windows.Forms.Label()
        Me.lblPrgLoop = New System.Windows.Forms.Label()
        Me.lblPrgIndex = New System.Windows.Forms.Label()
        Me.label10 = New System.Windows.Forms.Label()
        Me.lblMeasPow = New System.Windows.Forms.Label()
        Me.lblMeasCurr = New System.Windows.Forms.Label()
        Me.lblMeasVolt = New System.Windows.Forms.Label()
        Me.richTextBox = New System.Windows.Forms.RichTextBox()
        Me.label6 = New System.Windows.Forms.Label()
        Me.label5 = New System.Windows.Forms.Label()
        Me.label4 = New System.Windows.Forms.Label()
        Me.label3 = New System.Windows.Forms.Label()
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LblParaDev = New System.Windows.Forms.Label()
        Me.lblLimit = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblFanStatus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Timer
        '
        Me.Timer.Interval = 200
        '
        'lblMonPow
        '
        Me.lblMonPow.AutoSize = True
        Me.lblMonPow.BackColor = System.Drawing.Color.Transparent
        Me.lblMonPow.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMonPow.Location = New System.Drawing.Point(250, 171)
        Me.lblMonPow.Name = "lblMonPow"
        Me.lblMonPow.Size = New System.Drawing.Size(40, 17)
        Me.lblMonPow.TabIndex = 10
        Me.lblMonPow.Text = "[kW]"
        '
        'label24
        '
        Me.label24.AutoSize = True
        Me.label24.BackColor = System.Drawing.Color.Transparent
        Me.label24.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label24.Location = New System.Drawing.Point(250, 125)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(29, 17)
        Me.label24.TabIndex = 7
        Me.label24.Text = "[A]"
        '
        'label23
        '
        Me.label23.AutoSize = True
        Me.label23.BackColor = System.Drawing.Color.Transparent
        Me.label23.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label23.Location = New System.Drawing.Point(250, 79)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(29, 17)
        Me.label23.TabIndex = 4
        Me.label23.Text = "[V]"
        '
        'lblMode
        '
        Me.lblMode.BackColor = System.Drawing.Color.Black
        Me.lblMode.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode.ForeColor = System.Drawing.Color.White
        Me.lblMode.Location = New System.Drawing.Point(91, 207)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(157, 37)
        Me.lblMode.TabIndex = 12
        Me.lblMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblElapsedTime
        '
        Me.lblElapsedTime.BackColor = System.Drawing.Color.Black
        Me.lblElapsedTime.Font = New System.Drawing.Font("Meiryo UI", 14.25!)
        Me.lblElapsedTime.ForeColor = System.Drawing.Color.White
        Me.lblElapsedTime.Location = New System.Drawing.Point(91, 298)
        Me.lblElapsedTime.Name = "lblElapsedTime"
        Me.lblElapsedTime.Size = New System.Drawing.Size(157, 37)
        Me.lblElapsedTime.TabIndex = 16
        Me.lblElapsedTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label19
        '
        Me.label19.AutoSize = True
        Me.label19.BackColor = System.Drawing.Color.Transparent
        Me.label19.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label19.Location = New System.Drawing.Point(14, 298)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(57, 34)
        Me.label19.TabIndex = 15
        Me.label19.Text = "Elapsed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Time"
        '
        'lblOut
        '
        Me.lblOut.BackColor = System.Drawing.Color.Black
        Me.lblOut.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOut.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblOut.Location = New System.Drawing.Point(91, 24)
        Me.lblOut.Name = "lblOut"
        Me.lblOut.Size = New System.Drawing.Size(157, 37)
        Me.lblOut.TabIndex = 1
        Me.lblOut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName
        '
        Me.lblName.BackColor = System.Drawing.Color.Black
        Me.lblName.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.White
        Me.lblName.Location = New System.Drawing.Point(91, 436)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(157, 37)
        Me.lblName.TabIndex = 22
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPrgLoop
        '
        Me.lblPrgLoop.BackColor = System.Drawing.Color.Black
        Me.lblPrgLoop.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPrgLoop.ForeColor = System.Drawing.Color.White
        Me.lblPrgLoop.Location = New System.Drawing.Point(91, 390)
        Me.lblPrgLoop.Name = "lblPrgLoop"
        Me.lblPrgLoop.Size = New System.Drawing.Size(157, 37)
        Me.lblPrgLoop.TabIndex = 20
        Me.lblPrgLoop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPrgIndex
        '
        Me.lblPrgIndex.BackColor = System.Drawing.Color.Black
        Me.lblPrgIndex.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPrgIndex.ForeColor = System.Drawing.Color.White
        Me.lblPrgIndex.Location = New System.Drawing.Point(91, 344)
        Me.lblPrgIndex.Name = "lblPrgIndex"
        Me.lblPrgIndex.Size = New System.Drawing.Size(157, 37)
        Me.lblPrgIndex.TabIndex = 18
        Me.lblPrgIndex.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.BackColor = System.Drawing.Color.Transparent
        Me.label10.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label10.Location = New System.Drawing.Point(14, 390)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(75, 34)
        Me.label10.TabIndex = 19
        Me.label10.Text = "Number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Repetition"
        '
        'lblMeasPow
        '
        Me.lblMeasPow.BackColor = System.Drawing.Color.Black
        Me.lblMeasPow.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasPow.ForeColor = System.Drawing.Color.White
        Me.lblMeasPow.Location = New System.Drawing.Point(91, 162)
        Me.lblMeasPow.Name = "lblMeasPow"
        Me.lblMeasPow.Size = New System.Drawing.Size(157, 37)
        Me.lblMeasPow.TabIndex = 9
        Me.lblMeasPow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasCurr
        '
        Me.lblMeasCurr.BackColor = System.Drawing.Color.Black
        Me.lblMeasCurr.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasCurr.ForeColor = System.Drawing.Color.White
        Me.lblMeasCurr.Location = New System.Drawing.Point(91, 116)
        Me.lblMeasCurr.Name = "lblMeasCurr"
        Me.lblMeasCurr.Size = New System.Drawing.Size(157, 37)
        Me.lblMeasCurr.TabIndex = 6
        Me.lblMeasCurr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMeasVolt
        '
        Me.lblMeasVolt.BackColor = System.Drawing.Color.Black
        Me.lblMeasVolt.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMeasVolt.ForeColor = System.Drawing.Color.White
        Me.lblMeasVolt.Location = New System.Drawing.Point(91, 70)
        Me.lblMeasVolt.Name = "lblMeasVolt"
        Me.lblMeasVolt.Size = New System.Drawing.Size(157, 37)
        Me.lblMeasVolt.TabIndex = 3
        Me.lblMeasVolt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'richTextBox
        '
        Me.richTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.richTextBox.BackColor = System.Drawing.Color.White
        Me.richTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.richTextBox.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.richTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.richTextBox.Location = New System.Drawing.Point(17, 497)
        Me.richTextBox.Name = "richTextBox"
        Me.richTextBox.ReadOnly = True
        Me.richTextBox.Size = New System.Drawing.Size(260, 123)
        Me.richTextBox.TabIndex = 25
        Me.richTextBox.Text = ""
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.BackColor = System.Drawing.Color.Transparent
        Me.label6.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label6.Location = New System.Drawing.Point(14, 437)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(54, 34)
        Me.label6.TabIndex = 21
        Me.label6.Text = "System" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Type"
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.BackColor = System.Drawing.Color.Transparent
        Me.label5.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label5.Location = New System.Drawing.Point(14, 344)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(60, 34)
        Me.label5.TabIndex = 17
        Me.label5.Text = "Running" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Position"
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.BackColor = System.Drawing.Color.Transparent
        Me.label4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label4.Location = New System.Drawing.Point(14, 217)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(48, 17)
        Me.label4.TabIndex = 11
        Me.label4.Text = "Status"
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.BackColor = System.Drawing.Color.Transparent
        Me.label3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label3.Location = New System.Drawing.Point(14, 172)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(48, 17)
        Me.label3.TabIndex = 8
        Me.label3.Text = "Power"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.BackColor = System.Drawing.Color.Transparent
        Me.label2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label2.Location = New System.Drawing.Point(14, 126)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(56, 17)
        Me.label2.TabIndex = 5
        Me.label2.Text = "Current"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.BackColor = System.Drawing.Color.Transparent
        Me.label1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label1.Location = New System.Drawing.Point(14, 80)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(56, 17)
        Me.label1.TabIndex = 2
        Me.label1.Text = "Voltage"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(14, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Output"
        '
        'LblParaDev
        '
        Me.LblParaDev.AutoSize = True
        Me.LblParaDev.BackColor = System.Drawing.Color.Transparent
        Me.LblParaDev.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblParaDev.Location = New System.Drawing.Point(250, 437)
        Me.LblParaDev.Name = "LblParaDev"
        Me.LblParaDev.Size = New System.Drawing.Size(30, 17)
        Me.LblParaDev.TabIndex = 23
        Me.LblParaDev.Text = "× 1"
        '
        'lblLimit
        '
        Me.lblLimit.BackColor = System.Drawing.Color.Black
        Me.lblLimit.Font = New System.Drawing.Font("Meiryo UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLimit.ForeColor = System.Drawing.Color.White
        Me.lblLimit.Location = New System.Drawing.Point(91, 252)
        Me.lblLimit.Name = "lblLimit"
        Me.lblLimit.Size = New System.Drawing.Size(157, 37)
        Me.lblLimit.TabIndex = 14
        Me.lblLimit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(14, 262)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 17)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Limit"
        '
        'lblFanStatus
        '
        Me.lblFanStatus.AutoSize = True
        Me.lblFanStatus.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFanStatus.Location = New System.Drawing.Point(128, 477)
        Me.lblFanStatus.Name = "lblFanStatus"
        Me.lblFanStatus.Size = New System.Drawing.Size(81, 15)
        Me.lblFanStatus.TabIndex = 24
        Me.lblFanStatus.Text = "FAN STATUS"
        '
        'frmMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(306, 641)
        Me.Controls.Add(Me.lblFanStatus)
        Me.Controls.Add(Me.lblLimit)
        Me.Controls.Add(Me.LblParaDev)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblMonPow)
        Me.Controls.Add(Me.label24)
        Me.Controls.Add(Me.label23)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.lblElapsedTime)
        Me.Controls.Add(Me.label19)
        Me.Controls.Add(Me.lblOut)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.lblPrgLoop)
        Me.Controls.Add(Me.lblPrgIndex)
        Me.Controls.Add(Me.label10)
        Me.Controls.Add(Me.lblMeasPow)
        Me.Controls.Add(Me.lblMeasCurr)
        Me.Controls.Add(Me.lblMeasVolt)
        Me.Controls.Add(Me.richTextBox)
        Me.Controls.Add(Me.label6)
        Me.Controls.Add(Me.label5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.label4)
        Me.Controls.Add(Me.label3)
        Me.Controls.Add(Me.label2)
        Me.Controls.Add(Me.label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(312, 670)
        Me.MinimumSize = New System.Drawing.Size(312, 670)
        Me.Name = "frmMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Monitor"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Created inside components, so it is disposed with the form; it starts disabled with a 200 ms
    ''' interval.
    ''' </summary>
    Friend WithEvents Timer As System.Windows.Forms.Timer
    ''' <summary>
    ''' The black value labels are created with no Text, so they show blank until code assigns them.
    ''' The transparent labels hold fixed captions and unit texts.
    ''' </summary>
    Private WithEvents lblMonPow As System.Windows.Forms.Label
    Private WithEvents label24 As System.Windows.Forms.Label
    Private WithEvents label23 As System.Windows.Forms.Label
    Private WithEvents lblMode As System.Windows.Forms.Label
    Private WithEvents label19 As System.Windows.Forms.Label
    Private WithEvents lblOut As System.Windows.Forms.Label
    Private WithEvents lblName As System.Windows.Forms.Label
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents lblMeasPow As System.Windows.Forms.Label
    Private WithEvents lblMeasCurr As System.Windows.Forms.Label
    Private WithEvents lblMeasVolt As System.Windows.Forms.Label
    ''' <summary>
    ''' Read-only with IME disabled. Its anchoring never resizes it, because MinimumSize and
    ''' MaximumSize are both 312x670 and the form cannot be resized.
    ''' </summary>
    Private WithEvents richTextBox As System.Windows.Forms.RichTextBox
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Starts as "× 1" and is private, so only this form's own code can change it.
    ''' </summary>
    Private WithEvents LblParaDev As System.Windows.Forms.Label
    Private WithEvents lblLimit As System.Windows.Forms.Label
    Private WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Public, so other code can set these directly; Windows Forms controls may only be touched on
    ''' the UI thread.
    ''' </summary>
    Public WithEvents lblElapsedTime As System.Windows.Forms.Label
    Public WithEvents lblPrgIndex As System.Windows.Forms.Label
    Public WithEvents lblPrgLoop As System.Windows.Forms.Label
    ''' <summary>
    ''' Friend rather than Public, so only code in this assembly can reach it. Its initial text is
    ''' "FAN STATUS".
    ''' </summary>
    Friend WithEvents lblFanStatus As System.Windows.Forms.Label
End Class
