Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns program editing on. It unlocks both step grids, the address selector, and the file and
    ''' import menu items.
    ''' </summary>
    Public Sub ProgCont_Enable_True()
        frmControl.DataGridView1.ReadOnly = False
        frmControl.DataGridView2.ReadOnly = False
        frmControl.cmbAddr.Enabled = True
        tsmiNew.Enabled = True
        tsmiOpen.Enabled = True
        tsmiSave.Enabled = True
        tsmiImpMeasData.Enabled = True
    End Sub

    ''' <summary>
    ''' Reverses ProgCont_Enable_True for both step grids, the address combo and the menu items.
    ''' DataGridView2 is made read-only along with DataGridView1.
    ''' </summary>
    Public Sub ProgCont_Enable_False()
        frmControl.DataGridView1.ReadOnly = True
        frmControl.DataGridView2.ReadOnly = True
        frmControl.cmbAddr.Enabled = False
        tsmiNew.Enabled = False
        tsmiOpen.Enabled = False
        tsmiSave.Enabled = False
        tsmiImpMeasData.Enabled = False
    End Sub

    ''' <summary>
    ''' The branch follows the check state the item has when Click fires. The explicit Checked
    ''' assignments keep the item in step with its window.
    ''' </summary>
    Private Sub chkRealview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRealview.Click
        If chkRealview.CheckState = CheckState.Checked Then
            chkRealview.Checked = True
            frmRealTimeViewer.MdiParent = Me
            frmRealTimeViewer.Show()
        Else
            chkRealview.Checked = False
            ' Unlike the monitor and control windows, which are only hidden, this viewer is closed
            ' when its item is unchecked.
            frmRealTimeViewer.Close()
        End If
    End Sub

    Private Sub chkProgview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProgview.Click
        If chkProgview.CheckState = CheckState.Checked Then
            chkProgview.Checked = True
            ' The program view is opened through frmControl. Which check routine runs depends on
            ' the control form's selected tab: index 2 uses Check_Prog2.
            If (frmControl.intTabControlSelectedtIndex = 2) Then
                frmControl.Check_Prog2()
            Else
                frmControl.Check_Prog()
            End If
        Else
            chkProgview.Checked = False
            frmProgView.Close()
        End If
    End Sub

    Private Sub chkMontor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMontor.Click
        If (chkMontor.CheckState = CheckState.Checked) Then
            chkMontor.Checked = True
            frmMonitor.MdiParent = Me
            frmMonitor.Show()
            ' The saved location is applied after Show, so it is the position that remains once
            ' the form is displayed as an MDI child.
            frmMonitor.Location = My.Settings.frmMonitorLocation
        Else
            chkMontor.Checked = False
            ' A minimized MDI child reports its minimized-icon position as Location. Saving that
            ' would reopen the window there, so the position is stored only when the window is not
            ' minimized.
            If (frmMonitor.WindowState <> FormWindowState.Minimized) Then
                My.Settings.Item("frmMonitorLocation") = frmMonitor.Location
                My.Settings.Save()
            End If

            ' Hide, not Close, keeps this form and its state alive for the next time the item is
            ' checked.
            frmMonitor.Hide()
        End If
    End Sub

    Private Sub chkControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkControl.Click
        If (chkControl.CheckState = CheckState.Checked) Then
            chkControl.Checked = True
            frmControl.MdiParent = Me
            frmControl.Show()
            frmControl.Location = My.Settings.frmControlLocation
        Else
            chkControl.Checked = False
            ' Same rule as the monitor window: skip saving while minimized, then hide rather than
            ' close.
            If (frmControl.WindowState <> FormWindowState.Minimized) Then
                My.Settings.Item("frmControlLocation") = frmControl.Location
                My.Settings.Save()
            End If

            frmControl.Hide()
        End If
    End Sub

    Private Sub chkAlarm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlarm.Click
        If (chkAlarm.CheckState = CheckState.Checked) Then
            frmAlarmReset.MdiParent = Me
            frmAlarmReset.Show()
        Else
            ' The alarm window is closed, not hidden, when its item is unchecked.
            frmAlarmReset.Close()
        End If
    End Sub

    ''' <summary>
    ''' Opens Manual.pdf through the shell's file association, after checking for two App Paths
    ''' registry entries.
    ''' </summary>
    Private Sub tsmiManual_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiManual.Click
        Dim strFile As String
        Dim strAppPath As String
        Dim psi As New System.Diagnostics.ProcessStartInfo()
        Dim p As New System.Diagnostics.Process()
        Dim keyReader As RegistryKey
        Dim keyReader2 As RegistryKey

        ' The path is built from the working directory, not the executable's folder. Manual.pdf is
        ' found only while the current directory is the application folder.
        strAppPath = Directory.GetCurrentDirectory()
        strFile = strAppPath & "\Manual.pdf"

        ' These keys are only checked for presence. The file is opened below through its shell
        ' association, not through the program these keys name.
        keyReader2 = Registry.LocalMachine.OpenSubKey( _
           "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\AcroRd32.exe")
        keyReader = Registry.LocalMachine.OpenSubKey( _
             "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\Acrobat.exe")

        ' Either entry is enough to continue. Only when both are missing does the handler show a
        ' message and return without trying to open the file.
        If keyReader2 Is Nothing And keyReader Is Nothing Then
            If blnMsgLng = True Then
                MessageBox.Show("Adobe Readerがインストールされていません。" + Microsoft.VisualBasic.vbCrLf + _
                "マニュアルはPDF形式のため、Adobe Readerのインストールが必要です。" + Microsoft.VisualBasic.vbCrLf + Microsoft.VisualBasic.vbCrLf + _
                "Adobe、Acrobat、Adobe Reader、Acrobat Reader、Adobe ロゴは、Adobe Systems Incorporatedの米国ならびに他の国における商標または登録商標です。", _
                             [GetType]().Assembly.GetName().Name, MessageBoxButtons.OK, _
                             MessageBoxIcon.[Asterisk])
            Else
                MessageBox.Show("Failed to open the Manual", [GetType]().Assembly.GetName().Name, MessageBoxButtons.OK, _
                MessageBoxIcon.[Error])
            End If
            Exit Sub
        End If



        Try

            With psi
                .FileName = strFile
                .CreateNoWindow = False
                .WindowStyle = ProcessWindowStyle.Normal
            End With

            p.StartInfo = psi

            ' The inner handler takes every exception from Start, such as a missing Manual.pdf or
            ' no program registered for it, and shows the language-specific message instead.
            Try
                p.Start()
            Catch ex As Exception
                If blnMsgLng = True Then
                    MessageBox.Show("マニュアルのオープンに失敗しました。", _
                             [GetType]().Assembly.GetName().Name, MessageBoxButtons.OK, _
                             MessageBoxIcon.[Error])
                Else
                    MessageBox.Show("Failed to open the Manual", _
         [GetType]().Assembly.GetName().Name, MessageBoxButtons.OK, _
         MessageBoxIcon.[Error])
                End If
            End Try

        Catch ex As System.InvalidOperationException
            MessageBox.Show(ex.Message, _
       [GetType]().Assembly.GetName().Name, MessageBoxButtons.OK, _
       MessageBoxIcon.[Error])
        End Try
    End Sub

    ' デフォルトレイアウト機能  
    Private Sub DefaultLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DefaultLocation.Click

        ' The control and monitor windows place themselves. The two viewers are laid out here only
        ' when they are visible.
        frmControl.DefaultLocation()
        frmMonitor.DefaultLocation()

        If frmProgView.Visible = True Then
            With frmProgView
                ' Example: a 1200 x 800 client area with a 22-pixel status strip and a 24-pixel
                ' menu strip gives 598 x 750. CInt rounds half to even, so a width of 1201 halves
                ' to 600.5 and becomes 600.
                .Size = New Size(CInt(Me.ClientRectangle.Width / 2) - 2, Me.ClientRectangle.Height - StatusStrip.Height - MenuStrip.Height - 4)
                .Location = New Point(0, 0)
            End With
            ' The window is closed right after being resized, so it shows again only when reopened
            ' from its menu item.
            frmProgView.Close()
        End If

        If frmRealTimeViewer.Visible = True Then
            With frmRealTimeViewer
                .Size = New Size(CInt(Me.ClientRectangle.Width / 2) - 2, Me.ClientRectangle.Height - StatusStrip.Height - MenuStrip.Height - 4)
                ' The viewer starts where the program view ends, at half the width minus 2, so the
                ' two windows sit side by side without overlap.
                .Location = New Point(CInt(Me.ClientRectangle.Width / 2) - 2, 0)
            End With
            frmRealTimeViewer.Close()
        End If

    End Sub

    ''' <summary>
    ''' [MenuItem][Close]
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsmiQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiQuit.Click
        ' close application form
        Me.Close()
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        frmFreeCmd.MdiParent = Me
        ' Show on an already open default instance does not create a second window, so repeated
        ' clicks keep one free command form.
        frmFreeCmd.Show()
    End Sub

    '■CountChar(文字列, 文字)　文字列内に特定の文字がいくつあるのか数える関数
    Function CountChar(ByVal s As String, ByVal c As Char) As Integer
        ' Removing every occurrence and comparing lengths gives the count: "1,2,,3" with ',' is 6
        ' - 3 = 3. An empty s gives 0, and a Nothing s throws.
        Return s.Length - s.Replace(c.ToString(), "").Length
    End Function

    ''' <summary>
    ''' The label text acts as the connection flag. A click reconnects only while the text contains
    ''' "(Non-connection)", so the disconnected wording must stay in step with this check. Clicks
    ''' while connected do nothing.
    ''' </summary>
    Private Sub ToolStripStatusLabel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusLabel1.Click
        ' Reconnect

        If ToolStripStatusLabel1.Text.Contains("(Non-connection)") Then
            ' Non-connection status         
            Call Reconnect()
        End If

    End Sub

    ''' <summary>
    ''' Internal-step import sets intImportType to 2 and opens frmImport with PrgMode "fast". The
    ''' external import pairs 1 with "Normal", so keep each type with its mode string, including its
    ''' exact case.
    ''' </summary>
    Private Sub tsmiImpMeasDataInt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImpMeasDataInt.Click
        ' Read Measure File

        Dim ofd As New OpenFileDialog
        ofd.FileName = ""           ' default File Name
        ofd.InitialDirectory = cpConfig.strFilePath        ' default Directory
        ofd.Filter = _
            "Measurement Data(*.csv)|*.csv"
        ofd.FilterIndex = 1
        ofd.Title = "Import Measurement Data to Internal Step"
        ' Restoring the working directory after the dialog matters here. The manual is looked up
        ' in the current directory, so a dialog that left the browsed folder current would make
        ' the next manual request miss Manual.pdf.
        ofd.RestoreDirectory = True

        'Set Header item to mesaurement data
        intImportType = 2

        ' intImportType is set before the dialog opens, so it changes even when the user cancels.
        Dim dlgRes As DialogResult = ofd.ShowDialog()

        '-   OKなら読み込む
        If dlgRes = Windows.Forms.DialogResult.OK Then

            Dim frmImp = New frmImport
            frmImp.FilePath = ofd.FileName
            frmImp.PrgMode = "fast"
            ' A new frmImport is created for each import. ShowDialog with Me as owner blocks this
            ' handler until that window closes.
            frmImp.ShowDialog(Me)
            frmImp.Dispose()

        End If
        ofd.Dispose()

    End Sub

    Private Sub tsmiImpMeasDataExt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiImpMeasDataExt.Click
        ' Read Measure File

        Dim ofd As New OpenFileDialog
        ofd.FileName = ""           ' default File Name
        ofd.InitialDirectory = cpConfig.strFilePath        ' default Directory
        ofd.Filter = _
            "Measurement Data(*.csv)|*.csv"
        ofd.FilterIndex = 1
        ofd.Title = "Import Measurement Data to External Step"
        ' Same reason as the internal import: this keeps the current directory that the manual
        ' lookup depends on.
        ofd.RestoreDirectory = True

        'Set Header item to mesaurement data
        intImportType = 1

        ' As above, intImportType is already 1 here even if the dialog is cancelled.
        Dim dlgRes As DialogResult = ofd.ShowDialog()

        '-   OKなら読み込む
        If dlgRes = Windows.Forms.DialogResult.OK Then

            Dim frmImp = New frmImport
            frmImp.FilePath = ofd.FileName
            frmImp.PrgMode = "Normal"
            frmImp.ShowDialog(Me)
            frmImp.Dispose()

        End If
        ofd.Dispose()

    End Sub

    ''' <summary>
    ''' Each time the main window is activated, visible tool windows are selected again so they stay
    ''' in front of it. Selection runs config, function, then about, so the About window ends up
    ''' focused when several are open.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' ウィンドウ ON TOP
        If frmConfig.Visible = True Then frmConfig.Select()
        If frmFunction.Visible = True Then frmFunction.Select()
        If frmAbout.Visible = True Then frmAbout.Select()
        frmControl.SelectPopupMessage()
    End Sub

    ''' <summary>
    ''' Bit 31 of uintStatus2 for the current device, returned as 1 when set and 0 when clear. The
    ''' UI suffix keeps &amp;H80000000 as an unsigned 2147483648.
    ''' </summary>
    Public Function GetSts_RESTART_STS() As Integer
        If (pspPS(intDevAddr).uintStatus2 And &H80000000UI) = 0 Then
            GetSts_RESTART_STS = 0
        Else
            GetSts_RESTART_STS = 1
        End If
    End Function

    ''' <summary>
    ''' Bit 30 (&amp;H40000000) of the same register, returned as 1 or 0.
    ''' </summary>
    Public Function GetSts_STANDBY_START_UP() As Integer
        If (pspPS(intDevAddr).uintStatus2 And &H40000000UI) = 0 Then
            GetSts_STANDBY_START_UP = 0
        Else
            GetSts_STANDBY_START_UP = 1
        End If
    End Function

    ''' <summary>
    ''' Bit 29 (&amp;H20000000) of the same register, returned as 1 or 0.
    ''' </summary>
    Public Function GetSts_ACDC_STATUS() As Integer
        If (pspPS(intDevAddr).uintStatus2 And &H20000000UI) = 0 Then
            GetSts_ACDC_STATUS = 0
        Else
            GetSts_ACDC_STATUS = 1
        End If
    End Function

    Public Function GetOpt_Enable() As Boolean
        Return blnOptSupport
    End Function

    ''' <summary>
    ''' Option bit 0 counts only when options are supported at all. With support, uintOptRes = 5
    ''' gives True and 4 gives False. Any value gives False while blnOptSupport is False.
    ''' </summary>
    Public Function GetOpt_SafeDischargeEnable() As Boolean
        If Not GetOpt_Enable() Then
            Return False
        End If
        If (uintOptRes And 1UI) = 0 Then
            Return False
        End If
        Return True
    End Function

#Region "Class Variables Declarations"


    ''' <summary>
    ''' Values run 0 to 5 in declaration order, and inserting a member shifts every later value.
    ''' </summary>
    Public Enum AppStateNum
        APP_INIT = 0            'Initializing
        APP_OUTPUT_OFF          'Output off
        APP_OUTPUT_ON           'Output on
        APP_PROGRAM_RUN         'Program Run ON
        APP_ALARM               'Alarm Condition
        APP_OFFLINE             'Offline
    End Enum

    ''' <summary>
    ''' 内部ステップ編集グリッド（DataGridView1）の列
    ''' </summary>
    Public Enum PROG_DGC
        DATA_VOLT = 0           'Preset
        DATA_TIME = 1           'Control Time
        DATA_MODE = 2           'Control Type
    End Enum

    ''' <summary>
    ''' プログラムの出力モード（cmbEddProgMode の SelectedIndex、MODE_CV..MODE_CR と同じ値）
    ''' </summary>
    Public Enum ProgramMode
        VOLT_MODE = MODE_CV
        CURR_MODE = MODE_CC
        POW_MODE = MODE_CP
        RES_MODE = MODE_CR
    End Enum

    ''' <summary>
    ''' A value type: copying cpConfig or passing it ByVal copies every field, so changes made to a
    ''' copy do not reach this form's setting.
    ''' </summary>
    Public Structure ConfigParam
        Dim intInterface As Integer
        Dim strHostIp As String
        Dim intHostPort As Integer
        Dim strFilePath As String
        Dim blnFileSave As Boolean
        Dim strHddLabel As String
        Dim strLicenseKey As String
        Dim strInstDate As String
        Dim intSampSec As Integer
    End Structure

    Private Delegate Sub DataAnalyzeDelegate(ByVal str As String)

    Enum EquipmentModel

        EQUIPMENTMODEL_10kW = 0

        EQUIPMENTMODEL_100kW = 1
    End Enum

    Public Delegate Sub FreeCmdDelegate(ByVal str As String)

    Public Structure MeasureFile

        Dim blnMeasFileEna As Boolean           '-   Yes:測定データ保存有効 / No:保存無効

        Dim blnInitDone As Boolean              '-   初期書き終わったらTrueにする

        Dim intFileIndex As Integer             '-   Measurement File index (max 255)

        Dim lngCount As Long                    '--  測定ファイルの現在の行数（書き込んだ行数）

        Dim dtSamplingDate As Date              '-   Measurement過去間のサンプル時刻(Converted Start Date + Delay Number)
        Dim dtStartDate As Date

        Dim dblMeasVolt As Double
        Dim dblMeasCurr As Double
        Dim dblMeasPow As Double
        Dim strRunStatus As String
        Dim uintStatus1 As UInteger     ''Event Register 1:Condition register
        Dim uintStatus2 As UInteger     ''System Status Register 
        Dim uintStatus3 As UInteger     ''Event Register 2:Condition register
        Dim uintStatus4 As UInteger     ''Out Err Status Register
        Dim uintStatus5 As UInteger     ''Condition Register1
        Dim uintStatus6 As UInteger     ''Condition Register2
        Dim lngStatus As Long
        Dim intPrgIndex As Integer      ''Regrister Program Running index
        Dim intPrgLoop As Long          ''Program Loop Number
    End Structure

    ''' <summary>
    ''' Held in the pspPS array. pspPS(i).field = x changes the element in place, but assigning
    ''' pspPS(i) to a local makes a copy whose changes are lost unless written back.
    ''' </summary>
    Structure PowerSupplyProperty
        Dim intAddr As Integer                ' device address

        ' Set Point
        Dim dblVolt As Double                 ' volt set value
        Dim dblCurr As Double                 ' curr set value
        Dim dblPow As Double                  ' Pow set value
        Dim dblRes As Double                  ' Res set value
        Dim dblOvp As Double                  ' Ovp set value
        Dim dblPocp As Double                 ' Pocp set value
        Dim dblNocp As Double                 ' Nocp set value
        Dim dblPopp As Double                 ' Popp set value
        Dim dblNopp As Double                 ' Nopp set value
        Dim dblUvl As Double                  ' Uvl set value
        Dim dblLvl As Double                  ' Lvl set value
        Dim dblPcl As Double                     ' Pcl set value
        Dim dblNcl As Double                     ' Ncl set value
        Dim dblPpl As Double                     ' Ppl set value
        Dim dblNpl As Double                     ' Npl set value
        Dim intLoop As Integer                 ' Repeat program loops

        Dim blnVRange As Boolean
        Dim blnCRange As Boolean
        Dim blnAplication As Boolean           'Aplication mode True- Advance False-Basic 20101004
        Dim intOutput As Integer               ' output on/off
        Dim intOutputOld As Integer            ' output on/off
        Dim intProgRun As Integer              ' program run on/off
        Dim intProgRunOld As Integer           ' Old program run on/off

        'Output Mode
        Dim intOutMode As Integer              ''Output mode return

        'Resolution
        'Length Digit
        Dim intVolt_Digit As Integer
        Dim intCurr_Digit As Integer
        Dim intPow_Digit As Integer
        Dim intRes_Digit As Integer
        Dim intOvp_Digit As Integer
        Dim intPocp_Digit As Integer
        Dim intNocp_Digit As Integer
        Dim intPopp_Digit As Integer
        Dim intNopp_Digit As Integer
        Dim intUvl_Digit As Integer                 ' Uvl set value
        Dim intLvl_Digit As Integer                 ' Lvl set value
        Dim intPcl_Digit As Integer                 ' Pcl set value
        Dim intNcl_Digit As Integer                 ' Ncl set value
        Dim intPpl_Digit As Integer                 ' Ppl set value
        Dim intNpl_Digit As Integer                 ' Npl set value
        Dim intResInt_Digit As Integer
        Dim intVoltSlew_Digit As Integer
        Dim intCurrSlew_Digit As Integer

        'Limit
        Dim dblVolt_MAX As Double                 ' volt set value
        Dim dblCurr_MAX As Double                 ' curr set value
        Dim dblPow_MAX As Double                  ' Pow set value
        Dim dblRes_MAX As Double                  ' Res set value
        Dim dblOvp_MAX As Double                  ' Ovp set value
        Dim dblPocp_MAX As Double                 ' Pocp set value
        Dim dblNocp_MAX As Double                 ' Nocp set value
        Dim dblPopp_MAX As Double                 ' Popp set value
        Dim dblNopp_MAX As Double                 ' Nopp set value
        Dim dblUvl_MAX As Double                 ' Uvl set value
        Dim dblLvl_MAX As Double                 ' Lvl set value
        Dim dblPcl_MAX As Double                     ' Pcl set value
        Dim dblNcl_MAX As Double                     ' Ncl set value
        Dim dblPpl_MAX As Double                     ' Ppl set value
        Dim dblNpl_MAX As Double                     ' Npl set value
        Dim dblResInt_MAX As Double
        Dim dblVoltSlew_MAX As Double                 ' volt slew value
        Dim dblCurrSlew_MAX As Double
        Dim dblVolt_min As Double                 ' volt set value
        Dim dblCurr_min As Double                 ' curr set value
        Dim dblPow_min As Double                  ' Pow set value
        Dim dblRes_min As Double                  ' Res set value
        Dim dblOvp_min As Double                  ' Ovp set value
        Dim dblPocp_min As Double                 ' Pocp set value
        Dim dblNocp_min As Double                 ' Nocp set value
        Dim dblPopp_min As Double                 ' Popp set value
        Dim dblNopp_min As Double                 ' Nopp set value
        Dim dblUvl_min As Double                 ' Uvl set value
        Dim dblLvl_min As Double                 ' Lvl set value
        Dim dblPcl_min As Double                     ' Pcl set value
        Dim dblNcl_min As Double                     ' Ncl set value
        Dim dblPpl_min As Double                     ' Ppl set value
        Dim dblNpl_min As Double                     ' Npl set value
        Dim dblResInt_min As Double
        Dim dblVoltSlew_min As Double                 ' volt slew value
        Dim dblCurrSlew_min As Double
        ''' <summary>
        ''' Min and max safe-discharge limits share the SafeDischargeItems layout, one Double per
        ''' item.
        ''' </summary>
        Dim safeDischargeMin As SafeDischargeItems
        Dim safeDischargeMax As SafeDischargeItems

        'INIT
        Dim intPara As Integer                 ' Program Parameter Row Num
        Dim strName As String                  'Program Name
        Dim blnSlew_Ena As Boolean
        Dim dblMeasVolt As Double
        Dim dblMeasCurr As Double
        Dim dblMeasPow As Double
        Dim uintStatus1 As UInteger ''Event Register 1:Condition register
        Dim uintStatus2 As UInteger ''System Status Register 
        Dim uintStatus3 As UInteger ''Event Register 2:Condition register
        Dim uintStatus4 As UInteger ''Out Err Status Register
        Dim uintStatus5 As UInteger ''Condition Register1
        Dim uintStatus6 As UInteger ''Condition Register2
        Dim strRunStatus As String
        Dim lngStatus As Long

    End Structure

#Region "Safe Discharge"
    ''' <summary>
    ''' Integer fields with the same names and order as SafeDischargeItems. That order also matches
    ''' SYST_CONF_EXT_TIM through SYST_CONF_EXT_CURR_THR_LOW in SendStateNum.
    ''' </summary>
    Public Structure SafeDischargeItemsFunction
        Dim intConfExtTim As Integer
        Dim intConfExtSlewHigh As Integer
        Dim intConfExtSlewLow As Integer
        Dim intConfExtVoltHigh As Integer
        Dim intConfExtVoltLow As Integer
        Dim intConfExtCurrLimHigh As Integer
        Dim intConfExtCurrLimLow As Integer
        Dim intConfExtVoltThrHigh As Integer
        Dim intConfExtVoltThrLow As Integer
        Dim intConfExtCurrThrHigh As Integer
        Dim intConfExtCurrThrLow As Integer
    End Structure

    Public Structure SafeDischargeItems
        Dim dblConfExtTim As Double
        Dim dblConfExtSlewHigh As Double
        Dim dblConfExtSlewLow As Double
        Dim dblConfExtVoltHigh As Double
        Dim dblConfExtVoltLow As Double
        Dim dblConfExtCurrLimHigh As Double
        Dim dblConfExtCurrLimLow As Double
        Dim dblConfExtVoltThrHigh As Double
        Dim dblConfExtVoltThrLow As Double
        Dim dblConfExtCurrThrHigh As Double
        Dim dblConfExtCurrThrLow As Double
    End Structure


#End Region

    ''' <summary>
    ''' CTRL_NONE to CTRL_PAUSE take 0 to 3, the numbers listed in the comment on pcProgramCtrl.
    ''' </summary>
    Public Enum ProgramCtrlNum
        CTRL_NONE = 0 'NONE
        CTRL_START            'START flag
        CTRL_STOP             'STOP flag
        CTRL_PAUSE            'PAUSE flag
    End Enum

    Private Delegate Sub ProgramEndDelegate()

    Structure ProgramManage
        Dim pcProgramCtrl As ProgramCtrlNum       '0-none, 1-start(Run Mode), 2-stop,3-pause,
        Dim intMode As Integer
        Dim intIndex As Integer
        Dim intIndexEnd As Integer
        Dim intIndexEnd2 As Integer
        Dim lngLoop As Long
        Dim lngLoopEnd As Long
        Dim lngLap As Long
        Dim dblSlew As Double
        Dim blnSrpgStop As Boolean              'Busy flag 

    End Structure

    Structure ProgramRow
        Dim dblPreset As Double
        Dim intCtrl As Integer
        Dim dblTime As Double

    End Structure

    Public Structure SendReq
        Dim Cmd As String
        Dim State As SendStateNum
    End Structure

#Region "Send Request Register(SEND_REQESTS)"
    ''' <summary>
    ''' Setting commands take 0 to 41 in declaration order, below FUNCTION_END = 100. Adding a
    ''' member inside an implicit run shifts every later member of that run, while explicitly valued
    ''' members stay put.
    ''' </summary>
    Public Enum SendStateNum
        'SET POINT----------------------------------------
        'Voltage Slew Rise
        VOLT_SLEW_RIS = 0
        'Voltage Slew Fall
        VOLT_SLEW_FALL
        'Current slew Rise
        CURR_SLEW_RIS
        'Current Slew Fall
        CURR_SLEW_FALL
        'Method of output voltage setting for Analog
        VOLT_EXT_SOUR
        'Voltage Range Auto/Manual
        VOLT_EXT_RANG
        'Method of output Current setting for Analog
        CURR_EXT_SOUR
        'Current Range Auto/Manual
        CURR_EXT_RANG
        'Prog Mode
        SYST_CONF_GEN_INP
        'Config General
        SYST_CONF_GEN
        'Config General Application
        SYST_CONF_GEN_PO1
        'Config General Slew Rate
        SYST_CONF_GEN_PO2
        'Config General Slew Rate
        SYST_CONF_GEN_PO3
        'Config General UVL,LVL Rproctection
        SYST_CONF_GEN_PO4
        'Config General Slew Rate
        SYST_CONF_GEN_PO5
        'Resistance Internal
        RES_INT
        'Isolation Mode
        SYST_CONF_AISL
        'Output turn ON mode
        OUTP_PON
        'Keeping Remote Auto/Manual
        SYST_KLOC_MODE
        'IP Address supernet
        SYST_COMM_LAN_IPAD1
        'IP Address supernet
        SYST_COMM_LAN_IPAD2
        'IP Address supernet
        SYST_COMM_LAN_IPAD3
        'IP Address supernet
        SYST_COMM_LAN_IPAD4
        'Subnet mask
        SYST_COMM_LAN_SMAS
        'Gateway address supernet
        SYST_COMM_LAN_GAT1
        'Gateway address supernet
        SYST_COMM_LAN_GAT2
        'Gateway address supernet
        SYST_COMM_LAN_GAT3
        'Gateway address supernet
        SYST_COMM_LAN_GAT4
        'IP Port No.
        SYST_COMM_LAN_PORT
        'Contactor control
        CONT_PERM_MODE
        'External Trip Mode
        SYST_CONF_EXT_TRIP

        'Hardware Limit Safe Discharge
        SYST_CONF_EXT_TIM
        SYST_CONF_EXT_SLEW_HIGH
        SYST_CONF_EXT_SLEW_LOW
        SYST_CONF_EXT_VOLT_HIGH
        SYST_CONF_EXT_VOLT_LOW
        SYST_CONF_EXT_CURR_LIM_HIGH
        SYST_CONF_EXT_CURR_LIM_LOW
        SYST_CONF_EXT_VOLT_THR_HIGH
        SYST_CONF_EXT_VOLT_THR_LOW
        SYST_CONF_EXT_CURR_THR_HIGH
        SYST_CONF_EXT_CURR_THR_LOW

        '------------------------------------------------------
        'Sequence Enum End
        FUNCTION_END = 100

        'Signal flow identification---------------------------
        'Waiting for acknowledge
        WAIT_ACK = 200
        '-----------------------------------------------------

        'GET Measurements Request-----------------------------
        'Actual Voltage acquisition
        REQ_MEAS_VOLT
        'Actual Current acquisition
        REQ_MEAS_CURR
        'Actual Power acquisition
        REQ_MEAS_POW
        'Actual operating mode acquisition
        REQ_MEAS_STAT
        REQ_MEAS_RUN_STAT
        '------------------------------------------------------

        'GET Device information Request-----------------------
        REQ_IDN
        REQ_PARA
        REQ_OUT
        REQ_MODE
        REQ_FREE
        ''' <summary>
        ''' REQ_PMODE is pinned to 118, outside the run from WAIT_ACK = 200 (REQ_MEAS_VOLT 201 to
        ''' REQ_FREE 210). ACK_ON is given 211 explicitly, so numbering continues after 210 instead
        ''' of at 119.
        ''' </summary>
        REQ_PMODE = 118
        '------------------------------------------------------

        'Universal confirmaiton response----------------------
        'Output function on answer
        ACK_ON = 211
        'Output function off answer
        ACK_OFF
        '------------------------------------------------------

        'GET Range, Limit, Resolution, Slew,  Request-----------------------
        'Get Voltage Range 
        REQ_VOLT_RANG
        'Get Current Range 
        REQ_CURR_RANG
        'Get Voltage Max 
        REQ_VOLT_MAX
        'Get Voltage Set point 
        REQ_VOLT
        'Get Current Max 
        REQ_CURR_MAX
        'Get Current Min 
        REQ_CURR_MIN
        'Get Current Set point 
        REQ_CURR
        'Get Power Max 
        REQ_POW_MAX
        'Get Power Min 
        REQ_POW_MIN
        'Get Power Set point 
        REQ_POW
        'Get Resistance Max 
        REQ_RES_MAX
        'Get Resistance Min 
        REQ_RES_MIN
        'Get Resistance Set point 
        REQ_RES
        'Get Under Voltage Limit Max 
        REQ_UVL_MAX
        'Get Under Voltage Limit Min 
        REQ_UVL_MIN
        'Get Under Voltage Limit  
        REQ_UVL
        'Get Lower Voltage Limit Max 
        REQ_LVL_MAX
        'Get Lower Voltage Limit Min 
        REQ_LVL_MIN
        'Get Lower Voltage Limit  
        REQ_LVL
        'Get Source Current Limit Max 
        REQ_SoCL_MAX
        'Get Source Current Limit Min 
        REQ_SoCL_MIN
        'Get Source Current Limit  
        REQ_SoCL
        'Get Sink Current Limit Max 
        REQ_SiCL_MAX
        'Get Sink Current Limit Min 
        REQ_SiCL_MIN
        'Get Sink Current Limit  
        REQ_SiCL
        'Get Source Power Limit Max 
        REQ_SoPL_MAX
        'Get Source Power Limit Min 
        REQ_SoPL_MIN
        'Get Source Power Limit  
        REQ_SoPL
        'Get Sink Power Limit Max 
        REQ_SiPL_MAX
        'Get Sink Power Limit Min 
        REQ_SiPL_MIN
        'Get Sink Power Limit  
        REQ_SiPL
        'Get Over Voltage Protection Max 
        REQ_OVP_MAX
        'Get Over Voltage Protection Min 
        REQ_OVP_MIN
        'Get Over Voltage Protection  
        REQ_OVP
        'Get Source Over Current Protection Max 
        REQ_SoOCP_MAX
        'Get Source Over Current Protection Min 
        REQ_SoOCP_MIN
        'Get Source Over Current Protection  
        REQ_SoOCP
        'Get Sink Over Current Protection Max 
        REQ_SiOCP_MAX
        'Get Sink Over Current Protection Min 
        REQ_SiOCP_MIN
        'Get Sink Over Current Protection  
        REQ_SiOCP
        'Get Source Over Power Protection Max 
        REQ_SoOPP_MAX
        'Get Source Over Power Protection Min 
        REQ_SoOPP_MIN
        'Get Source Over Power Protection  
        REQ_SoOPP
        'Get Sink Over Power Protection Max 
        REQ_SiOPP_MAX
        'Get Sink Over Power Protection Min 
        REQ_SiOPP_MIN
        'Get Sink Over Power Protection  
        REQ_SiOPP

        'Get Internal Resistance Max 
        REQ_RES_INT_MAX
        'Get Voltage Rise Slew Max 
        REQ_VOLT_SLEW_RIS_MAX
        'Get Voltage Rise Slew Min 
        REQ_VOLT_SLEW_RIS_MIN
        'Get Current Rise Slew Max 
        REQ_CURR_SLEW_RIS_MAX
        'Get Current Rise Slew Min 
        REQ_CURR_SLEW_RIS_MIN
        '------------------------------------------------------

        'GET Program Request-----------------------
        REQ_PROG
        REQ_PROG_HEAD
        REQ_PROG_SEL
        REQ_PROG_ROW
        REQ_PROG_STOP
        REQ_PROG_LOOP
        '------------------------------------------------------

        'SET Program Request-----------------------
        SET_PROG_PRE
        SET_PROG
        SET_PROG_HEAD
        SET_PROG_DEL
        SET_PROG_ROW
        '------------------------------------------------------
        'SET Range
        SET_VOLT_RANG
        SET_CURR_RANG

        'SET Output
        OUTP_ON
        'RUN Program
        PROG_RUN

        REQ_PRES
        SET_UVL
        SET_LVL


        CONT_PERM_COND

        SET_LOCAL

        ''' <summary>
        ''' REQ_OPT restarts at 300. The run from ACK_ON = 211 ends at SET_LOCAL = 283, leaving 16
        ''' unused values, so more than 16 new members there would collide with REQ_OPT and the
        ''' members after it.
        ''' </summary>
        REQ_OPT = 300
        REQ_CONT_PERM_MODE


        ''' <summary>
        ''' Starts at 302. Each safe-discharge item gets a MIN then MAX pair, ending at 323.
        ''' </summary>
        REQ_SYST_CONF_EXT_TIM_MIN
        REQ_SYST_CONF_EXT_TIM_MAX
        REQ_SYST_CONF_EXT_SLEW_HIGH_MIN
        REQ_SYST_CONF_EXT_SLEW_HIGH_MAX
        REQ_SYST_CONF_EXT_SLEW_LOW_MIN
        REQ_SYST_CONF_EXT_SLEW_LOW_MAX
        REQ_SYST_CONF_EXT_VOLT_HIGH_MIN
        REQ_SYST_CONF_EXT_VOLT_HIGH_MAX
        REQ_SYST_CONF_EXT_VOLT_LOW_MIN
        REQ_SYST_CONF_EXT_VOLT_LOW_MAX
        REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MIN
        REQ_SYST_CONF_EXT_CURR_LIM_HIGH_MAX
        REQ_SYST_CONF_EXT_CURR_LIM_LOW_MIN
        REQ_SYST_CONF_EXT_CURR_LIM_LOW_MAX
        REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MIN
        REQ_SYST_CONF_EXT_VOLT_THR_HIGH_MAX
        REQ_SYST_CONF_EXT_VOLT_THR_LOW_MIN
        REQ_SYST_CONF_EXT_VOLT_THR_LOW_MAX
        REQ_SYST_CONF_EXT_CURR_THR_HIGH_MIN
        REQ_SYST_CONF_EXT_CURR_THR_HIGH_MAX
        REQ_SYST_CONF_EXT_CURR_THR_LOW_MIN
        REQ_SYST_CONF_EXT_CURR_THR_LOW_MAX
    End Enum
#End Region

    Public Structure SoftwareLimit
        Dim blnSoftVoltLim As Boolean
        Dim dblSoftVoltMAX As Double
        Dim dblSoftVoltmin As Double
        Dim blnSoftCurrLim As Boolean
        Dim dblSoftCurrMAX As Double
        Dim dblSoftCurrmin As Double
        Dim blnSoftPowLim As Boolean
        Dim dblSoftPowMAX As Double
        Dim dblSoftPowmin As Double
        Dim blnSoftResLim As Boolean
        Dim dblSoftResMAX As Double
        Dim dblSoftResmin As Double
    End Structure

    Public Structure StopEvent

        Dim blnStopEvent_Ena As Boolean             '-   Stop Event Checkbox状態: true - Stop Event Ena
        Dim dtStartTime As Date                     '-   測定開始時刻（frmMonitor上で更新される）
        Dim blnVoltUpper_Ena As Boolean             '-   上限Voltage感知: true - Stopイベント判定に有効
        Dim dblVoltUpper As Double                  '-   上限Voltageの値（単位Double: mVolt/mAmp）
        Dim blnVoltLower_Ena As Boolean             '-   下限Voltage感知: true - Stopイベント判定に有効
        Dim blnVoltLower_Act As Boolean             '-   下限Voltage感知状態: True - 下限Voltageの値以上
        Dim dblVoltLower As Double                  '-   下限Voltageの値（単位Double: mVolt/mAmp）
        Dim blnCurrUpper_Ena As Boolean             '-   上限Current感知: true - 上限Voltageに達したあとに上限Currentが感知されたらstopイベントが発生する
        Dim dblCurrUpper As Double                  '-   上限Currentの値（単位Double: mVolt/mAmp）
        Dim blnElapsedTime_Ena As Boolean           '-   経過時間 enable
        Dim tsElapsedTime As System.TimeSpan        '-   経過時間
        ''' <summary>
        ''' A reference inside a structure, and Nothing until assigned. Copying a StopEvent copies
        ''' only the reference, so both copies drive the same Stopwatch.
        ''' </summary>
        Dim swElapsedTime As System.Diagnostics.Stopwatch  '-   経過時間用StopWatch
        Dim lngElapsedTime As Long                  '-   StopEvent定義上の経過時間（順次加算値）
    End Structure

    Structure TimeManager
        Dim lngMeas As Long
        Dim lngTmo As Long
        Dim lngDebug As Long
    End Structure

    Private Delegate Sub frmControlCloseMainDelegate()
    Private Delegate Sub frmControlClosePopupMessageDelegate()
    Private Delegate Sub frmControlcmbAddrDelegate()

#End Region

End Class
