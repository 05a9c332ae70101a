' Sets up the control form when it loads and whenever a PowerSupplyProperty is passed in, and
' changes how the form is created and closed. frmControl_Load fills the address combo box from
' frmMain.arrayIPAddr, styles the grid, and prepares the input text boxes. frmControlInitialize
' stores the property set in pspCtrl and writes its values into the text boxes, unit labels, range
' buttons and form fields. It then runs the limit checks that fit frmMain.intAppStat and starts
' Timer last. It reads cmbOpeMode.SelectedIndex and rbtnInternal.Checked, so those controls must
' already hold their state before it is called.
Imports WindowsApplication.frmMain
Imports WindowsApplication.frmRealTimeViewer
Imports WindowsApplication.frmPrgView ' 2015.09.26
Imports WindowsApplication.frmPrgEdit
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    Private WithEvents Label30 As System.Windows.Forms.Label
    Private WithEvents Label32 As System.Windows.Forms.Label
    Private WithEvents Label34 As System.Windows.Forms.Label
    Private WithEvents Label35 As System.Windows.Forms.Label
    Private WithEvents Label37 As System.Windows.Forms.Label
    Private WithEvents Label43 As System.Windows.Forms.Label
    Private WithEvents Label42 As System.Windows.Forms.Label
    Private WithEvents btnStandby As System.Windows.Forms.Button
    Private WithEvents btnStartUp As System.Windows.Forms.Button

    ' 測定ログのサンプリング条件（2:常時、3:出力ON中）。設定する箇所が無いため 3 とする
    Public Shared intApplicationChecked As Integer = 3
    Public Shared intTabControlSelectedtIndex As Integer = 0
    Public Shared intProgEnd2 As Integer = 0


    Private WithEvents ColumnHeadersDefaultCellStyle As System.Windows.Forms.DataGridViewCellStyle


    Private Sub frmControl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ver_os As OperatingSystem = System.Environment.OSVersion
        Dim i As Integer

        ' Only on NT-family systems with major version 5 or lower, the program-view button gets a
        ' smaller Meiryo UI font of 8 points.
        If ver_os.Platform = PlatformID.Win32NT AndAlso ver_os.Version.Major <= 5 Then
            btnPrgView.Font = New System.Drawing.Font("Meiryo UI", CType(8, Single))
        End If

        'Form開く位置を指定
        Me.Location = My.Settings.frmControlLocation

        ' Caps the drop-down at ten visible entries, and the list scrolls when there are more
        ' addresses.
        cmbAddr.IntegralHeight = False
        cmbAddr.MaxDropDownItems = 10

        cmbAddr.Items.Clear()

        For i = 0 To frmMain.arrayIPAddr.Length - 1
            cmbAddr.Items.Add(frmMain.arrayIPAddr(i))
        Next

        ' Needs at least one address, because with an empty arrayIPAddr, setting index 0 throws
        ' ArgumentOutOfRangeException.
        cmbAddr.SelectedIndex = 0

        SetDataGridViewStyle()

        ' Returns each input box to the normal window colour, and frmControlInitialize repeats
        ' this so that a colour left from earlier input is cleared.
        txtPreset.BackColor = System.Drawing.SystemColors.Window
        txtOvp.BackColor = System.Drawing.SystemColors.Window
        txtPocp.BackColor = System.Drawing.SystemColors.Window
        txtNocp.BackColor = System.Drawing.SystemColors.Window
        txtPopp.BackColor = System.Drawing.SystemColors.Window
        txtNopp.BackColor = System.Drawing.SystemColors.Window
        txtUvl.BackColor = System.Drawing.SystemColors.Window
        txtLvl.BackColor = System.Drawing.SystemColors.Window
        txtPcl.BackColor = System.Drawing.SystemColors.Window
        txtNcl.BackColor = System.Drawing.SystemColors.Window
        txtPpl.BackColor = System.Drawing.SystemColors.Window
        txtNpl.BackColor = System.Drawing.SystemColors.Window

        txtSelProgCycle.BackColor = System.Drawing.SystemColors.Window


        'コンテキストメニューに参照するコンテキストメニューを設定
        txtPreset.ContextMenuStrip = ContextMenuStripNull
        txtOvp.ContextMenuStrip = ContextMenuStripNull
        txtPocp.ContextMenuStrip = ContextMenuStripNull
        txtNocp.ContextMenuStrip = ContextMenuStripNull
        txtPopp.ContextMenuStrip = ContextMenuStripNull
        txtNopp.ContextMenuStrip = ContextMenuStripNull
        txtUvl.ContextMenuStrip = ContextMenuStripNull
        txtLvl.ContextMenuStrip = ContextMenuStripNull
        txtPcl.ContextMenuStrip = ContextMenuStripNull
        txtNcl.ContextMenuStrip = ContextMenuStripNull
        txtPpl.ContextMenuStrip = ContextMenuStripNull
        txtNpl.ContextMenuStrip = ContextMenuStripNull

        ' txtEddProgCycle gets the empty menu here too, although its background is not reset
        ' above.
        txtSelProgCycle.ContextMenuStrip = ContextMenuStripNull
        txtEddProgCycle.ContextMenuStrip = ContextMenuStripNull

        dlgPopupMsg = Nothing


    End Sub


    ''' <summary>
    ''' Takes the whole power-supply state and shows it on this form, then starts the periodic Timer
    ''' once every field has been copied.
    ''' </summary>
    Public Sub frmControlInitialize(ByVal psp As PowerSupplyProperty)

        pspCtrl = psp

        ' The operating mode decides which setpoint the preset box shows: 1 is current, 2 is
        ' power, 3 is resistance, and any other index, including -1 when nothing is selected,
        ' falls to voltage. For example, dblCurr 12.5 with intCurr_Digit 2 formats as "12.50" with
        ' the label [A].
        Select Case cmbOpeMode.SelectedIndex
            Case 1
                txtPreset.Text = pspCtrl.dblCurr.ToString("F" & pspCtrl.intCurr_Digit.ToString)
                lblPreset.Text = "[A]"
                '2018.04.06
            Case 2
                txtPreset.Text = pspCtrl.dblPow.ToString("F" & pspCtrl.intPow_Digit.ToString)
                ' Power is labelled in W only when frmMain's W view is on and the model is the 10
                ' kW unit, and in kW otherwise.
                If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
                    lblPreset.Text = "[W]"
                Else
                    lblPreset.Text = "[kW]"
                End If
                '2018.04.06 end
            Case 3
                txtPreset.Text = pspCtrl.dblRes.ToString("F" & pspCtrl.intRes_Digit.ToString)
                lblPreset.Text = "[Ω]"
            Case Else
                txtPreset.Text = pspCtrl.dblVolt.ToString("F" & pspCtrl.intVolt_Digit.ToString)
                lblPreset.Text = "[V]"
        End Select

        '2018.04.06
        '2018.04.06 (W)
        If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
            lblPpl.Text = "[W]"
            lblNpl.Text = "[W]"
            lblPopp.Text = "[W]"
            lblNopp.Text = "[W]"
        Else
            lblPpl.Text = "[kW]"
            lblNpl.Text = "[kW]"
            lblPopp.Text = "[kW]"
            lblNopp.Text = "[kW]"
        End If
        ' The same test sets the power labels on the frmRealTimeViewer form, so both forms show
        ' the same unit.
        If frmMain.blnW_View AndAlso frmMain.intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then
            frmRealTimeViewer.Label9.Text = "Power Display" & vbCrLf & "Range[W]"
            frmRealTimeViewer.LblPow.Text = "[W]"
        Else
            frmRealTimeViewer.Label9.Text = "Power Display" & vbCrLf & "Range[kW]"
            frmRealTimeViewer.LblPow.Text = "[kW]"

        End If

        ' Each limit uses its own digit count as the "F" precision, so dblOvp 60 with intOvp_Digit
        ' 1 shows "60.0".
        txtOvp.Text = pspCtrl.dblOvp.ToString("F" & pspCtrl.intOvp_Digit.ToString)
        txtPocp.Text = pspCtrl.dblPocp.ToString("F" & pspCtrl.intPocp_Digit.ToString)
        txtNocp.Text = pspCtrl.dblNocp.ToString("F" & pspCtrl.intNocp_Digit.ToString)
        txtPopp.Text = pspCtrl.dblPopp.ToString("F" & pspCtrl.intPopp_Digit.ToString)
        txtNopp.Text = pspCtrl.dblNopp.ToString("F" & pspCtrl.intNopp_Digit.ToString)
        txtUvl.Text = pspCtrl.dblUvl.ToString("F" & pspCtrl.intUvl_Digit.ToString)
        txtLvl.Text = pspCtrl.dblLvl.ToString("F" & pspCtrl.intLvl_Digit.ToString)
        txtPcl.Text = pspCtrl.dblPcl.ToString("F" & pspCtrl.intPcl_Digit.ToString)
        txtNcl.Text = pspCtrl.dblNcl.ToString("F" & pspCtrl.intNcl_Digit.ToString)
        txtPpl.Text = pspCtrl.dblPpl.ToString("F" & pspCtrl.intPpl_Digit.ToString)
        txtNpl.Text = pspCtrl.dblNpl.ToString("F" & pspCtrl.intNpl_Digit.ToString)

        ' True selects the high range, and False selects the low range. Checked is set as well, since
        ' under Mono Select() only moves the focus.
        If pspCtrl.blnVRange = True Then
            rbtnVRangeH.Select() : rbtnVRangeH.Checked = True
        Else
            rbtnVRangeL.Select() : rbtnVRangeL.Checked = True
        End If
        If pspCtrl.blnCRange = True Then
            rbtnCRangeH.Select() : rbtnCRangeH.Checked = True
        Else
            rbtnCRangeL.Select() : rbtnCRangeL.Checked = True
        End If
        '2017.07.07
        txtPreset.BackColor = System.Drawing.SystemColors.Window
        txtOvp.BackColor = System.Drawing.SystemColors.Window
        txtPocp.BackColor = System.Drawing.SystemColors.Window
        txtNocp.BackColor = System.Drawing.SystemColors.Window
        txtPopp.BackColor = System.Drawing.SystemColors.Window
        txtNopp.BackColor = System.Drawing.SystemColors.Window
        txtUvl.BackColor = System.Drawing.SystemColors.Window
        txtLvl.BackColor = System.Drawing.SystemColors.Window
        txtPcl.BackColor = System.Drawing.SystemColors.Window
        txtNcl.BackColor = System.Drawing.SystemColors.Window
        txtPpl.BackColor = System.Drawing.SystemColors.Window
        txtNpl.BackColor = System.Drawing.SystemColors.Window

        txtSelProgCycle.BackColor = System.Drawing.SystemColors.Window


        ' Keeps the received setpoints and limits in the form's own fields, apart from the text
        ' box contents.
        dblVolt = pspCtrl.dblVolt
        dblCurr = pspCtrl.dblCurr
        dblPow = pspCtrl.dblPow
        dblRes = pspCtrl.dblRes

        dblOvp = pspCtrl.dblOvp
        dblPocp = pspCtrl.dblPocp
        dblNocp = pspCtrl.dblNocp
        dblPopp = pspCtrl.dblPopp
        dblNopp = pspCtrl.dblNopp
        dblUvl = pspCtrl.dblUvl
        dblLvl = pspCtrl.dblLvl
        dblPcl = pspCtrl.dblPcl
        dblNcl = pspCtrl.dblNcl
        dblPpl = pspCtrl.dblPpl
        dblNpl = pspCtrl.dblNpl

        ' The loop count is loaded only in internal mode, and otherwise txtSelProgCycle and
        ' intLoop keep their earlier values. "F0" shows the integer with no decimals, so 5 shows
        ' as "5".
        If rbtnInternal.Checked = True Then
            txtSelProgCycle.Text = pspCtrl.intLoop.ToString("F0")
            intLoop = pspCtrl.intLoop
        End If


        hdnVoltVal = dblVolt
        hdnCurrVal = dblCurr
        ' dblDeltaR is not taken from pspCtrl here, so hdnDeltaRVal gets whatever that field
        ' already holds.
        hdnDeltaRVal = dblDeltaR
        hdnPowVal = dblPow


        '2016.01.25
        If frmMain.intAppStat = AppStateNum.APP_INIT Then

            ' In APP_INIT only the limit properties are checked. APP_OUTPUT_OFF also checks the
            ' program cells, and any other state skips both checks.
            SWLimit_Property_check()
        ElseIf frmMain.intAppStat = AppStateNum.APP_OUTPUT_OFF Then

            SWLimit_Property_check()

            'For Use = "OVP" upper limit and lower limit, "OCP" upper limit and lower limit, "UVL","LVL" upper limit and lower limit
            'DataGridView cell input change color and check

            blnCheckCell = False

            Dim i As Integer
            ' CellDataCheck reads the shared intCol and intRow fields, so both must be set before
            ' each call. Column 0 is voltage and column 1 is current, for each of
            ' frmMain.intProgRows rows.
            For i = 0 To frmMain.intProgRows - 1

                intCol = 0 'Set Voltage Row
                intRow = i
                CellDataCheck()

                intCol = 1 'Set Current Row
                intRow = i
                CellDataCheck()

            Next

            ' blnCheckCell stays False while the rows are checked and becomes True only after the
            ' loop ends, so an exception from CellDataCheck leaves it False.
            blnCheckCell = True


        End If   '2016.01.25

        ' Started last, so the first tick sees the fields and controls already filled.
        Timer.Enabled = True
    End Sub

    Public Sub set_volt(ByVal volt As Double)
    End Sub

    ''' <summary>
    ''' Adds the CS_NOCLOSE class style to the window's creation parameters, which turns off the
    ''' close button and the Close item of the system menu. The form therefore has to be closed from
    ''' code.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H200 'CS_NOCLOSE
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' 終了時：Mono の DataGridView は破棄のとき行を一行ずつ消して番号を振り直すため、1048576 行の
    ''' DataGridView2 では終了が終わらない。破棄の前に Mono の行リスト（list）を空にする（.NET には無く何もしない）
    ''' </summary>
    Private Sub frmControl_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' The private field is looked up by name, so if the runtime has no field called "list",
        ' fiRows is Nothing and the row collection is left as it is.
        Dim fiRows = GetType(DataGridViewRowCollection).GetField("list", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fiRows IsNot Nothing Then fiRows.SetValue(DataGridView2.Rows, New ArrayList)
    End Sub

End Class
