' On load, the form copies digit counts and min/max limits from frmMain into its own fields, then
' builds the property display, shows the Safe Discharge group and calls Function_send.
' frmControl's address combo box stays disabled from load until FormClosing re-enables it.
Imports System.Windows.Forms

Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Functionフォーム起動時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmFunction_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'オプション値受け渡し
        intVolt_Digit = frmMain.intVoltSlew_Dig_Func
        intCurr_Digit = frmMain.intCurrSlew_Dig_Func
        intResInt_Digit = frmMain.intResInt_Dig_Func
        intVolt_min = frmMain.intVoltSlew_min_Func
        intVolt_MAX = frmMain.intVoltSlew_MAX_Func
        intCurr_min = frmMain.intCurrSlew_min_Func
        intCurr_MAX = frmMain.intCurrSlew_MAX_Func
        intResInt_min = frmMain.intResInt_min_Func
        intResInt_MAX = frmMain.intResInt_MAX_Func

        sdifMin = frmMain.sdifMin
        sdifMax = frmMain.sdifMax

        'ControlフォームのEnable変更
        frmControl.cmbAddr.Enabled = False

        ' The open button is disabled only while frmMain reports APP_OFFLINE; otherwise it keeps
        ' its designer state.
        If frmMain.intAppStat = frmMain.AppStateNum.APP_OFFLINE Then
            btnFncOpen.Enabled = False
        End If

        ' Set before Make_Function_Property and Function_send run, so both see CommandType as 0.
        CommandType = 0     '初期化時オープン禁止
        '各種プロパティ表示切替
        Make_Function_Property()

        ' Safe DischargeコントロールグループにON/OFFを反映
        Call DispSafeDischargeGroup()

        Function_send()

    End Sub

    ''' <summary>
    ''' Functionフォーム終了時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmFunction_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        'frmControl側許可
        frmControl.cmbAddr.Enabled = True

    End Sub


End Class
