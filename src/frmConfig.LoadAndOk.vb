' Fills the configuration screen from frmMain's cpConfig and My.Settings, lets the user edit a
' list of TCP/IP destinations, and writes everything back when OK is pressed. Load and btnOk_Click
' mirror each other. Both use the same settings keys, the same control names built from string
' parts (Soft+Volt+MAX, Lbl+Prog+Frm+Col and so on) and the same "ip:port,ip:port" text, so
' renaming a control or key on only one side breaks the round trip. Adding or editing a
' destination opens frmConfigTCP after blnTCPEdit is set, and frmConfigTCP passes its result back
' through TCPIP_Set.
Partial Public Class frmConfig
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies every stored value into a control. The text boxes, check boxes and color labels
    ''' filled here serve as the working copy that btnOk_Click later reads back.
    ''' </summary>
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '変数宣言
        'TCP/IP設定の格納インデックス取得用
        Dim strTemp As String
        Dim j As Int32
        Dim p As Int32
        Dim n As Int32
        Dim k As Int32
        Dim c As Int32

        '-設定画面起動
        'パラメータ取得
        frmMain.GetConfig(cpConfig)

        'ファイル保存-ファイル名入力
        txtFilePath.Text = cpConfig.strFilePath
        txtSampSec.Text = cpConfig.intSampSec.ToString

        ' hdnSampSec holds the sampling seconds apart from the text box, and btnOk_Click saves
        ' this field rather than txtSampSec.Text.
        hdnSampSec = cpConfig.intSampSec

        'データ保存可否を反映
        Select Case cpConfig.blnFileSave
            'データ保存可能でないならば
            Case False
                ' With saving off, the path box, browse button, sampling field and their labels
                ' are disabled as one group. Case True re-enables exactly the same group.
                chkFileSave.Checked = False
                txtFilePath.Enabled = False
                btnSelect.Enabled = False
                Label7.Enabled = False
                txtSampSec.Enabled = False
                Label133.Enabled = False
                Label135.Enabled = False
            'データ保存可能であるならば
            Case True
                chkFileSave.Checked = True
                txtFilePath.Enabled = True
                btnSelect.Enabled = True
                Label7.Enabled = True
                txtSampSec.Enabled = True
                Label133.Enabled = True
                Label135.Enabled = True
        End Select

        'ソフトリミット
        chkSoftVoltLim.Checked = My.Settings.Item("chkSoftVoltLim")
        chkSoftCurrLim.Checked = My.Settings.Item("chkSoftCurrLim")
        chkSoftPowLim.Checked = My.Settings.Item("chkSoftPowLim")
        chkSoftResLim.Checked = My.Settings.Item("chkSoftResLim")

        ' A limit box is filled only when its Ena flag is set, so a disabled side stays blank, and
        ' btnOk_Click turns a blank box back into Ena = False. Values show four decimals, so 12.5
        ' appears as 12.5000.
        If CBool(My.Settings.Item("SoftVoltMAXEna")) = True Then

            txtSoftVoltMAX.Text = CType(My.Settings.Item("SoftVoltMAX"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftVoltminEna")) = True Then

            txtSoftVoltmin.Text = CType(My.Settings.Item("SoftVoltmin"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftCurrMAXEna")) = True Then

            txtSoftCurrMAX.Text = CType(My.Settings.Item("SoftCurrMAX"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftCurrminEna")) = True Then

            txtSoftCurrmin.Text = CType(My.Settings.Item("SoftCurrmin"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftPowMAXEna")) = True Then

            txtSoftPowMAX.Text = CType(My.Settings.Item("SoftPowMAX"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftPowminEna")) = True Then

            txtSoftPowmin.Text = CType(My.Settings.Item("SoftPowmin"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftResMAXEna")) = True Then

            txtSoftResMAX.Text = CType(My.Settings.Item("SoftResMAX"), Decimal).ToString("F4")

        Else

        End If

        If CBool(My.Settings.Item("SoftResminEna")) = True Then

            txtSoftResmin.Text = CType(My.Settings.Item("SoftResmin"), Decimal).ToString("F4")

        Else

        End If


        ' Each swatch label's BackColor stores the current color, and btnOk_Click saves these
        ' BackColor values.
        LblProgFrmCol.BackColor = CType(My.Settings.Item("ProgFrmCol"), Color)
        LblProgBackCol.BackColor = CType(My.Settings.Item("ProgBackCol"), Color)
        LblProgGridCol.BackColor = CType(My.Settings.Item("ProgGridCol"), Color)
        LblProgVoltCol.BackColor = CType(My.Settings.Item("ProgVoltCol"), Color)
        LblProgCurrCol.BackColor = CType(My.Settings.Item("ProgCurrCol"), Color)
        LblProgPowCol.BackColor = CType(My.Settings.Item("ProgPowCol"), Color)

        LblRealFrmCol.BackColor = CType(My.Settings.Item("RealFrmCol"), Color)
        LblRealBackCol.BackColor = CType(My.Settings.Item("RealBackCol"), Color)
        LblRealGridCol.BackColor = CType(My.Settings.Item("RealGridCol"), Color)
        LblRealVoltCol.BackColor = CType(My.Settings.Item("RealVoltCol"), Color)
        LblRealCurrCol.BackColor = CType(My.Settings.Item("RealCurrCol"), Color)
        LblRealPowCol.BackColor = CType(My.Settings.Item("RealPowCol"), Color)

        ' The setting holds comma-separated ip:port pairs, one grid row each. The row count is the
        ' comma count plus one, so "a:1,b:2" (7 characters, 6 once the comma is removed) gives 7 -
        ' 6 + 1 = 2 rows.
        strTemp = My.Settings.Item("TCPIPSettings").ToString
        c = strTemp.IndexOf(",")
        n = strTemp.IndexOf(":")
        p = 0
        j = 0
        '設定数だけ行を追加
        dgvTCPSettings.RowCount = strTemp.Length - strTemp.Replace(",", "").Length + 1

        '設定値に,が無い(初期値は無し)時の動作
        If c = -1 Then
            'IPアドレス、ポートを設定に反映
            dgvTCPSettings.Item(0, 0).Value = strTemp.Substring(0, n)
            ' With no comma there is a single entry, split at its first colon, so "a:1" gives "a"
            ' and "1".
            dgvTCPSettings.Item(1, 0).Value = strTemp.Substring(n + 1, strTemp.Length - n - 1)
        Else
            ' p marks the start of the current pair and c its closing comma, while k is the
            ' position just after that comma. For "a:1,b:2", c = 3 gives row 0 the values "a" and
            ' "1". No comma follows k = 4, so row 1 takes the remainder, "b" and "2".
            Do While 1
                k = c + ",".Length
                If k >= strTemp.Length Then Exit Do

                'IPアドレス、ポートを設定に反映
                dgvTCPSettings.Item(0, j).Value = strTemp.Substring(p, c - p - (c - strTemp.IndexOf(":", p)))
                dgvTCPSettings.Item(1, j).Value = strTemp.Substring(strTemp.IndexOf(":", p) + 1, c - strTemp.IndexOf(":", p) - 1)
                j = j + 1

                If strTemp.IndexOf(",", k) = -1 Then
                    dgvTCPSettings.Item(0, j).Value = strTemp.Substring(k, strTemp.Length - k - (strTemp.Length - strTemp.IndexOf(":", k)))
                    dgvTCPSettings.Item(1, j).Value = strTemp.Substring(strTemp.IndexOf(":", k) + 1, strTemp.Length - strTemp.IndexOf(":", k) - 1)
                    Exit Do
                End If
                ' Middle pairs advance here. For "a:1,b:2,c:3", p becomes 4 and c becomes 7, so
                ' row 1 gets "b" and "2" and the final branch gives row 2 "c" and "3".
                p = c + 1
                '[,]文字位置取得
                c = strTemp.IndexOf(",", k)
            Loop
        End If

        'Chart背景色設定
        Chart1.BackColor = LblProgFrmCol.BackColor
        ' The sample charts take their colors from the swatch labels loaded above, so they preview
        ' the saved colors.
        Chart1.ChartAreas(0).BackColor = LblProgBackCol.BackColor
        Chart1.ChartAreas(0).AxisX.MinorGrid.LineColor = LblProgGridCol.BackColor
        Chart1.ChartAreas(0).AxisY.MinorGrid.LineColor = LblProgGridCol.BackColor

        'Chart背景色設定
        Chart2.BackColor = LblRealFrmCol.BackColor
        Chart2.ChartAreas(0).BackColor = LblRealBackCol.BackColor
        Chart2.ChartAreas(0).AxisX.MinorGrid.LineColor = LblRealGridCol.BackColor
        Chart2.ChartAreas(0).AxisY.MinorGrid.LineColor = LblRealGridCol.BackColor

        '背景色常時表示
        ColorDialog1.FullOpen = True

        TreeView1.Select()

        'プログラムモード設定値ロード
        progview_setting()
        'リアルモード設定値ロード
        realview_setting()

        '2010/12/15　オートスケール切り替え シミュレーションモード対応
        chkAutoScale.Checked = My.Settings.Item("ProgAutoScale")

        '言語指定状況を反映
        If frmMain.blnMsgLng = True Then

            rbtnJpn.Checked = True
        Else

            rbtnEng.Checked = True

        End If

        ' Set only after every control above has been filled.
        blnfrmLoadEnd = True     'TextChange内の動作の即時実行を止める

    End Sub

    ''' <summary>
    ''' frmConfigTCP の結果を接続先一覧へ反映する。追加（blnTCPEdit = False）は行を足す。
    ''' </summary>
    Public Sub TCPIP_Set(ByVal intRow As Integer, ByVal strIp As String, ByVal strPort As String)
        ' In add mode the intRow argument is ignored and replaced by the index of a newly appended
        ' row. In edit mode it has to be an existing row index.
        If blnTCPEdit = False Then intRow = dgvTCPSettings.Rows.Add()
        dgvTCPSettings.Item(0, intRow).Value = strIp
        dgvTCPSettings.Item(1, intRow).Value = strPort
    End Sub

    '----- 追加：新しい行として frmConfigTCP を開く（TopMost のモードレス画面で、OK/Cancel で自分を Dispose する） -----
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' When frmConfigTCP reports back, this flag makes TCPIP_Set append a row instead of
        ' overwriting one.
        blnTCPEdit = False
        frmConfigTCP.Show()
    End Sub

    '----- 編集：選択行を frmConfigTCP に渡して開く -----
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        blnTCPEdit = True
        With dgvTCPSettings.CurrentRow
            ' frmConfigTCP receives the current row's index and cell values and later returns that
            ' index to TCPIP_Set, so the same row is overwritten.
            frmConfigTCP.TCPIPSetting_Edit(.Index, .Cells(0).Value, .Cells(1).Value)
        End With
        frmConfigTCP.Show()
    End Sub

    '----- 削除：選択行を消す（起動時は先頭の接続先を使うので、最後の1行は残す） -----
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If dgvTCPSettings.RowCount > 1 Then dgvTCPSettings.Rows.RemoveAt(dgvTCPSettings.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' OK：Load が読んだ設定をすべて書き戻して保存し、動作中のプログラムへ渡してから閉じる。
    ''' 接続先一覧は次回起動時（InitializeSequence）から使われる。
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim strTemp As String
        'ShowWav の番号（0=V 1=A 2=W 3=A+W 4=V+W 5=V+A 6=全部）を V=1,A=2,W=4 の和で引く
        Dim intWav() As Integer = {0, 0, 1, 5, 2, 4, 3, 6}

        'ファイル保存
        cpConfig.strFilePath = txtFilePath.Text
        cpConfig.intSampSec = hdnSampSec
        cpConfig.blnFileSave = chkFileSave.Checked
        ' The file settings go to the running frmMain and also to My.Settings, so the current
        ' session and the next start both see them.
        frmMain.SetConfig(cpConfig)
        My.Settings.FilePath = cpConfig.strFilePath
        My.Settings.SampSec = cpConfig.intSampSec
        My.Settings.FileSave = cpConfig.blnFileSave

        'ソフトリミット（空欄はその側を無効にし、範囲の端の値を入れる）
        For Each s As String In {"Volt", "Curr", "Pow", "Res"}
            ' Controls.Find searches nested containers and (0) takes the first match, so each
            ' composed name must exist on the form.
            My.Settings("chkSoft" & s & "Lim") = CType(Me.Controls.Find("chkSoft" & s & "Lim", True)(0), CheckBox).Checked
            For Each m As String In {"MAX", "min"}
                strTemp = Me.Controls.Find("txtSoft" & s & m, True)(0).Text
                My.Settings("Soft" & s & m & "Ena") = (strTemp <> "")
                ' A blank box stores the range end, SW_LIMIT_MAX or SW_LIMIT_MIN, together with
                ' Ena = False, and Load then leaves that box blank. Any other text is converted
                ' with CDbl.
                My.Settings("Soft" & s & m) = If(strTemp = "", If(m = "MAX", SW_LIMIT_MAX, SW_LIMIT_MIN), CDbl(strTemp))
            Next
        Next

        'TCP/IP設定（ip:port,ip:port）
        strTemp = ""
        For j As Integer = 0 To dgvTCPSettings.RowCount - 1
            ' Every row except the first is preceded by a comma, which produces the format Load
            ' parses.
            strTemp &= If(j = 0, "", ",") & dgvTCPSettings.Item(0, j).Value & ":" & dgvTCPSettings.Item(1, j).Value
        Next
        My.Settings.TCPIPSettings = strTemp

        'ビューアの色（色見本の BackColor）と表示波形、オートスケール
        For Each v As String In {"Prog", "Real"}
            For Each c As String In {"Frm", "Back", "Grid", "Volt", "Curr", "Pow"}
                ' Each color is read from the swatch label whose name matches the one Load wrote
                ' to.
                My.Settings(v & c & "Col") = Me.Controls.Find("Lbl" & v & c & "Col", True)(0).BackColor
            Next
        Next
        ' With Volt and Pow checked the sum is 1 + 4 = 5, and intWav(5) = 4 is the V+W code. With
        ' nothing checked the sum 0 maps to 0, the same code as voltage only.
        My.Settings.ProgShowWav = intWav(If(chkProgVolt.Checked, 1, 0) + If(chkProgCurr.Checked, 2, 0) + If(chkProgPow.Checked, 4, 0))
        My.Settings.RealShowWav = intWav(If(chkRealVolt.Checked, 1, 0) + If(chkRealCurr.Checked, 2, 0) + If(chkRealPow.Checked, 4, 0))
        My.Settings.ProgAutoScale = chkAutoScale.Checked

        '言語
        My.Settings.MsgLng = rbtnJpn.Checked
        ' Every setting is written before Save, and the running forms are updated only after it.
        My.Settings.Save()

        '動作中のプログラムへ反映
        frmMain.SWLimit_Load()
        ' The language choice saved above is pushed to frmMain, and the status label is then
        ' refreshed.
        frmMain.blnMsgLng = My.Settings.MsgLng
        frmMain.ToolStripStatusLabel1_change()
        frmControl.SWLimit_Property_check()
        '開いているビューアだけ色を反映する（既定インスタンスは作らない）
        For Each f As Form In Application.OpenForms
            ' Color_Set is called late-bound through CObj, so each viewer type needs only a method
            ' with that name.
            If TypeOf f Is frmProgView OrElse TypeOf f Is frmRealTimeViewer Then CObj(f).Color_Set()
        Next

        Me.Close()
    End Sub

    '----- キャンセル：保存せずに閉じる -----
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Neither cpConfig nor My.Settings has been written before OK, so closing here discards
        ' every edit, including grid rows added or removed.
        Me.Close()
    End Sub

End Class
