Imports System.Threading
Imports System.Text
Imports System.Security.Cryptography
Imports System.Collections.Concurrent
Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsmiManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultLocation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFwverUpdata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFunction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX400LUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX400MUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX400HUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX800LUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX800MUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX800HUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX1600LUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX1600MUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZX1600HUpdater As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImpMeasData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImpMeasDataInt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImpMeasDataExt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNewInt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNewExt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenInt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenExt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveInt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveExt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAlarm As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' アプリケーション名
    ''' </summary>
    Public Const APP_NAME As String = "LinkAnyArts-SC2 RZ-X - "

    ''' <summary>
    ''' インターフェース(TCP/IP)
    ''' </summary>
    Public Const IF_TCPIP As Integer = 1

    Public Const PARA_MAX As Integer = 10
    ''' <summary>
    ''' Used as the upper bound of pspPS, so that array has 51 entries, index 0 through 50. An
    ''' address from 1 to 50 can be used directly as the index, and index 0 is left over.
    ''' </summary>
    Public Const DEV_ADDR_MAX As Integer = 50

    ''' <summary>
    ''' Program種別
    ''' </summary>
    Public Const PRG_OFF As Integer = 0
    Public Const PRG_STEP As Integer = 1
    Public Const PRG_SWEEP As Integer = 2

    ''' <summary>
    ''' This is an upper bound, not a count. prPrgData(PRG_ROW_MAX) therefore holds 1,048,576 rows,
    ''' index 0 through 1,048,575, and the whole array is allocated with the form.
    ''' </summary>
    Public Const PRG_ROW_MAX As Integer = 1048575
    ''' <summary>
    ''' This equals the element count of prPrgData, PRG_ROW_MAX + 1 = 1,048,576 = 2^20. Change the
    ''' two together.
    ''' </summary>
    Public Const PRG_ROW_SHOW_MAX As Integer = 1048576
    ''' <summary>
    ''' 65535 is 2^16 - 1, the largest value an unsigned 16-bit number holds.
    ''' </summary>
    Public Const PRG_LOOP_MAX As Integer = 65535
    Public Const PRG_TIME_MAX As Integer = 9999
    Public Const MEAS_COUNT_MAX As Integer = 65000

    ''' <summary>
    ''' タイマ値
    ''' </summary>
    Public Const TIM_MEAS As Integer = 40
    Public Const TIM_TMO_ADDR As Integer = 10
    Public Const TIM_TMO As Integer = 100
    Public Const TIM_MEAS_FILE As Long = 1000
    Public Const SW_MANU_SWEEP As Long = 100

    ''' <summary>
    ''' OutPut状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OUT_OFF As Integer = 0
    Public Const OUT_ON As Integer = 1

    ''' <summary>
    ''' Program状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PROG_STOP As Integer = 0
    Public Const PROG_RUN As Integer = 1

    ''' <summary>
    ''' Mode状態
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MODE_CV As Integer = 0
    Public Const MODE_CC As Integer = 1
    Public Const MODE_CP As Integer = 2
    Public Const MODE_CR As Integer = 3


    '''<summary>
    '''送信永久リトライ回数
    '''</summary>
    Public Const SEND_RETRY_MAX As Integer = 5

    '''<summary>
    '''送信永久リトライ回数(*IDNなど)
    '''</summary>
    Public Const SEND_RETRY_MAX_IDN As Integer = 4

    ''' <summary>
    ''' CONSTレジスタState 3
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CONST_BIT3 As UInteger = &H80000000UI  '(UIntegerで記載)

    ''' <summary>
    ''' CONSTレジスタState 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CONST_BIT2 As UInteger = &H40000000    '(UIntegerで記載)

    ''' <summary>
    ''' CONSTレジスタState 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CONST_BIT1 As UInteger = &H20000000    '(UIntegerで記載)

    ''' <summary>
    ''' CONSTレジスタState 0
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CONST_BIT0 As UInteger = &H10000000    '(UIntegerで記載)

    ''' <summary>
    ''' MODEレジスタState 3
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MODE_BIT3 As UInteger = &H8000000

    ''' <summary>
    ''' MODEレジスタState 2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MODE_BIT2 As UInteger = &H4000000

    ''' <summary>
    ''' MODEレジスタState 1
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MODE_BIT1 As UInteger = &H2000000

    ''' <summary>
    ''' MODEレジスタState 0
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MODE_BIT0 As UInteger = &H1000000

    ''' <summary>
    ''' MST/BSTステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MST_BST_STS As UInteger = &H40000

    ''' <summary>
    ''' RUN/STBYステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Const RUN_STS As UInteger = &H20000

    ''' <summary>
    ''' Outputステータス
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OUTPUT_STS As UInteger = &H10000

    ''' <summary>
    ''' Programステータス(PLD)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PLD As UInteger = &H2000

    ''' <summary>
    ''' Programステータス(PLC)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PLC As UInteger = &H1000

    ''' <summary>
    ''' CCレジスタONステータス(CLD)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLD As UInteger = &H800


    ''' <summary>
    ''' CCレジスタONステータス(CLC)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CLC As UInteger = &H400

    ''' <summary>
    ''' CVレジスタONステータス(CVL)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CVL As UInteger = &H200

    ''' <summary>
    ''' CVレジスタONステータス(CVH)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CVH As UInteger = &H100

    ''' <summary>
    ''' 通信異常アラーム LCD
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMM_ERR_LCD As UInteger = &H80

    ''' <summary>
    ''' 通信異常アラーム 電源
    ''' </summary>
    ''' <remarks></remarks>
    Public Const COMM_ERR_PWR As UInteger = &H40

    ''' <summary>
    ''' BSTアラームまとめ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BST_ALM As UInteger = &H20

    ''' <summary>
    ''' MBアラームまとめ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const M_B_ALM_OR As UInteger = &H10

    ''' <summary>
    ''' 初期化アラームまとめ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const INIT_ALM_OR As UInteger = &H8

    ''' <summary>
    ''' レンジ変更エラー
    ''' </summary>
    ''' <remarks></remarks>
    Public Const RNG_CHG_ERR As UInteger = &H4

    ''' <summary>
    ''' OCP
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OCP As UInteger = &H2

    ''' <summary>
    ''' OVP
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OVP As UInteger = &H1


    ''' <summary>
    ''' IL4 B (フェーズB)(bit31)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL4B_OCP As UInteger = &H80000000UI

    ''' <summary>
    ''' IL3 B (フェーズB)(bit30)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL3B_OCP As UInteger = &H40000000

    ''' <summary>
    ''' IL2 B (フェーズB)(bit29)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL2B_OCP As UInteger = &H20000000

    ''' <summary>
    ''' IL1 B (フェーズB)(bit28)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL1B_OCP As UInteger = &H10000000

    ''' <summary>
    ''' IL4 A (フェーズC)(bit27)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL4A_OCP As UInteger = &H8000000

    ''' <summary>
    ''' IL3 A (フェーズC)(bit26)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL3A_OCP As UInteger = &H4000000

    ''' <summary>
    ''' IL2 A (フェーズC)(bit25)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL2A_OCP As UInteger = &H2000000

    ''' <summary>
    ''' IL1 A (フェーズC)(bit24)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL1A_OCP As UInteger = &H1000000

    ''' <summary>
    ''' Ivオーバーカレントアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iv_OCP As UInteger = &H800000

    ''' <summary>
    ''' Iuオーバーカレントアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iu_OCP As UInteger = &H400000

    ''' <summary>
    ''' 出力オーバーカレントアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iout_OCP As UInteger = &H200000

    ''' <summary>
    ''' Vpn2オーバーボルテージアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vpn2_OVP As UInteger = &H80000

    ''' <summary>
    ''' Vpn1オーバーボルテージアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vpn1_OVP As UInteger = &H40000

    ''' <summary>
    ''' Vbiasボルテージアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vbias_OVP As UInteger = &H20000

    ''' <summary>
    ''' Vcオーバーボルテージアラーム
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vc_OVP As UInteger = &H10000


    ''' <summary>
    ''' OTP(Over Temperature Prot) ここから
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OTP As UInteger = &H8000

    ''' <summary>
    ''' ヒューズチェック
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FUSE_CHECK As UInteger = &H4000

    ''' <summary>
    ''' EXT.TRIP IN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const EXT_TRIP_IN As UInteger = &H2000

    ''' <summary>
    ''' DRV2_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV2_ALM As UInteger = &H1000

    ''' <summary>
    ''' DRV1_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV1_ALM As UInteger = &H800

    ''' <summary>
    ''' DSP_WDT_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DSP_WDT_ALM As UInteger = &H400

    ''' <summary>
    ''' CHOPB_PWM_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CHOPB_PWM_ALM As UInteger = &H100

    ''' <summary>
    ''' CHOPA_PWM_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CHOPA_PWM_ALM As UInteger = &H80

    ''' <summary>
    ''' LLC_PWM_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LLC_PWM_ALM As UInteger = &H40

    ''' <summary>
    ''' INV_BHW_MCW_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const INV_PWM_ALM As UInteger = &H20

    ''' <summary>
    ''' LOW_5VA_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VA_ALM As UInteger = &H10

    ''' <summary>
    ''' LOW_5VF2_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VF2_ALM As UInteger = &H8

    ''' <summary>
    ''' LOW_5VF3_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VF3_ALM As UInteger = &H4

    ''' <summary>
    ''' LOW_15VA_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_15VA_ALM As UInteger = &H2

    ''' <summary>
    ''' LOW_24V_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_24V_ALM As UInteger = &H1

    'ここから Alramregister 2
    ''' <summary>
    ''' ALM_MC1_OFF_ACK
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC1_OFF_ACK As UInteger = &H80000000UI

    ''' <summary>
    ''' ALM_MC1_ON_ACK
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC1_ON_ACK As UInteger = &H40000000

    ''' <summary>
    ''' ALM_CHG_VPN_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_CHG_VPN_ERR As UInteger = &H20000000

    ''' <summary>
    ''' ALM_LLC_VOLT_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LLC_VOLT_ERR As UInteger = &H10000000

    ''' <summary>
    ''' ALM_VEQ_VOLT_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VEQ_VOLT_ERR As UInteger = &H8000000

    ''' <summary>
    ''' ALM_MC2_OFF_ACK
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC2_OFF_ACK As UInteger = &H4000000

    ''' <summary>
    ''' ALM_MC2_ON_ACK
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC2_ON_ACK As UInteger = &H2000000

    ''' <summary>
    ''' ALM_INV_VREF_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_INV_VREF_ERR As UInteger = &H1000000

    ''' <summary>
    ''' ALM_E2P_READ_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_E2P_READ_ERR As UInteger = &H800000

    ''' <summary>
    ''' ALM_E2P_WRITE_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_E2P_WRITE_ERR As UInteger = &H400000

    ' reserved

    ' reserved

    ''' <summary>
    ''' ALM_INPUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_INPUT As UInteger = &H200000

    ''' <summary>
    ''' ALM_LOST_PHASE
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LOST_PHASE As UInteger = &H100000

    ''' <summary>
    ''' ALM_PHASE
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_PHASE As UInteger = &H80000

    ''' <summary>
    ''' ALM_DELTA_FREQ
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_DELTA_FREQ As UInteger = &H40000

    ''' <summary>
    ''' ALM_PSP_DET
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_PSP_DET As UInteger = &H20000

    ''' <summary>
    ''' ALM_SLP_DET
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_SLP_DET As UInteger = &H10000

    ''' <summary>
    ''' HW_ALM_DET
    ''' </summary>
    ''' <remarks></remarks>
    Public Const HW_ALM_DET As UInteger = &H8000

    ' reserverd

    ''' <summary>
    ''' PLL_UNLOCKED_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PLL_UNLOCKED_ALM As UInteger = &H400

    ' reserved
    'reserved

    ''' <summary>
    ''' EXT_ON_IN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const EXT_ON_IN As UInteger = &H100

    'reserved

    ''' <summary>
    ''' FAN_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FAN_ALM As UInteger = &H40

    'reserved


    'ここから Alramregister3
    ''' <summary>
    '''BM_REC_TOUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BM_REC_TOUT As UInteger = &H8

    ''' <summary>
    ''' BM_CRC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BM_CRC_ERR As UInteger = &H4

    ''' <summary>
    ''' MB_REC_TOUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MB_REC_TOUT As UInteger = &H2

    ''' <summary>
    ''' MB_CRC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const MB_CRC_ERR As UInteger = &H1

    'ここからAlram register4
    ''' <summary>
    ''' ALM_VUW_OVP(フェーズUV間OVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VUW_OVP As UInteger = &H80000000UI

    ''' <summary>
    ''' ALM_VWV_OVP(フェーズWV間OVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VWV_OVP As UInteger = &H40000000

    ''' <summary>
    ''' ALM_IU_OCP(フェーズU OCP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_IU_OCP As UInteger = &H20000000

    ''' <summary>
    ''' ALM_IV_OCP(フェーズV OCP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_IV_OCP As UInteger = &H10000000

    ''' <summary>
    ''' ALM_VPN1_LVP(LVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VPN1_LVP As UInteger = &H8000000

    ''' <summary>
    ''' ALM_VPN2_LVP(LVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VPN2_LVP As UInteger = &H4000000

    ''' <summary>
    ''' ALM_VC_OVP(OVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VC_OVP As UInteger = &H2000000

    ''' <summary>
    ''' ALM_VSENSE_OVP(OVP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VSENSE_OVP As UInteger = &H1000000

    ''' <summary>
    ''' ALM_IOUT_OCP(OCP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_IOUT_OCP As UInteger = &H800000

    ''' <summary>
    ''' ALM_IOUT_LCP(OCP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_IOUT_LCP As UInteger = &H400000

    ''' <summary>
    ''' ALM_OUT_OPP(OPP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OUT_OPP As UInteger = &H200000

    ''' <summary>
    ''' ALM_OUT_LPP(LPP)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OUT_LPP As UInteger = &H100000

    ' 後半16ビットはフェーズ外ため、割愛する

    'ここからSLAM register
    ''' <summary>
    ''' SLP_POWER_FAIL_VUW
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_POWER_FAIL_VUW As UInteger = &H8000

    ''' <summary>
    ''' SLP_POWER_FAIL_VWV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_POWER_FAIL_VWV As UInteger = &H4000

    ''' <summary>
    ''' SLP_POWER_FAIL_VVU
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_POWER_FAIL_VVU As UInteger = &H2000

    ''' <summary>
    ''' SLP_OVR_VUW
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_OVR_VUW As UInteger = &H1000

    ''' <summary>
    ''' SLP_OVR_VWV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_OVR_VWV As UInteger = &H800

    ''' <summary>
    ''' SLP_OVR_VVU
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_OVR_VVU As UInteger = &H400

    ''' <summary>
    ''' SLP_UVR_VUW
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_UVR_VUW As UInteger = &H200

    ''' <summary>
    ''' SLP_UVR_VWV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_UVR_VWV As UInteger = &H100

    ''' <summary>
    ''' SLP_UVR_VVU
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_UVR_VVU As UInteger = &H80

    ''' <summary>
    ''' SLP_OFR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_OFR As UInteger = &H40

    ''' <summary>
    ''' SLP_UFR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_UFR As UInteger = &H20

    ''' <summary>
    ''' SLP_PASSIVE_ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_PASSIVE_ID As UInteger = &H10

    ''' <summary>
    ''' SLP_ACTIVE_ID
    ''' </summary>
    ''' <remarks></remarks>
    Public Const SLP_ACTIVE_ID As UInteger = &H8

    ' reserved
    ' reserved
    ' reserved

    ''' <summary>
    ''' RESTART_STS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const RESTART_STS As UInteger = &H80000000UI

    ''' <summary>
    ''' STANDBY_STARTUP
    ''' </summary>
    ''' <remarks></remarks>
    Public Const STANDBY_STARTUP As UInteger = &H40000000

    ''' <summary>
    ''' ACDC_STS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ACDC_STS As UInteger = &H20000000

    ''' <summary>
    ''' WAIT_STS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const WAIT_STS As UInteger = &H10000000


    'ここからAlram register5
    ''' <summary>
    ''' XT_TRIP_IN_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const XT_TRIP_IN_N As UInteger = &H80000000UI

    ''' <summary>
    ''' DRV_D_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV_D_ALM_N As UInteger = &H40000000

    ''' <summary>
    ''' DRV_C_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV_C_ALM_N As UInteger = &H20000000

    ''' <summary>
    ''' DRV_B_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV_B_ALM_N As UInteger = &H10000000

    ''' <summary>
    ''' DRV_A_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV_A_ALM_N As UInteger = &H8000000

    ''' <summary>
    ''' CPU_FW_ALM_DAT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CPU_FW_ALM_DAT As UInteger = &H4000000

    ''' <summary>
    ''' CPU_WDT_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CPU_WDT_ALM As UInteger = &H2000000

    ''' <summary>
    ''' BAL_PWM_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BAL_PWM_ALM As UInteger = &H1000000

    ''' <summary>
    ''' CHOP_PWM_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const CHOP_PWM_ALM As UInteger = &H800000

    ''' <summary>
    ''' LLC_PWM_ALM_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LLC_PWM_ALM_2 As UInteger = &H400000

    ''' <summary>
    ''' INV_PWM_ALM_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const INV_PWM_ALM_2 As UInteger = &H200000

    ''' <summary>
    ''' LOW_5V2C_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5V2C_ALM As UInteger = &H100000

    ''' <summary>
    ''' LOW_5VA_ALM_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VA_ALM_2 As UInteger = &H80000

    ''' <summary>
    ''' LOW_5VF2_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VF2_ALM_N As UInteger = &H40000

    ''' <summary>
    ''' LOW_15VA_ALM_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_15VA_ALM_2 As UInteger = &H20000

    ''' <summary>
    ''' LOW_24V_ALM_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_24V_ALM_N As UInteger = &H10000

    ''' <summary>
    ''' IL4_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL4_OCP_N As UInteger = &H8000

    ''' <summary>
    ''' IL3_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL3_OCP_N As UInteger = &H4000

    ''' <summary>
    ''' IL2_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL2_OCP_N As UInteger = &H2000

    ''' <summary>
    ''' IL1_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const IL1_OCP_N As UInteger = &H1000

    ''' <summary>
    ''' Iv_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iv_OCP_N As UInteger = &H800

    ''' <summary>
    ''' Iu_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iu_OCP_N As UInteger = &H400

    ''' <summary>
    ''' Iout_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Iout_OCP_N As UInteger = &H200

    ''' <summary>
    ''' Ibal_OCP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Ibal_OCP_N As UInteger = &H100

    ''' <summary>
    ''' LOW_5VB_LV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const LOW_5VB_LV As UInteger = &H80

    ''' <summary>
    ''' Vpn2B_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vpn2B_OVP_N As UInteger = &H40

    ''' <summary>
    ''' Vpn2A_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vpn2A_OVP_N As UInteger = &H20

    ''' <summary>
    ''' Vpc_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vpc_OVP_N As UInteger = &H10

    ''' <summary>
    ''' Vcn_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vcn_OVP_N As UInteger = &H8

    ''' <summary>
    ''' Vbias_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vbias_OVP_N As UInteger = &H4

    ''' <summary>
    ''' Vc12B_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vc12B_OVP_N As UInteger = &H2

    ''' <summary>
    ''' Vc12A_OVP_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const Vc12A_OVP_N As UInteger = &H1

    'ここからAlram register2
    ''' <summary>
    ''' PWR_CONT_FPGA_UPDATE
    ''' </summary>
    ''' <remarks></remarks>
    Public Const PWR_CONT_FPGA_UPDATE As UInteger = &H10000000
    ''' <summary>
    ''' INV_PROC_OVER_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const INV_PROC_OVER_ALM As UInteger = &H1000000
    ''' <summary>
    ''' P_OUT_TX_FAULT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const P_OUT_TX_FAULT As UInteger = &H800000
    ''' <summary>
    ''' P_IN_TX_FAULT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const P_IN_TX_FAULT As UInteger = &H400000
    ''' <summary>
    ''' S_OUT_TX_FAULT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const S_OUT_TX_FAULT As UInteger = &H200000
    ''' <summary>
    ''' S_IN_TX_FAULT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const S_IN_TX_FAULT As UInteger = &H100000
    ''' <summary>
    ''' P_OUT_LOS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const P_OUT_LOS As UInteger = &H80000
    ''' <summary>
    ''' P_IN_LOS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const P_IN_LOS As UInteger = &H40000
    ''' <summary>
    ''' S_OUT_LOS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const S_OUT_LOS As UInteger = &H20000
    ''' <summary>
    ''' S_IN_LOS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const S_IN_LOS As UInteger = &H10000
    ''' <summary>
    ''' HW_ALM_DAT_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const HW_ALM_DAT_N As UInteger = &H8000
    ''' <summary>
    ''' OTP3_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OTP3_N As UInteger = &H4000
    ''' <summary>
    ''' OTP2_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OTP2_N As UInteger = &H2000
    ''' <summary>
    ''' OTP1_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OTP1_N As UInteger = &H1000
    ''' <summary>
    ''' EMG_IN_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const EMG_IN_N As UInteger = &H800
    ''' <summary>
    ''' DRV0L_ALM
    ''' </summary>
    ''' <remarks></remarks>
    Public Const DRV0L_ALM As UInteger = &H400
    ''' <summary>
    ''' FUSE_ACK
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FUSE_ACK As UInteger = &H200
    ''' <summary>
    ''' FAN_STS_OUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FAN_STS_OUT As UInteger = &H100
    ''' <summary>
    ''' FAN_STS_CHOP
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FAN_STS_CHOP As UInteger = &H80
    ''' <summary>
    ''' FAN_STS_LLC
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FAN_STS_LLC As UInteger = &H40
    ''' <summary>
    ''' FAN_STS_INV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const FAN_STS_INV As UInteger = &H20
    ''' <summary>
    ''' BOOSTER_ERROR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const BOOSTER_ERROR As UInteger = &H10
    ''' <summary>
    '''B_REC_TOUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const B_REC_TOUT As UInteger = &H8
    ''' <summary>
    ''' B_CRC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const B_CRC_ERR As UInteger = &H4
    ''' <summary>
    ''' M_REC_TOUT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const M_REC_TOUT As UInteger = &H2
    ''' <summary>
    ''' M_CRC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const M_CRC_ERR As UInteger = &H1

    'ここからAlram register4
    ''' <summary>
    ''' ALM_DELTA_FREQ_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_DELTA_FREQ_2 As UInteger = &H8000000

    ''' <summary>
    ''' ALM_OVP_VRMS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VRMS As UInteger = &H4000000

    ''' <summary>
    ''' ALM_LVP_VRMS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VRMS As UInteger = &H2000000

    ''' <summary>
    ''' ALM_OFP_5060
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OFP_5060 As UInteger = &H1000000

    ''' <summary>
    ''' ALM_UFP_5060
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_UFP_5060 As UInteger = &H800000

    ''' <summary>
    ''' ALM_ICP_5060
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_ICP_5060 As UInteger = &H400000

    ''' <summary>
    ''' ALM_ICA_5060
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_ICA_5060 As UInteger = &H200000

    ''' <summary>
    ''' ALM_OVP_VUW
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VUW As UInteger = &H100000

    ''' <summary>
    ''' ALM_OVP_VWV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VWV As UInteger = &H80000

    ''' <summary>
    ''' ALM_OCP_IU
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OCP_IU As UInteger = &H40000

    ''' <summary>
    ''' ALM_OCP_IV
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OCP_IV As UInteger = &H20000

    ''' <summary>
    ''' ALM_LVP_VPC
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VPC As UInteger = &H10000

    ''' <summary>
    ''' ALM_LVP_VCN
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VCN As UInteger = &H8000

    ''' <summary>
    ''' ALM_LVP_VPN2A
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VPN2A As UInteger = &H4000

    ''' <summary>
    ''' ALM_LVP_VPN2B
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VPN2B As UInteger = &H2000

    ''' <summary>
    ''' ALM_INV_STARTUP_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_INV_STARTUP_ERR As UInteger = &H1000

    ''' <summary>
    ''' ALM_MC1_OFF_ACK_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC1_OFF_ACK_2 As UInteger = &H800

    ''' <summary>
    ''' ALM_MC1_ON_ACK_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC1_ON_ACK_2 As UInteger = &H400

    ''' <summary>
    ''' ALM_PHASE_LOST
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_PHASE_LOST As UInteger = &H200

    ''' <summary>
    ''' ALM_PHASE_SYNC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_PHASE_SYNC_ERR As UInteger = &H100

    ''' <summary>
    ''' ALM_INPUT_VOLT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_INPUT_VOLT As UInteger = &H80

    ''' <summary>
    ''' ALM_VPN1_CHG_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VPN1_CHG_ERR As UInteger = &H40

    'reserved

    ''' <summary>
    ''' ALM_INV_VRIF_ERR_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_INV_VREF_ERR_2 As UInteger = &H10

    ''' <summary>
    ''' ALM_E2P_READ_ERR_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_E2P_READ_ERR_2 As UInteger = &H8

    ''' <summary>
    ''' ALM_E2P_WRITE_ERR_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_E2P_WRITE_ERR_2 As UInteger = &H4

    'reserved

    'ここからAlram register5
    ''' <summary>
    ''' ALM_TEMP1_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_TEMP1_ERR As UInteger = &H10

    ''' <summary>
    ''' ALM_TEMP2_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_TEMP2_ERR As UInteger = &H8

    ''' <summary>
    ''' ALM_TEMP3_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_TEMP3_ERR As UInteger = &H4

    ''' <summary>
    ''' ALM_TEMP4_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_TEMP4_ERR As UInteger = &H2

    ''' <summary>
    ''' ALM_LVP_VBIAS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LVP_VBIAS As UInteger = &H80000000UI

    ''' <summary>
    ''' ALM_OVP_VC12A
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VC12A As UInteger = &H40000000

    ''' <summary>
    ''' ALM_OVP_VC12B
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VC12B As UInteger = &H20000000

    ''' <summary>
    ''' ALM_OVP_VSENS
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OVP_VSENS As UInteger = &H10000000

    ''' <summary>
    ''' ALM_OCP_IOUT_P
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OCP_IOUT_P As UInteger = &H8000000

    ''' <summary>
    ''' ALM_OCP_IOUT_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OCP_IOUT_N As UInteger = &H4000000

    ''' <summary>
    ''' ALM_OPP_POUT_P
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OPP_POUT_P As UInteger = &H2000000

    ''' <summary>
    ''' ALM_OPP_POUT_N
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_OPP_POUT_N As UInteger = &H1000000

    ''' <summary>
    ''' ALM_MC2_OFF_ACK_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC2_OFF_ACK_2 As UInteger = &H800000

    ''' <summary>
    ''' ALM_MC2_ON_ACK_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MC2_ON_ACK_2 As UInteger = &H400000

    ''' <summary>
    ''' ALM_LLC_A_VOLT_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LLC_A_VOLT_ERR As UInteger = &H200000

    ''' <summary>
    ''' ALM_LLC_B_VOLT_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_LLC_B_VOLT_ERR As UInteger = &H100000

    ''' <summary>
    ''' ALM_VEQ_VOLT_ERR_2
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VEQ_VOLT_ERR_2 As UInteger = &H80000

    ''' <summary>
    ''' ALM_VOLT_RANG_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_VOLT_RANG_ERR As UInteger = &H40000

    ''' <summary>
    ''' ALM_CURR_RANG_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_CURR_RANG_ERR As UInteger = &H20000

    ''' <summary>
    ''' ALM_MB_CON_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MB_CON_ERR As UInteger = &H10000

    ''' <summary>
    ''' ALM_P_NUM_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_P_NUM_ERR As UInteger = &H8000

    ''' <summary>
    ''' ALM_S_NUM_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_S_NUM_ERR As UInteger = &H4000

    ''' <summary>
    ''' ALM_MB_CPR_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MB_CPR_ERR As UInteger = &H2000

    ''' <summary>
    ''' ALM_BST_PS_FAULT
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_PS_FAULT As UInteger = &H1000

    ''' <summary>
    ''' ALM_UNIT_TYPE_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_UNIT_TYPE_ERR As UInteger = &H800

    ''' <summary>
    ''' ALM_MST_PS_REVERSE
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MST_PS_REVERSE As UInteger = &H400

    ''' <summary>
    ''' ALM_MST_P_REC_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MST_P_REC_ERR As UInteger = &H200

    ''' <summary>
    ''' ALM_MB_NUM_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_MB_NUM_ERR As UInteger = &H100

    ''' <summary>
    ''' ALM_BST_DET
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_DET As UInteger = &H80

    'reserved
    'reserved
    'reserved
    'reserved

    ''' <summary>
    ''' ALM_BST_MC1_OK_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_MC1_OK_ERR As UInteger = &H8

    ''' <summary>
    ''' ALM_BST_INV_OK_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_INV_OK_ERR As UInteger = &H4

    ''' <summary>
    ''' ALM_BST_VEQ_OK_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_VEQ_OK_ERR As UInteger = &H2

    ''' <summary>
    ''' ALM_BST_MC2_OK_ERR
    ''' </summary>
    ''' <remarks></remarks>
    Public Const ALM_BST_MC2_OK_ERR As UInteger = &H1

    ''' <summary>
    ''' AES暗号化 初期化ベクター
    ''' </summary>
    ''' <remarks></remarks>
    Private Const AES_IV As String = "<AES_IV_16CHARS>"

    ''' <summary>
    ''' AES暗号化 キー
    ''' </summary>
    ''' <remarks></remarks>
    Private Const AES_KEY As String = "<AES_KEY_16CHAR>"

    ''' <summary>
    ''' ラインフラグ（Flag Option)
    ''' </summary>
    ''' <remarks></remarks>
    Public Const OPT_BIT3 As UInteger = &H4
    ''' <summary>
    ''' OPT_BIT2 is bit 1 and OPT_BIT1 is bit 0; the digit in each name is one above the bit
    ''' position. Test a bit with (uintOptRes And OPT_BIT2) &lt;&gt; 0, or several bits at once with
    ''' OPT_BIT2 Or OPT_BIT1.
    ''' </summary>
    Public Const OPT_BIT2 As UInteger = &H2
    Public Const OPT_BIT1 As UInteger = &H1

    ''' <summary>
    ''' パネル操作可能フラグFalse=有,Trueは無(UI to Dialog)
    ''' </summary>
    ''' <remarks></remarks>
    Public blnControl_Ena As Boolean = False

    ''' <summary>
    ''' Voltage入力ステップ値
    ''' </summary>
    ''' <remarks></remarks>
    Public dblVoltStep As Decimal

    ''' <summary>
    ''' Current入力ステップ値
    ''' </summary>
    ''' <remarks></remarks>
    Public dblCurrStep As Decimal

    ''' <summary>
    ''' Power入力ステップ値
    ''' </summary>
    ''' <remarks></remarks>
    Public dblPowStep As Decimal


    ''' <summary>
    ''' Program出力OFF有効無効チェックボックス状態
    ''' </summary>
    ''' <remarks></remarks>
    Public blnProgOutp As Boolean = My.Settings("chkProgStop")

    ''' <summary>
    ''' Program出力OFF有効無効チェックボックス押下フラグ
    ''' </summary>
    ''' <remarks></remarks>
    Public blnProgBtnOn As Boolean = False
    ''' <summary>
    ''' 通信系
    ''' </summary>
    ''' <remarks></remarks>
    Private epHost As System.Net.IPEndPoint

    Private sockClient As System.Net.Sockets.Socket

    ''' <summary>
    ''' Receive and send each get their own state object, so a receive and a send in flight at the
    ''' same time never share one.
    ''' </summary>
    Private soClientRcv As New StateObject
    Private soClientSnd As New StateObject

    Private sbRcvData As New MyStringBuilder

    ''' <summary>
    ''' ConcurrentQueue lets several threads enqueue without a lock, and requests come out in the
    ''' order they were added.
    ''' </summary>
    Private qSend As New ConcurrentQueue(Of SendReq)

    ''' <summary>
    ''' With no initializer this starts at the SendStateNum value 0.
    ''' </summary>
    Private ssnStat As SendStateNum
    ''' <summary>
    ''' 送信中のコマンド文字列（応答が問い合わせの答えか設定の応答かを見分ける）
    ''' </summary>
    Private strSndCmd As String = ""
    ''' <summary>
    ''' The measurement cycle starts at REQ_MEAS_VOLT rather than at the enum's zero value.
    ''' </summary>
    Private ssnMeas As SendStateNum = SendStateNum.REQ_MEAS_VOLT

    Private intRetry As Integer = 0
    Private blnRcvTimeOut As Boolean = False

    ''' <summary>
    ''' All five events start unsignaled, so the first WaitOne on each blocks until Set is called. A
    ''' ManualResetEvent stays signaled and releases every waiter until Reset, so each must be Reset
    ''' before it can hold back the next wait.
    ''' </summary>
    Private receiveDone As New ManualResetEvent(False)
    Private sendReady As New ManualResetEvent(False)
    Private respDevice As New ManualResetEvent(False)
    Private fileReady As New ManualResetEvent(False)
    Private respLocal As New ManualResetEvent(False)
    ''' <summary>
    ''' These threads are only created here, not started. A Thread can be started once; calling
    ''' Start again throws ThreadStateException, so running one a second time needs a new Thread
    ''' object. They are foreground threads unless IsBackground is set, and a foreground thread
    ''' still running keeps the process alive after the form closes.
    ''' </summary>
    Private thDataSend As New Thread(AddressOf DataSend)
    Private thCtrlMan As New Thread(AddressOf ControlManager)
    Private thInitSeq As New Thread(AddressOf InitialSequence)
    Private thMeasFile As New Thread(AddressOf MeasFile)
    ''' <summary>
    ''' This one is Public, so code outside this form can start or join it, and the single-start
    ''' rule applies there as well.
    ''' </summary>
    Public thSetLocal As New Thread(AddressOf SetLocal)


    ''' <summary>
    ''' 状態管理用
    ''' </summary>
    ''' <remarks></remarks>
    Private pspPS(DEV_ADDR_MAX) As PowerSupplyProperty
    ''' <summary>
    ''' Mode CV, CC, CP, CR状態格納
    ''' </summary>
    ''' <remarks></remarks>
    Private sbPsStatus As New Text.StringBuilder(64)

    ''' <summary>
    ''' 局所的に使用する
    ''' </summary>
    ''' <remarks></remarks>
    Private intDevAddr As Integer = 1

    ''' <summary>
    ''' Program用配列
    ''' </summary>
    ''' <remarks></remarks>
    Private prPrgData(PRG_ROW_MAX) As ProgramRow

    ''' <summary>
    ''' Programメインウィンドウ管理
    ''' </summary>
    ''' <remarks></remarks>
    Private pmPrgManage As ProgramManage

    ''' <summary>
    ''' Time管理
    ''' </summary>
    ''' <remarks></remarks>
    Private tmManage As TimeManager

    ''' <summary>
    ''' アプリケーシ日状態
    ''' </summary>
    ''' <remarks></remarks>
    Public intAppStat As AppStateNum = AppStateNum.APP_INIT

    ''' <summary>
    ''' コンフィグパラメータ
    ''' </summary>
    ''' <remarks></remarks>
    Private cpConfig As ConfigParam

    ''' <summary>
    ''' 測定ファイル名
    ''' </summary>
    ''' <remarks></remarks>
    Public mfLogData As MeasureFile

    ''' <summary>
    ''' 各種Stop系イベント封入
    ''' </summary>
    ''' <remarks></remarks>
    Private seStopEvent As StopEvent

    ''' <summary>
    ''' Software Limit 
    ''' </summary>
    Public SWLimit As SoftwareLimit

    ''' <summary>
    ''' for funcion status bar
    ''' </summary>
    ''' <remarks></remarks>
    Public Function_Num As SendStateNum = SendStateNum.VOLT_SLEW_RIS
    Public strSlewVolt_Max As String = "0"
    Public strSlewCurr_Max As String = "0"
    Public strDevice_Info As String = ""
    Public intVoltSlew_MAX_Func As Integer = 99990000
    Public intVoltSlew_min_Func As Integer = 0
    Public intVoltSlew_Dig_Func As Integer = 1
    Public intCurrSlew_MAX_Func As Integer = 99990000
    Public intCurrSlew_min_Func As Integer = 0
    Public intCurrSlew_Dig_Func As Integer = 1
    Public intResInt_MAX_Func As Integer = 99990000
    Public intResInt_min_Func As Integer = 0
    Public intResInt_Dig_Func As Integer = 1

    ''' <summary>
    ''' 実行ファイルパス名
    '''</summary>
    Private strfilepath As New StringBuilder(1024)

    Public sdifMin As SafeDischargeItemsFunction
    Public sdifMax As SafeDischargeItemsFunction

    ''' <summary>
    ''' プログラムステップ時間計測用
    ''' </summary>
    ''' <remarks></remarks>
    Private swProgram As Stopwatch = Stopwatch.StartNew()

    ''' <summary>
    ''' メインタイマ用
    ''' </summary>
    ''' <remarks></remarks>
    Private swMainTimer As Stopwatch = Stopwatch.StartNew()

    ''' <summary>
    ''' プログラムファイル名用
    ''' </summary>
    ''' <remarks></remarks>
    Private sbProgramFileName As New Text.StringBuilder(1024)

    ''' <summary>
    ''' アプリケーション起動時のデータ受信状況
    ''' </summary>
    Private blnAckOff As Boolean = False

    '20110517 INSERT START ***************************************************************************************************************
    ''' <summary>
    ''' 自動接続用QueryVISAハンドル
    ''' </summary>
    Public strTrialInst As String

    ''' <summary>
    ''' 自動接続用IPアドレス配列
    ''' </summary>
    Public arrayIPAddr() As String

    ''' <summary>
    ''' 自動接続用ポート番号配列
    ''' </summary>
    Public arrayPortNum() As String

    '200140329 INSRT START ***********************************************************************************************************************
    ''' <summary>
    ''' 取得した計算機の日付
    ''' </summary>
    ''' <remarks></remarks>
    Public lngsaveDateTime As Long
    '200140329 INSRT E N D *************************************************************************************************************************

    '20110525 呼び出し元の言語設定
    Public strOSlang As String = System.Globalization.CultureInfo.CurrentCulture.Name.ToString

    ' 次へ
    Public strDialogtxt As String

    ''' <summary>
    ''' 押されたボタンの選択によるリターン値
    ''' </summary>
    Public blnDialogYN As Boolean
    '20110517 INSERT END ***************************************************************************************************************


    ''' <summary>
    ''' 最大プログラム行数
    ''' </summary>
    Public intProgRows As Integer = 1000

    Public intPreEddProg As Integer
    Public intPreEddMode As Integer
    Public intPreEddModeExt As Integer

    ''' <summary>
    ''' プログラム送信フラグ
    ''' </summary>
    Public blnSndProg As Boolean

    ''' <summary>
    ''' 送信データ
    ''' </summary>
    Public byteSndData() As Byte

    ''' <summary>
    ''' プログラムデータ受信用
    ''' </summary>
    Private byteRcvData() As Byte

    ''' <summary>
    ''' プログラムデータヘッダーがすでに受信されたか否か
    ''' </summary>
    Private blnRcvHead As Boolean

    ''' <summary>
    ''' プログラムデータヘッダー配列用変数
    ''' </summary>
    Public strProgHead As String

    ''' <summary>
    ''' プログラムデータサイズ
    ''' </summary>
    Public intProgDataSize As Integer

    '20110706 問い合せ回数変数
    Private intRcvRetryProg1 As Integer
    ''' <summary>
    ''' These Integer fields, like intRcvRetryProg1, have no initializer and start at 0.
    ''' </summary>
    Private intRcvRetryProg2 As Integer
    Private intRcvRetryProg3 As Integer
    Private intRcvRetryProg4 As Integer
    Private intRcvRetryProg5 As Integer
    Private intRcvRetryProg6 As Integer
    Private intRcvRetryProg7 As Integer
    Private intRcvRetryProg8 As Integer
    Private intRcvRetryProg9 As Integer
    Private intRcvRetryProg10 As Integer
    Private intRcvRetryProg11 As Integer
    Private intRcvRetryProg12 As Integer
    Private intRcvRetryProg13 As Integer
    Private intRcvRetryProg14 As Integer
    Private intRcvRetryProg15 As Integer
    Private intRcvRetryProg16 As Integer
    Private intRcvRetryProg17 As Integer
    Private intRcvRetryProg18 As Integer
    Private intRcvRetryProg19 As Integer
    Private intRcvRetryProg20 As Integer

    ''' <summary>
    ''' Program Value格納文字列
    ''' </summary>
    ''' <remarks></remarks>
    Public strProgArray1() As String
    ''' <summary>
    ''' These arrays, like strProgArray1, are Nothing until they are assigned. Reading Length or an
    ''' element before then throws NullReferenceException.
    ''' </summary>
    Public strProgArray2() As String
    Public strProgArray3() As String
    Public strProgArray4() As String
    Public strProgArray5() As String
    Public strProgArray6() As String
    Public strProgArray7() As String
    Public strProgArray8() As String
    Public strProgArray9() As String
    Public strProgArray10() As String
    Public strProgArray11() As String
    Public strProgArray12() As String
    Public strProgArray13() As String
    Public strProgArray14() As String
    Public strProgArray15() As String
    Public strProgArray16() As String
    Public strProgArray17() As String
    Public strProgArray18() As String
    Public strProgArray19() As String
    Public strProgArray20() As String


    '20110907 Monitor Prog Index
    Public txtMonProgIndex As String = "0"

    '20110907 Monitor Exec Number
    Public txtMonProgCycle As String = "Loop"

    ''' <summary>
    ''' StopEvent ->RUNへの遷移時の前回状態格納
    ''' </summary>
    ''' <remarks></remarks>
    Public strPreRunStatus As String

    ''' <summary>
    ''' データ入力異常時の行数
    ''' </summary>
    ''' <remarks></remarks>
    Public intErrRowNum As Integer

    ''' <summary>
    ''' Prog# Editに設定済みかどうか判定変数
    ''' </summary>
    ''' <remarks></remarks>
    Public blnProgUpdate As Boolean

    ''' <summary>
    ''' Program ViewがActiveかどうかの判定変数
    ''' </summary>
    ''' <remarks></remarks>
    Public blnW_View As Boolean

    ''' <summary>
    ''' Message Language flag Japanese:true Englich False
    ''' </summary>
    ''' <remarks></remarks>
    Public blnMsgLng As Boolean = My.Settings("MsgLng")

    ''' <summary>
    ''' スタートボタンが押されてからのタイムスパン
    ''' </summary>
    ''' <remarks></remarks>
    Public tspnElapsedTime As System.TimeSpan

    ''' <summary>
    ''' Real Time View date&time
    ''' </summary>
    ''' <remarks></remarks>
    Private lngpreDateTime As Long

    Private intRealTimeViewCount As Integer = 0

    ''' <summary>
    ''' Limitのための変数
    ''' </summary>
    ''' <remarks></remarks>
    Private dblPreUvl As Double
    ''' <summary>
    ''' Limitのための変数
    ''' </summary>
    ''' <remarks></remarks>
    Private dblPreLvl As Double

    ''' <summary>
    ''' 20110117 内部ファイル名保存 NO SAVE時の処理用
    ''' </summary>
    Private strIntFileName As String = "untitled"

    ''' <summary>
    ''' 20110117 外部ファイル名保存 NO SAVE時の処理用
    ''' </summary>
    Private strExtFileName As String = "untitled"

    '20110407 Import Type 0:Standard 1:Burst
    ''' <summary>
    ''' インポート時のCSVフォーマット形式  0:Standard 1:Burst
    ''' </summary>
    Public intImportType As Integer = 0

    ''' <summary>
    ''' 外部コントロールボックス設定
    ''' </summary>
    Public blnExtCont As Boolean = False
    Public intExtContType As Integer = 0
    Public blnExtContStanbyStartup As Boolean = False

    ''' <summary>
    ''' 機種
    ''' </summary>
    Public intEquipmentModel As EquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW

    ''' <summary>
    ''' 各種タイマー処理中OPT判定で利用する
    ''' </summary>
    Private blnOptSupport As Boolean = False

    ''' <summary>
    ''' OPT判別のラインフラグレジスタ
    ''' </summary>
    Public uintOptRes As UInteger

    ''' <summary>
    ''' フロントパネルのアラームアクノレッジボタン表示更新時を短くする
    ''' </summary>
    Public blnAlarmOccurring As Boolean = False

    Private blnEndSetLocal As Boolean = False

#Region "API宣言"

    ''' <summary>
    ''' Win32 message. Sending it with wParam 0 stops a window from redrawing, and a nonzero wParam
    ''' lets it redraw again. After redrawing resumes, the window has to be invalidated or
    ''' refreshed, or the changes made in between stay unpainted.
    ''' </summary>
    Public Const WM_SETREDRAW As Integer = &HB

#End Region

    ''' <summary>
    ''' Every field initializer in this class runs before InitializeComponent, so none of them may
    ''' touch a control. The My.Settings reads, the 1,048,576-row program array, the five threads
    ''' and both stopwatches all come into being here, when the form is constructed, not when it
    ''' loads.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even when components.Dispose throws.
        Try
            ' Owned components are released only when disposing is True. When it is False the call
            ' comes from the finalizer, and other managed objects must not be touched. components
            ' stays Nothing when the designer placed no component needing it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal runs last so this form's own components are released while the form is
            ' still intact.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
