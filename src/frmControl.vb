' Partial half of the power-supply control window's form class, holding the control fields, layout
' constants and working state that the form's handlers share, plus the disposal and construction
' code. The constructor runs InitializeComponent to build the controls before any handler can
' fire, and Dispose tears down the component container before the base form. Program rows, per-row
' voltage, time and mode values and three string columns are kept in parallel arrays of equal
' length. The fixed-point time settings come in two precisions, one with two decimals and one with
' one.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmControl
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's own handle and resources are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and managed objects such
            ' as the container must not be touched then; a Nothing container means no components
            ' were ever added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the form's Handles clauses attach to these controls, and Friend exposes them
    ''' to other code in the same assembly.
    ''' </summary>
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtScrollRow As System.Windows.Forms.TextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents rbtnExternal As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnInternal As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    ''' <summary>
    ''' Column objects for the program DataGridView; changing or removing one also changes the
    ''' columns the grid shows and what handlers that read cells by column see.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TabProgOpt As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnPrgView2 As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dummyUvl As System.Windows.Forms.TextBox
    Friend WithEvents dummyLvl As System.Windows.Forms.TextBox

    '-----------------------------------------------------------------------------------------------------
    '定数定義領域
    '-----------------------------------------------------------------------------------------------------
    'OVP,OCPインディケータ/パネルLED位置
    Private Const intOvpPointX As Int32 = 227   'インディケータパネル上のOVPパネルLED位置
    ''' <summary>
    ''' The text label is drawn 6 pixels left of and 9 pixels below its LED (227 - 221 = 6, 99 - 90
    ''' = 9); keep this offset if the LED position moves.
    ''' </summary>
    Private Const intOvpPointY As Int32 = 90    'インディケータパネル上のOVPパネルLED位置
    Private Const intOvpPointTextX As Int32 = 221   'インディケータパネル上のOVPパネルLEDのテキスト位置
    Private Const intOvpPointTextY As Int32 = 99    'インディケータパネル上のOVPパネルLEDのテキスト位置

    Private Const intOcpPointX As Int32 = 227   'インディケータパネル上のOCPパネルLED位置
    Private Const intOcpPointY As Int32 = 90    'インディケータパネル上のOCPパネルLED位置
    ''' <summary>
    ''' Same text offset as the OVP label: 6 pixels left of and 9 pixels below its LED.
    ''' </summary>
    Private Const intOcpPointTextX As Int32 = 221   'インディケータパネル上のOCPパネルLEDのテキスト位置
    Private Const intOcpPointTextY As Int32 = 99    'インディケータパネル上のOCPパネルLEDのテキスト位置

    '-----------------------------------------------------------------------------------------------------
    '変数定義領域
    '-----------------------------------------------------------------------------------------------------
    Public pspCtrl As frmMain.PowerSupplyProperty ' 制御ウィンドウ表示用の構造体宣言
    Private pmCtrl As frmMain.ProgramManage ' プログラム制御管理変数
    ''' <summary>
    ''' VB array bounds are inclusive, so 1048575 gives 1,048,576 rows indexed 0 to 1048575, all
    ''' allocated when the form is created.
    ''' </summary>
    Public prCtrl(1048575) As frmMain.ProgramRow ' プログラム格納用の構造体

    Private dblVolt As Double = 0 'メータ表示電圧用変数
    Private dblCurr As Double = 0 'メータ表示電流用変数
    Private dblPow As Double = 0  'メータ表示電力用変数
    Private dblRes As Double = 0  'メータ表示抵抗用変数
    Private dblDeltaR As Double = 0 'ΔR

    Private dblOvp As Double = 0 'OVP設定値用変数

    Private dblPocp As Double = 0 'PoCP設定値用変数
    Private dblNocp As Double = 0 'NoCP設定値用変数

    Private dblPopp As Double = 0 'PoPP設定値用変数
    Private dblNopp As Double = 0 'NoPP設定値用変数

    Public dblUvl As Double = 0 'UVL設定値用変数
    Public dblLvl As Double = 0 'LVL設定値用変数

    Private dblPcl As Double = 0 'PCL設定値用変数
    Private dblNcl As Double = 0 'NCL設定値用変数

    Private dblPpl As Double = 0 'PPL設定値用変数
    Private dblNpl As Double = 0 'NPL設定値用変数



    Private intLoop As Integer = 0 'ループカウンタ

    Private strFormat As String 'テキスト書式設定用変数
    Private dblMAX As Double 'テキスト最大値設定用変数
    Private dblmin As Double 'テキスト最小値設定用変数
    Private dblSWLim_MAX As Double '使用しない
    Private dblSWLim_min As Double '使用しない
    Private blnSWLim_Ena As Boolean  '使用しない


    Private intDevAddr As Int32 = 1 'デバイスアドレス(ステータスバーに表示)
    Private intPreDevAddr As Int32 = 1 '前回のデバイスアドレス(ステータスバーに表示)

    Private intCmbdisCnt As Int32 = 0 'コンボボックス選択カウンタ

    '-----------------------------------------------------------------------------------------------------
    '変数定義領域
    '-----------------------------------------------------------------------------------------------------
    Public blnCellValueChangeDisable As Boolean = False 'イベントのチェック用
    Public intSystemMode As Int32 = 0 'システムパネル用のモード選択
    Public udVoltMax As Double = 0 '現在のセルの電圧最大値を設定
    Public hdnVoltVal As Double = 0 'argVoltのために用意した変数
    Public udCurrMax As Double = 0 '現在のセルの電流最大値を設定
    Public hdnCurrVal As Double = 0 'argCurrのために用意した変数
    Public udDeltaRMax As Double = 0 '現在のセル設定ΔRの上限値
    Public hdnDeltaRVal As Double = 0 'argΔRのために用意した変数
    Public udPowMax As Double = 0 '現在のセルの電力最大値を設定
    Public hdnPowVal As Double = 0 'argPowのために用意した変数
    Public blnPauseClick As Boolean = False 'マウスクリックイベントのフラグ
    Public blnImportBeforeChk As Boolean = False   'データインポート中検知フラグ
    ''' <summary>
    ''' Starts at -1, a value no array index can take.
    ''' </summary>
    Public intIntProgNum As Integer = -1 'DATA Samplingで使用するプログラム番号

    ''' <summary>
    ''' True means the first of the two pages is selected, which is the state a new form starts in.
    ''' </summary>
    Private blnSelectTab0 As Boolean = True  'ページ1/2選択フラグ
    Private intSelectTab As Integer = 0 'タブ選択用取得値格納変数

    Public blnPrerbtnVRange As Boolean = False  '選択中の電圧レンジ
    Public blnPrerbtnCRange As Boolean = False  '選択中の電流レンジ

    ''' <summary>
    ''' Values start at 1, so a zero AcdcStateNum is not one of the four named states.
    ''' </summary>
    Public Enum AcdcStateNum        '交流電源 S1～S4
        ACDC_STATE1 = 1       'スタンバイ
        ACDC_STATE2 = 2       '起動
        ACDC_STATE3 = 3       '動作中
        ACDC_STATE4 = 4       '遮断
    End Enum
    ''' <summary>
    ''' A new form starts in the standby state S1 until its handlers move it on.
    ''' </summary>
    Public eAcdcState As AcdcStateNum = AcdcStateNum.ACDC_STATE1

    'ON,OFFボタン押下フラグ
    Public blnPressingBtnStartUp As Boolean = False
    Public blnPressingBtnStandby As Boolean = False

    Private dlgPopupMsg As dlgMessage     'メッセージダイアログ

    Public intPrecmbOpeMode As Int32 = 0 '一つ前に選択していた動作パターンを格納
    Public intPrecmbSelProgNum As Int32 = 0 '一つ前に選択していたプログラムナンバーを格納


    Public intCol As Int32 = 0 '統計グラフへの行列間移動のために使用(カラム)
    Public intRow As Int32 = 0 '統計グラフへの行列間移動のために使用（ロウ）


    ''' <summary>
    ''' Matches an optional sign followed by at least one digit or dot, for example "-12.5" or "+3";
    ''' an empty string fails because + needs at least one character. The pattern checks only the
    ''' characters present, so text that passes still has to be parsed as a number.
    ''' </summary>
    Public number As System.Text.RegularExpressions.Regex = New System.Text.RegularExpressions.Regex("^[+-]?[0-9.]+$")

    ''' <summary>
    ''' Same bound as prCtrl, so any row index valid for the program array is also valid for the
    ''' voltage, time and mode arrays.
    ''' </summary>
    Public arrayDGVolt(1048575) As Double 'DatagridView選択時の各セルの電圧/時間参照用配列
    Public arrayDGTime(1048575) As Double 'DatagridView選択時の各セルの電圧/時間参照用配列

    Public arrayDGMode(1048575) As Double

    Public ProgMode As Integer = 0 'おそらく不要
    Public intProgEnd As Integer = 0 '手動停止時のストップ位置を格納

    Public SelectRow As Integer 'Datagridviewの未選択時にも使う

    Public blnCheckCell As Boolean = True 'CheckCell関数内のCase Elseで１回のみ発動の制御も

    Private blnDownCtrV As Boolean = False 'ProgValueDialogで使う
    Private blnInCellDataCheck As Boolean = False 'DataGridView1_CellValueChanged から CellDataCheck を実行中

    '-----------------------------------------------------------------------------------------------------
    '定数定義
    '-----------------------------------------------------------------------------------------------------
    Private dblInternalTimeMax As Double = 9999.99 '設定時間最大を設定
    Private dblInternalTimeMin As Double = 0.01 '設定時間最小を設定
    Private strInternalTimeFormat As String = "0.00" 'テキスト書式設定用変数
    ''' <summary>
    ''' Scale factor matching the two decimals above: 0.01 × 100 = 1 and 9999.99 × 100 = 999999, so
    ''' every allowed time maps to a whole number of steps.
    ''' </summary>
    Private intInternalMagnification As Int32 = 100

    ''' <summary>
    ''' One-decimal time limits, 0.1 to 9999.9, shown with "0.0"; unlike the internal settings above
    ''' these are constants and cannot be changed at run time.
    ''' </summary>
    Private Const dbl_TIME_MAX As Double = 9999.9 '設定時間最大
    Private Const dbl_TIME_MIN As Double = 0.1 '設定時間最小
    Private Const dbl_TIME_FORMAT As String = "0.0" '書式設定用
    '-----------------------------------------------------------------------------------------------------
    '変数定義
    '-----------------------------------------------------------------------------------------------------
    Public blnIntEdit As Boolean '内部プログラムは入力可能/不可能を表す(True/False)
    Public blnExtEdit As Boolean '外部プログラムは入力可能/不可能を表す(True/False)
    Private mintOutputMode As Int16
    '-----------------------------------------------------------------------------------------------------
    '外部プログラム生成過程
    '-----------------------------------------------------------------------------------------------------
    Public DataGridCol0(1048575) As String
    Public DataGridCol1(1048575) As String
    Public DataGridCol2(1048575) As String

    ''' <summary>
    ''' In VB, field initializers such as the arrays and the regex run before the rest of the
    ''' constructor body, so they already exist when InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
