' Declares the designer half of a Windows Forms dialog: paired labels and text boxes for high and
' low setting values, two combo boxes, and the state used to read and write those settings. A
' command type selects between a query and a parameter set. Two integer buffers hold received and
' outgoing values. Digit counts and min/max bounds govern value entry. The constructor builds the
' controls, and Dispose tears them down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtSystConfExtVoltThrHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtVoltThr As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtCurrLimLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtCurrLimLow As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtCurrLimHighUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtCurrLimHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtCurrLim As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtVoltLow As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtVoltHighUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtVoltHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtVolt As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtSlewLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtSlewLow As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtSlewHighUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtSlewHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtSlew As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtTimUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtTim As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtTim As System.Windows.Forms.Label
    Friend WithEvents cmbSystConfExtTrip As System.Windows.Forms.ComboBox
    Friend WithEvents lblSystConfExtTrip As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtCurrThrHigh As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltThrHigh As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtCurrLimHigh As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltHigh As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtSlewHigh As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtCurrThrLow As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltThrLow As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtCurrLimLow As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltLow As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtSlewLow As System.Windows.Forms.Label
    Friend WithEvents CmbContPermMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label

    ''' <summary>
    ''' These two constants supply the CommandStatus values, so a value can be compared against
    ''' either the constant or the matching enum member.
    ''' </summary>
    Private Const QUERY_CMD As Integer = 0
    Private Const PARAM_SET_CMD As Integer = 1

    ''' <summary>
    ''' CommandType の値：Rcv = 読出し（QUERY_CMD）、Snd = 設定（PARAM_SET_CMD）
    ''' </summary>
    Private Enum CommandStatus As Integer
        Rcv = QUERY_CMD
        Snd = PARAM_SET_CMD
    End Enum
    Private Const YLOCATION_MARGE As Integer = 30

    Private strFilePath As String
    Private strRead_Device As String

    Private blnFncRcvEnd As Boolean = False

    ''' <summary>
    ''' Declared as Integer rather than CommandStatus, so the compiler does not restrict it to the
    ''' two command values.
    ''' </summary>
    Private CommandType As Integer

    ''受信データ
    Private arrayRcvFnc(50) As Integer
    ''送信パラメータ
    Private arraySndFnc(50) As Integer

    ''' <summary>
    ''' Digit counts start at 1, and the bounds below start at 0 to 99990000, which fits well inside
    ''' Integer's range.
    ''' </summary>
    Private intVolt_Digit As Integer = 1
    Private intCurr_Digit As Integer = 1
    Private intResInt_Digit As Integer = 1

    Private intVolt_min As Integer = 0
    Private intVolt_MAX As Integer = 99990000
    Private intCurr_min As Integer = 0
    Private intCurr_MAX As Integer = 99990000
    Private intResInt_min As Integer = 0
    Private intResInt_MAX As Integer = 99990000

    ''' <summary>
    ''' 0 to 255 is the range of an unsigned 8-bit value.
    ''' </summary>
    Private int8bit_min As Integer = 0
    Private int8bit_MAX As Integer = 255

    ''安全放電設定値の最小値，上限値を表す構造体
    Public sdifMin As frmMain.SafeDischargeItemsFunction
    ''' <summary>
    ''' Both structures are Public, so code outside this form can assign the minimum and maximum
    ''' limits.
    ''' </summary>
    Public sdifMax As frmMain.SafeDischargeItemsFunction

    ''安全放電設定の表示桁数
    Private Const DIGIT_SYSTCONFEXTTIM_DIGIT As Integer = 2         ''遅延時間の桁数

    ''' <summary>
    ''' The upper and lower slew entries use different digit counts (1 versus 2), so formatting code
    ''' must pick the constant that matches the field.
    ''' </summary>
    Private Const DIGIT_SYSTCONFEXTSLEW_HIGH As Integer = 1         ''スルーレート上限の桁数
    Private Const DIGIT_SYSTCONFEXTSLEW_LOW As Integer = 2          ''スルーレート下限の桁数

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because the fields stay
    ''' Nothing until it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' disposing is False when reached from finalization, so only then are managed
            ' components skipped; the container may also be Nothing if nothing was added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
