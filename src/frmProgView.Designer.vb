<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProgView
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea5 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea6 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend3 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series7 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series8 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series9 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series10 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProgView))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkVoltView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtMaxPreset = New System.Windows.Forms.TextBox()
        Me.txtsecDiv = New System.Windows.Forms.TextBox()
        Me.LblCurrMiddle = New System.Windows.Forms.Label()
        Me.LblCurrMin = New System.Windows.Forms.Label()
        Me.LblVoltMiddle = New System.Windows.Forms.Label()
        Me.LblVoltMin = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPreset = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtMinPreset = New System.Windows.Forms.TextBox()
        Me.ChartProgView = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.LblCurrMax = New System.Windows.Forms.Label()
        Me.LblVoltMax = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LblPowMiddle = New System.Windows.Forms.Label()
        Me.LblPow = New System.Windows.Forms.Label()
        Me.LblCurr = New System.Windows.Forms.Label()
        Me.LblVolt = New System.Windows.Forms.Label()
        Me.LblPowMax = New System.Windows.Forms.Label()
        Me.LblPowMin = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.ChartProgView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem11, Me.ToolStripMenuItem2, Me.chkVoltView})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(142, 70)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.CheckOnClick = True
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(141, 22)
        Me.ToolStripMenuItem11.Text = "Auto Scale"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem10})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(141, 22)
        Me.ToolStripMenuItem2.Text = "Color setting"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem3.Text = "Background of Viewer"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem4.Text = "Background of Graph"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem5.Text = "Additional line"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem6.Text = "Preset Waveform"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem7.Text = "電流波形"
        Me.ToolStripMenuItem7.Visible = False
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem10.Text = "電力波形"
        Me.ToolStripMenuItem10.Visible = False
        '
        'chkVoltView
        '
        Me.chkVoltView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.chkVoltView.Name = "chkVoltView"
        Me.chkVoltView.Size = New System.Drawing.Size(141, 22)
        Me.chkVoltView.Text = "波形選択"
        Me.chkVoltView.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.CheckOnClick = True
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripMenuItem1.Text = "電圧"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.CheckOnClick = True
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripMenuItem8.Text = "電流"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.CheckOnClick = True
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripMenuItem9.Text = "電力"
        '
        'txtMaxPreset
        '
        Me.txtMaxPreset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtMaxPreset.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMaxPreset.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxPreset.Location = New System.Drawing.Point(38, 34)
        Me.txtMaxPreset.MaxLength = 7
        Me.txtMaxPreset.Name = "txtMaxPreset"
        Me.txtMaxPreset.ShortcutsEnabled = False
        Me.txtMaxPreset.Size = New System.Drawing.Size(65, 23)
        Me.txtMaxPreset.TabIndex = 2
        '
        'txtsecDiv
        '
        Me.txtsecDiv.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtsecDiv.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtsecDiv.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtsecDiv.Location = New System.Drawing.Point(38, 132)
        Me.txtsecDiv.MaxLength = 10
        Me.txtsecDiv.Name = "txtsecDiv"
        Me.txtsecDiv.ShortcutsEnabled = False
        Me.txtsecDiv.Size = New System.Drawing.Size(65, 23)
        Me.txtsecDiv.TabIndex = 7
        '
        'LblCurrMiddle
        '
        Me.LblCurrMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblCurrMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMiddle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblCurrMiddle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMiddle.Location = New System.Drawing.Point(36, 244)
        Me.LblCurrMiddle.Name = "LblCurrMiddle"
        Me.LblCurrMiddle.Size = New System.Drawing.Size(40, 15)
        Me.LblCurrMiddle.TabIndex = 6
        Me.LblCurrMiddle.Text = "50"
        '
        'LblCurrMin
        '
        Me.LblCurrMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblCurrMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblCurrMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMin.Location = New System.Drawing.Point(36, 478)
        Me.LblCurrMin.Name = "LblCurrMin"
        Me.LblCurrMin.Size = New System.Drawing.Size(40, 15)
        Me.LblCurrMin.TabIndex = 7
        Me.LblCurrMin.Text = "0"
        '
        'LblVoltMiddle
        '
        Me.LblVoltMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblVoltMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMiddle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblVoltMiddle.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMiddle.Location = New System.Drawing.Point(0, 244)
        Me.LblVoltMiddle.Name = "LblVoltMiddle"
        Me.LblVoltMiddle.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMiddle.TabIndex = 2
        Me.LblVoltMiddle.Text = "50"
        '
        'LblVoltMin
        '
        Me.LblVoltMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblVoltMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblVoltMin.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMin.Location = New System.Drawing.Point(0, 478)
        Me.LblVoltMin.Name = "LblVoltMin"
        Me.LblVoltMin.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMin.TabIndex = 3
        Me.LblVoltMin.Text = "0"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.lblPreset)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.txtMinPreset)
        Me.Panel1.Controls.Add(Me.txtMaxPreset)
        Me.Panel1.Controls.Add(Me.txtsecDiv)
        Me.Panel1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel1.Location = New System.Drawing.Point(703, 173)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(113, 162)
        Me.Panel1.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 89)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 28)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Elapsed Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Display Range"
        '
        'lblPreset
        '
        Me.lblPreset.AutoSize = True
        Me.lblPreset.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPreset.Location = New System.Drawing.Point(3, 2)
        Me.lblPreset.Name = "lblPreset"
        Me.lblPreset.Size = New System.Drawing.Size(82, 28)
        Me.lblPreset.TabIndex = 0
        Me.lblPreset.Text = "Preset Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range[V]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(57, 116)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 14)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "[s/DIV]"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(3, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Min"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Location = New System.Drawing.Point(3, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(31, 15)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Max"
        '
        'txtMinPreset
        '
        Me.txtMinPreset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.txtMinPreset.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMinPreset.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinPreset.Location = New System.Drawing.Point(38, 61)
        Me.txtMinPreset.MaxLength = 7
        Me.txtMinPreset.Name = "txtMinPreset"
        Me.txtMinPreset.ShortcutsEnabled = False
        Me.txtMinPreset.Size = New System.Drawing.Size(65, 23)
        Me.txtMinPreset.TabIndex = 4
        '
        'ChartProgView
        '
        Me.ChartProgView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartProgView.BackColor = System.Drawing.Color.PowderBlue
        Me.ChartProgView.BorderlineColor = System.Drawing.Color.Transparent
        ChartArea5.AxisX.IsMarginVisible = False
        ChartArea5.AxisX.LabelStyle.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ChartArea5.AxisX.LabelStyle.Interval = 10.0R
        ChartArea5.AxisX.LabelStyle.TruncatedLabels = True
        ChartArea5.AxisX.MajorGrid.Interval = 1000.0R
        ChartArea5.AxisX.MajorTickMark.Enabled = False
        ChartArea5.AxisX.Maximum = 100.0R
        ChartArea5.AxisX.Minimum = 0.0R
        ChartArea5.AxisX.MinorGrid.Enabled = True
        ChartArea5.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea5.AxisX.ScrollBar.BackColor = System.Drawing.Color.White
        ChartArea5.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.White
        ChartArea5.AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
        ChartArea5.AxisX.ScrollBar.Size = 16.0R
        ChartArea5.AxisX2.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea5.AxisX2.MinorGrid.Enabled = True
        ChartArea5.AxisX2.MinorGrid.Interval = 1000.0R
        ChartArea5.AxisX2.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea5.AxisY.IsLabelAutoFit = False
        ChartArea5.AxisY.LabelStyle.Enabled = False
        ChartArea5.AxisY.LabelStyle.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ChartArea5.AxisY.LabelStyle.ForeColor = System.Drawing.Color.Blue
        ChartArea5.AxisY.LabelStyle.Interval = 50.0R
        ChartArea5.AxisY.MajorGrid.Interval = 12.5R
        ChartArea5.AxisY.MajorGrid.IntervalOffset = 0.0R
        ChartArea5.AxisY.MajorTickMark.Enabled = False
        ChartArea5.AxisY.Maximum = 100.0R
        ChartArea5.AxisY.Minimum = 0.0R
        ChartArea5.AxisY.MinorGrid.Enabled = True
        ChartArea5.AxisY.MinorGrid.Interval = 100.0R
        ChartArea5.AxisY.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea5.AxisY2.IsLabelAutoFit = False
        ChartArea5.AxisY2.LabelStyle.Enabled = False
        ChartArea5.AxisY2.MajorGrid.Interval = 0.0R
        ChartArea5.AxisY2.MajorTickMark.Enabled = False
        ChartArea5.AxisY2.Maximum = 80.0R
        ChartArea5.AxisY2.MinorGrid.Enabled = True
        ChartArea5.AxisY2.MinorGrid.Interval = 100.0R
        ChartArea5.AxisY2.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea5.BackColor = System.Drawing.Color.White
        ChartArea5.CursorY.AxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        ChartArea5.InnerPlotPosition.Auto = False
        ChartArea5.InnerPlotPosition.Height = 95.0!
        ChartArea5.InnerPlotPosition.Width = 100.0!
        ChartArea5.Name = "ChartArea1"
        ChartArea5.Position.Auto = False
        ChartArea5.Position.Height = 93.0!
        ChartArea5.Position.Width = 94.0!
        ChartArea5.Position.X = 3.0!
        ChartArea5.Position.Y = 5.0!
        ChartArea6.AxisX.IsMarginVisible = False
        ChartArea6.AxisX.LabelStyle.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ChartArea6.AxisX.LabelStyle.Interval = 10.0R
        ChartArea6.AxisX.LabelStyle.TruncatedLabels = True
        ChartArea6.AxisX.MajorGrid.Interval = 1000.0R
        ChartArea6.AxisX.MajorTickMark.Enabled = False
        ChartArea6.AxisX.Maximum = 100.0R
        ChartArea6.AxisX.Minimum = 0.0R
        ChartArea6.AxisX.MinorGrid.Enabled = True
        ChartArea6.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea6.AxisX.ScrollBar.BackColor = System.Drawing.Color.White
        ChartArea6.AxisX.ScrollBar.ButtonColor = System.Drawing.Color.White
        ChartArea6.AxisX.ScrollBar.ButtonStyle = System.Windows.Forms.DataVisualization.Charting.ScrollBarButtonStyles.SmallScroll
        ChartArea6.AxisX.ScrollBar.Size = 16.0R
        ChartArea6.AxisY.IsLabelAutoFit = False
        ChartArea6.AxisY.LabelStyle.Enabled = False
        ChartArea6.AxisY.MajorGrid.Interval = 12.5R
        ChartArea6.AxisY.MajorGrid.IntervalOffset = 0.0R
        ChartArea6.AxisY.MajorTickMark.Enabled = False
        ChartArea6.AxisY.Maximum = 100.0R
        ChartArea6.AxisY.Minimum = 0.0R
        ChartArea6.AxisY.MinorGrid.Enabled = True
        ChartArea6.AxisY.MinorGrid.Interval = 100.0R
        ChartArea6.AxisY.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea6.AxisY2.Maximum = 100.0R
        ChartArea6.AxisY2.Minimum = 0.0R
        ChartArea6.BackColor = System.Drawing.Color.Transparent
        ChartArea6.InnerPlotPosition.Auto = False
        ChartArea6.InnerPlotPosition.Height = 95.0!
        ChartArea6.InnerPlotPosition.Width = 100.0!
        ChartArea6.Name = "ChartArea2"
        ChartArea6.Position.Auto = False
        ChartArea6.Position.Height = 93.0!
        ChartArea6.Position.Width = 94.0!
        ChartArea6.Position.X = 3.0!
        ChartArea6.Position.Y = 5.0!
        Me.ChartProgView.ChartAreas.Add(ChartArea5)
        Me.ChartProgView.ChartAreas.Add(ChartArea6)
        Me.ChartProgView.ContextMenuStrip = Me.ContextMenuStrip1
        Legend3.Alignment = System.Drawing.StringAlignment.Far
        Legend3.BackColor = System.Drawing.Color.Transparent
        Legend3.DockedToChartArea = "ChartArea1"
        Legend3.Docking = System.Windows.Forms.DataVisualization.Charting.Docking.Top
        Legend3.IsDockedInsideChartArea = False
        Legend3.IsTextAutoFit = False
        Legend3.Name = "Legend1"
        Legend3.TitleFont = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ChartProgView.Legends.Add(Legend3)
        Me.ChartProgView.Location = New System.Drawing.Point(109, 0)
        Me.ChartProgView.Name = "ChartProgView"
        Me.ChartProgView.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.SemiTransparent
        Series7.ChartArea = "ChartArea1"
        Series7.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Area
        Series7.IsVisibleInLegend = False
        Series7.Legend = "Legend1"
        Series7.Name = "背景色"
        Series8.ChartArea = "ChartArea1"
        Series8.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series8.Legend = "Legend1"
        Series8.Name = "Preset"
        Series9.ChartArea = "ChartArea1"
        Series9.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series9.Legend = "Legend1"
        Series9.Name = "電流"
        Series9.YAxisType = System.Windows.Forms.DataVisualization.Charting.AxisType.Secondary
        Series10.ChartArea = "ChartArea2"
        Series10.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series10.Legend = "Legend1"
        Series10.Name = "電力"
        Me.ChartProgView.Series.Add(Series7)
        Me.ChartProgView.Series.Add(Series8)
        Me.ChartProgView.Series.Add(Series9)
        Me.ChartProgView.Series.Add(Series10)
        Me.ChartProgView.Size = New System.Drawing.Size(603, 513)
        Me.ChartProgView.TabIndex = 1
        Me.ChartProgView.Text = "Chart1"
        '
        'LblCurrMax
        '
        Me.LblCurrMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblCurrMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMax.Location = New System.Drawing.Point(36, 23)
        Me.LblCurrMax.Name = "LblCurrMax"
        Me.LblCurrMax.Size = New System.Drawing.Size(40, 15)
        Me.LblCurrMax.TabIndex = 5
        Me.LblCurrMax.Text = "100"
        '
        'LblVoltMax
        '
        Me.LblVoltMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblVoltMax.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMax.Location = New System.Drawing.Point(0, 23)
        Me.LblVoltMax.Name = "LblVoltMax"
        Me.LblVoltMax.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMax.TabIndex = 1
        Me.LblVoltMax.Text = "100"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.LblPowMiddle)
        Me.Panel2.Controls.Add(Me.LblCurrMiddle)
        Me.Panel2.Controls.Add(Me.LblPow)
        Me.Panel2.Controls.Add(Me.LblCurr)
        Me.Panel2.Controls.Add(Me.LblVolt)
        Me.Panel2.Controls.Add(Me.LblVoltMax)
        Me.Panel2.Controls.Add(Me.LblPowMax)
        Me.Panel2.Controls.Add(Me.LblCurrMax)
        Me.Panel2.Controls.Add(Me.LblPowMin)
        Me.Panel2.Controls.Add(Me.LblCurrMin)
        Me.Panel2.Controls.Add(Me.LblVoltMiddle)
        Me.Panel2.Controls.Add(Me.LblVoltMin)
        Me.Panel2.Location = New System.Drawing.Point(4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(109, 513)
        Me.Panel2.TabIndex = 0
        '
        'LblPowMiddle
        '
        Me.LblPowMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblPowMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMiddle.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblPowMiddle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMiddle.Location = New System.Drawing.Point(72, 244)
        Me.LblPowMiddle.Name = "LblPowMiddle"
        Me.LblPowMiddle.Size = New System.Drawing.Size(40, 15)
        Me.LblPowMiddle.TabIndex = 10
        Me.LblPowMiddle.Text = "1500"
        '
        'LblPow
        '
        Me.LblPow.BackColor = System.Drawing.SystemColors.Window
        Me.LblPow.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPow.Location = New System.Drawing.Point(72, 5)
        Me.LblPow.Name = "LblPow"
        Me.LblPow.Size = New System.Drawing.Size(33, 15)
        Me.LblPow.TabIndex = 8
        Me.LblPow.Text = "[W]"
        '
        'LblCurr
        '
        Me.LblCurr.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurr.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurr.Location = New System.Drawing.Point(36, 5)
        Me.LblCurr.Name = "LblCurr"
        Me.LblCurr.Size = New System.Drawing.Size(33, 15)
        Me.LblCurr.TabIndex = 4
        Me.LblCurr.Text = "[A]"
        '
        'LblVolt
        '
        Me.LblVolt.BackColor = System.Drawing.SystemColors.Window
        Me.LblVolt.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVolt.Location = New System.Drawing.Point(0, 5)
        Me.LblVolt.Name = "LblVolt"
        Me.LblVolt.Size = New System.Drawing.Size(33, 15)
        Me.LblVolt.TabIndex = 0
        Me.LblVolt.Text = "[V]"
        '
        'LblPowMax
        '
        Me.LblPowMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMax.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblPowMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMax.Location = New System.Drawing.Point(72, 23)
        Me.LblPowMax.Name = "LblPowMax"
        Me.LblPowMax.Size = New System.Drawing.Size(40, 15)
        Me.LblPowMax.TabIndex = 9
        Me.LblPowMax.Text = "3000"
        '
        'LblPowMin
        '
        Me.LblPowMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPowMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.LblPowMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMin.Location = New System.Drawing.Point(72, 478)
        Me.LblPowMin.Name = "LblPowMin"
        Me.LblPowMin.Size = New System.Drawing.Size(40, 15)
        Me.LblPowMin.TabIndex = 11
        Me.LblPowMin.Text = "0"
        '
        'ColorDialog1
        '
        '
        'frmProgView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.ClientSize = New System.Drawing.Size(822, 512)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ChartProgView)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmProgView"
        Me.Text = "Program Data Viewer"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ChartProgView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtMaxPreset As System.Windows.Forms.TextBox
    Friend WithEvents txtsecDiv As System.Windows.Forms.TextBox
    Friend WithEvents LblCurrMiddle As System.Windows.Forms.Label
    Friend WithEvents LblCurrMin As System.Windows.Forms.Label
    Friend WithEvents LblVoltMiddle As System.Windows.Forms.Label
    Friend WithEvents LblVoltMin As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPreset As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkVoltView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChartProgView As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents LblCurrMax As System.Windows.Forms.Label
    Friend WithEvents LblVoltMax As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblCurr As System.Windows.Forms.Label
    Friend WithEvents LblVolt As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblPowMiddle As System.Windows.Forms.Label
    Friend WithEvents LblPow As System.Windows.Forms.Label
    Friend WithEvents LblPowMax As System.Windows.Forms.Label
    Friend WithEvents LblPowMin As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMinPreset As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
End Class
