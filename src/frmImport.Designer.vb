<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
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
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.lbl_StartRow = New System.Windows.Forms.Label
        Me.lbl_Interval = New System.Windows.Forms.Label
        Me.lbl_CtlTime = New System.Windows.Forms.Label
        Me.lbl_PrgMode = New System.Windows.Forms.Label
        Me.cmbBox_PrgMode = New System.Windows.Forms.ComboBox
        Me.txtBox_StartRow = New System.Windows.Forms.TextBox
        Me.txtBox_Interval = New System.Windows.Forms.TextBox
        Me.txtBox_CtlTime = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.lbl_Unit = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtBox_StartColumn = New System.Windows.Forms.TextBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmi_StartRow = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbImpPrgMode = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_StartRow
        '
        Me.lbl_StartRow.AutoSize = True
        Me.lbl_StartRow.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_StartRow.Location = New System.Drawing.Point(12, 69)
        Me.lbl_StartRow.Name = "lbl_StartRow"
        Me.lbl_StartRow.Size = New System.Drawing.Size(101, 30)
        Me.lbl_StartRow.TabIndex = 2
        Me.lbl_StartRow.Text = "Import" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "starting position"
        '
        'lbl_Interval
        '
        Me.lbl_Interval.AutoSize = True
        Me.lbl_Interval.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Interval.Location = New System.Drawing.Point(12, 152)
        Me.lbl_Interval.Name = "lbl_Interval"
        Me.lbl_Interval.Size = New System.Drawing.Size(98, 15)
        Me.lbl_Interval.TabIndex = 7
        Me.lbl_Interval.Text = "Import Interval"
        '
        'lbl_CtlTime
        '
        Me.lbl_CtlTime.AutoSize = True
        Me.lbl_CtlTime.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_CtlTime.Location = New System.Drawing.Point(12, 183)
        Me.lbl_CtlTime.Name = "lbl_CtlTime"
        Me.lbl_CtlTime.Size = New System.Drawing.Size(83, 15)
        Me.lbl_CtlTime.TabIndex = 9
        Me.lbl_CtlTime.Text = "Control Time"
        '
        'lbl_PrgMode
        '
        Me.lbl_PrgMode.AutoSize = True
        Me.lbl_PrgMode.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_PrgMode.Location = New System.Drawing.Point(12, 214)
        Me.lbl_PrgMode.Name = "lbl_PrgMode"
        Me.lbl_PrgMode.Size = New System.Drawing.Size(81, 15)
        Me.lbl_PrgMode.TabIndex = 12
        Me.lbl_PrgMode.Text = "Control Type"
        '
        'cmbBox_PrgMode
        '
        Me.cmbBox_PrgMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBox_PrgMode.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbBox_PrgMode.FormattingEnabled = True
        Me.cmbBox_PrgMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbBox_PrgMode.Items.AddRange(New Object() {"STEP", "SWEEP"})
        Me.cmbBox_PrgMode.Location = New System.Drawing.Point(128, 209)
        Me.cmbBox_PrgMode.Name = "cmbBox_PrgMode"
        Me.cmbBox_PrgMode.Size = New System.Drawing.Size(122, 25)
        Me.cmbBox_PrgMode.TabIndex = 13
        '
        'txtBox_StartRow
        '
        Me.txtBox_StartRow.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBox_StartRow.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBox_StartRow.Location = New System.Drawing.Point(178, 72)
        Me.txtBox_StartRow.MaxLength = 7
        Me.txtBox_StartRow.Name = "txtBox_StartRow"
        Me.txtBox_StartRow.Size = New System.Drawing.Size(72, 24)
        Me.txtBox_StartRow.TabIndex = 4
        '
        'txtBox_Interval
        '
        Me.txtBox_Interval.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBox_Interval.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBox_Interval.Location = New System.Drawing.Point(128, 147)
        Me.txtBox_Interval.MaxLength = 7
        Me.txtBox_Interval.Name = "txtBox_Interval"
        Me.txtBox_Interval.Size = New System.Drawing.Size(122, 24)
        Me.txtBox_Interval.TabIndex = 8
        '
        'txtBox_CtlTime
        '
        Me.txtBox_CtlTime.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBox_CtlTime.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBox_CtlTime.Location = New System.Drawing.Point(128, 178)
        Me.txtBox_CtlTime.MaxLength = 6
        Me.txtBox_CtlTime.Name = "txtBox_CtlTime"
        Me.txtBox_CtlTime.Size = New System.Drawing.Size(122, 24)
        Me.txtBox_CtlTime.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOK.Location = New System.Drawing.Point(574, 272)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(79, 29)
        Me.btnOK.TabIndex = 15
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(659, 272)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(79, 29)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.DataGridView1.Location = New System.Drawing.Point(282, 12)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.RowHeadersWidth = 50
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.ShowEditingIcon = False
        Me.DataGridView1.Size = New System.Drawing.Size(455, 239)
        Me.DataGridView1.TabIndex = 14
        '
        'lbl_Unit
        '
        Me.lbl_Unit.AutoSize = True
        Me.lbl_Unit.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_Unit.Location = New System.Drawing.Point(250, 180)
        Me.lbl_Unit.Name = "lbl_Unit"
        Me.lbl_Unit.Size = New System.Drawing.Size(26, 17)
        Me.lbl_Unit.TabIndex = 11
        Me.lbl_Unit.Text = "[s]"
        '
        'txtBox_StartColumn
        '
        Me.txtBox_StartColumn.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBox_StartColumn.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtBox_StartColumn.Location = New System.Drawing.Point(178, 102)
        Me.txtBox_StartColumn.MaxLength = 7
        Me.txtBox_StartColumn.Name = "txtBox_StartColumn"
        Me.txtBox_StartColumn.Size = New System.Drawing.Size(72, 24)
        Me.txtBox_StartColumn.TabIndex = 6
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmi_StartRow})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(199, 26)
        '
        'tsmi_StartRow
        '
        Me.tsmi_StartRow.Name = "tsmi_StartRow"
        Me.tsmi_StartRow.Size = New System.Drawing.Size(198, 22)
        Me.tsmi_StartRow.Text = "Import starting position"
        '
        'cmbImpPrgMode
        '
        Me.cmbImpPrgMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbImpPrgMode.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbImpPrgMode.FormattingEnabled = True
        Me.cmbImpPrgMode.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cmbImpPrgMode.Items.AddRange(New Object() {"CV MODE", "CC MODE", "CP MODE"})
        Me.cmbImpPrgMode.Location = New System.Drawing.Point(128, 22)
        Me.cmbImpPrgMode.Name = "cmbImpPrgMode"
        Me.cmbImpPrgMode.Size = New System.Drawing.Size(122, 25)
        Me.cmbImpPrgMode.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "OutPut Mode"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(125, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Row"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(125, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Column"
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(761, 315)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtBox_StartColumn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmbImpPrgMode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_Unit)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtBox_CtlTime)
        Me.Controls.Add(Me.txtBox_Interval)
        Me.Controls.Add(Me.txtBox_StartRow)
        Me.Controls.Add(Me.cmbBox_PrgMode)
        Me.Controls.Add(Me.lbl_PrgMode)
        Me.Controls.Add(Me.lbl_CtlTime)
        Me.Controls.Add(Me.lbl_Interval)
        Me.Controls.Add(Me.lbl_StartRow)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(631, 344)
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "インポート"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_StartRow As System.Windows.Forms.Label
    Friend WithEvents lbl_Interval As System.Windows.Forms.Label
    Friend WithEvents lbl_CtlTime As System.Windows.Forms.Label
    Friend WithEvents lbl_PrgMode As System.Windows.Forms.Label
    Friend WithEvents cmbBox_PrgMode As System.Windows.Forms.ComboBox
    Friend WithEvents txtBox_StartRow As System.Windows.Forms.TextBox
    Friend WithEvents txtBox_Interval As System.Windows.Forms.TextBox
    Friend WithEvents txtBox_CtlTime As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lbl_Unit As System.Windows.Forms.Label
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmi_StartRow As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbImpPrgMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBox_StartColumn As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
