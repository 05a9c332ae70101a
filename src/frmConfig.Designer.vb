Partial Class frmConfig
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend2 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series6 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfig))
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Interface")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Save")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Software Limiter")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Viewer")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Language")
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.chkRealPow = New System.Windows.Forms.CheckBox()
        Me.chkRealCurr = New System.Windows.Forms.CheckBox()
        Me.chkRealVolt = New System.Windows.Forms.CheckBox()
        Me.LblRealPowCol = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.LblRealFrmCol = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.LblRealCurrCol = New System.Windows.Forms.Label()
        Me.LblRealVoltCol = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.LblRealGridCol = New System.Windows.Forms.Label()
        Me.LblRealPow = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.LblRealBackCol = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.LblRealVoltMin = New System.Windows.Forms.Label()
        Me.LblRealPowMin = New System.Windows.Forms.Label()
        Me.LblRealCurrMin = New System.Windows.Forms.Label()
        Me.LblRealVoltMid = New System.Windows.Forms.Label()
        Me.LblRealPowMid = New System.Windows.Forms.Label()
        Me.LblRealCurrMid = New System.Windows.Forms.Label()
        Me.LblRealPowMax = New System.Windows.Forms.Label()
        Me.LblRealCurrMax = New System.Windows.Forms.Label()
        Me.LblRealVoltMax = New System.Windows.Forms.Label()
        Me.LblRealVolt = New System.Windows.Forms.Label()
        Me.LblRealCurr = New System.Windows.Forms.Label()
        Me.Chart2 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkAutoScale = New System.Windows.Forms.CheckBox()
        Me.chkProgPow = New System.Windows.Forms.CheckBox()
        Me.chkProgCurr = New System.Windows.Forms.CheckBox()
        Me.chkProgVolt = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LblProgVoltMin = New System.Windows.Forms.Label()
        Me.LblProgPowMin = New System.Windows.Forms.Label()
        Me.LblProgCurrMin = New System.Windows.Forms.Label()
        Me.LblProgVoltMid = New System.Windows.Forms.Label()
        Me.LblProgPowMid = New System.Windows.Forms.Label()
        Me.LblProgCurrMid = New System.Windows.Forms.Label()
        Me.LblProgPowMax = New System.Windows.Forms.Label()
        Me.LblProgCurrMax = New System.Windows.Forms.Label()
        Me.LblProgVoltMax = New System.Windows.Forms.Label()
        Me.LblProgVolt = New System.Windows.Forms.Label()
        Me.LblProgPow = New System.Windows.Forms.Label()
        Me.LblProgCurr = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.LblProgFrmCol = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LblProgPowCol = New System.Windows.Forms.Label()
        Me.LblProgCurrCol = New System.Windows.Forms.Label()
        Me.LblProgVoltCol = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.LblProgGridCol = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.LblProgBackCol = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSoftResLim = New System.Windows.Forms.CheckBox()
        Me.txtSoftResmin = New System.Windows.Forms.TextBox()
        Me.txtSoftResMAX = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.chkSoftPowLim = New System.Windows.Forms.CheckBox()
        Me.txtSoftPowmin = New System.Windows.Forms.TextBox()
        Me.txtSoftPowMAX = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkSoftCurrLim = New System.Windows.Forms.CheckBox()
        Me.txtSoftCurrmin = New System.Windows.Forms.TextBox()
        Me.txtSoftCurrMAX = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkSoftVoltLim = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtSoftVoltmin = New System.Windows.Forms.TextBox()
        Me.txtSoftVoltMAX = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkFileSave = New System.Windows.Forms.CheckBox()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.txtSampSec = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.dgvTCPSettings = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbtnJpn = New System.Windows.Forms.RadioButton()
        Me.rbtnEng = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.dgvTCPSettings, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(629, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 461)
        Me.Label9.TabIndex = 3
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(153, 447)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(478, 10)
        Me.Label23.TabIndex = 4
        '
        'TreeView1
        '
        Me.TreeView1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.TreeView1.ItemHeight = 25
        Me.TreeView1.Location = New System.Drawing.Point(12, 16)
        Me.TreeView1.Name = "TreeView1"
        TreeNode6.Name = "ノード0"
        TreeNode6.NodeFont = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        TreeNode6.Text = "Interface"
        TreeNode7.Name = "ノード1"
        TreeNode7.NodeFont = New System.Drawing.Font("Meiryo UI", 9.75!)
        TreeNode7.Text = "Save"
        TreeNode8.Name = "ノード2"
        TreeNode8.NodeFont = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        TreeNode8.Text = "Software Limiter"
        TreeNode9.Name = "ノード3"
        TreeNode9.NodeFont = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        TreeNode9.Text = "Viewer"
        TreeNode10.Name = "ノード4"
        TreeNode10.NodeFont = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        TreeNode10.Text = "Language"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10})
        Me.TreeView1.ShowLines = False
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(134, 429)
        Me.TreeView1.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(146, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 461)
        Me.Label8.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(548, 459)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 28)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOk.Location = New System.Drawing.Point(463, 459)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(79, 28)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.AutoScrollMargin = New System.Drawing.Size(0, 15)
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Location = New System.Drawing.Point(22, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(468, 429)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.chkRealPow)
        Me.GroupBox5.Controls.Add(Me.chkRealCurr)
        Me.GroupBox5.Controls.Add(Me.chkRealVolt)
        Me.GroupBox5.Controls.Add(Me.LblRealPowCol)
        Me.GroupBox5.Controls.Add(Me.Label41)
        Me.GroupBox5.Controls.Add(Me.Button1)
        Me.GroupBox5.Controls.Add(Me.Label26)
        Me.GroupBox5.Controls.Add(Me.LblRealFrmCol)
        Me.GroupBox5.Controls.Add(Me.Label28)
        Me.GroupBox5.Controls.Add(Me.LblRealCurrCol)
        Me.GroupBox5.Controls.Add(Me.LblRealVoltCol)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label32)
        Me.GroupBox5.Controls.Add(Me.LblRealGridCol)
        Me.GroupBox5.Controls.Add(Me.LblRealPow)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.LblRealBackCol)
        Me.GroupBox5.Controls.Add(Me.Label36)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.LblRealVoltMin)
        Me.GroupBox5.Controls.Add(Me.LblRealPowMin)
        Me.GroupBox5.Controls.Add(Me.LblRealCurrMin)
        Me.GroupBox5.Controls.Add(Me.LblRealVoltMid)
        Me.GroupBox5.Controls.Add(Me.LblRealPowMid)
        Me.GroupBox5.Controls.Add(Me.LblRealCurrMid)
        Me.GroupBox5.Controls.Add(Me.LblRealPowMax)
        Me.GroupBox5.Controls.Add(Me.LblRealCurrMax)
        Me.GroupBox5.Controls.Add(Me.LblRealVoltMax)
        Me.GroupBox5.Controls.Add(Me.LblRealVolt)
        Me.GroupBox5.Controls.Add(Me.LblRealCurr)
        Me.GroupBox5.Controls.Add(Me.Chart2)
        Me.GroupBox5.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(19, 251)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(420, 300)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Real-time Viewer"
        '
        'chkRealPow
        '
        Me.chkRealPow.AutoSize = True
        Me.chkRealPow.Location = New System.Drawing.Point(337, 230)
        Me.chkRealPow.Name = "chkRealPow"
        Me.chkRealPow.Size = New System.Drawing.Size(62, 19)
        Me.chkRealPow.TabIndex = 29
        Me.chkRealPow.Text = "Power"
        Me.chkRealPow.UseVisualStyleBackColor = True
        '
        'chkRealCurr
        '
        Me.chkRealCurr.AutoSize = True
        Me.chkRealCurr.Location = New System.Drawing.Point(253, 230)
        Me.chkRealCurr.Name = "chkRealCurr"
        Me.chkRealCurr.Size = New System.Drawing.Size(70, 19)
        Me.chkRealCurr.TabIndex = 28
        Me.chkRealCurr.Text = "Current"
        Me.chkRealCurr.UseVisualStyleBackColor = True
        '
        'chkRealVolt
        '
        Me.chkRealVolt.AutoSize = True
        Me.chkRealVolt.Location = New System.Drawing.Point(167, 230)
        Me.chkRealVolt.Name = "chkRealVolt"
        Me.chkRealVolt.Size = New System.Drawing.Size(69, 19)
        Me.chkRealVolt.TabIndex = 27
        Me.chkRealVolt.Text = "Voltage"
        Me.chkRealVolt.UseVisualStyleBackColor = True
        '
        'LblRealPowCol
        '
        Me.LblRealPowCol.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblRealPowCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealPowCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealPowCol.Location = New System.Drawing.Point(91, 195)
        Me.LblRealPowCol.Name = "LblRealPowCol"
        Me.LblRealPowCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealPowCol.TabIndex = 11
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label41.Location = New System.Drawing.Point(14, 190)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(62, 28)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveform"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 261)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(70, 24)
        Me.Button1.TabIndex = 30
        Me.Button1.Text = "Default"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.Location = New System.Drawing.Point(14, 225)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(76, 28)
        Me.Label26.TabIndex = 26
        Me.Label26.Text = "Display type" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of waveform"
        '
        'LblRealFrmCol
        '
        Me.LblRealFrmCol.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealFrmCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealFrmCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealFrmCol.Location = New System.Drawing.Point(91, 35)
        Me.LblRealFrmCol.Name = "LblRealFrmCol"
        Me.LblRealFrmCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealFrmCol.TabIndex = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.Location = New System.Drawing.Point(14, 29)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 28)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Background" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of Viewer"
        '
        'LblRealCurrCol
        '
        Me.LblRealCurrCol.BackColor = System.Drawing.Color.Orange
        Me.LblRealCurrCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealCurrCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealCurrCol.Location = New System.Drawing.Point(91, 163)
        Me.LblRealCurrCol.Name = "LblRealCurrCol"
        Me.LblRealCurrCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealCurrCol.TabIndex = 9
        '
        'LblRealVoltCol
        '
        Me.LblRealVoltCol.BackColor = System.Drawing.Color.DodgerBlue
        Me.LblRealVoltCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealVoltCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealVoltCol.Location = New System.Drawing.Point(91, 131)
        Me.LblRealVoltCol.Name = "LblRealVoltCol"
        Me.LblRealVoltCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealVoltCol.TabIndex = 7
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.Location = New System.Drawing.Point(14, 158)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 28)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Current" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveform"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.Location = New System.Drawing.Point(14, 126)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(62, 28)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Voltage" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveform"
        '
        'LblRealGridCol
        '
        Me.LblRealGridCol.BackColor = System.Drawing.Color.Black
        Me.LblRealGridCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealGridCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealGridCol.Location = New System.Drawing.Point(91, 99)
        Me.LblRealGridCol.Name = "LblRealGridCol"
        Me.LblRealGridCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealGridCol.TabIndex = 5
        '
        'LblRealPow
        '
        Me.LblRealPow.AutoSize = True
        Me.LblRealPow.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealPow.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealPow.Location = New System.Drawing.Point(190, 40)
        Me.LblRealPow.Name = "LblRealPow"
        Me.LblRealPow.Size = New System.Drawing.Size(13, 7)
        Me.LblRealPow.TabIndex = 22
        Me.LblRealPow.Text = "[W]"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.Location = New System.Drawing.Point(14, 95)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(61, 28)
        Me.Label34.TabIndex = 4
        Me.Label34.Text = "Additional" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "line"
        '
        'LblRealBackCol
        '
        Me.LblRealBackCol.BackColor = System.Drawing.Color.White
        Me.LblRealBackCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblRealBackCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblRealBackCol.Location = New System.Drawing.Point(91, 67)
        Me.LblRealBackCol.Name = "LblRealBackCol"
        Me.LblRealBackCol.Size = New System.Drawing.Size(54, 19)
        Me.LblRealBackCol.TabIndex = 3
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.Location = New System.Drawing.Point(14, 62)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(72, 28)
        Me.Label36.TabIndex = 2
        Me.Label36.Text = "Background" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of Graph"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(259, 17)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 15)
        Me.Label25.TabIndex = 12
        Me.Label25.Text = "Preview"
        '
        'LblRealVoltMin
        '
        Me.LblRealVoltMin.AutoSize = True
        Me.LblRealVoltMin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealVoltMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealVoltMin.Location = New System.Drawing.Point(162, LBLPOW_LOCA_X)
        Me.LblRealVoltMin.Name = "LblRealVoltMin"
        Me.LblRealVoltMin.Size = New System.Drawing.Size(8, 7)
        Me.LblRealVoltMin.TabIndex = 17
        Me.LblRealVoltMin.Text = "0"
        '
        'LblRealPowMin
        '
        Me.LblRealPowMin.AutoSize = True
        Me.LblRealPowMin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealPowMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealPowMin.Location = New System.Drawing.Point(LBLPOW_LOCA_X, LBLPOW_LOCA_X)
        Me.LblRealPowMin.Name = "LblRealPowMin"
        Me.LblRealPowMin.Size = New System.Drawing.Size(8, 7)
        Me.LblRealPowMin.TabIndex = 25
        Me.LblRealPowMin.Text = "0"
        '
        'LblRealCurrMin
        '
        Me.LblRealCurrMin.AutoSize = True
        Me.LblRealCurrMin.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealCurrMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealCurrMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LBLPOW_LOCA_X)
        Me.LblRealCurrMin.Name = "LblRealCurrMin"
        Me.LblRealCurrMin.Size = New System.Drawing.Size(8, 7)
        Me.LblRealCurrMin.TabIndex = 21
        Me.LblRealCurrMin.Text = "0"
        '
        'LblRealVoltMid
        '
        Me.LblRealVoltMid.AutoSize = True
        Me.LblRealVoltMid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealVoltMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealVoltMid.Location = New System.Drawing.Point(162, 120)
        Me.LblRealVoltMid.Name = "LblRealVoltMid"
        Me.LblRealVoltMid.Size = New System.Drawing.Size(12, 7)
        Me.LblRealVoltMid.TabIndex = 16
        Me.LblRealVoltMid.Text = "50"
        '
        'LblRealPowMid
        '
        Me.LblRealPowMid.AutoSize = True
        Me.LblRealPowMid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealPowMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealPowMid.Location = New System.Drawing.Point(LBLPOW_LOCA_X, 120)
        Me.LblRealPowMid.Name = "LblRealPowMid"
        Me.LblRealPowMid.Size = New System.Drawing.Size(12, 7)
        Me.LblRealPowMid.TabIndex = 24
        Me.LblRealPowMid.Text = "50"
        '
        'LblRealCurrMid
        '
        Me.LblRealCurrMid.AutoSize = True
        Me.LblRealCurrMid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealCurrMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealCurrMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 120)
        Me.LblRealCurrMid.Name = "LblRealCurrMid"
        Me.LblRealCurrMid.Size = New System.Drawing.Size(12, 7)
        Me.LblRealCurrMid.TabIndex = 20
        Me.LblRealCurrMid.Text = "50"
        '
        'LblRealPowMax
        '
        Me.LblRealPowMax.AutoSize = True
        Me.LblRealPowMax.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealPowMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealPowMax.Location = New System.Drawing.Point(LBLPOW_LOCA_X, 53)
        Me.LblRealPowMax.Name = "LblRealPowMax"
        Me.LblRealPowMax.Size = New System.Drawing.Size(16, 7)
        Me.LblRealPowMax.TabIndex = 23
        Me.LblRealPowMax.Text = "100"
        '
        'LblRealCurrMax
        '
        Me.LblRealCurrMax.AutoSize = True
        Me.LblRealCurrMax.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealCurrMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealCurrMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 53)
        Me.LblRealCurrMax.Name = "LblRealCurrMax"
        Me.LblRealCurrMax.Size = New System.Drawing.Size(16, 7)
        Me.LblRealCurrMax.TabIndex = 19
        Me.LblRealCurrMax.Text = "100"
        '
        'LblRealVoltMax
        '
        Me.LblRealVoltMax.AutoSize = True
        Me.LblRealVoltMax.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealVoltMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealVoltMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, 53)
        Me.LblRealVoltMax.Name = "LblRealVoltMax"
        Me.LblRealVoltMax.Size = New System.Drawing.Size(16, 7)
        Me.LblRealVoltMax.TabIndex = 15
        Me.LblRealVoltMax.Text = "100"
        '
        'LblRealVolt
        '
        Me.LblRealVolt.AutoSize = True
        Me.LblRealVolt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealVolt.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealVolt.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, 40)
        Me.LblRealVolt.Name = "LblRealVolt"
        Me.LblRealVolt.Size = New System.Drawing.Size(12, 7)
        Me.LblRealVolt.TabIndex = 14
        Me.LblRealVolt.Text = "[V]"
        '
        'LblRealCurr
        '
        Me.LblRealCurr.AutoSize = True
        Me.LblRealCurr.BackColor = System.Drawing.Color.WhiteSmoke
        Me.LblRealCurr.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblRealCurr.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 40)
        Me.LblRealCurr.Name = "LblRealCurr"
        Me.LblRealCurr.Size = New System.Drawing.Size(12, 7)
        Me.LblRealCurr.TabIndex = 18
        Me.LblRealCurr.Text = "[A]"
        '
        'Chart2
        '
        Me.Chart2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Chart2.BorderlineColor = System.Drawing.Color.DimGray
        Me.Chart2.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea2.AxisX.Interval = 10.0R
        ChartArea2.AxisX.LabelAutoFitMaxFontSize = 5
        ChartArea2.AxisX.LabelAutoFitMinFontSize = 5
        ChartArea2.AxisX.LabelStyle.Interval = 50.0R
        ChartArea2.AxisX.MajorGrid.Interval = 100.0R
        ChartArea2.AxisX.MajorTickMark.Enabled = False
        ChartArea2.AxisX.Maximum = 100.0R
        ChartArea2.AxisX.Minimum = 0.0R
        ChartArea2.AxisX.MinorGrid.Enabled = True
        ChartArea2.AxisX.MinorGrid.Interval = 10.0R
        ChartArea2.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea2.AxisX2.Interval = 10.0R
        ChartArea2.AxisX2.Maximum = 100.0R
        ChartArea2.AxisX2.Minimum = 0.0R
        ChartArea2.AxisY.Interval = 25.0R
        ChartArea2.AxisY.LabelAutoFitMaxFontSize = 5
        ChartArea2.AxisY.LabelAutoFitMinFontSize = 5
        ChartArea2.AxisY.LabelStyle.Enabled = False
        ChartArea2.AxisY.MajorGrid.Interval = 100.0R
        ChartArea2.AxisY.MajorTickMark.Enabled = False
        ChartArea2.AxisY.Maximum = 100.0R
        ChartArea2.AxisY.MaximumAutoSize = 80.0!
        ChartArea2.AxisY.Minimum = 0.0R
        ChartArea2.AxisY.MinorGrid.Enabled = True
        ChartArea2.AxisY.MinorGrid.Interval = 25.0R
        ChartArea2.AxisY.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea2.AxisY2.Interval = 25.0R
        ChartArea2.AxisY2.Maximum = 100.0R
        ChartArea2.AxisY2.Minimum = 0.0R
        ChartArea2.BackColor = System.Drawing.Color.White
        ChartArea2.Name = "ChartArea1"
        ChartArea2.Position.Auto = False
        ChartArea2.Position.Height = 86.0!
        ChartArea2.Position.Width = 76.0!
        ChartArea2.Position.X = 17.0!
        ChartArea2.Position.Y = 11.0!
        Me.Chart2.ChartAreas.Add(ChartArea2)
        Legend2.Enabled = False
        Legend2.Name = "Legend1"
        Me.Chart2.Legends.Add(Legend2)
        Me.Chart2.Location = New System.Drawing.Point(160, 35)
        Me.Chart2.Name = "Chart2"
        Series1.ChartArea = "ChartArea1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series2.ChartArea = "ChartArea1"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series2.Legend = "Legend1"
        Series2.Name = "Series2"
        Series3.ChartArea = "ChartArea1"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series3.Legend = "Legend1"
        Series3.Name = "Series3"
        Me.Chart2.Series.Add(Series1)
        Me.Chart2.Series.Add(Series2)
        Me.Chart2.Series.Add(Series3)
        Me.Chart2.Size = New System.Drawing.Size(248, 179)
        Me.Chart2.TabIndex = 13
        Me.Chart2.TabStop = False
        Me.Chart2.Text = "Chart2"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkAutoScale)
        Me.GroupBox4.Controls.Add(Me.chkProgPow)
        Me.GroupBox4.Controls.Add(Me.chkProgCurr)
        Me.GroupBox4.Controls.Add(Me.chkProgVolt)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Controls.Add(Me.LblProgVoltMin)
        Me.GroupBox4.Controls.Add(Me.LblProgPowMin)
        Me.GroupBox4.Controls.Add(Me.LblProgCurrMin)
        Me.GroupBox4.Controls.Add(Me.LblProgVoltMid)
        Me.GroupBox4.Controls.Add(Me.LblProgPowMid)
        Me.GroupBox4.Controls.Add(Me.LblProgCurrMid)
        Me.GroupBox4.Controls.Add(Me.LblProgPowMax)
        Me.GroupBox4.Controls.Add(Me.LblProgCurrMax)
        Me.GroupBox4.Controls.Add(Me.LblProgVoltMax)
        Me.GroupBox4.Controls.Add(Me.LblProgVolt)
        Me.GroupBox4.Controls.Add(Me.LblProgPow)
        Me.GroupBox4.Controls.Add(Me.LblProgCurr)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.LblProgFrmCol)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.LblProgPowCol)
        Me.GroupBox4.Controls.Add(Me.LblProgCurrCol)
        Me.GroupBox4.Controls.Add(Me.LblProgVoltCol)
        Me.GroupBox4.Controls.Add(Me.Label39)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.LblProgGridCol)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Chart1)
        Me.GroupBox4.Controls.Add(Me.LblProgBackCol)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(19, 17)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(420, 228)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Program Data Viewer"
        '
        'chkAutoScale
        '
        Me.chkAutoScale.AutoSize = True
        Me.chkAutoScale.Location = New System.Drawing.Point(112, 165)
        Me.chkAutoScale.Name = "chkAutoScale"
        Me.chkAutoScale.Size = New System.Drawing.Size(15, 14)
        Me.chkAutoScale.TabIndex = 9
        Me.chkAutoScale.UseVisualStyleBackColor = True
        '
        'chkProgPow
        '
        Me.chkProgPow.AutoSize = True
        Me.chkProgPow.Location = New System.Drawing.Point(337, 230)
        Me.chkProgPow.Name = "chkProgPow"
        Me.chkProgPow.Size = New System.Drawing.Size(50, 19)
        Me.chkProgPow.TabIndex = 50
        Me.chkProgPow.Text = "電力"
        Me.chkProgPow.UseVisualStyleBackColor = True
        Me.chkProgPow.Visible = False
        '
        'chkProgCurr
        '
        Me.chkProgCurr.AutoSize = True
        Me.chkProgCurr.Location = New System.Drawing.Point(256, 230)
        Me.chkProgCurr.Name = "chkProgCurr"
        Me.chkProgCurr.Size = New System.Drawing.Size(50, 19)
        Me.chkProgCurr.TabIndex = 50
        Me.chkProgCurr.Text = "電流"
        Me.chkProgCurr.UseVisualStyleBackColor = True
        Me.chkProgCurr.Visible = False
        '
        'chkProgVolt
        '
        Me.chkProgVolt.AutoSize = True
        Me.chkProgVolt.Location = New System.Drawing.Point(173, 230)
        Me.chkProgVolt.Name = "chkProgVolt"
        Me.chkProgVolt.Size = New System.Drawing.Size(50, 19)
        Me.chkProgVolt.TabIndex = 50
        Me.chkProgVolt.Text = "電圧"
        Me.chkProgVolt.UseVisualStyleBackColor = True
        Me.chkProgVolt.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(16, 192)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(70, 24)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Default"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LblProgVoltMin
        '
        Me.LblProgVoltMin.AutoSize = True
        Me.LblProgVoltMin.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgVoltMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgVoltMin.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, LBLPOW_LOCA_X)
        Me.LblProgVoltMin.Name = "LblProgVoltMin"
        Me.LblProgVoltMin.Size = New System.Drawing.Size(8, 7)
        Me.LblProgVoltMin.TabIndex = 19
        Me.LblProgVoltMin.Text = "0"
        '
        'LblProgPowMin
        '
        Me.LblProgPowMin.AutoSize = True
        Me.LblProgPowMin.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgPowMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgPowMin.Location = New System.Drawing.Point(LBLPOW_LOCA_X, LBLPOW_LOCA_X)
        Me.LblProgPowMin.Name = "LblProgPowMin"
        Me.LblProgPowMin.Size = New System.Drawing.Size(8, 7)
        Me.LblProgPowMin.TabIndex = 27
        Me.LblProgPowMin.Text = "0"
        '
        'LblProgCurrMin
        '
        Me.LblProgCurrMin.AutoSize = True
        Me.LblProgCurrMin.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgCurrMin.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgCurrMin.Location = New System.Drawing.Point(LBLCURR_LOCA_X, LBLPOW_LOCA_X)
        Me.LblProgCurrMin.Name = "LblProgCurrMin"
        Me.LblProgCurrMin.Size = New System.Drawing.Size(8, 7)
        Me.LblProgCurrMin.TabIndex = 23
        Me.LblProgCurrMin.Text = "0"
        '
        'LblProgVoltMid
        '
        Me.LblProgVoltMid.AutoSize = True
        Me.LblProgVoltMid.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgVoltMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgVoltMid.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, 120)
        Me.LblProgVoltMid.Name = "LblProgVoltMid"
        Me.LblProgVoltMid.Size = New System.Drawing.Size(12, 7)
        Me.LblProgVoltMid.TabIndex = 18
        Me.LblProgVoltMid.Text = "50"
        '
        'LblProgPowMid
        '
        Me.LblProgPowMid.AutoSize = True
        Me.LblProgPowMid.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgPowMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgPowMid.Location = New System.Drawing.Point(LBLPOW_LOCA_X, 120)
        Me.LblProgPowMid.Name = "LblProgPowMid"
        Me.LblProgPowMid.Size = New System.Drawing.Size(12, 7)
        Me.LblProgPowMid.TabIndex = 26
        Me.LblProgPowMid.Text = "50"
        '
        'LblProgCurrMid
        '
        Me.LblProgCurrMid.AutoSize = True
        Me.LblProgCurrMid.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgCurrMid.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgCurrMid.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 120)
        Me.LblProgCurrMid.Name = "LblProgCurrMid"
        Me.LblProgCurrMid.Size = New System.Drawing.Size(12, 7)
        Me.LblProgCurrMid.TabIndex = 22
        Me.LblProgCurrMid.Text = "50"
        '
        'LblProgPowMax
        '
        Me.LblProgPowMax.AutoSize = True
        Me.LblProgPowMax.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgPowMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgPowMax.Location = New System.Drawing.Point(LBLPOW_LOCA_X, 53)
        Me.LblProgPowMax.Name = "LblProgPowMax"
        Me.LblProgPowMax.Size = New System.Drawing.Size(16, 7)
        Me.LblProgPowMax.TabIndex = 25
        Me.LblProgPowMax.Text = "100"
        '
        'LblProgCurrMax
        '
        Me.LblProgCurrMax.AutoSize = True
        Me.LblProgCurrMax.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgCurrMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgCurrMax.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 53)
        Me.LblProgCurrMax.Name = "LblProgCurrMax"
        Me.LblProgCurrMax.Size = New System.Drawing.Size(16, 7)
        Me.LblProgCurrMax.TabIndex = 21
        Me.LblProgCurrMax.Text = "100"
        '
        'LblProgVoltMax
        '
        Me.LblProgVoltMax.AutoSize = True
        Me.LblProgVoltMax.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgVoltMax.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgVoltMax.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, 53)
        Me.LblProgVoltMax.Name = "LblProgVoltMax"
        Me.LblProgVoltMax.Size = New System.Drawing.Size(16, 7)
        Me.LblProgVoltMax.TabIndex = 17
        Me.LblProgVoltMax.Text = "100"
        '
        'LblProgVolt
        '
        Me.LblProgVolt.AutoSize = True
        Me.LblProgVolt.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgVolt.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgVolt.Location = New System.Drawing.Point(LBLVOLT_LOCA_X, 40)
        Me.LblProgVolt.Name = "LblProgVolt"
        Me.LblProgVolt.Size = New System.Drawing.Size(12, 7)
        Me.LblProgVolt.TabIndex = 16
        Me.LblProgVolt.Text = "[V]"
        '
        'LblProgPow
        '
        Me.LblProgPow.AutoSize = True
        Me.LblProgPow.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgPow.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgPow.Location = New System.Drawing.Point(190, 40)
        Me.LblProgPow.Name = "LblProgPow"
        Me.LblProgPow.Size = New System.Drawing.Size(13, 7)
        Me.LblProgPow.TabIndex = 24
        Me.LblProgPow.Text = "[W]"
        '
        'LblProgCurr
        '
        Me.LblProgCurr.AutoSize = True
        Me.LblProgCurr.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgCurr.Font = New System.Drawing.Font("MS UI Gothic", 5.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblProgCurr.Location = New System.Drawing.Point(LBLCURR_LOCA_X, 40)
        Me.LblProgCurr.Name = "LblProgCurr"
        Me.LblProgCurr.Size = New System.Drawing.Size(12, 7)
        Me.LblProgCurr.TabIndex = 20
        Me.LblProgCurr.Text = "[A]"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(14, 231)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(55, 15)
        Me.Label21.TabIndex = 50
        Me.Label21.Text = "波形表示"
        Me.Label21.Visible = False
        '
        'LblProgFrmCol
        '
        Me.LblProgFrmCol.BackColor = System.Drawing.Color.PowderBlue
        Me.LblProgFrmCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgFrmCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgFrmCol.Location = New System.Drawing.Point(91, 35)
        Me.LblProgFrmCol.Name = "LblProgFrmCol"
        Me.LblProgFrmCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgFrmCol.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(14, 30)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(72, 28)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Background" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of Viewer"
        '
        'LblProgPowCol
        '
        Me.LblProgPowCol.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblProgPowCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgPowCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgPowCol.Location = New System.Drawing.Point(91, 195)
        Me.LblProgPowCol.Name = "LblProgPowCol"
        Me.LblProgPowCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgPowCol.TabIndex = 13
        Me.LblProgPowCol.Visible = False
        '
        'LblProgCurrCol
        '
        Me.LblProgCurrCol.BackColor = System.Drawing.Color.Orange
        Me.LblProgCurrCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgCurrCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgCurrCol.Location = New System.Drawing.Point(92, LBLPOW_LOCA_X)
        Me.LblProgCurrCol.Name = "LblProgCurrCol"
        Me.LblProgCurrCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgCurrCol.TabIndex = 11
        Me.LblProgCurrCol.Visible = False
        '
        'LblProgVoltCol
        '
        Me.LblProgVoltCol.BackColor = System.Drawing.Color.DodgerBlue
        Me.LblProgVoltCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgVoltCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgVoltCol.Location = New System.Drawing.Point(91, 131)
        Me.LblProgVoltCol.Name = "LblProgVoltCol"
        Me.LblProgVoltCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgVoltCol.TabIndex = 7
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.Location = New System.Drawing.Point(14, LBLPOW_LOCA_X)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(62, 28)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "Power" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveform"
        Me.Label39.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(14, 163)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 14)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Auto Scale"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(14, 126)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 28)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Preset" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Waveform"
        '
        'LblProgGridCol
        '
        Me.LblProgGridCol.BackColor = System.Drawing.Color.Black
        Me.LblProgGridCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgGridCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgGridCol.Location = New System.Drawing.Point(91, 99)
        Me.LblProgGridCol.Name = "LblProgGridCol"
        Me.LblProgGridCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgGridCol.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(14, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 28)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Additional" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "line"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(259, 17)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(53, 15)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "Preview"
        '
        'Chart1
        '
        Me.Chart1.BackColor = System.Drawing.Color.PowderBlue
        Me.Chart1.BorderlineColor = System.Drawing.Color.DimGray
        Me.Chart1.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Solid
        ChartArea1.AxisX.Interval = 10.0R
        ChartArea1.AxisX.LabelAutoFitMaxFontSize = 5
        ChartArea1.AxisX.LabelAutoFitMinFontSize = 5
        ChartArea1.AxisX.MajorGrid.Interval = 100.0R
        ChartArea1.AxisX.MajorTickMark.Enabled = False
        ChartArea1.AxisX.Maximum = 100.0R
        ChartArea1.AxisX.Minimum = 0.0R
        ChartArea1.AxisX.MinorGrid.Enabled = True
        ChartArea1.AxisX.MinorGrid.Interval = 10.0R
        ChartArea1.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX2.Interval = 10.0R
        ChartArea1.AxisX2.Maximum = 100.0R
        ChartArea1.AxisX2.Minimum = 0.0R
        ChartArea1.AxisY.Interval = 25.0R
        ChartArea1.AxisY.LabelAutoFitMaxFontSize = 5
        ChartArea1.AxisY.LabelAutoFitMinFontSize = 5
        ChartArea1.AxisY.LabelStyle.Enabled = False
        ChartArea1.AxisY.MajorGrid.Interval = 100.0R
        ChartArea1.AxisY.MajorTickMark.Enabled = False
        ChartArea1.AxisY.Maximum = 100.0R
        ChartArea1.AxisY.MaximumAutoSize = 80.0!
        ChartArea1.AxisY.Minimum = 0.0R
        ChartArea1.AxisY.MinorGrid.Enabled = True
        ChartArea1.AxisY.MinorGrid.Interval = 25.0R
        ChartArea1.AxisY.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisY2.Interval = 25.0R
        ChartArea1.AxisY2.Maximum = 100.0R
        ChartArea1.AxisY2.Minimum = 0.0R
        ChartArea1.BackColor = System.Drawing.Color.White
        ChartArea1.Name = "ChartArea1"
        ChartArea1.Position.Auto = False
        ChartArea1.Position.Height = 86.0!
        ChartArea1.Position.Width = 76.0!
        ChartArea1.Position.X = 17.0!
        ChartArea1.Position.Y = 11.0!
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Legend1.Enabled = False
        Legend1.Name = "Legend1"
        Me.Chart1.Legends.Add(Legend1)
        Me.Chart1.Location = New System.Drawing.Point(160, 35)
        Me.Chart1.Name = "Chart1"
        Series4.ChartArea = "ChartArea1"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series4.Legend = "Legend1"
        Series4.Name = "Series1"
        Series5.ChartArea = "ChartArea1"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series5.Legend = "Legend1"
        Series5.Name = "Series2"
        Series6.ChartArea = "ChartArea1"
        Series6.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series6.Legend = "Legend1"
        Series6.Name = "Series3"
        Me.Chart1.Series.Add(Series4)
        Me.Chart1.Series.Add(Series5)
        Me.Chart1.Series.Add(Series6)
        Me.Chart1.Size = New System.Drawing.Size(248, 179)
        Me.Chart1.TabIndex = 15
        Me.Chart1.TabStop = False
        Me.Chart1.Text = "Chart1"
        '
        'LblProgBackCol
        '
        Me.LblProgBackCol.BackColor = System.Drawing.Color.White
        Me.LblProgBackCol.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblProgBackCol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LblProgBackCol.Location = New System.Drawing.Point(91, 67)
        Me.LblProgBackCol.Name = "LblProgBackCol"
        Me.LblProgBackCol.Size = New System.Drawing.Size(54, 19)
        Me.LblProgBackCol.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(14, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 28)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Background" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "of Graph"
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage3.Controls.Add(Me.GroupBox1)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Location = New System.Drawing.Point(22, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(468, 429)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.chkSoftResLim)
        Me.GroupBox1.Controls.Add(Me.txtSoftResmin)
        Me.GroupBox1.Controls.Add(Me.txtSoftResMAX)
        Me.GroupBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(19, 305)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(420, 84)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(38, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Upper limit"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(158, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "[Ω]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(241, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Lower limit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(361, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "[Ω]"
        '
        'chkSoftResLim
        '
        Me.chkSoftResLim.AutoSize = True
        Me.chkSoftResLim.BackColor = System.Drawing.SystemColors.Window
        Me.chkSoftResLim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSoftResLim.Location = New System.Drawing.Point(12, -1)
        Me.chkSoftResLim.Name = "chkSoftResLim"
        Me.chkSoftResLim.Size = New System.Drawing.Size(228, 19)
        Me.chkSoftResLim.TabIndex = 0
        Me.chkSoftResLim.Text = "Enabling Resistor Software Limiter"
        Me.chkSoftResLim.UseVisualStyleBackColor = False
        Me.chkSoftResLim.Visible = False
        '
        'txtSoftResmin
        '
        Me.txtSoftResmin.Enabled = False
        Me.txtSoftResmin.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftResmin.Location = New System.Drawing.Point(244, 44)
        Me.txtSoftResmin.Name = "txtSoftResmin"
        Me.txtSoftResmin.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftResmin.TabIndex = 5
        '
        'txtSoftResMAX
        '
        Me.txtSoftResMAX.Enabled = False
        Me.txtSoftResMAX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftResMAX.Location = New System.Drawing.Point(41, 44)
        Me.txtSoftResMAX.Name = "txtSoftResMAX"
        Me.txtSoftResMAX.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftResMAX.TabIndex = 2
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.Label37)
        Me.GroupBox7.Controls.Add(Me.Label38)
        Me.GroupBox7.Controls.Add(Me.chkSoftPowLim)
        Me.GroupBox7.Controls.Add(Me.txtSoftPowmin)
        Me.GroupBox7.Controls.Add(Me.txtSoftPowMAX)
        Me.GroupBox7.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(19, 209)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(420, 84)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Enabled = False
        Me.Label33.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.Location = New System.Drawing.Point(38, 26)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(72, 15)
        Me.Label33.TabIndex = 1
        Me.Label33.Text = "Upper limit"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Enabled = False
        Me.Label35.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.Location = New System.Drawing.Point(158, 47)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(36, 15)
        Me.Label35.TabIndex = 3
        Me.Label35.Text = "[kW]"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Enabled = False
        Me.Label37.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.Location = New System.Drawing.Point(241, 26)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(73, 15)
        Me.Label37.TabIndex = 4
        Me.Label37.Text = "Lower limit"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Enabled = False
        Me.Label38.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(361, 47)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(36, 15)
        Me.Label38.TabIndex = 6
        Me.Label38.Text = "[kW]"
        '
        'chkSoftPowLim
        '
        Me.chkSoftPowLim.AutoSize = True
        Me.chkSoftPowLim.BackColor = System.Drawing.SystemColors.Window
        Me.chkSoftPowLim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSoftPowLim.Location = New System.Drawing.Point(12, 0)
        Me.chkSoftPowLim.Name = "chkSoftPowLim"
        Me.chkSoftPowLim.Size = New System.Drawing.Size(217, 19)
        Me.chkSoftPowLim.TabIndex = 0
        Me.chkSoftPowLim.Text = "Enabling Power Software Limiter"
        Me.chkSoftPowLim.UseVisualStyleBackColor = False
        '
        'txtSoftPowmin
        '
        Me.txtSoftPowmin.Enabled = False
        Me.txtSoftPowmin.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftPowmin.Location = New System.Drawing.Point(244, 44)
        Me.txtSoftPowmin.Name = "txtSoftPowmin"
        Me.txtSoftPowmin.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftPowmin.TabIndex = 5
        '
        'txtSoftPowMAX
        '
        Me.txtSoftPowMAX.Enabled = False
        Me.txtSoftPowMAX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftPowMAX.Location = New System.Drawing.Point(41, 44)
        Me.txtSoftPowMAX.Name = "txtSoftPowMAX"
        Me.txtSoftPowMAX.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftPowMAX.TabIndex = 2
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label29)
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.Label30)
        Me.GroupBox8.Controls.Add(Me.Label24)
        Me.GroupBox8.Controls.Add(Me.chkSoftCurrLim)
        Me.GroupBox8.Controls.Add(Me.txtSoftCurrmin)
        Me.GroupBox8.Controls.Add(Me.txtSoftCurrMAX)
        Me.GroupBox8.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(19, 113)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(420, 84)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Enabled = False
        Me.Label29.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.Location = New System.Drawing.Point(38, 26)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(72, 15)
        Me.Label29.TabIndex = 1
        Me.Label29.Text = "Upper limit"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Enabled = False
        Me.Label17.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(158, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(25, 15)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "[A]"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Enabled = False
        Me.Label30.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.Location = New System.Drawing.Point(241, 26)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 15)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Lower limit"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Enabled = False
        Me.Label24.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(361, 47)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(25, 15)
        Me.Label24.TabIndex = 6
        Me.Label24.Text = "[A]"
        '
        'chkSoftCurrLim
        '
        Me.chkSoftCurrLim.AutoSize = True
        Me.chkSoftCurrLim.BackColor = System.Drawing.SystemColors.Window
        Me.chkSoftCurrLim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSoftCurrLim.Location = New System.Drawing.Point(12, 0)
        Me.chkSoftCurrLim.Name = "chkSoftCurrLim"
        Me.chkSoftCurrLim.Size = New System.Drawing.Size(225, 19)
        Me.chkSoftCurrLim.TabIndex = 0
        Me.chkSoftCurrLim.Text = "Enabling Current Software Limiter"
        Me.chkSoftCurrLim.UseVisualStyleBackColor = False
        '
        'txtSoftCurrmin
        '
        Me.txtSoftCurrmin.Enabled = False
        Me.txtSoftCurrmin.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftCurrmin.Location = New System.Drawing.Point(244, 44)
        Me.txtSoftCurrmin.Name = "txtSoftCurrmin"
        Me.txtSoftCurrmin.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftCurrmin.TabIndex = 5
        '
        'txtSoftCurrMAX
        '
        Me.txtSoftCurrMAX.Enabled = False
        Me.txtSoftCurrMAX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftCurrMAX.Location = New System.Drawing.Point(41, 44)
        Me.txtSoftCurrMAX.Name = "txtSoftCurrMAX"
        Me.txtSoftCurrMAX.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftCurrMAX.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.chkSoftVoltLim)
        Me.GroupBox6.Controls.Add(Me.Label27)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.txtSoftVoltmin)
        Me.GroupBox6.Controls.Add(Me.txtSoftVoltMAX)
        Me.GroupBox6.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(19, 17)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(420, 84)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(38, 26)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 15)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Upper limit"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(241, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(73, 15)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Lower limit"
        '
        'chkSoftVoltLim
        '
        Me.chkSoftVoltLim.AutoSize = True
        Me.chkSoftVoltLim.BackColor = System.Drawing.SystemColors.Window
        Me.chkSoftVoltLim.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSoftVoltLim.Location = New System.Drawing.Point(12, 0)
        Me.chkSoftVoltLim.Name = "chkSoftVoltLim"
        Me.chkSoftVoltLim.Size = New System.Drawing.Size(224, 19)
        Me.chkSoftVoltLim.TabIndex = 0
        Me.chkSoftVoltLim.Text = "Enabling Voltage Software Limiter"
        Me.chkSoftVoltLim.UseVisualStyleBackColor = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Enabled = False
        Me.Label27.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.Location = New System.Drawing.Point(158, 47)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(25, 15)
        Me.Label27.TabIndex = 3
        Me.Label27.Text = "[V]"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(361, 47)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(25, 15)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "[V]"
        '
        'txtSoftVoltmin
        '
        Me.txtSoftVoltmin.Enabled = False
        Me.txtSoftVoltmin.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftVoltmin.Location = New System.Drawing.Point(244, 44)
        Me.txtSoftVoltmin.Name = "txtSoftVoltmin"
        Me.txtSoftVoltmin.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftVoltmin.TabIndex = 5
        '
        'txtSoftVoltMAX
        '
        Me.txtSoftVoltMAX.Enabled = False
        Me.txtSoftVoltMAX.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSoftVoltMAX.Location = New System.Drawing.Point(41, 44)
        Me.txtSoftVoltMAX.Name = "txtSoftVoltMAX"
        Me.txtSoftVoltMAX.Size = New System.Drawing.Size(111, 23)
        Me.txtSoftVoltMAX.TabIndex = 2
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Location = New System.Drawing.Point(22, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(468, 429)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkFileSave)
        Me.GroupBox3.Controls.Add(Me.btnSelect)
        Me.GroupBox3.Controls.Add(Me.txtFilePath)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label133)
        Me.GroupBox3.Controls.Add(Me.Label135)
        Me.GroupBox3.Controls.Add(Me.txtSampSec)
        Me.GroupBox3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(19, 17)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(420, 212)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Saving for Measured data setting"
        '
        'chkFileSave
        '
        Me.chkFileSave.AutoSize = True
        Me.chkFileSave.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkFileSave.Location = New System.Drawing.Point(16, 35)
        Me.chkFileSave.Name = "chkFileSave"
        Me.chkFileSave.Size = New System.Drawing.Size(184, 19)
        Me.chkFileSave.TabIndex = 0
        Me.chkFileSave.Text = "Save measured data to file"
        Me.chkFileSave.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        Me.btnSelect.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSelect.Location = New System.Drawing.Point(322, 129)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(79, 24)
        Me.btnSelect.TabIndex = 3
        Me.btnSelect.Text = "Reference"
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'txtFilePath
        '
        Me.txtFilePath.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFilePath.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFilePath.Location = New System.Drawing.Point(16, 94)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(385, 23)
        Me.txtFilePath.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 71)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(221, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Saving destination of measured data"
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label133.Location = New System.Drawing.Point(15, 170)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(109, 15)
        Me.Label133.TabIndex = 4
        Me.Label133.Text = "Sampling interval"
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label135.Location = New System.Drawing.Point(263, 171)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(23, 15)
        Me.Label135.TabIndex = 6
        Me.Label135.Text = "[s]"
        '
        'txtSampSec
        '
        Me.txtSampSec.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSampSec.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtSampSec.Location = New System.Drawing.Point(138, 166)
        Me.txtSampSec.MaxLength = 9
        Me.txtSampSec.Name = "txtSampSec"
        Me.txtSampSec.Size = New System.Drawing.Size(119, 25)
        Me.txtSampSec.TabIndex = 5
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Location = New System.Drawing.Point(22, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(468, 429)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button5)
        Me.GroupBox9.Controls.Add(Me.dgvTCPSettings)
        Me.GroupBox9.Controls.Add(Me.Button3)
        Me.GroupBox9.Controls.Add(Me.Button4)
        Me.GroupBox9.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(19, 17)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(420, 311)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "TCP/IP setting"
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(315, 274)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(77, 24)
        Me.Button5.TabIndex = 3
        Me.Button5.Text = "Delete"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'dgvTCPSettings
        '
        Me.dgvTCPSettings.AllowUserToAddRows = False
        Me.dgvTCPSettings.AllowUserToDeleteRows = False
        Me.dgvTCPSettings.AllowUserToResizeColumns = False
        Me.dgvTCPSettings.AllowUserToResizeRows = False
        Me.dgvTCPSettings.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTCPSettings.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.dgvTCPSettings.Location = New System.Drawing.Point(30, 29)
        Me.dgvTCPSettings.MultiSelect = False
        Me.dgvTCPSettings.Name = "dgvTCPSettings"
        Me.dgvTCPSettings.ReadOnly = True
        Me.dgvTCPSettings.RowHeadersVisible = False
        Me.dgvTCPSettings.RowHeadersWidth = 40
        Me.dgvTCPSettings.RowTemplate.Height = 21
        Me.dgvTCPSettings.ShowEditingIcon = False
        Me.dgvTCPSettings.Size = New System.Drawing.Size(361, 234)
        Me.dgvTCPSettings.TabIndex = 0
        Me.dgvTCPSettings.TabStop = False
        '
        'Column1
        '
        DataGridViewCellStyle1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.HeaderText = "IP Address"
        Me.Column1.MinimumWidth = 7
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 170
        '
        'Column2
        '
        DataGridViewCellStyle2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column2.HeaderText = "TCP Port"
        Me.Column2.MinimumWidth = 7
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column2.Width = 170
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(149, 274)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 24)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "Add"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button4.Location = New System.Drawing.Point(232, 274)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(77, 24)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "Edit"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(137, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(494, 437)
        Me.TabControl1.TabIndex = 5
        Me.TabControl1.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabPage5.Controls.Add(Me.GroupBox2)
        Me.TabPage5.Location = New System.Drawing.Point(22, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(468, 429)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.rbtnJpn)
        Me.GroupBox2.Controls.Add(Me.rbtnEng)
        Me.GroupBox2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(19, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(420, 120)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Language setting"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(23, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Message language"
        '
        'rbtnJpn
        '
        Me.rbtnJpn.AutoSize = True
        Me.rbtnJpn.Location = New System.Drawing.Point(315, 56)
        Me.rbtnJpn.Name = "rbtnJpn"
        Me.rbtnJpn.Size = New System.Drawing.Size(78, 19)
        Me.rbtnJpn.TabIndex = 2
        Me.rbtnJpn.TabStop = True
        Me.rbtnJpn.Text = "Japanese"
        Me.rbtnJpn.UseVisualStyleBackColor = True
        '
        'rbtnEng
        '
        Me.rbtnEng.AutoSize = True
        Me.rbtnEng.Location = New System.Drawing.Point(230, 56)
        Me.rbtnEng.Name = "rbtnEng"
        Me.rbtnEng.Size = New System.Drawing.Size(65, 19)
        Me.rbtnEng.TabIndex = 1
        Me.rbtnEng.TabStop = True
        Me.rbtnEng.Text = "English"
        Me.rbtnEng.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(121, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(510, 10)
        Me.Label11.TabIndex = 1
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(10, 1)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox1.TabIndex = 5
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'frmConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 500)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.Text = "Configuration"
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.dgvTCPSettings, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
