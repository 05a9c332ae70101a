Partial Class frmFunction
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFunction))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpSafeDischarge = New System.Windows.Forms.GroupBox()
        Me.lblSystConfExtCurrThrHigh = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltThrHigh = New System.Windows.Forms.Label()
        Me.lblSystConfExtCurrLimHigh = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltHigh = New System.Windows.Forms.Label()
        Me.lblSystConfExtSlewHigh = New System.Windows.Forms.Label()
        Me.lblSystConfExtCurrThrLowUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtCurrThrLow = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtCurrThrLow = New System.Windows.Forms.Label()
        Me.lblSystConfExtCurrThrHighUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtCurrThrHigh = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtCurrThr = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltThrLowUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtVoltThrLow = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtVoltThrLow = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltThrHighUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtVoltThrHigh = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtVoltThr = New System.Windows.Forms.Label()
        Me.lblSystConfExtCurrLimLowUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtCurrLimLow = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtCurrLimLow = New System.Windows.Forms.Label()
        Me.lblSystConfExtCurrLimHighUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtCurrLimHigh = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtCurrLim = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltLowUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtVoltLow = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtVoltLow = New System.Windows.Forms.Label()
        Me.lblSystConfExtVoltHighUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtVoltHigh = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtVolt = New System.Windows.Forms.Label()
        Me.lblSystConfExtSlewLowUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtSlewLow = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtSlewLow = New System.Windows.Forms.Label()
        Me.lblSystConfExtSlewHighUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtSlewHigh = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtSlew = New System.Windows.Forms.Label()
        Me.lblSystConfExtTimUnit = New System.Windows.Forms.Label()
        Me.txtSystConfExtTim = New System.Windows.Forms.TextBox()
        Me.lblSystConfExtTim = New System.Windows.Forms.Label()
        Me.cmbSystConfExtTrip = New System.Windows.Forms.ComboBox()
        Me.lblSystConfExtTrip = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TxtSystCommLanSmas = New System.Windows.Forms.TextBox()
        Me.TxtResInt = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanPort = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanGat4 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanGat3 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanGat2 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanGat1 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanSmas4 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanSmas3 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanSmas2 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanSmas1 = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.TxtSystCommLanIpad4 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanIpad3 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanIpad2 = New System.Windows.Forms.TextBox()
        Me.TxtSystCommLanIpad1 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TxtCurrSlewFall = New System.Windows.Forms.TextBox()
        Me.TxtCurrSlewRis = New System.Windows.Forms.TextBox()
        Me.TxtVoltSlewFall = New System.Windows.Forms.TextBox()
        Me.TxtVoltSlewRis = New System.Windows.Forms.TextBox()
        Me.CmbCurrExtSour = New System.Windows.Forms.ComboBox()
        Me.CmbVoltExtSour = New System.Windows.Forms.ComboBox()
        Me.CmbSystKlocMode = New System.Windows.Forms.ComboBox()
        Me.CmbOutpPon = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfAisl = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenPo5 = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenPo4 = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenPo3 = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenPo2 = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenPo1 = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGen = New System.Windows.Forms.ComboBox()
        Me.CmbContPermMode = New System.Windows.Forms.ComboBox()
        Me.CmbSystConfGenInp = New System.Windows.Forms.ComboBox()
        Me.CmbCurrExtRang = New System.Windows.Forms.ComboBox()
        Me.CmbVoltExtRang = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.btnClosed = New System.Windows.Forms.Button()
        Me.btnFncOpen = New System.Windows.Forms.Button()
        Me.btnFncRcv = New System.Windows.Forms.Button()
        Me.btnFncSave = New System.Windows.Forms.Button()
        Me.btnFncSnd = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtFncFileName = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.grpSafeDischarge.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.grpSafeDischarge)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(13, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 394)
        Me.Panel1.TabIndex = 3
        '
        'grpSafeDischarge
        '
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrThrHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltThrHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrLimHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtSlewHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrThrLowUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtCurrThrLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrThrLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrThrHighUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtCurrThrHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrThr)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltThrLowUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtVoltThrLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltThrLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltThrHighUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtVoltThrHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltThr)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrLimLowUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtCurrLimLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrLimLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrLimHighUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtCurrLimHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtCurrLim)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltLowUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtVoltLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVoltHighUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtVoltHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtVolt)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtSlewLowUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtSlewLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtSlewLow)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtSlewHighUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtSlewHigh)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtSlew)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtTimUnit)
        Me.grpSafeDischarge.Controls.Add(Me.txtSystConfExtTim)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtTim)
        Me.grpSafeDischarge.Controls.Add(Me.cmbSystConfExtTrip)
        Me.grpSafeDischarge.Controls.Add(Me.lblSystConfExtTrip)
        Me.grpSafeDischarge.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grpSafeDischarge.Location = New System.Drawing.Point(14, 796)
        Me.grpSafeDischarge.Name = "grpSafeDischarge"
        Me.grpSafeDischarge.Size = New System.Drawing.Size(431, 385)
        Me.grpSafeDischarge.TabIndex = 1
        Me.grpSafeDischarge.TabStop = False
        Me.grpSafeDischarge.Text = "Residual Voltage Discharge"
        '
        'lblSystConfExtCurrThrHigh
        '
        Me.lblSystConfExtCurrThrHigh.AutoSize = True
        Me.lblSystConfExtCurrThrHigh.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrThrHigh.Location = New System.Drawing.Point(196, 321)
        Me.lblSystConfExtCurrThrHigh.Name = "lblSystConfExtCurrThrHigh"
        Me.lblSystConfExtCurrThrHigh.Size = New System.Drawing.Size(33, 15)
        Me.lblSystConfExtCurrThrHigh.TabIndex = 34
        Me.lblSystConfExtCurrThrHigh.Text = "High"
        '
        'lblSystConfExtVoltThrHigh
        '
        Me.lblSystConfExtVoltThrHigh.AutoSize = True
        Me.lblSystConfExtVoltThrHigh.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltThrHigh.Location = New System.Drawing.Point(196, 261)
        Me.lblSystConfExtVoltThrHigh.Name = "lblSystConfExtVoltThrHigh"
        Me.lblSystConfExtVoltThrHigh.Size = New System.Drawing.Size(33, 15)
        Me.lblSystConfExtVoltThrHigh.TabIndex = 27
        Me.lblSystConfExtVoltThrHigh.Text = "High"
        '
        'lblSystConfExtCurrLimHigh
        '
        Me.lblSystConfExtCurrLimHigh.AutoSize = True
        Me.lblSystConfExtCurrLimHigh.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrLimHigh.Location = New System.Drawing.Point(196, 201)
        Me.lblSystConfExtCurrLimHigh.Name = "lblSystConfExtCurrLimHigh"
        Me.lblSystConfExtCurrLimHigh.Size = New System.Drawing.Size(33, 15)
        Me.lblSystConfExtCurrLimHigh.TabIndex = 20
        Me.lblSystConfExtCurrLimHigh.Text = "High"
        '
        'lblSystConfExtVoltHigh
        '
        Me.lblSystConfExtVoltHigh.AutoSize = True
        Me.lblSystConfExtVoltHigh.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltHigh.Location = New System.Drawing.Point(196, 141)
        Me.lblSystConfExtVoltHigh.Name = "lblSystConfExtVoltHigh"
        Me.lblSystConfExtVoltHigh.Size = New System.Drawing.Size(33, 15)
        Me.lblSystConfExtVoltHigh.TabIndex = 13
        Me.lblSystConfExtVoltHigh.Text = "High"
        '
        'lblSystConfExtSlewHigh
        '
        Me.lblSystConfExtSlewHigh.AutoSize = True
        Me.lblSystConfExtSlewHigh.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtSlewHigh.Location = New System.Drawing.Point(196, 81)
        Me.lblSystConfExtSlewHigh.Name = "lblSystConfExtSlewHigh"
        Me.lblSystConfExtSlewHigh.Size = New System.Drawing.Size(33, 15)
        Me.lblSystConfExtSlewHigh.TabIndex = 6
        Me.lblSystConfExtSlewHigh.Text = "High"
        '
        'lblSystConfExtCurrThrLowUnit
        '
        Me.lblSystConfExtCurrThrLowUnit.AutoSize = True
        Me.lblSystConfExtCurrThrLowUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrThrLowUnit.Location = New System.Drawing.Point(375, 351)
        Me.lblSystConfExtCurrThrLowUnit.Name = "lblSystConfExtCurrThrLowUnit"
        Me.lblSystConfExtCurrThrLowUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtCurrThrLowUnit.TabIndex = 39
        Me.lblSystConfExtCurrThrLowUnit.Text = "A"
        '
        'txtSystConfExtCurrThrLow
        '
        Me.txtSystConfExtCurrThrLow.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtCurrThrLow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtCurrThrLow.Location = New System.Drawing.Point(242, 348)
        Me.txtSystConfExtCurrThrLow.MaxLength = 7
        Me.txtSystConfExtCurrThrLow.Name = "txtSystConfExtCurrThrLow"
        Me.txtSystConfExtCurrThrLow.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtCurrThrLow.TabIndex = 38
        '
        'lblSystConfExtCurrThrLow
        '
        Me.lblSystConfExtCurrThrLow.AutoSize = True
        Me.lblSystConfExtCurrThrLow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrThrLow.Location = New System.Drawing.Point(196, 351)
        Me.lblSystConfExtCurrThrLow.Name = "lblSystConfExtCurrThrLow"
        Me.lblSystConfExtCurrThrLow.Size = New System.Drawing.Size(31, 15)
        Me.lblSystConfExtCurrThrLow.TabIndex = 37
        Me.lblSystConfExtCurrThrLow.Text = "Low"
        '
        'lblSystConfExtCurrThrHighUnit
        '
        Me.lblSystConfExtCurrThrHighUnit.AutoSize = True
        Me.lblSystConfExtCurrThrHighUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrThrHighUnit.Location = New System.Drawing.Point(375, 321)
        Me.lblSystConfExtCurrThrHighUnit.Name = "lblSystConfExtCurrThrHighUnit"
        Me.lblSystConfExtCurrThrHighUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtCurrThrHighUnit.TabIndex = 36
        Me.lblSystConfExtCurrThrHighUnit.Text = "A"
        '
        'txtSystConfExtCurrThrHigh
        '
        Me.txtSystConfExtCurrThrHigh.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtCurrThrHigh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtCurrThrHigh.Location = New System.Drawing.Point(242, 318)
        Me.txtSystConfExtCurrThrHigh.MaxLength = 7
        Me.txtSystConfExtCurrThrHigh.Name = "txtSystConfExtCurrThrHigh"
        Me.txtSystConfExtCurrThrHigh.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtCurrThrHigh.TabIndex = 35
        '
        'lblSystConfExtCurrThr
        '
        Me.lblSystConfExtCurrThr.AutoSize = True
        Me.lblSystConfExtCurrThr.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrThr.Location = New System.Drawing.Point(15, 321)
        Me.lblSystConfExtCurrThr.Name = "lblSystConfExtCurrThr"
        Me.lblSystConfExtCurrThr.Size = New System.Drawing.Size(112, 15)
        Me.lblSystConfExtCurrThr.TabIndex = 33
        Me.lblSystConfExtCurrThr.Text = "Threshold Current"
        '
        'lblSystConfExtVoltThrLowUnit
        '
        Me.lblSystConfExtVoltThrLowUnit.AutoSize = True
        Me.lblSystConfExtVoltThrLowUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltThrLowUnit.Location = New System.Drawing.Point(375, 291)
        Me.lblSystConfExtVoltThrLowUnit.Name = "lblSystConfExtVoltThrLowUnit"
        Me.lblSystConfExtVoltThrLowUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtVoltThrLowUnit.TabIndex = 32
        Me.lblSystConfExtVoltThrLowUnit.Text = "V"
        '
        'txtSystConfExtVoltThrLow
        '
        Me.txtSystConfExtVoltThrLow.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtVoltThrLow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtVoltThrLow.Location = New System.Drawing.Point(242, 288)
        Me.txtSystConfExtVoltThrLow.MaxLength = 7
        Me.txtSystConfExtVoltThrLow.Name = "txtSystConfExtVoltThrLow"
        Me.txtSystConfExtVoltThrLow.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtVoltThrLow.TabIndex = 31
        '
        'lblSystConfExtVoltThrLow
        '
        Me.lblSystConfExtVoltThrLow.AutoSize = True
        Me.lblSystConfExtVoltThrLow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltThrLow.Location = New System.Drawing.Point(196, 291)
        Me.lblSystConfExtVoltThrLow.Name = "lblSystConfExtVoltThrLow"
        Me.lblSystConfExtVoltThrLow.Size = New System.Drawing.Size(31, 15)
        Me.lblSystConfExtVoltThrLow.TabIndex = 30
        Me.lblSystConfExtVoltThrLow.Text = "Low"
        '
        'lblSystConfExtVoltThrHighUnit
        '
        Me.lblSystConfExtVoltThrHighUnit.AutoSize = True
        Me.lblSystConfExtVoltThrHighUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltThrHighUnit.Location = New System.Drawing.Point(375, 261)
        Me.lblSystConfExtVoltThrHighUnit.Name = "lblSystConfExtVoltThrHighUnit"
        Me.lblSystConfExtVoltThrHighUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtVoltThrHighUnit.TabIndex = 29
        Me.lblSystConfExtVoltThrHighUnit.Text = "V"
        '
        'txtSystConfExtVoltThrHigh
        '
        Me.txtSystConfExtVoltThrHigh.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtVoltThrHigh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtVoltThrHigh.Location = New System.Drawing.Point(242, 258)
        Me.txtSystConfExtVoltThrHigh.MaxLength = 7
        Me.txtSystConfExtVoltThrHigh.Name = "txtSystConfExtVoltThrHigh"
        Me.txtSystConfExtVoltThrHigh.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtVoltThrHigh.TabIndex = 28
        '
        'lblSystConfExtVoltThr
        '
        Me.lblSystConfExtVoltThr.AutoSize = True
        Me.lblSystConfExtVoltThr.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltThr.Location = New System.Drawing.Point(15, 261)
        Me.lblSystConfExtVoltThr.Name = "lblSystConfExtVoltThr"
        Me.lblSystConfExtVoltThr.Size = New System.Drawing.Size(111, 15)
        Me.lblSystConfExtVoltThr.TabIndex = 26
        Me.lblSystConfExtVoltThr.Text = "Threshold Voltage"
        '
        'lblSystConfExtCurrLimLowUnit
        '
        Me.lblSystConfExtCurrLimLowUnit.AutoSize = True
        Me.lblSystConfExtCurrLimLowUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrLimLowUnit.Location = New System.Drawing.Point(375, 231)
        Me.lblSystConfExtCurrLimLowUnit.Name = "lblSystConfExtCurrLimLowUnit"
        Me.lblSystConfExtCurrLimLowUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtCurrLimLowUnit.TabIndex = 25
        Me.lblSystConfExtCurrLimLowUnit.Text = "A"
        '
        'txtSystConfExtCurrLimLow
        '
        Me.txtSystConfExtCurrLimLow.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtCurrLimLow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtCurrLimLow.Location = New System.Drawing.Point(242, 228)
        Me.txtSystConfExtCurrLimLow.MaxLength = 7
        Me.txtSystConfExtCurrLimLow.Name = "txtSystConfExtCurrLimLow"
        Me.txtSystConfExtCurrLimLow.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtCurrLimLow.TabIndex = 24
        '
        'lblSystConfExtCurrLimLow
        '
        Me.lblSystConfExtCurrLimLow.AutoSize = True
        Me.lblSystConfExtCurrLimLow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrLimLow.Location = New System.Drawing.Point(196, 231)
        Me.lblSystConfExtCurrLimLow.Name = "lblSystConfExtCurrLimLow"
        Me.lblSystConfExtCurrLimLow.Size = New System.Drawing.Size(31, 15)
        Me.lblSystConfExtCurrLimLow.TabIndex = 23
        Me.lblSystConfExtCurrLimLow.Text = "Low"
        '
        'lblSystConfExtCurrLimHighUnit
        '
        Me.lblSystConfExtCurrLimHighUnit.AutoSize = True
        Me.lblSystConfExtCurrLimHighUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrLimHighUnit.Location = New System.Drawing.Point(375, 201)
        Me.lblSystConfExtCurrLimHighUnit.Name = "lblSystConfExtCurrLimHighUnit"
        Me.lblSystConfExtCurrLimHighUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtCurrLimHighUnit.TabIndex = 22
        Me.lblSystConfExtCurrLimHighUnit.Text = "A"
        '
        'txtSystConfExtCurrLimHigh
        '
        Me.txtSystConfExtCurrLimHigh.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtCurrLimHigh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtCurrLimHigh.Location = New System.Drawing.Point(242, 198)
        Me.txtSystConfExtCurrLimHigh.MaxLength = 7
        Me.txtSystConfExtCurrLimHigh.Name = "txtSystConfExtCurrLimHigh"
        Me.txtSystConfExtCurrLimHigh.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtCurrLimHigh.TabIndex = 21
        '
        'lblSystConfExtCurrLim
        '
        Me.lblSystConfExtCurrLim.AutoSize = True
        Me.lblSystConfExtCurrLim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtCurrLim.Location = New System.Drawing.Point(15, 201)
        Me.lblSystConfExtCurrLim.Name = "lblSystConfExtCurrLim"
        Me.lblSystConfExtCurrLim.Size = New System.Drawing.Size(114, 15)
        Me.lblSystConfExtCurrLim.TabIndex = 19
        Me.lblSystConfExtCurrLim.Text = "Sink Current Limit"
        '
        'lblSystConfExtVoltLowUnit
        '
        Me.lblSystConfExtVoltLowUnit.AutoSize = True
        Me.lblSystConfExtVoltLowUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltLowUnit.Location = New System.Drawing.Point(375, 171)
        Me.lblSystConfExtVoltLowUnit.Name = "lblSystConfExtVoltLowUnit"
        Me.lblSystConfExtVoltLowUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtVoltLowUnit.TabIndex = 18
        Me.lblSystConfExtVoltLowUnit.Text = "V"
        '
        'txtSystConfExtVoltLow
        '
        Me.txtSystConfExtVoltLow.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtVoltLow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtVoltLow.Location = New System.Drawing.Point(242, 168)
        Me.txtSystConfExtVoltLow.MaxLength = 7
        Me.txtSystConfExtVoltLow.Name = "txtSystConfExtVoltLow"
        Me.txtSystConfExtVoltLow.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtVoltLow.TabIndex = 17
        '
        'lblSystConfExtVoltLow
        '
        Me.lblSystConfExtVoltLow.AutoSize = True
        Me.lblSystConfExtVoltLow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltLow.Location = New System.Drawing.Point(196, 171)
        Me.lblSystConfExtVoltLow.Name = "lblSystConfExtVoltLow"
        Me.lblSystConfExtVoltLow.Size = New System.Drawing.Size(31, 15)
        Me.lblSystConfExtVoltLow.TabIndex = 16
        Me.lblSystConfExtVoltLow.Text = "Low"
        '
        'lblSystConfExtVoltHighUnit
        '
        Me.lblSystConfExtVoltHighUnit.AutoSize = True
        Me.lblSystConfExtVoltHighUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVoltHighUnit.Location = New System.Drawing.Point(375, 141)
        Me.lblSystConfExtVoltHighUnit.Name = "lblSystConfExtVoltHighUnit"
        Me.lblSystConfExtVoltHighUnit.Size = New System.Drawing.Size(15, 15)
        Me.lblSystConfExtVoltHighUnit.TabIndex = 15
        Me.lblSystConfExtVoltHighUnit.Text = "V"
        '
        'txtSystConfExtVoltHigh
        '
        Me.txtSystConfExtVoltHigh.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtVoltHigh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtVoltHigh.Location = New System.Drawing.Point(242, 138)
        Me.txtSystConfExtVoltHigh.MaxLength = 7
        Me.txtSystConfExtVoltHigh.Name = "txtSystConfExtVoltHigh"
        Me.txtSystConfExtVoltHigh.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtVoltHigh.TabIndex = 14
        '
        'lblSystConfExtVolt
        '
        Me.lblSystConfExtVolt.AutoSize = True
        Me.lblSystConfExtVolt.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtVolt.Location = New System.Drawing.Point(15, 141)
        Me.lblSystConfExtVolt.Name = "lblSystConfExtVolt"
        Me.lblSystConfExtVolt.Size = New System.Drawing.Size(106, 15)
        Me.lblSystConfExtVolt.TabIndex = 12
        Me.lblSystConfExtVolt.Text = "Constant Voltage"
        '
        'lblSystConfExtSlewLowUnit
        '
        Me.lblSystConfExtSlewLowUnit.AutoSize = True
        Me.lblSystConfExtSlewLowUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtSlewLowUnit.Location = New System.Drawing.Point(375, 111)
        Me.lblSystConfExtSlewLowUnit.Name = "lblSystConfExtSlewLowUnit"
        Me.lblSystConfExtSlewLowUnit.Size = New System.Drawing.Size(26, 15)
        Me.lblSystConfExtSlewLowUnit.TabIndex = 11
        Me.lblSystConfExtSlewLowUnit.Text = "V/s"
        '
        'txtSystConfExtSlewLow
        '
        Me.txtSystConfExtSlewLow.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtSlewLow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtSlewLow.Location = New System.Drawing.Point(242, 108)
        Me.txtSystConfExtSlewLow.MaxLength = 7
        Me.txtSystConfExtSlewLow.Name = "txtSystConfExtSlewLow"
        Me.txtSystConfExtSlewLow.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtSlewLow.TabIndex = 10
        '
        'lblSystConfExtSlewLow
        '
        Me.lblSystConfExtSlewLow.AutoSize = True
        Me.lblSystConfExtSlewLow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtSlewLow.Location = New System.Drawing.Point(196, 111)
        Me.lblSystConfExtSlewLow.Name = "lblSystConfExtSlewLow"
        Me.lblSystConfExtSlewLow.Size = New System.Drawing.Size(31, 15)
        Me.lblSystConfExtSlewLow.TabIndex = 9
        Me.lblSystConfExtSlewLow.Text = "Low"
        '
        'lblSystConfExtSlewHighUnit
        '
        Me.lblSystConfExtSlewHighUnit.AutoSize = True
        Me.lblSystConfExtSlewHighUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtSlewHighUnit.Location = New System.Drawing.Point(375, 81)
        Me.lblSystConfExtSlewHighUnit.Name = "lblSystConfExtSlewHighUnit"
        Me.lblSystConfExtSlewHighUnit.Size = New System.Drawing.Size(26, 15)
        Me.lblSystConfExtSlewHighUnit.TabIndex = 8
        Me.lblSystConfExtSlewHighUnit.Text = "V/s"
        '
        'txtSystConfExtSlewHigh
        '
        Me.txtSystConfExtSlewHigh.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtSlewHigh.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtSlewHigh.Location = New System.Drawing.Point(242, 78)
        Me.txtSystConfExtSlewHigh.MaxLength = 7
        Me.txtSystConfExtSlewHigh.Name = "txtSystConfExtSlewHigh"
        Me.txtSystConfExtSlewHigh.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtSlewHigh.TabIndex = 7
        '
        'lblSystConfExtSlew
        '
        Me.lblSystConfExtSlew.AutoSize = True
        Me.lblSystConfExtSlew.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtSlew.Location = New System.Drawing.Point(15, 81)
        Me.lblSystConfExtSlew.Name = "lblSystConfExtSlew"
        Me.lblSystConfExtSlew.Size = New System.Drawing.Size(66, 15)
        Me.lblSystConfExtSlew.TabIndex = 5
        Me.lblSystConfExtSlew.Text = "Slew Rate"
        '
        'lblSystConfExtTimUnit
        '
        Me.lblSystConfExtTimUnit.AutoSize = True
        Me.lblSystConfExtTimUnit.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtTimUnit.Location = New System.Drawing.Point(375, 51)
        Me.lblSystConfExtTimUnit.Name = "lblSystConfExtTimUnit"
        Me.lblSystConfExtTimUnit.Size = New System.Drawing.Size(13, 15)
        Me.lblSystConfExtTimUnit.TabIndex = 4
        Me.lblSystConfExtTimUnit.Text = "s"
        '
        'txtSystConfExtTim
        '
        Me.txtSystConfExtTim.BackColor = System.Drawing.Color.White
        Me.txtSystConfExtTim.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSystConfExtTim.Location = New System.Drawing.Point(242, 48)
        Me.txtSystConfExtTim.MaxLength = 6
        Me.txtSystConfExtTim.Name = "txtSystConfExtTim"
        Me.txtSystConfExtTim.Size = New System.Drawing.Size(127, 23)
        Me.txtSystConfExtTim.TabIndex = 3
        '
        'lblSystConfExtTim
        '
        Me.lblSystConfExtTim.AutoSize = True
        Me.lblSystConfExtTim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtTim.Location = New System.Drawing.Point(15, 51)
        Me.lblSystConfExtTim.Name = "lblSystConfExtTim"
        Me.lblSystConfExtTim.Size = New System.Drawing.Size(42, 15)
        Me.lblSystConfExtTim.TabIndex = 2
        Me.lblSystConfExtTim.Text = "Timer"
        '
        'cmbSystConfExtTrip
        '
        Me.cmbSystConfExtTrip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSystConfExtTrip.FormattingEnabled = True
        Me.cmbSystConfExtTrip.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbSystConfExtTrip.Location = New System.Drawing.Point(242, 18)
        Me.cmbSystConfExtTrip.Name = "cmbSystConfExtTrip"
        Me.cmbSystConfExtTrip.Size = New System.Drawing.Size(168, 23)
        Me.cmbSystConfExtTrip.TabIndex = 1
        '
        'lblSystConfExtTrip
        '
        Me.lblSystConfExtTrip.AutoSize = True
        Me.lblSystConfExtTrip.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSystConfExtTrip.Location = New System.Drawing.Point(15, 21)
        Me.lblSystConfExtTrip.Name = "lblSystConfExtTrip"
        Me.lblSystConfExtTrip.Size = New System.Drawing.Size(148, 15)
        Me.lblSystConfExtTrip.TabIndex = 0
        Me.lblSystConfExtTrip.Text = "TRIP after OUTPUT OFF"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanSmas)
        Me.GroupBox1.Controls.Add(Me.TxtResInt)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanPort)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanGat4)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanGat3)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanGat2)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanGat1)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanSmas4)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanSmas3)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanSmas2)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanSmas1)
        Me.GroupBox1.Controls.Add(Me.Label47)
        Me.GroupBox1.Controls.Add(Me.Label48)
        Me.GroupBox1.Controls.Add(Me.Label49)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanIpad4)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanIpad3)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanIpad2)
        Me.GroupBox1.Controls.Add(Me.TxtSystCommLanIpad1)
        Me.GroupBox1.Controls.Add(Me.Label54)
        Me.GroupBox1.Controls.Add(Me.Label52)
        Me.GroupBox1.Controls.Add(Me.Label46)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.TxtCurrSlewFall)
        Me.GroupBox1.Controls.Add(Me.TxtCurrSlewRis)
        Me.GroupBox1.Controls.Add(Me.TxtVoltSlewFall)
        Me.GroupBox1.Controls.Add(Me.TxtVoltSlewRis)
        Me.GroupBox1.Controls.Add(Me.CmbCurrExtSour)
        Me.GroupBox1.Controls.Add(Me.CmbVoltExtSour)
        Me.GroupBox1.Controls.Add(Me.CmbSystKlocMode)
        Me.GroupBox1.Controls.Add(Me.CmbOutpPon)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfAisl)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenPo5)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenPo4)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenPo3)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenPo2)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenPo1)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGen)
        Me.GroupBox1.Controls.Add(Me.CmbContPermMode)
        Me.GroupBox1.Controls.Add(Me.CmbSystConfGenInp)
        Me.GroupBox1.Controls.Add(Me.CmbCurrExtRang)
        Me.GroupBox1.Controls.Add(Me.CmbVoltExtRang)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label51)
        Me.GroupBox1.Controls.Add(Me.Label53)
        Me.GroupBox1.Controls.Add(Me.Label50)
        Me.GroupBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(14, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 780)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'TxtSystCommLanSmas
        '
        Me.TxtSystCommLanSmas.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanSmas.Location = New System.Drawing.Point(242, 627)
        Me.TxtSystCommLanSmas.MaxLength = 2
        Me.TxtSystCommLanSmas.Name = "TxtSystCommLanSmas"
        Me.TxtSystCommLanSmas.Size = New System.Drawing.Size(168, 23)
        Me.TxtSystCommLanSmas.TabIndex = 51
        '
        'TxtResInt
        '
        Me.TxtResInt.BackColor = System.Drawing.Color.White
        Me.TxtResInt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtResInt.Location = New System.Drawing.Point(242, 477)
        Me.TxtResInt.MaxLength = 6
        Me.TxtResInt.Name = "TxtResInt"
        Me.TxtResInt.Size = New System.Drawing.Size(168, 23)
        Me.TxtResInt.TabIndex = 35
        '
        'TxtSystCommLanPort
        '
        Me.TxtSystCommLanPort.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanPort.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanPort.Location = New System.Drawing.Point(242, 717)
        Me.TxtSystCommLanPort.MaxLength = 5
        Me.TxtSystCommLanPort.Name = "TxtSystCommLanPort"
        Me.TxtSystCommLanPort.Size = New System.Drawing.Size(168, 23)
        Me.TxtSystCommLanPort.TabIndex = 68
        '
        'TxtSystCommLanGat4
        '
        Me.TxtSystCommLanGat4.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanGat4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanGat4.Location = New System.Drawing.Point(372, 687)
        Me.TxtSystCommLanGat4.MaxLength = 3
        Me.TxtSystCommLanGat4.Name = "TxtSystCommLanGat4"
        Me.TxtSystCommLanGat4.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanGat4.TabIndex = 66
        '
        'TxtSystCommLanGat3
        '
        Me.TxtSystCommLanGat3.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanGat3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanGat3.Location = New System.Drawing.Point(329, 687)
        Me.TxtSystCommLanGat3.MaxLength = 3
        Me.TxtSystCommLanGat3.Name = "TxtSystCommLanGat3"
        Me.TxtSystCommLanGat3.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanGat3.TabIndex = 64
        '
        'TxtSystCommLanGat2
        '
        Me.TxtSystCommLanGat2.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanGat2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanGat2.Location = New System.Drawing.Point(286, 687)
        Me.TxtSystCommLanGat2.MaxLength = 3
        Me.TxtSystCommLanGat2.Name = "TxtSystCommLanGat2"
        Me.TxtSystCommLanGat2.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanGat2.TabIndex = 62
        '
        'TxtSystCommLanGat1
        '
        Me.TxtSystCommLanGat1.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanGat1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanGat1.Location = New System.Drawing.Point(242, 687)
        Me.TxtSystCommLanGat1.MaxLength = 3
        Me.TxtSystCommLanGat1.Name = "TxtSystCommLanGat1"
        Me.TxtSystCommLanGat1.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanGat1.TabIndex = 60
        '
        'TxtSystCommLanSmas4
        '
        Me.TxtSystCommLanSmas4.BackColor = System.Drawing.SystemColors.Control
        Me.TxtSystCommLanSmas4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanSmas4.Location = New System.Drawing.Point(372, 657)
        Me.TxtSystCommLanSmas4.MaxLength = 3
        Me.TxtSystCommLanSmas4.Name = "TxtSystCommLanSmas4"
        Me.TxtSystCommLanSmas4.ReadOnly = True
        Me.TxtSystCommLanSmas4.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanSmas4.TabIndex = 58
        '
        'TxtSystCommLanSmas3
        '
        Me.TxtSystCommLanSmas3.BackColor = System.Drawing.SystemColors.Control
        Me.TxtSystCommLanSmas3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanSmas3.Location = New System.Drawing.Point(329, 657)
        Me.TxtSystCommLanSmas3.MaxLength = 3
        Me.TxtSystCommLanSmas3.Name = "TxtSystCommLanSmas3"
        Me.TxtSystCommLanSmas3.ReadOnly = True
        Me.TxtSystCommLanSmas3.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanSmas3.TabIndex = 56
        '
        'TxtSystCommLanSmas2
        '
        Me.TxtSystCommLanSmas2.BackColor = System.Drawing.SystemColors.Control
        Me.TxtSystCommLanSmas2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanSmas2.Location = New System.Drawing.Point(286, 657)
        Me.TxtSystCommLanSmas2.MaxLength = 3
        Me.TxtSystCommLanSmas2.Name = "TxtSystCommLanSmas2"
        Me.TxtSystCommLanSmas2.ReadOnly = True
        Me.TxtSystCommLanSmas2.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanSmas2.TabIndex = 54
        '
        'TxtSystCommLanSmas1
        '
        Me.TxtSystCommLanSmas1.BackColor = System.Drawing.SystemColors.Control
        Me.TxtSystCommLanSmas1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanSmas1.Location = New System.Drawing.Point(242, 657)
        Me.TxtSystCommLanSmas1.MaxLength = 3
        Me.TxtSystCommLanSmas1.Name = "TxtSystCommLanSmas1"
        Me.TxtSystCommLanSmas1.ReadOnly = True
        Me.TxtSystCommLanSmas1.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanSmas1.TabIndex = 52
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.Color.Transparent
        Me.Label47.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label47.Location = New System.Drawing.Point(364, 666)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(11, 15)
        Me.Label47.TabIndex = 57
        Me.Label47.Text = "."
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.Color.Transparent
        Me.Label48.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label48.Location = New System.Drawing.Point(321, 666)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(11, 15)
        Me.Label48.TabIndex = 55
        Me.Label48.Text = "."
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.Color.Transparent
        Me.Label49.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.Location = New System.Drawing.Point(278, 666)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(11, 15)
        Me.Label49.TabIndex = 53
        Me.Label49.Text = "."
        '
        'TxtSystCommLanIpad4
        '
        Me.TxtSystCommLanIpad4.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanIpad4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanIpad4.Location = New System.Drawing.Point(372, 597)
        Me.TxtSystCommLanIpad4.MaxLength = 3
        Me.TxtSystCommLanIpad4.Name = "TxtSystCommLanIpad4"
        Me.TxtSystCommLanIpad4.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanIpad4.TabIndex = 49
        '
        'TxtSystCommLanIpad3
        '
        Me.TxtSystCommLanIpad3.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanIpad3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanIpad3.Location = New System.Drawing.Point(329, 597)
        Me.TxtSystCommLanIpad3.MaxLength = 3
        Me.TxtSystCommLanIpad3.Name = "TxtSystCommLanIpad3"
        Me.TxtSystCommLanIpad3.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanIpad3.TabIndex = 47
        '
        'TxtSystCommLanIpad2
        '
        Me.TxtSystCommLanIpad2.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanIpad2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanIpad2.Location = New System.Drawing.Point(286, 597)
        Me.TxtSystCommLanIpad2.MaxLength = 3
        Me.TxtSystCommLanIpad2.Name = "TxtSystCommLanIpad2"
        Me.TxtSystCommLanIpad2.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanIpad2.TabIndex = 45
        '
        'TxtSystCommLanIpad1
        '
        Me.TxtSystCommLanIpad1.BackColor = System.Drawing.Color.White
        Me.TxtSystCommLanIpad1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtSystCommLanIpad1.Location = New System.Drawing.Point(242, 597)
        Me.TxtSystCommLanIpad1.MaxLength = 3
        Me.TxtSystCommLanIpad1.Name = "TxtSystCommLanIpad1"
        Me.TxtSystCommLanIpad1.Size = New System.Drawing.Size(38, 23)
        Me.TxtSystCommLanIpad1.TabIndex = 43
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.Transparent
        Me.Label54.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label54.Location = New System.Drawing.Point(364, 606)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(11, 15)
        Me.Label54.TabIndex = 48
        Me.Label54.Text = "."
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.Color.Transparent
        Me.Label52.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label52.Location = New System.Drawing.Point(321, 606)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(11, 15)
        Me.Label52.TabIndex = 46
        Me.Label52.Text = "."
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label46.Location = New System.Drawing.Point(278, 606)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(11, 15)
        Me.Label46.TabIndex = 44
        Me.Label46.Text = "."
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(375, 120)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(38, 15)
        Me.Label35.TabIndex = 11
        Me.Label35.Text = "A/ms"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(375, 90)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(38, 15)
        Me.Label34.TabIndex = 8
        Me.Label34.Text = "A/ms"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(375, 60)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 15)
        Me.Label33.TabIndex = 5
        Me.Label33.Text = "V/ms"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(375, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(38, 15)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "V/ms"
        '
        'TxtCurrSlewFall
        '
        Me.TxtCurrSlewFall.BackColor = System.Drawing.Color.White
        Me.TxtCurrSlewFall.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtCurrSlewFall.Location = New System.Drawing.Point(242, 117)
        Me.TxtCurrSlewFall.MaxLength = 6
        Me.TxtCurrSlewFall.Name = "TxtCurrSlewFall"
        Me.TxtCurrSlewFall.Size = New System.Drawing.Size(127, 23)
        Me.TxtCurrSlewFall.TabIndex = 10
        '
        'TxtCurrSlewRis
        '
        Me.TxtCurrSlewRis.BackColor = System.Drawing.Color.White
        Me.TxtCurrSlewRis.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtCurrSlewRis.Location = New System.Drawing.Point(242, 87)
        Me.TxtCurrSlewRis.MaxLength = 6
        Me.TxtCurrSlewRis.Name = "TxtCurrSlewRis"
        Me.TxtCurrSlewRis.Size = New System.Drawing.Size(127, 23)
        Me.TxtCurrSlewRis.TabIndex = 7
        '
        'TxtVoltSlewFall
        '
        Me.TxtVoltSlewFall.BackColor = System.Drawing.Color.White
        Me.TxtVoltSlewFall.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtVoltSlewFall.Location = New System.Drawing.Point(242, 57)
        Me.TxtVoltSlewFall.MaxLength = 6
        Me.TxtVoltSlewFall.Name = "TxtVoltSlewFall"
        Me.TxtVoltSlewFall.Size = New System.Drawing.Size(127, 23)
        Me.TxtVoltSlewFall.TabIndex = 4
        '
        'TxtVoltSlewRis
        '
        Me.TxtVoltSlewRis.BackColor = System.Drawing.Color.White
        Me.TxtVoltSlewRis.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TxtVoltSlewRis.Location = New System.Drawing.Point(242, 27)
        Me.TxtVoltSlewRis.MaxLength = 6
        Me.TxtVoltSlewRis.Name = "TxtVoltSlewRis"
        Me.TxtVoltSlewRis.Size = New System.Drawing.Size(127, 23)
        Me.TxtVoltSlewRis.TabIndex = 1
        '
        'CmbCurrExtSour
        '
        Me.CmbCurrExtSour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCurrExtSour.FormattingEnabled = True
        Me.CmbCurrExtSour.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbCurrExtSour.Location = New System.Drawing.Point(242, 207)
        Me.CmbCurrExtSour.Name = "CmbCurrExtSour"
        Me.CmbCurrExtSour.Size = New System.Drawing.Size(168, 23)
        Me.CmbCurrExtSour.TabIndex = 17
        '
        'CmbVoltExtSour
        '
        Me.CmbVoltExtSour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbVoltExtSour.FormattingEnabled = True
        Me.CmbVoltExtSour.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbVoltExtSour.Location = New System.Drawing.Point(242, 147)
        Me.CmbVoltExtSour.Name = "CmbVoltExtSour"
        Me.CmbVoltExtSour.Size = New System.Drawing.Size(168, 23)
        Me.CmbVoltExtSour.TabIndex = 13
        '
        'CmbSystKlocMode
        '
        Me.CmbSystKlocMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystKlocMode.DropDownWidth = 168
        Me.CmbSystKlocMode.FormattingEnabled = True
        Me.CmbSystKlocMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystKlocMode.Location = New System.Drawing.Point(242, 567)
        Me.CmbSystKlocMode.Name = "CmbSystKlocMode"
        Me.CmbSystKlocMode.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystKlocMode.TabIndex = 41
        '
        'CmbOutpPon
        '
        Me.CmbOutpPon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbOutpPon.FormattingEnabled = True
        Me.CmbOutpPon.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbOutpPon.Location = New System.Drawing.Point(242, 537)
        Me.CmbOutpPon.Name = "CmbOutpPon"
        Me.CmbOutpPon.Size = New System.Drawing.Size(168, 23)
        Me.CmbOutpPon.TabIndex = 39
        '
        'CmbSystConfAisl
        '
        Me.CmbSystConfAisl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfAisl.DropDownWidth = 168
        Me.CmbSystConfAisl.FormattingEnabled = True
        Me.CmbSystConfAisl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfAisl.Location = New System.Drawing.Point(242, 507)
        Me.CmbSystConfAisl.Name = "CmbSystConfAisl"
        Me.CmbSystConfAisl.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfAisl.TabIndex = 37
        '
        'CmbSystConfGenPo5
        '
        Me.CmbSystConfGenPo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenPo5.DropDownWidth = 340
        Me.CmbSystConfGenPo5.FormattingEnabled = True
        Me.CmbSystConfGenPo5.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenPo5.Location = New System.Drawing.Point(242, 447)
        Me.CmbSystConfGenPo5.Name = "CmbSystConfGenPo5"
        Me.CmbSystConfGenPo5.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenPo5.TabIndex = 33
        '
        'CmbSystConfGenPo4
        '
        Me.CmbSystConfGenPo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenPo4.DropDownWidth = 340
        Me.CmbSystConfGenPo4.FormattingEnabled = True
        Me.CmbSystConfGenPo4.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenPo4.Location = New System.Drawing.Point(242, 417)
        Me.CmbSystConfGenPo4.Name = "CmbSystConfGenPo4"
        Me.CmbSystConfGenPo4.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenPo4.TabIndex = 31
        '
        'CmbSystConfGenPo3
        '
        Me.CmbSystConfGenPo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenPo3.DropDownWidth = 340
        Me.CmbSystConfGenPo3.FormattingEnabled = True
        Me.CmbSystConfGenPo3.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenPo3.Location = New System.Drawing.Point(242, 387)
        Me.CmbSystConfGenPo3.Name = "CmbSystConfGenPo3"
        Me.CmbSystConfGenPo3.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenPo3.TabIndex = 29
        '
        'CmbSystConfGenPo2
        '
        Me.CmbSystConfGenPo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenPo2.DropDownWidth = 340
        Me.CmbSystConfGenPo2.FormattingEnabled = True
        Me.CmbSystConfGenPo2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenPo2.Location = New System.Drawing.Point(242, 357)
        Me.CmbSystConfGenPo2.Name = "CmbSystConfGenPo2"
        Me.CmbSystConfGenPo2.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenPo2.TabIndex = 27
        '
        'CmbSystConfGenPo1
        '
        Me.CmbSystConfGenPo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenPo1.DropDownWidth = 340
        Me.CmbSystConfGenPo1.FormattingEnabled = True
        Me.CmbSystConfGenPo1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenPo1.Location = New System.Drawing.Point(242, 327)
        Me.CmbSystConfGenPo1.Name = "CmbSystConfGenPo1"
        Me.CmbSystConfGenPo1.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenPo1.TabIndex = 25
        '
        'CmbSystConfGen
        '
        Me.CmbSystConfGen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGen.DropDownWidth = 168
        Me.CmbSystConfGen.FormattingEnabled = True
        Me.CmbSystConfGen.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGen.Location = New System.Drawing.Point(242, 297)
        Me.CmbSystConfGen.Name = "CmbSystConfGen"
        Me.CmbSystConfGen.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGen.TabIndex = 23
        '
        'CmbContPermMode
        '
        Me.CmbContPermMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbContPermMode.DropDownWidth = 168
        Me.CmbContPermMode.FormattingEnabled = True
        Me.CmbContPermMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbContPermMode.Location = New System.Drawing.Point(242, 747)
        Me.CmbContPermMode.Name = "CmbContPermMode"
        Me.CmbContPermMode.Size = New System.Drawing.Size(168, 23)
        Me.CmbContPermMode.TabIndex = 21
        '
        'CmbSystConfGenInp
        '
        Me.CmbSystConfGenInp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbSystConfGenInp.DropDownWidth = 168
        Me.CmbSystConfGenInp.FormattingEnabled = True
        Me.CmbSystConfGenInp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbSystConfGenInp.Location = New System.Drawing.Point(242, 267)
        Me.CmbSystConfGenInp.Name = "CmbSystConfGenInp"
        Me.CmbSystConfGenInp.Size = New System.Drawing.Size(168, 23)
        Me.CmbSystConfGenInp.TabIndex = 21
        '
        'CmbCurrExtRang
        '
        Me.CmbCurrExtRang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbCurrExtRang.DropDownWidth = 168
        Me.CmbCurrExtRang.FormattingEnabled = True
        Me.CmbCurrExtRang.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbCurrExtRang.Location = New System.Drawing.Point(242, 237)
        Me.CmbCurrExtRang.Name = "CmbCurrExtRang"
        Me.CmbCurrExtRang.Size = New System.Drawing.Size(168, 23)
        Me.CmbCurrExtRang.TabIndex = 19
        '
        'CmbVoltExtRang
        '
        Me.CmbVoltExtRang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbVoltExtRang.DropDownWidth = 168
        Me.CmbVoltExtRang.FormattingEnabled = True
        Me.CmbVoltExtRang.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbVoltExtRang.Location = New System.Drawing.Point(242, 177)
        Me.CmbVoltExtRang.Name = "CmbVoltExtRang"
        Me.CmbVoltExtRang.Size = New System.Drawing.Size(168, 23)
        Me.CmbVoltExtRang.TabIndex = 15
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(15, 300)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(210, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "Usability of External Status Output"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label55.Location = New System.Drawing.Point(15, 750)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(141, 15)
        Me.Label55.TabIndex = 20
        Me.Label55.Text = "External Control Ready"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(15, 270)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(139, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "External Contact Input"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 15)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "External Control Range(Current)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(15, 180)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(194, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "External Control Range(Voltage)"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(15, 210)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(155, 15)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "External Control(Current)"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(15, 150)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(154, 15)
        Me.Label37.TabIndex = 12
        Me.Label37.Text = "External Control(Voltage)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(15, 510)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(211, 15)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Anti-Islanding Operation Protection"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 480)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 15)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Internal Resistance"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(15, 450)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(152, 15)
        Me.Label36.TabIndex = 32
        Me.Label36.Text = "External Status Output 5"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(15, 420)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(152, 15)
        Me.Label31.TabIndex = 30
        Me.Label31.Text = "External Status Output 4"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(15, 390)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(152, 15)
        Me.Label30.TabIndex = 28
        Me.Label30.Text = "External Status Output 3"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(15, 360)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(152, 15)
        Me.Label29.TabIndex = 26
        Me.Label29.Text = "External Status Output 2"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(15, 330)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(152, 15)
        Me.Label28.TabIndex = 24
        Me.Label28.Text = "External Status Output 1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(15, 720)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(58, 15)
        Me.Label27.TabIndex = 67
        Me.Label27.Text = "TCP Port"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(15, 690)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(105, 15)
        Me.Label26.TabIndex = 59
        Me.Label26.Text = "Default Gateway"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.Location = New System.Drawing.Point(15, 630)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(87, 15)
        Me.Label25.TabIndex = 50
        Me.Label25.Text = "Sub-net Mask"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(15, 600)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(69, 15)
        Me.Label24.TabIndex = 42
        Me.Label24.Text = "IP Address"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(14, 570)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(69, 15)
        Me.Label22.TabIndex = 40
        Me.Label22.Text = "Lock Mode"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 540)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(62, 15)
        Me.Label20.TabIndex = 38
        Me.Label20.Text = "Hot Start"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(15, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(211, 15)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Constant Current Slew Rate Falling"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(14, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(210, 15)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Constant Voltage Slew Rate Falling"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(15, 90)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 15)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Constant Current Slew Rate Rising"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(15, 30)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(207, 15)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Constant Voltage Slew Rate Rising"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.Color.Transparent
        Me.Label51.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label51.Location = New System.Drawing.Point(321, 696)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(11, 15)
        Me.Label51.TabIndex = 63
        Me.Label51.Text = "."
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.Transparent
        Me.Label53.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label53.Location = New System.Drawing.Point(278, 696)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(11, 15)
        Me.Label53.TabIndex = 61
        Me.Label53.Text = "."
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.Color.Transparent
        Me.Label50.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label50.Location = New System.Drawing.Point(364, 696)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(11, 15)
        Me.Label50.TabIndex = 65
        Me.Label50.Text = "."
        '
        'btnClosed
        '
        Me.btnClosed.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClosed.Location = New System.Drawing.Point(410, 499)
        Me.btnClosed.Name = "btnClosed"
        Me.btnClosed.Size = New System.Drawing.Size(81, 28)
        Me.btnClosed.TabIndex = 7
        Me.btnClosed.Text = "Close"
        Me.btnClosed.UseVisualStyleBackColor = True
        '
        'btnFncOpen
        '
        Me.btnFncOpen.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFncOpen.Location = New System.Drawing.Point(434, 12)
        Me.btnFncOpen.Name = "btnFncOpen"
        Me.btnFncOpen.Size = New System.Drawing.Size(57, 27)
        Me.btnFncOpen.TabIndex = 2
        Me.btnFncOpen.Text = "Open..."
        Me.btnFncOpen.UseVisualStyleBackColor = True
        '
        'btnFncRcv
        '
        Me.btnFncRcv.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFncRcv.Location = New System.Drawing.Point(275, 450)
        Me.btnFncRcv.Name = "btnFncRcv"
        Me.btnFncRcv.Size = New System.Drawing.Size(105, 36)
        Me.btnFncRcv.TabIndex = 5
        Me.btnFncRcv.Text = "Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Reception"
        Me.btnFncRcv.UseVisualStyleBackColor = True
        '
        'btnFncSave
        '
        Me.btnFncSave.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFncSave.Location = New System.Drawing.Point(13, 450)
        Me.btnFncSave.Name = "btnFncSave"
        Me.btnFncSave.Size = New System.Drawing.Size(120, 36)
        Me.btnFncSave.TabIndex = 4
        Me.btnFncSave.Text = "Save Function" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Settings file"
        Me.btnFncSave.UseVisualStyleBackColor = True
        '
        'btnFncSnd
        '
        Me.btnFncSnd.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFncSnd.Location = New System.Drawing.Point(386, 450)
        Me.btnFncSnd.Name = "btnFncSnd"
        Me.btnFncSnd.Size = New System.Drawing.Size(105, 36)
        Me.btnFncSnd.TabIndex = 6
        Me.btnFncSnd.Text = "Settings" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Transmission"
        Me.btnFncSnd.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(10, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(141, 15)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "Function Settings file："
        '
        'txtFncFileName
        '
        Me.txtFncFileName.BackColor = System.Drawing.Color.White
        Me.txtFncFileName.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFncFileName.Location = New System.Drawing.Point(148, 14)
        Me.txtFncFileName.Name = "txtFncFileName"
        Me.txtFncFileName.ReadOnly = True
        Me.txtFncFileName.Size = New System.Drawing.Size(282, 23)
        Me.txtFncFileName.TabIndex = 1
        '
        'frmFunction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 537)
        Me.Controls.Add(Me.txtFncFileName)
        Me.Controls.Add(Me.btnFncSnd)
        Me.Controls.Add(Me.btnFncSave)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.btnFncRcv)
        Me.Controls.Add(Me.btnClosed)
        Me.Controls.Add(Me.btnFncOpen)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFunction"
        Me.Text = "Function Settings of the RZ-X"
        Me.Panel1.ResumeLayout(False)
        Me.grpSafeDischarge.ResumeLayout(False)
        Me.grpSafeDischarge.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
