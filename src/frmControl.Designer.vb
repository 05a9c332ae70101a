Partial Class frmControl
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmControl))
        Me.cmbAddr = New System.Windows.Forms.ComboBox
        Me.btnOutOff = New System.Windows.Forms.Button
        Me.btnOutOn = New System.Windows.Forms.Button
        Me.groupBox7 = New System.Windows.Forms.GroupBox
        Me.txtNopp = New System.Windows.Forms.TextBox
        Me.txtNocp = New System.Windows.Forms.TextBox
        Me.txtPopp = New System.Windows.Forms.TextBox
        Me.txtPocp = New System.Windows.Forms.TextBox
        Me.LblCurrUp = New System.Windows.Forms.Label
        Me.lblNopp = New System.Windows.Forms.Label
        Me.txtOvp = New System.Windows.Forms.TextBox
        Me.LblV3 = New System.Windows.Forms.Label
        Me.LblVoltLo = New System.Windows.Forms.Label
        Me.LblOvp = New System.Windows.Forms.Label
        Me.LblOcp = New System.Windows.Forms.Label
        Me.LblV1 = New System.Windows.Forms.Label
        Me.LblA1 = New System.Windows.Forms.Label
        Me.LblVoltUp = New System.Windows.Forms.Label
        Me.lblPopp = New System.Windows.Forms.Label
        Me.tabControl = New System.Windows.Forms.TabControl
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPreset = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.rbtnCRangeL = New System.Windows.Forms.RadioButton
        Me.rbtnCRangeH = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnStandby = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.rbtnVRangeL = New System.Windows.Forms.RadioButton
        Me.rbtnVRangeH = New System.Windows.Forms.RadioButton
        Me.btnStartUp = New System.Windows.Forms.Button
        Me.lblPreset = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmbOpeMode = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dummyLvl = New System.Windows.Forms.TextBox
        Me.dummyUvl = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtUvl = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPcl = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtLvl = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtNcl = New System.Windows.Forms.TextBox
        Me.txtNpl = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblPpl = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblNpl = New System.Windows.Forms.Label
        Me.txtPpl = New System.Windows.Forms.TextBox
        Me.groupBox5 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.rbtnExternal = New System.Windows.Forms.RadioButton
        Me.rbtnInternal = New System.Windows.Forms.RadioButton
        Me.txtSelProgName = New System.Windows.Forms.TextBox
        Me.ContextMenuStripNull = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.txtSelProgMode = New System.Windows.Forms.TextBox
        Me.txtSelProgCycle = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbSelProgNum = New System.Windows.Forms.ComboBox
        Me.btnPrgStart = New System.Windows.Forms.Button
        Me.btnPrgStop = New System.Windows.Forms.Button
        Me.chkProgStop = New System.Windows.Forms.CheckBox
        Me.tabPage2 = New System.Windows.Forms.TabPage
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabProgOpt = New System.Windows.Forms.TabControl
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.btnPrgView = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbProgRows = New System.Windows.Forms.ComboBox
        Me.btnPrgRegist = New System.Windows.Forms.Button
        Me.cmbEddProgNum = New System.Windows.Forms.ComboBox
        Me.btnPrgDel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEddProgName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbEddProgMode = New System.Windows.Forms.ComboBox
        Me.label45 = New System.Windows.Forms.Label
        Me.txtEddProgCycle = New System.Windows.Forms.TextBox
        Me.label44 = New System.Windows.Forms.Label
        Me.tabPage5 = New System.Windows.Forms.TabPage
        Me.btnPrgView2 = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtScrollRow = New System.Windows.Forms.TextBox
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtEddProgName2 = New System.Windows.Forms.TextBox
        Me.cmbEddProgMode2 = New System.Windows.Forms.ComboBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.txtEddProgCycle2 = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.groupBox7.SuspendLayout()
        Me.tabControl.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.groupBox5.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabProgOpt.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tabPage5.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbAddr
        '
        Me.cmbAddr.BackColor = System.Drawing.Color.White
        Me.cmbAddr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAddr.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbAddr.FormattingEnabled = True
        Me.cmbAddr.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbAddr.Location = New System.Drawing.Point(491, 10)
        Me.cmbAddr.Name = "cmbAddr"
        Me.cmbAddr.Size = New System.Drawing.Size(140, 25)
        Me.cmbAddr.TabIndex = 1
        Me.cmbAddr.TabStop = False
        '
        'btnOutOff
        '
        Me.btnOutOff.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOutOff.BackColor = System.Drawing.Color.LightGray
        Me.btnOutOff.Enabled = False
        Me.btnOutOff.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutOff.Location = New System.Drawing.Point(498, 60)
        Me.btnOutOff.Name = "btnOutOff"
        Me.btnOutOff.Size = New System.Drawing.Size(74, 28)
        Me.btnOutOff.TabIndex = 12
        Me.btnOutOff.Text = "OUT OFF"
        Me.btnOutOff.UseVisualStyleBackColor = False
        '
        'btnOutOn
        '
        Me.btnOutOn.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOutOn.BackColor = System.Drawing.Color.LightPink
        Me.btnOutOn.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutOn.Location = New System.Drawing.Point(418, 60)
        Me.btnOutOn.Name = "btnOutOn"
        Me.btnOutOn.Size = New System.Drawing.Size(74, 28)
        Me.btnOutOn.TabIndex = 11
        Me.btnOutOn.Text = "OUT ON"
        Me.btnOutOn.UseVisualStyleBackColor = False
        '
        'groupBox7
        '
        Me.groupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.groupBox7.Controls.Add(Me.txtNopp)
        Me.groupBox7.Controls.Add(Me.txtNocp)
        Me.groupBox7.Controls.Add(Me.txtPopp)
        Me.groupBox7.Controls.Add(Me.txtPocp)
        Me.groupBox7.Controls.Add(Me.LblCurrUp)
        Me.groupBox7.Controls.Add(Me.lblNopp)
        Me.groupBox7.Controls.Add(Me.txtOvp)
        Me.groupBox7.Controls.Add(Me.LblV3)
        Me.groupBox7.Controls.Add(Me.LblVoltLo)
        Me.groupBox7.Controls.Add(Me.LblOvp)
        Me.groupBox7.Controls.Add(Me.LblOcp)
        Me.groupBox7.Controls.Add(Me.LblV1)
        Me.groupBox7.Controls.Add(Me.LblA1)
        Me.groupBox7.Controls.Add(Me.LblVoltUp)
        Me.groupBox7.Controls.Add(Me.lblPopp)
        Me.groupBox7.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.groupBox7.Location = New System.Drawing.Point(19, 423)
        Me.groupBox7.Name = "groupBox7"
        Me.groupBox7.Size = New System.Drawing.Size(572, 136)
        Me.groupBox7.TabIndex = 15
        Me.groupBox7.TabStop = False
        Me.groupBox7.Text = "Protection"
        '
        'txtNopp
        '
        Me.txtNopp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNopp.Location = New System.Drawing.Point(439, 99)
        Me.txtNopp.MaxLength = 9
        Me.txtNopp.Name = "txtNopp"
        Me.txtNopp.Size = New System.Drawing.Size(80, 24)
        Me.txtNopp.TabIndex = 13
        '
        'txtNocp
        '
        Me.txtNocp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNocp.Location = New System.Drawing.Point(439, 63)
        Me.txtNocp.MaxLength = 9
        Me.txtNocp.Name = "txtNocp"
        Me.txtNocp.Size = New System.Drawing.Size(80, 24)
        Me.txtNocp.TabIndex = 7
        '
        'txtPopp
        '
        Me.txtPopp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPopp.Location = New System.Drawing.Point(152, 99)
        Me.txtPopp.MaxLength = 9
        Me.txtPopp.Name = "txtPopp"
        Me.txtPopp.Size = New System.Drawing.Size(80, 24)
        Me.txtPopp.TabIndex = 10
        '
        'txtPocp
        '
        Me.txtPocp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPocp.Location = New System.Drawing.Point(152, 63)
        Me.txtPocp.MaxLength = 9
        Me.txtPocp.Name = "txtPocp"
        Me.txtPocp.Size = New System.Drawing.Size(80, 24)
        Me.txtPocp.TabIndex = 4
        '
        'LblCurrUp
        '
        Me.LblCurrUp.AutoSize = True
        Me.LblCurrUp.BackColor = System.Drawing.Color.Transparent
        Me.LblCurrUp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblCurrUp.Location = New System.Drawing.Point(308, 95)
        Me.LblCurrUp.Name = "LblCurrUp"
        Me.LblCurrUp.Size = New System.Drawing.Size(104, 30)
        Me.LblCurrUp.TabIndex = 12
        Me.LblCurrUp.Text = "Sink Over Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Protection"
        '
        'lblNopp
        '
        Me.lblNopp.AutoSize = True
        Me.lblNopp.BackColor = System.Drawing.Color.Transparent
        Me.lblNopp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNopp.Location = New System.Drawing.Point(521, 103)
        Me.lblNopp.Name = "lblNopp"
        Me.lblNopp.Size = New System.Drawing.Size(36, 15)
        Me.lblNopp.TabIndex = 14
        Me.lblNopp.Text = "[kW]"
        '
        'txtOvp
        '
        Me.txtOvp.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtOvp.Location = New System.Drawing.Point(152, 27)
        Me.txtOvp.MaxLength = 9
        Me.txtOvp.Name = "txtOvp"
        Me.txtOvp.Size = New System.Drawing.Size(80, 24)
        Me.txtOvp.TabIndex = 1
        '
        'LblV3
        '
        Me.LblV3.AutoSize = True
        Me.LblV3.BackColor = System.Drawing.Color.Transparent
        Me.LblV3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV3.Location = New System.Drawing.Point(521, 67)
        Me.LblV3.Name = "LblV3"
        Me.LblV3.Size = New System.Drawing.Size(25, 15)
        Me.LblV3.TabIndex = 8
        Me.LblV3.Text = "[A]"
        '
        'LblVoltLo
        '
        Me.LblVoltLo.AutoSize = True
        Me.LblVoltLo.BackColor = System.Drawing.Color.Transparent
        Me.LblVoltLo.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblVoltLo.Location = New System.Drawing.Point(308, 60)
        Me.LblVoltLo.Name = "LblVoltLo"
        Me.LblVoltLo.Size = New System.Drawing.Size(112, 30)
        Me.LblVoltLo.TabIndex = 6
        Me.LblVoltLo.Text = "Sink Over Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Protection"
        '
        'LblOvp
        '
        Me.LblOvp.AutoSize = True
        Me.LblOvp.BackColor = System.Drawing.Color.Transparent
        Me.LblOvp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblOvp.Location = New System.Drawing.Point(21, 24)
        Me.LblOvp.Name = "LblOvp"
        Me.LblOvp.Size = New System.Drawing.Size(82, 30)
        Me.LblOvp.TabIndex = 0
        Me.LblOvp.Text = "Over Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Protection"
        '
        'LblOcp
        '
        Me.LblOcp.AutoSize = True
        Me.LblOcp.BackColor = System.Drawing.Color.Transparent
        Me.LblOcp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblOcp.Location = New System.Drawing.Point(21, 59)
        Me.LblOcp.Name = "LblOcp"
        Me.LblOcp.Size = New System.Drawing.Size(127, 30)
        Me.LblOcp.TabIndex = 3
        Me.LblOcp.Text = "Source Over Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Protection"
        '
        'LblV1
        '
        Me.LblV1.AutoSize = True
        Me.LblV1.BackColor = System.Drawing.Color.Transparent
        Me.LblV1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblV1.Location = New System.Drawing.Point(234, 31)
        Me.LblV1.Name = "LblV1"
        Me.LblV1.Size = New System.Drawing.Size(25, 15)
        Me.LblV1.TabIndex = 2
        Me.LblV1.Text = "[V]"
        '
        'LblA1
        '
        Me.LblA1.AutoSize = True
        Me.LblA1.BackColor = System.Drawing.Color.Transparent
        Me.LblA1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblA1.Location = New System.Drawing.Point(234, 67)
        Me.LblA1.Name = "LblA1"
        Me.LblA1.Size = New System.Drawing.Size(25, 15)
        Me.LblA1.TabIndex = 5
        Me.LblA1.Text = "[A]"
        '
        'LblVoltUp
        '
        Me.LblVoltUp.AutoSize = True
        Me.LblVoltUp.BackColor = System.Drawing.Color.Transparent
        Me.LblVoltUp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblVoltUp.Location = New System.Drawing.Point(21, 94)
        Me.LblVoltUp.Name = "LblVoltUp"
        Me.LblVoltUp.Size = New System.Drawing.Size(119, 30)
        Me.LblVoltUp.TabIndex = 9
        Me.LblVoltUp.Text = "Source Over Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Protection"
        '
        'lblPopp
        '
        Me.lblPopp.AutoSize = True
        Me.lblPopp.BackColor = System.Drawing.Color.Transparent
        Me.lblPopp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPopp.Location = New System.Drawing.Point(234, 103)
        Me.lblPopp.Name = "lblPopp"
        Me.lblPopp.Size = New System.Drawing.Size(36, 15)
        Me.lblPopp.TabIndex = 11
        Me.lblPopp.Text = "[kW]"
        '
        'tabControl
        '
        Me.tabControl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabControl.Controls.Add(Me.tabPage1)
        Me.tabControl.Controls.Add(Me.tabPage2)
        Me.tabControl.Controls.Add(Me.tabPage5)
        Me.tabControl.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabControl.Location = New System.Drawing.Point(12, 22)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(620, 600)
        Me.tabControl.TabIndex = 2
        '
        'tabPage1
        '
        Me.tabPage1.Controls.Add(Me.Label8)
        Me.tabPage1.Controls.Add(Me.Label23)
        Me.tabPage1.Controls.Add(Me.txtPreset)
        Me.tabPage1.Controls.Add(Me.Panel2)
        Me.tabPage1.Controls.Add(Me.Label4)
        Me.tabPage1.Controls.Add(Me.groupBox7)
        Me.tabPage1.Controls.Add(Me.btnStandby)
        Me.tabPage1.Controls.Add(Me.btnOutOff)
        Me.tabPage1.Controls.Add(Me.Panel1)
        Me.tabPage1.Controls.Add(Me.btnStartUp)
        Me.tabPage1.Controls.Add(Me.btnOutOn)
        Me.tabPage1.Controls.Add(Me.lblPreset)
        Me.tabPage1.Controls.Add(Me.Label7)
        Me.tabPage1.Controls.Add(Me.cmbOpeMode)
        Me.tabPage1.Controls.Add(Me.GroupBox1)
        Me.tabPage1.Controls.Add(Me.groupBox5)
        Me.tabPage1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(612, 572)
        Me.tabPage1.TabIndex = 0
        Me.tabPage1.Text = "System Settings"
        Me.tabPage1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(219, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 30)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(40, 14)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(50, 30)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range"
        '
        'txtPreset
        '
        Me.txtPreset.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPreset.Location = New System.Drawing.Point(276, 62)
        Me.txtPreset.MaxLength = 9
        Me.txtPreset.Name = "txtPreset"
        Me.txtPreset.Size = New System.Drawing.Size(98, 24)
        Me.txtPreset.TabIndex = 7
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.rbtnCRangeL)
        Me.Panel2.Controls.Add(Me.rbtnCRangeH)
        Me.Panel2.Location = New System.Drawing.Point(274, 17)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(115, 25)
        Me.Panel2.TabIndex = 3
        '
        'rbtnCRangeL
        '
        Me.rbtnCRangeL.AutoSize = True
        Me.rbtnCRangeL.Checked = True
        Me.rbtnCRangeL.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnCRangeL.Location = New System.Drawing.Point(60, 3)
        Me.rbtnCRangeL.Name = "rbtnCRangeL"
        Me.rbtnCRangeL.Size = New System.Drawing.Size(49, 19)
        Me.rbtnCRangeL.TabIndex = 1
        Me.rbtnCRangeL.TabStop = True
        Me.rbtnCRangeL.Text = "Low"
        Me.rbtnCRangeL.UseVisualStyleBackColor = True
        '
        'rbtnCRangeH
        '
        Me.rbtnCRangeH.AutoSize = True
        Me.rbtnCRangeH.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnCRangeH.Location = New System.Drawing.Point(3, 3)
        Me.rbtnCRangeH.Name = "rbtnCRangeH"
        Me.rbtnCRangeH.Size = New System.Drawing.Size(51, 19)
        Me.rbtnCRangeH.TabIndex = 0
        Me.rbtnCRangeH.Text = "High"
        Me.rbtnCRangeH.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(219, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 17)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Preset"
        '
        'btnStandby
        '
        Me.btnStandby.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnStandby.BackColor = System.Drawing.Color.LightGray
        Me.btnStandby.Enabled = False
        Me.btnStandby.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStandby.Location = New System.Drawing.Point(498, 15)
        Me.btnStandby.Name = "btnStandby"
        Me.btnStandby.Size = New System.Drawing.Size(74, 28)
        Me.btnStandby.TabIndex = 10
        Me.btnStandby.Text = "STANDBY"
        Me.btnStandby.UseVisualStyleBackColor = False
        Me.btnStandby.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rbtnVRangeL)
        Me.Panel1.Controls.Add(Me.rbtnVRangeH)
        Me.Panel1.Location = New System.Drawing.Point(94, 17)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(115, 25)
        Me.Panel1.TabIndex = 1
        '
        'rbtnVRangeL
        '
        Me.rbtnVRangeL.AutoSize = True
        Me.rbtnVRangeL.Checked = True
        Me.rbtnVRangeL.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnVRangeL.Location = New System.Drawing.Point(60, 3)
        Me.rbtnVRangeL.Name = "rbtnVRangeL"
        Me.rbtnVRangeL.Size = New System.Drawing.Size(49, 19)
        Me.rbtnVRangeL.TabIndex = 1
        Me.rbtnVRangeL.TabStop = True
        Me.rbtnVRangeL.Text = "Low"
        Me.rbtnVRangeL.UseVisualStyleBackColor = True
        '
        'rbtnVRangeH
        '
        Me.rbtnVRangeH.AutoSize = True
        Me.rbtnVRangeH.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnVRangeH.Location = New System.Drawing.Point(3, 3)
        Me.rbtnVRangeH.Name = "rbtnVRangeH"
        Me.rbtnVRangeH.Size = New System.Drawing.Size(51, 19)
        Me.rbtnVRangeH.TabIndex = 0
        Me.rbtnVRangeH.Text = "High"
        Me.rbtnVRangeH.UseVisualStyleBackColor = True
        '
        'btnStartUp
        '
        Me.btnStartUp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnStartUp.BackColor = System.Drawing.Color.LightPink
        Me.btnStartUp.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStartUp.Location = New System.Drawing.Point(418, 15)
        Me.btnStartUp.Name = "btnStartUp"
        Me.btnStartUp.Size = New System.Drawing.Size(74, 28)
        Me.btnStartUp.TabIndex = 9
        Me.btnStartUp.Text = "START UP"
        Me.btnStartUp.UseVisualStyleBackColor = False
        Me.btnStartUp.Visible = False
        '
        'lblPreset
        '
        Me.lblPreset.AutoSize = True
        Me.lblPreset.BackColor = System.Drawing.Color.Transparent
        Me.lblPreset.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPreset.Location = New System.Drawing.Point(375, 66)
        Me.lblPreset.Name = "lblPreset"
        Me.lblPreset.Size = New System.Drawing.Size(25, 15)
        Me.lblPreset.TabIndex = 8
        Me.lblPreset.Text = "[V]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(40, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 30)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Output" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        '
        'cmbOpeMode
        '
        Me.cmbOpeMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpeMode.FormattingEnabled = True
        Me.cmbOpeMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbOpeMode.Items.AddRange(New Object() {"CV MODE", "CC MODE", "CP MODE"})
        Me.cmbOpeMode.Location = New System.Drawing.Point(96, 61)
        Me.cmbOpeMode.Name = "cmbOpeMode"
        Me.cmbOpeMode.Size = New System.Drawing.Size(101, 25)
        Me.cmbOpeMode.TabIndex = 5
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GroupBox1.Controls.Add(Me.dummyLvl)
        Me.GroupBox1.Controls.Add(Me.dummyUvl)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.txtUvl)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPcl)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtLvl)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtNcl)
        Me.GroupBox1.Controls.Add(Me.txtNpl)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.lblPpl)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblNpl)
        Me.GroupBox1.Controls.Add(Me.txtPpl)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 281)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(572, 136)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Limit"
        '
        'dummyLvl
        '
        Me.dummyLvl.Enabled = False
        Me.dummyLvl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dummyLvl.Location = New System.Drawing.Point(439, 26)
        Me.dummyLvl.Name = "dummyLvl"
        Me.dummyLvl.Size = New System.Drawing.Size(80, 24)
        Me.dummyLvl.TabIndex = 5
        Me.dummyLvl.Text = "----"
        Me.dummyLvl.Visible = False
        '
        'dummyUvl
        '
        Me.dummyUvl.Enabled = False
        Me.dummyUvl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.dummyUvl.Location = New System.Drawing.Point(152, 26)
        Me.dummyUvl.Name = "dummyUvl"
        Me.dummyUvl.Size = New System.Drawing.Size(80, 24)
        Me.dummyUvl.TabIndex = 1
        Me.dummyUvl.Text = "----"
        Me.dummyUvl.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(21, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 30)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Upper Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (UVL)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(21, 94)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(87, 30)
        Me.Label18.TabIndex = 14
        Me.Label18.Text = "Source Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (SoPL)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(21, 59)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(95, 30)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Source Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (SoCL)"
        '
        'txtUvl
        '
        Me.txtUvl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtUvl.Location = New System.Drawing.Point(152, 26)
        Me.txtUvl.MaxLength = 9
        Me.txtUvl.Name = "txtUvl"
        Me.txtUvl.Size = New System.Drawing.Size(80, 24)
        Me.txtUvl.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(308, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 30)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Lower Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (LVL)"
        '
        'txtPcl
        '
        Me.txtPcl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPcl.Location = New System.Drawing.Point(152, 62)
        Me.txtPcl.MaxLength = 9
        Me.txtPcl.Name = "txtPcl"
        Me.txtPcl.Size = New System.Drawing.Size(80, 24)
        Me.txtPcl.TabIndex = 9
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(234, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 15)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "[V]"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(308, 94)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(80, 30)
        Me.Label17.TabIndex = 17
        Me.Label17.Text = "Sink Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (SiPL)"
        '
        'txtLvl
        '
        Me.txtLvl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtLvl.Location = New System.Drawing.Point(439, 26)
        Me.txtLvl.MaxLength = 9
        Me.txtLvl.Name = "txtLvl"
        Me.txtLvl.Size = New System.Drawing.Size(80, 24)
        Me.txtLvl.TabIndex = 6
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(234, 66)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 15)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "[A]"
        '
        'txtNcl
        '
        Me.txtNcl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNcl.Location = New System.Drawing.Point(439, 62)
        Me.txtNcl.MaxLength = 9
        Me.txtNcl.Name = "txtNcl"
        Me.txtNcl.Size = New System.Drawing.Size(80, 24)
        Me.txtNcl.TabIndex = 12
        '
        'txtNpl
        '
        Me.txtNpl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtNpl.Location = New System.Drawing.Point(439, 98)
        Me.txtNpl.MaxLength = 9
        Me.txtNpl.Name = "txtNpl"
        Me.txtNpl.Size = New System.Drawing.Size(80, 24)
        Me.txtNpl.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(521, 30)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(25, 15)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "[V]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(308, 59)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(81, 30)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Sink Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Limit  (SiCL)"
        '
        'lblPpl
        '
        Me.lblPpl.AutoSize = True
        Me.lblPpl.BackColor = System.Drawing.Color.Transparent
        Me.lblPpl.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPpl.Location = New System.Drawing.Point(234, 102)
        Me.lblPpl.Name = "lblPpl"
        Me.lblPpl.Size = New System.Drawing.Size(36, 15)
        Me.lblPpl.TabIndex = 16
        Me.lblPpl.Text = "[kW]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(521, 66)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 15)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "[A]"
        '
        'lblNpl
        '
        Me.lblNpl.AutoSize = True
        Me.lblNpl.BackColor = System.Drawing.Color.Transparent
        Me.lblNpl.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNpl.Location = New System.Drawing.Point(521, 102)
        Me.lblNpl.Name = "lblNpl"
        Me.lblNpl.Size = New System.Drawing.Size(36, 15)
        Me.lblNpl.TabIndex = 19
        Me.lblNpl.Text = "[kW]"
        '
        'txtPpl
        '
        Me.txtPpl.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPpl.Location = New System.Drawing.Point(152, 98)
        Me.txtPpl.MaxLength = 9
        Me.txtPpl.Name = "txtPpl"
        Me.txtPpl.Size = New System.Drawing.Size(80, 24)
        Me.txtPpl.TabIndex = 15
        '
        'groupBox5
        '
        Me.groupBox5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.groupBox5.Controls.Add(Me.Panel3)
        Me.groupBox5.Controls.Add(Me.txtSelProgName)
        Me.groupBox5.Controls.Add(Me.txtSelProgMode)
        Me.groupBox5.Controls.Add(Me.txtSelProgCycle)
        Me.groupBox5.Controls.Add(Me.Label20)
        Me.groupBox5.Controls.Add(Me.Label27)
        Me.groupBox5.Controls.Add(Me.Label19)
        Me.groupBox5.Controls.Add(Me.Label22)
        Me.groupBox5.Controls.Add(Me.Label26)
        Me.groupBox5.Controls.Add(Me.cmbSelProgNum)
        Me.groupBox5.Controls.Add(Me.btnPrgStart)
        Me.groupBox5.Controls.Add(Me.btnPrgStop)
        Me.groupBox5.Controls.Add(Me.chkProgStop)
        Me.groupBox5.Location = New System.Drawing.Point(19, 99)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(572, 176)
        Me.groupBox5.TabIndex = 13
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "Program Operation"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.rbtnExternal)
        Me.Panel3.Controls.Add(Me.rbtnInternal)
        Me.Panel3.Location = New System.Drawing.Point(91, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(278, 30)
        Me.Panel3.TabIndex = 1
        '
        'rbtnExternal
        '
        Me.rbtnExternal.AutoSize = True
        Me.rbtnExternal.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnExternal.Location = New System.Drawing.Point(122, 6)
        Me.rbtnExternal.Name = "rbtnExternal"
        Me.rbtnExternal.Size = New System.Drawing.Size(104, 19)
        Me.rbtnExternal.TabIndex = 1
        Me.rbtnExternal.Text = "External Step"
        Me.rbtnExternal.UseVisualStyleBackColor = True
        '
        'rbtnInternal
        '
        Me.rbtnInternal.AutoSize = True
        Me.rbtnInternal.Checked = True
        Me.rbtnInternal.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rbtnInternal.Location = New System.Drawing.Point(6, 6)
        Me.rbtnInternal.Name = "rbtnInternal"
        Me.rbtnInternal.Size = New System.Drawing.Size(102, 19)
        Me.rbtnInternal.TabIndex = 0
        Me.rbtnInternal.TabStop = True
        Me.rbtnInternal.Text = "Internal Step"
        Me.rbtnInternal.UseVisualStyleBackColor = True
        '
        'txtSelProgName
        '
        Me.txtSelProgName.ContextMenuStrip = Me.ContextMenuStripNull
        Me.txtSelProgName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSelProgName.Location = New System.Drawing.Point(86, 102)
        Me.txtSelProgName.Name = "txtSelProgName"
        Me.txtSelProgName.ReadOnly = True
        Me.txtSelProgName.Size = New System.Drawing.Size(466, 24)
        Me.txtSelProgName.TabIndex = 9
        Me.txtSelProgName.TabStop = False
        '
        'ContextMenuStripNull
        '
        Me.ContextMenuStripNull.Name = "ContextMenuStripNull"
        Me.ContextMenuStripNull.Size = New System.Drawing.Size(61, 4)
        '
        'txtSelProgMode
        '
        Me.txtSelProgMode.ContextMenuStrip = Me.ContextMenuStripNull
        Me.txtSelProgMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSelProgMode.Location = New System.Drawing.Point(452, 66)
        Me.txtSelProgMode.Name = "txtSelProgMode"
        Me.txtSelProgMode.ReadOnly = True
        Me.txtSelProgMode.Size = New System.Drawing.Size(100, 24)
        Me.txtSelProgMode.TabIndex = 7
        Me.txtSelProgMode.TabStop = False
        '
        'txtSelProgCycle
        '
        Me.txtSelProgCycle.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSelProgCycle.Location = New System.Drawing.Point(276, 66)
        Me.txtSelProgCycle.MaxLength = 5
        Me.txtSelProgCycle.Name = "txtSelProgCycle"
        Me.txtSelProgCycle.Size = New System.Drawing.Size(100, 24)
        Me.txtSelProgCycle.TabIndex = 5
        Me.txtSelProgCycle.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(397, 62)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 30)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Output" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(21, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 15)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "Application"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(200, 62)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(69, 30)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "Number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Repetition"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(21, 99)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(57, 30)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Name"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(21, 62)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(57, 30)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Number"
        '
        'cmbSelProgNum
        '
        Me.cmbSelProgNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSelProgNum.FormattingEnabled = True
        Me.cmbSelProgNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbSelProgNum.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbSelProgNum.Location = New System.Drawing.Point(86, 66)
        Me.cmbSelProgNum.Name = "cmbSelProgNum"
        Me.cmbSelProgNum.Size = New System.Drawing.Size(92, 25)
        Me.cmbSelProgNum.TabIndex = 3
        '
        'btnPrgStart
        '
        Me.btnPrgStart.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrgStart.BackColor = System.Drawing.Color.LightPink
        Me.btnPrgStart.Location = New System.Drawing.Point(399, 136)
        Me.btnPrgStart.Name = "btnPrgStart"
        Me.btnPrgStart.Size = New System.Drawing.Size(74, 28)
        Me.btnPrgStart.TabIndex = 11
        Me.btnPrgStart.Text = "RUN"
        Me.btnPrgStart.UseVisualStyleBackColor = False
        '
        'btnPrgStop
        '
        Me.btnPrgStop.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnPrgStop.BackColor = System.Drawing.Color.LightGray
        Me.btnPrgStop.Enabled = False
        Me.btnPrgStop.Location = New System.Drawing.Point(479, 136)
        Me.btnPrgStop.Name = "btnPrgStop"
        Me.btnPrgStop.Size = New System.Drawing.Size(74, 28)
        Me.btnPrgStop.TabIndex = 12
        Me.btnPrgStop.Text = "STOP"
        Me.btnPrgStop.UseVisualStyleBackColor = False
        '
        'chkProgStop
        '
        Me.chkProgStop.AutoSize = True
        Me.chkProgStop.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkProgStop.Location = New System.Drawing.Point(25, 143)
        Me.chkProgStop.Name = "chkProgStop"
        Me.chkProgStop.Size = New System.Drawing.Size(283, 19)
        Me.chkProgStop.TabIndex = 10
        Me.chkProgStop.Text = "Output off at the end of Program Operation."
        Me.chkProgStop.UseVisualStyleBackColor = True
        '
        'tabPage2
        '
        Me.tabPage2.Controls.Add(Me.DataGridView1)
        Me.tabPage2.Controls.Add(Me.Button2)
        Me.tabPage2.Controls.Add(Me.Button1)
        Me.tabPage2.Controls.Add(Me.Label25)
        Me.tabPage2.Controls.Add(Me.Label24)
        Me.tabPage2.Controls.Add(Me.Label21)
        Me.tabPage2.Controls.Add(Me.Label16)
        Me.tabPage2.Controls.Add(Me.TabProgOpt)
        Me.tabPage2.Controls.Add(Me.btnPrgRegist)
        Me.tabPage2.Controls.Add(Me.cmbEddProgNum)
        Me.tabPage2.Controls.Add(Me.btnPrgDel)
        Me.tabPage2.Controls.Add(Me.Label3)
        Me.tabPage2.Controls.Add(Me.txtEddProgName)
        Me.tabPage2.Controls.Add(Me.Label2)
        Me.tabPage2.Controls.Add(Me.cmbEddProgMode)
        Me.tabPage2.Controls.Add(Me.label45)
        Me.tabPage2.Controls.Add(Me.txtEddProgCycle)
        Me.tabPage2.Controls.Add(Me.label44)
        Me.tabPage2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage2.Size = New System.Drawing.Size(612, 572)
        Me.tabPage2.TabIndex = 1
        Me.tabPage2.Text = "Create Internal Step"
        Me.tabPage2.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridView1.Location = New System.Drawing.Point(20, 80)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 104
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.Size = New System.Drawing.Size(571, 443)
        Me.DataGridView1.TabIndex = 8
        Me.DataGridView1.TabStop = False
        '
        'Column1
        '
        Me.Column1.FillWeight = 150.0!
        Me.Column1.HeaderText = "Preset [V]"
        Me.Column1.MaxInputLength = 12
        Me.Column1.Name = "Column1"
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 150
        '
        'Column2
        '
        Me.Column2.FillWeight = 150.0!
        Me.Column2.HeaderText = "Control Time [s]"
        Me.Column2.MaxInputLength = 8
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 150
        '
        'Column3
        '
        Me.Column3.FillWeight = 150.0!
        Me.Column3.HeaderText = "Control Type"
        Me.Column3.MaxInputLength = 8
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column3.Width = 150
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button2.Font = New System.Drawing.Font("Meiryo UI", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button2.Location = New System.Drawing.Point(19, 549)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(19, 19)
        Me.Button2.TabIndex = 12
        Me.Button2.TabStop = False
        Me.Button2.Text = "▽"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button1.Font = New System.Drawing.Font("Meiryo UI", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(19, 528)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(19, 19)
        Me.Button1.TabIndex = 11
        Me.Button1.TabStop = False
        Me.Button1.Text = "△"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(36, 527)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(4, 43)
        Me.Label25.TabIndex = 13
        Me.Label25.Text = " "
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(194, 526)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(10, 41)
        Me.Label24.TabIndex = 16
        Me.Label24.Text = " "
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(36, 520)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(160, 8)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = " "
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(38, 567)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(160, 4)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = " "
        '
        'TabProgOpt
        '
        Me.TabProgOpt.Controls.Add(Me.TabPage3)
        Me.TabProgOpt.Controls.Add(Me.TabPage4)
        Me.TabProgOpt.Location = New System.Drawing.Point(37, 503)
        Me.TabProgOpt.Name = "TabProgOpt"
        Me.TabProgOpt.SelectedIndex = 0
        Me.TabProgOpt.Size = New System.Drawing.Size(160, 68)
        Me.TabProgOpt.TabIndex = 17
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.btnPrgView)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(152, 38)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnPrgView
        '
        Me.btnPrgView.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPrgView.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrgView.Location = New System.Drawing.Point(5, 5)
        Me.btnPrgView.Name = "btnPrgView"
        Me.btnPrgView.Size = New System.Drawing.Size(139, 27)
        Me.btnPrgView.TabIndex = 0
        Me.btnPrgView.TabStop = False
        Me.btnPrgView.Text = "Program Data Viewer"
        Me.btnPrgView.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.cmbProgRows)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(152, 38)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(2, 3)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 30)
        Me.Label15.TabIndex = 87
        Me.Label15.Text = "Number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Max Rows"
        '
        'cmbProgRows
        '
        Me.cmbProgRows.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmbProgRows.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProgRows.FormattingEnabled = True
        Me.cmbProgRows.Items.AddRange(New Object() {"1000", "2000", "5000", "10000", "20000"})
        Me.cmbProgRows.Location = New System.Drawing.Point(73, 6)
        Me.cmbProgRows.Name = "cmbProgRows"
        Me.cmbProgRows.Size = New System.Drawing.Size(70, 25)
        Me.cmbProgRows.TabIndex = 86
        Me.cmbProgRows.TabStop = False
        '
        'btnPrgRegist
        '
        Me.btnPrgRegist.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrgRegist.Location = New System.Drawing.Point(427, 534)
        Me.btnPrgRegist.Name = "btnPrgRegist"
        Me.btnPrgRegist.Size = New System.Drawing.Size(80, 28)
        Me.btnPrgRegist.TabIndex = 9
        Me.btnPrgRegist.Text = "Register"
        Me.btnPrgRegist.UseVisualStyleBackColor = True
        '
        'cmbEddProgNum
        '
        Me.cmbEddProgNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEddProgNum.FormattingEnabled = True
        Me.cmbEddProgNum.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbEddProgNum.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbEddProgNum.Location = New System.Drawing.Point(76, 12)
        Me.cmbEddProgNum.Name = "cmbEddProgNum"
        Me.cmbEddProgNum.Size = New System.Drawing.Size(116, 25)
        Me.cmbEddProgNum.TabIndex = 1
        '
        'btnPrgDel
        '
        Me.btnPrgDel.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrgDel.Location = New System.Drawing.Point(513, 534)
        Me.btnPrgDel.Name = "btnPrgDel"
        Me.btnPrgDel.Size = New System.Drawing.Size(80, 28)
        Me.btnPrgDel.TabIndex = 10
        Me.btnPrgDel.Text = "Delete"
        Me.btnPrgDel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(16, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 30)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Name"
        '
        'txtEddProgName
        '
        Me.txtEddProgName.ContextMenuStrip = Me.ContextMenuStripNull
        Me.txtEddProgName.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEddProgName.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEddProgName.Location = New System.Drawing.Point(76, 47)
        Me.txtEddProgName.MaxLength = 40
        Me.txtEddProgName.Name = "txtEddProgName"
        Me.txtEddProgName.Size = New System.Drawing.Size(515, 24)
        Me.txtEddProgName.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(16, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 30)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Number"
        '
        'cmbEddProgMode
        '
        Me.cmbEddProgMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEddProgMode.FormattingEnabled = True
        Me.cmbEddProgMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbEddProgMode.Items.AddRange(New Object() {"CV MODE", "CC MODE", "CP MODE"})
        Me.cmbEddProgMode.Location = New System.Drawing.Point(475, 12)
        Me.cmbEddProgMode.Name = "cmbEddProgMode"
        Me.cmbEddProgMode.Size = New System.Drawing.Size(116, 25)
        Me.cmbEddProgMode.TabIndex = 5
        '
        'label45
        '
        Me.label45.AutoSize = True
        Me.label45.BackColor = System.Drawing.Color.Transparent
        Me.label45.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label45.Location = New System.Drawing.Point(426, 8)
        Me.label45.Name = "label45"
        Me.label45.Size = New System.Drawing.Size(47, 30)
        Me.label45.TabIndex = 4
        Me.label45.Text = "Output" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        '
        'txtEddProgCycle
        '
        Me.txtEddProgCycle.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEddProgCycle.Location = New System.Drawing.Point(287, 12)
        Me.txtEddProgCycle.MaxLength = 5
        Me.txtEddProgCycle.Name = "txtEddProgCycle"
        Me.txtEddProgCycle.Size = New System.Drawing.Size(116, 24)
        Me.txtEddProgCycle.TabIndex = 3
        Me.txtEddProgCycle.Text = "0"
        '
        'label44
        '
        Me.label44.AutoSize = True
        Me.label44.BackColor = System.Drawing.Color.Transparent
        Me.label44.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.label44.Location = New System.Drawing.Point(216, 8)
        Me.label44.Name = "label44"
        Me.label44.Size = New System.Drawing.Size(69, 30)
        Me.label44.TabIndex = 2
        Me.label44.Text = "Number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Repetition"
        '
        'tabPage5
        '
        Me.tabPage5.Controls.Add(Me.btnPrgView2)
        Me.tabPage5.Controls.Add(Me.Label31)
        Me.tabPage5.Controls.Add(Me.txtScrollRow)
        Me.tabPage5.Controls.Add(Me.DataGridView2)
        Me.tabPage5.Controls.Add(Me.Label28)
        Me.tabPage5.Controls.Add(Me.txtEddProgName2)
        Me.tabPage5.Controls.Add(Me.cmbEddProgMode2)
        Me.tabPage5.Controls.Add(Me.Label29)
        Me.tabPage5.Controls.Add(Me.txtEddProgCycle2)
        Me.tabPage5.Controls.Add(Me.Label30)
        Me.tabPage5.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tabPage5.Location = New System.Drawing.Point(4, 24)
        Me.tabPage5.Name = "tabPage5"
        Me.tabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage5.Size = New System.Drawing.Size(612, 572)
        Me.tabPage5.TabIndex = 2
        Me.tabPage5.Text = "Create External Step"
        Me.tabPage5.UseVisualStyleBackColor = True
        '
        'btnPrgView2
        '
        Me.btnPrgView2.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPrgView2.Location = New System.Drawing.Point(47, 535)
        Me.btnPrgView2.Name = "btnPrgView2"
        Me.btnPrgView2.Size = New System.Drawing.Size(139, 27)
        Me.btnPrgView2.TabIndex = 9
        Me.btnPrgView2.Text = "Program Data Viewer"
        Me.btnPrgView2.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(523, 540)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(74, 17)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "/ 1048576"
        '
        'txtScrollRow
        '
        Me.txtScrollRow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtScrollRow.Location = New System.Drawing.Point(428, 537)
        Me.txtScrollRow.Name = "txtScrollRow"
        Me.txtScrollRow.Size = New System.Drawing.Size(92, 24)
        Me.txtScrollRow.TabIndex = 7
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowDrop = True
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        Me.DataGridView2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DataGridView2.Location = New System.Drawing.Point(20, 80)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersWidth = 104
        Me.DataGridView2.RowTemplate.Height = 21
        Me.DataGridView2.ShowEditingIcon = False
        Me.DataGridView2.Size = New System.Drawing.Size(571, 443)
        Me.DataGridView2.TabIndex = 6
        Me.DataGridView2.TabStop = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Preset [V]"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 12
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 150
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Control Time [s]"
        Me.DataGridViewTextBoxColumn2.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Control Type"
        Me.DataGridViewTextBoxColumn3.MaxInputLength = 8
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(16, 43)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(57, 30)
        Me.Label28.TabIndex = 4
        Me.Label28.Text = "Program" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Name"
        '
        'txtEddProgName2
        '
        Me.txtEddProgName2.ContextMenuStrip = Me.ContextMenuStripNull
        Me.txtEddProgName2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEddProgName2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEddProgName2.Location = New System.Drawing.Point(76, 47)
        Me.txtEddProgName2.MaxLength = 40
        Me.txtEddProgName2.Name = "txtEddProgName2"
        Me.txtEddProgName2.Size = New System.Drawing.Size(515, 24)
        Me.txtEddProgName2.TabIndex = 5
        '
        'cmbEddProgMode2
        '
        Me.cmbEddProgMode2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEddProgMode2.FormattingEnabled = True
        Me.cmbEddProgMode2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbEddProgMode2.Items.AddRange(New Object() {"CV MODE", "CC MODE", "CP MODE"})
        Me.cmbEddProgMode2.Location = New System.Drawing.Point(475, 12)
        Me.cmbEddProgMode2.Name = "cmbEddProgMode2"
        Me.cmbEddProgMode2.Size = New System.Drawing.Size(116, 25)
        Me.cmbEddProgMode2.TabIndex = 3
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(426, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(47, 30)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "Output" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        '
        'txtEddProgCycle2
        '
        Me.txtEddProgCycle2.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtEddProgCycle2.Location = New System.Drawing.Point(287, 12)
        Me.txtEddProgCycle2.MaxLength = 5
        Me.txtEddProgCycle2.Name = "txtEddProgCycle2"
        Me.txtEddProgCycle2.Size = New System.Drawing.Size(116, 24)
        Me.txtEddProgCycle2.TabIndex = 1
        Me.txtEddProgCycle2.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(216, 8)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(69, 30)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "Number of" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Repetition"
        '
        'Timer
        '
        Me.Timer.Interval = 200
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(131, 70)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem1.Text = "STEP"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem2.Text = "SWEEP"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem3.Text = "OUT OFF"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.ToolStripMenuItem22, Me.ToolStripMenuItem32})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(131, 70)
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem12.Text = "STEP"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem22.Text = "SWEEP"
        '
        'ToolStripMenuItem32
        '
        Me.ToolStripMenuItem32.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripMenuItem32.Name = "ToolStripMenuItem32"
        Me.ToolStripMenuItem32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripMenuItem32.Size = New System.Drawing.Size(130, 22)
        Me.ToolStripMenuItem32.Text = "OUT OFF"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(418, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 30)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Connection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "point"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox9)
        Me.GroupBox2.Controls.Add(Me.TextBox6)
        Me.GroupBox2.Controls.Add(Me.TextBox8)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.TextBox7)
        Me.GroupBox2.Controls.Add(Me.TextBox10)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.Label49)
        Me.GroupBox2.Controls.Add(Me.Label41)
        Me.GroupBox2.Controls.Add(Me.Label40)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.Label39)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label34)
        Me.GroupBox2.Controls.Add(Me.Label38)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.Label35)
        Me.GroupBox2.Controls.Add(Me.Label36)
        Me.GroupBox2.Controls.Add(Me.Label37)
        Me.GroupBox2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 629)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(619, 162)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Stop conditions of Program Operation"
        Me.GroupBox2.Visible = False
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(462, 126)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(80, 24)
        Me.TextBox9.TabIndex = 42
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(175, 126)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(80, 24)
        Me.TextBox6.TabIndex = 42
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(462, 93)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(80, 24)
        Me.TextBox8.TabIndex = 42
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(175, 93)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(80, 24)
        Me.TextBox5.TabIndex = 42
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(462, 60)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(80, 24)
        Me.TextBox7.TabIndex = 42
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(175, 27)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(80, 24)
        Me.TextBox10.TabIndex = 42
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(175, 60)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(80, 24)
        Me.TextBox4.TabIndex = 42
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label49.Location = New System.Drawing.Point(44, 25)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(85, 30)
        Me.Label49.TabIndex = 41
        Me.Label49.Text = "Elapsed Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(hhh:mm:ss)"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.Location = New System.Drawing.Point(44, 65)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(89, 15)
        Me.Label41.TabIndex = 41
        Me.Label41.Text = "Upper Voltage"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label40.Location = New System.Drawing.Point(44, 131)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 15)
        Me.Label40.TabIndex = 41
        Me.Label40.Text = "Source Power"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label43.Location = New System.Drawing.Point(544, 130)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(36, 15)
        Me.Label43.TabIndex = 35
        Me.Label43.Text = "[kW]"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(544, 97)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(25, 15)
        Me.Label32.TabIndex = 35
        Me.Label32.Text = "[A]"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(44, 98)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(95, 15)
        Me.Label39.TabIndex = 41
        Me.Label39.Text = "Source Current"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(331, 98)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(80, 15)
        Me.Label33.TabIndex = 41
        Me.Label33.Text = "Sink Current"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(544, 64)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(25, 15)
        Me.Label34.TabIndex = 35
        Me.Label34.Text = "[V]"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(331, 65)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(90, 15)
        Me.Label38.TabIndex = 41
        Me.Label38.Text = "Lower Voltage"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label42.Location = New System.Drawing.Point(257, 130)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(36, 15)
        Me.Label42.TabIndex = 35
        Me.Label42.Text = "[kW]"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(257, 97)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(25, 15)
        Me.Label35.TabIndex = 35
        Me.Label35.Text = "[A]"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(331, 131)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 15)
        Me.Label36.TabIndex = 41
        Me.Label36.Text = "Sink Power"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(257, 64)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(25, 15)
        Me.Label37.TabIndex = 35
        Me.Label37.Text = "[V]"
        '
        'frmControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(642, 631)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmbAddr)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tabControl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(312, 0)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(658, 670)
        Me.MinimumSize = New System.Drawing.Size(658, 670)
        Me.Name = "frmControl"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Control"
        Me.groupBox7.ResumeLayout(False)
        Me.groupBox7.PerformLayout()
        Me.tabControl.ResumeLayout(False)
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox5.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.tabPage2.ResumeLayout(False)
        Me.tabPage2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabProgOpt.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tabPage5.ResumeLayout(False)
        Me.tabPage5.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
