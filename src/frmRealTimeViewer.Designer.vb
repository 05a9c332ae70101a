<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRealTimeViewer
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
        Me.components = New System.ComponentModel.Container
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRealTimeViewer))
        Me.ChartRealtime = New System.Windows.Forms.DataVisualization.Charting.Chart
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.chkVoltView = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtMinPow = New System.Windows.Forms.TextBox
        Me.txtMaxPow = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMinCurr = New System.Windows.Forms.TextBox
        Me.txtMaxCurr = New System.Windows.Forms.TextBox
        Me.txtMinVolt = New System.Windows.Forms.TextBox
        Me.txtMaxVolt = New System.Windows.Forms.TextBox
        Me.CmbsecDiv = New System.Windows.Forms.ComboBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LblPow = New System.Windows.Forms.Label
        Me.LblCurr = New System.Windows.Forms.Label
        Me.LblVolt = New System.Windows.Forms.Label
        Me.LblPowMin = New System.Windows.Forms.Label
        Me.LblCurrMin = New System.Windows.Forms.Label
        Me.LblPowMiddle = New System.Windows.Forms.Label
        Me.LblCurrMiddle = New System.Windows.Forms.Label
        Me.LblVoltMin = New System.Windows.Forms.Label
        Me.LblPowMax = New System.Windows.Forms.Label
        Me.LblCurrMax = New System.Windows.Forms.Label
        Me.LblVoltMiddle = New System.Windows.Forms.Label
        Me.LblVoltMax = New System.Windows.Forms.Label
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.ChartRealtime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartRealtime
        '
        Me.ChartRealtime.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChartRealtime.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ChartRealtime.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ChartRealtime.IsSoftShadows = False
        Legend1.Name = "Legend1"
        Me.ChartRealtime.Legends.Add(Legend1)
        Me.ChartRealtime.Location = New System.Drawing.Point(120, 0)
        Me.ChartRealtime.Name = "ChartRealtime"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Series2.Legend = "Legend1"
        Series2.Name = "Series2"
        Series3.Legend = "Legend1"
        Series3.Name = "Series3"
        Me.ChartRealtime.Series.Add(Series1)
        Me.ChartRealtime.Series.Add(Series2)
        Me.ChartRealtime.Series.Add(Series3)
        Me.ChartRealtime.Size = New System.Drawing.Size(590, 513)
        Me.ChartRealtime.TabIndex = 1
        Me.ChartRealtime.Text = "Chart1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.chkVoltView, Me.ToolStripMenuItem2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(208, 48)
        '
        'chkVoltView
        '
        Me.chkVoltView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem8, Me.ToolStripMenuItem9})
        Me.chkVoltView.Name = "chkVoltView"
        Me.chkVoltView.Size = New System.Drawing.Size(207, 22)
        Me.chkVoltView.Text = "Display type of waveform"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.CheckOnClick = True
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripMenuItem1.Text = "Voltage"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.CheckOnClick = True
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripMenuItem8.Text = "Current"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.CheckOnClick = True
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(113, 22)
        Me.ToolStripMenuItem9.Text = "Power"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripMenuItem6, Me.ToolStripMenuItem7, Me.ToolStripMenuItem10})
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(207, 22)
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
        Me.ToolStripMenuItem6.Text = "Voltage Waveform"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem7.Text = "Current Waveform"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(190, 22)
        Me.ToolStripMenuItem10.Text = "Power Waveform"
        '
        'Panel1
        '
        Me.Panel1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtMinPow)
        Me.Panel1.Controls.Add(Me.txtMaxPow)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtMinCurr)
        Me.Panel1.Controls.Add(Me.txtMaxCurr)
        Me.Panel1.Controls.Add(Me.txtMinVolt)
        Me.Panel1.Controls.Add(Me.txtMaxVolt)
        Me.Panel1.Controls.Add(Me.CmbsecDiv)
        Me.Panel1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel1.Location = New System.Drawing.Point(701, 96)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(115, 320)
        Me.Panel1.TabIndex = 2
        '
        'txtMinPow
        '
        Me.txtMinPow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinPow.Location = New System.Drawing.Point(40, 222)
        Me.txtMinPow.MaxLength = 7
        Me.txtMinPow.Name = "txtMinPow"
        Me.txtMinPow.Size = New System.Drawing.Size(66, 23)
        Me.txtMinPow.TabIndex = 14
        '
        'txtMaxPow
        '
        Me.txtMaxPow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxPow.Location = New System.Drawing.Point(40, 196)
        Me.txtMaxPow.MaxLength = 7
        Me.txtMaxPow.Name = "txtMaxPow"
        Me.txtMaxPow.Size = New System.Drawing.Size(66, 23)
        Me.txtMaxPow.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 246)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 28)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Elapsed Time" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Display Range"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 166)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 28)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Power Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range[W]"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 28)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Current Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range[A]"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 28)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Voltage Display" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Range[V]"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(61, 273)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 14)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "[s/DIV]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 225)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 15)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Min"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Min"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 199)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(31, 15)
        Me.Label10.TabIndex = 11
        Me.Label10.Text = "Max"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 117)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Max"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(27, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Min"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Max"
        '
        'txtMinCurr
        '
        Me.txtMinCurr.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMinCurr.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinCurr.Location = New System.Drawing.Point(40, 140)
        Me.txtMinCurr.MaxLength = 7
        Me.txtMinCurr.Name = "txtMinCurr"
        Me.txtMinCurr.Size = New System.Drawing.Size(66, 23)
        Me.txtMinCurr.TabIndex = 9
        '
        'txtMaxCurr
        '
        Me.txtMaxCurr.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMaxCurr.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxCurr.Location = New System.Drawing.Point(40, 114)
        Me.txtMaxCurr.MaxLength = 7
        Me.txtMaxCurr.Name = "txtMaxCurr"
        Me.txtMaxCurr.Size = New System.Drawing.Size(66, 23)
        Me.txtMaxCurr.TabIndex = 7
        '
        'txtMinVolt
        '
        Me.txtMinVolt.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMinVolt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMinVolt.Location = New System.Drawing.Point(40, 58)
        Me.txtMinVolt.MaxLength = 7
        Me.txtMinVolt.Name = "txtMinVolt"
        Me.txtMinVolt.Size = New System.Drawing.Size(66, 23)
        Me.txtMinVolt.TabIndex = 4
        '
        'txtMaxVolt
        '
        Me.txtMaxVolt.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtMaxVolt.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtMaxVolt.Location = New System.Drawing.Point(40, 32)
        Me.txtMaxVolt.MaxLength = 7
        Me.txtMaxVolt.Name = "txtMaxVolt"
        Me.txtMaxVolt.Size = New System.Drawing.Size(66, 23)
        Me.txtMaxVolt.TabIndex = 2
        '
        'CmbsecDiv
        '
        Me.CmbsecDiv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbsecDiv.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CmbsecDiv.FormattingEnabled = True
        Me.CmbsecDiv.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.CmbsecDiv.Location = New System.Drawing.Point(40, 289)
        Me.CmbsecDiv.Name = "CmbsecDiv"
        Me.CmbsecDiv.Size = New System.Drawing.Size(66, 23)
        Me.CmbsecDiv.TabIndex = 17
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.LblPow)
        Me.Panel2.Controls.Add(Me.LblCurr)
        Me.Panel2.Controls.Add(Me.LblVolt)
        Me.Panel2.Controls.Add(Me.LblPowMin)
        Me.Panel2.Controls.Add(Me.LblCurrMin)
        Me.Panel2.Controls.Add(Me.LblPowMiddle)
        Me.Panel2.Controls.Add(Me.LblCurrMiddle)
        Me.Panel2.Controls.Add(Me.LblVoltMin)
        Me.Panel2.Controls.Add(Me.LblPowMax)
        Me.Panel2.Controls.Add(Me.LblCurrMax)
        Me.Panel2.Controls.Add(Me.LblVoltMiddle)
        Me.Panel2.Controls.Add(Me.LblVoltMax)
        Me.Panel2.Location = New System.Drawing.Point(4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(120, 513)
        Me.Panel2.TabIndex = 0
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
        'LblPowMin
        '
        Me.LblPowMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblPowMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMin.Location = New System.Drawing.Point(72, 478)
        Me.LblPowMin.Name = "LblPowMin"
        Me.LblPowMin.Size = New System.Drawing.Size(44, 15)
        Me.LblPowMin.TabIndex = 11
        Me.LblPowMin.Text = "0"
        '
        'LblCurrMin
        '
        Me.LblCurrMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblCurrMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMin.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMin.Location = New System.Drawing.Point(36, 478)
        Me.LblCurrMin.Name = "LblCurrMin"
        Me.LblCurrMin.Size = New System.Drawing.Size(44, 15)
        Me.LblCurrMin.TabIndex = 7
        Me.LblCurrMin.Text = "0"
        '
        'LblPowMiddle
        '
        Me.LblPowMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblPowMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMiddle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMiddle.Location = New System.Drawing.Point(72, 244)
        Me.LblPowMiddle.Name = "LblPowMiddle"
        Me.LblPowMiddle.Size = New System.Drawing.Size(44, 15)
        Me.LblPowMiddle.TabIndex = 10
        Me.LblPowMiddle.Text = "1500"
        '
        'LblCurrMiddle
        '
        Me.LblCurrMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblCurrMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMiddle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMiddle.Location = New System.Drawing.Point(36, 244)
        Me.LblCurrMiddle.Name = "LblCurrMiddle"
        Me.LblCurrMiddle.Size = New System.Drawing.Size(44, 15)
        Me.LblCurrMiddle.TabIndex = 6
        Me.LblCurrMiddle.Text = "500"
        '
        'LblVoltMin
        '
        Me.LblVoltMin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LblVoltMin.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMin.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMin.Location = New System.Drawing.Point(0, 478)
        Me.LblVoltMin.Name = "LblVoltMin"
        Me.LblVoltMin.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMin.TabIndex = 3
        Me.LblVoltMin.Text = "0"
        '
        'LblPowMax
        '
        Me.LblPowMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblPowMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblPowMax.Location = New System.Drawing.Point(72, 23)
        Me.LblPowMax.Name = "LblPowMax"
        Me.LblPowMax.Size = New System.Drawing.Size(44, 15)
        Me.LblPowMax.TabIndex = 9
        Me.LblPowMax.Text = "3000"
        '
        'LblCurrMax
        '
        Me.LblCurrMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblCurrMax.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LblCurrMax.Location = New System.Drawing.Point(36, 23)
        Me.LblCurrMax.Name = "LblCurrMax"
        Me.LblCurrMax.Size = New System.Drawing.Size(44, 15)
        Me.LblCurrMax.TabIndex = 5
        Me.LblCurrMax.Text = "1000"
        '
        'LblVoltMiddle
        '
        Me.LblVoltMiddle.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.LblVoltMiddle.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMiddle.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMiddle.Location = New System.Drawing.Point(0, 244)
        Me.LblVoltMiddle.Name = "LblVoltMiddle"
        Me.LblVoltMiddle.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMiddle.TabIndex = 2
        Me.LblVoltMiddle.Text = "500"
        '
        'LblVoltMax
        '
        Me.LblVoltMax.BackColor = System.Drawing.SystemColors.Window
        Me.LblVoltMax.ForeColor = System.Drawing.Color.DodgerBlue
        Me.LblVoltMax.Location = New System.Drawing.Point(0, 23)
        Me.LblVoltMax.Name = "LblVoltMax"
        Me.LblVoltMax.Size = New System.Drawing.Size(44, 15)
        Me.LblVoltMax.TabIndex = 1
        Me.LblVoltMax.Text = "1000"
        '
        'ColorDialog1
        '
        Me.ColorDialog1.FullOpen = True
        '
        'frmRealTimeViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(822, 512)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ChartRealtime)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRealTimeViewer"
        Me.Text = "Real-time Viewer"
        CType(Me.ChartRealtime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ChartRealtime As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtMinCurr As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxCurr As System.Windows.Forms.TextBox
    Friend WithEvents txtMinVolt As System.Windows.Forms.TextBox
    Friend WithEvents txtMaxVolt As System.Windows.Forms.TextBox
    Friend WithEvents CmbsecDiv As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LblCurrMin As System.Windows.Forms.Label
    Friend WithEvents LblCurrMiddle As System.Windows.Forms.Label
    Friend WithEvents LblVoltMin As System.Windows.Forms.Label
    Friend WithEvents LblCurrMax As System.Windows.Forms.Label
    Friend WithEvents LblVoltMiddle As System.Windows.Forms.Label
    Friend WithEvents LblVoltMax As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents LblCurr As System.Windows.Forms.Label
    Friend WithEvents LblVolt As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkVoltView As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtMaxPow As System.Windows.Forms.TextBox
    Friend WithEvents txtMinPow As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents LblPow As System.Windows.Forms.Label
    Friend WithEvents LblPowMin As System.Windows.Forms.Label
    Friend WithEvents LblPowMiddle As System.Windows.Forms.Label
    Friend WithEvents LblPowMax As System.Windows.Forms.Label
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
End Class
