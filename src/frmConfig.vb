' Declares the configuration form's controls, six chart series, fixed limits and edit-state flags,
' and releases the designer's component container on disposal. The series come in pairs that share
' a display name (voltage, current, power). The constructor builds every control through
' InitializeComponent, so the WithEvents fields stay Nothing until it has run.
Imports System.Windows.Forms.DataVisualization.Charting

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose even if releasing the container throws.
        Try
            ' Components are released only on explicit disposal (disposing True), not from the
            ' finalizer path, and the Nothing check covers a form with no container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSoftResMAX As System.Windows.Forms.TextBox
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents rbtnJpn As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEng As System.Windows.Forms.RadioButton
    Friend WithEvents chkAutoScale As System.Windows.Forms.CheckBox
    Friend WithEvents Label135 As System.Windows.Forms.Label
    Friend WithEvents txtSampSec As System.Windows.Forms.TextBox
    Friend WithEvents Label133 As System.Windows.Forms.Label

    ''' <summary>
    ''' Names repeat across series1/series3, series2/series4 and series5/series6, and a Chart's
    ''' Series collection rejects duplicate names, so each member of a pair must go into a different
    ''' chart.
    ''' </summary>
    Private series1 As New System.Windows.Forms.DataVisualization.Charting.Series("電圧")
    Private series2 As New System.Windows.Forms.DataVisualization.Charting.Series("電流")
    Private series3 As New System.Windows.Forms.DataVisualization.Charting.Series("電圧")
    Private series4 As New System.Windows.Forms.DataVisualization.Charting.Series("電流")
    Private series5 As New System.Windows.Forms.DataVisualization.Charting.Series("電力")
    Private series6 As New System.Windows.Forms.DataVisualization.Charting.Series("電力")


    ''' <summary>
    ''' The label X positions step by 14 pixels: 161, 175, 189.
    ''' </summary>
    Private Const LBLVOLT_LOCA_X As Integer = 161
    Private Const LBLCURR_LOCA_X As Integer = 175
    ' 2012/03/26 ↓
    Private Const LBLPOW_LOCA_X As Integer = 189

    ' ******************************************
    '//ソフトリミット設定値
    ' 2012/03/26 ↓
    ' ******************************************
    Private Const SW_LIMIT_MAX As Double = +9999.9999
    ''' <summary>
    ''' The soft limit range is symmetric, and the "4" digit constant below matches the four decimal
    ''' places of ±9999.9999.
    ''' </summary>
    Private Const SW_LIMIT_MIN As Double = -9999.9999

    '@@@<add_start>----------------------------------------------------------------------------------------------------------------------
    Private Const SW_LIMIT_DIGIT As String = "4"
    '@@@<add_end>------------------------------------------------------------------------------------------------------------------------

    Private cpConfig As New frmMain.ConfigParam
    Private strBackup As String
    Private blnfrmLoadEnd As Boolean = False
    Private blnPressEnter As Boolean = False
    Private blnTCPEdit As Boolean = False

    ' ******************************************
    '//サンプリング時間
    ' 2012/03/26 ↓
    ' ******************************************
    Private Const TIM_MEAS_LOW As Integer = 1
    ''' <summary>
    ''' The allowed sampling time runs from 1 to 65535 inclusive, so zero falls outside the range.
    ''' </summary>
    Private Const TIM_MEAS_MAX As Integer = 65535
    Private inpSampSec As Integer
    Private hdnSampSec As Integer

    ''' <summary>
    ''' InitializeComponent must run before any control field is touched.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
