' Handles editing of the LAN settings (four gateway octets, port, subnet prefix) and the
' external-parameter thresholds. Each text box follows the same cycle. TextChanged turns it yellow
' once blnFncRcvEnd is True. Enter hands its text, its frmMain.SendStateNum entry and its bounds
' to LANSetting_KeyDown or Text_KeyDown. LostFocus on a box that is still yellow restores the
' value from arrayRcvFnc and turns it white. The first gateway octet held in arraySndFnc(24) sets
' the allowed range of the second octet and resets the later octets, and Subnet_Check expands the
' subnet prefix into four mask octets after every commit or revert.
Partial Public Class frmFunction
    Inherits System.Windows.Forms.Form

#Region "4_5.システム設定 4_5_2.外部通信 4_5_2_1.LAN"

    '************************************************************************************************
    '   "ゲートウェイ"IPアドレス4_5_2_1_2(高31～0bit)          IR162に格納
    '    機能：LAN"ゲートウェイ"1bit(最上位)の設定を行う
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanGat1.KeyDown

        ' Any exception in this block lands in the Catch below, which puts the received value
        ' back. This includes CDec failing on text that is not a number, such as empty text or
        ' letters.
        Try
            ' KeyData also carries modifier flags, so Shift+Enter or Ctrl+Enter does not equal
            ' Keys.Enter and does nothing here.
            If e.KeyData = Keys.Enter Then
                ' The typed value is compared with the held value in arraySndFnc(24), not with the
                ' received arrayRcvFnc(24). An unchanged value skips both the bound check and the
                ' reset of octets two to four.
                If arraySndFnc(24) <> CDec(TxtSystCommLanGat1.Text) Then                    'キーを押した際、保持している値と違っていれば入力制限実行。
                    ' The bounds passed are 192 and 10, larger first. Every LANSetting_KeyDown
                    ' call in this file passes its bounds in that order.
                    Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT1, TxtSystCommLanGat1, 192, 10, "0")
                    ' arraySndFnc(24) is read again after the call, so the branch follows the
                    ' value that call left there rather than the raw text. Example: entering 172
                    ' writes 16, 0 and 0 into the next three boxes, giving 172.16.0.0.
                    If arraySndFnc(24) = 172 Then
                        ' Text is assigned before each call, so TextChanged runs first and the box
                        ' turns yellow (when blnFncRcvEnd is True). The value therefore reaches
                        ' LANSetting_KeyDown in the same state as a typed entry.
                        TxtSystCommLanGat2.Text = "16"
                        ' For a 172 first octet the second octet is bounded by 31 and 16.
                        ' TxtSystCommLanGateway2_KeyDown uses the same pair for this case, so
                        ' later edits of that box stay consistent.
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, 31, 16, "0")
                        TxtSystCommLanGat3.Text = "0"
                        ' int8bit_MAX and int8bit_min are the full-octet bounds used for every
                        ' octet that has no special rule.
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT3, TxtSystCommLanGat3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanGat4.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT4, TxtSystCommLanGat4, int8bit_MAX, int8bit_min, "0")
                    ElseIf arraySndFnc(24) = 192 Then
                        ' For 192 both bounds are 168, so the second octet can only be 168.
                        ' Example result: 192.168.0.0.
                        TxtSystCommLanGat2.Text = "168"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, 168, 168, "0")
                        TxtSystCommLanGat3.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT3, TxtSystCommLanGat3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanGat4.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT4, TxtSystCommLanGat4, int8bit_MAX, int8bit_min, "0")
                    Else
                        ' Any other first octet resets octets two to four to 0 with full-octet
                        ' bounds. Example: 10 gives 10.0.0.0.
                        TxtSystCommLanGat2.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanGat3.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT3, TxtSystCommLanGat3, int8bit_MAX, int8bit_min, "0")
                        TxtSystCommLanGat4.Text = "0"
                        Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT4, TxtSystCommLanGat4, int8bit_MAX, int8bit_min, "0")
                    End If
                Else
                    ' No LANSetting_KeyDown call is made on this path, so octets two to four keep
                    ' whatever they currently show.
                    TxtSystCommLanGat1.BackColor = Color.White                        'エンター押したのに値が保持している値と同じだったら背景をもとの色に戻す。
                End If
            End If
        Catch ex As Exception
            '許容外の値が入力された場合、値を元に戻す。
            TxtSystCommLanGat1.Text = CStr(arrayRcvFnc(24))
            ' The font is reset to regular 9-point Meiryo UI, the same reset every revert in this
            ' file applies.
            TxtSystCommLanGat1.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            ' The Text assignment above raises TextChanged, which may turn the box yellow again.
            ' Setting BackColor after it, in this order, leaves the box white.
            TxtSystCommLanGat1.BackColor = Color.White
        End Try
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"変更可能
    '    機能：LAN"ゲートウェイ"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat1.TextChanged
        ' Yellow is the pending-edit marker that the LostFocus handlers test. Text assigned while
        ' blnFncRcvEnd is False leaves the color unchanged, so it is not treated as an edit.
        If blnFncRcvEnd = True Then
            TxtSystCommLanGat1.BackColor = Color.Yellow
        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"フォーカス取得します(OnLyu読取)
    '    機能：LAN"ゲートウェイ"を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat2.GotFocus
        ' A read-only box passes focus straight to Panel1, so it never stays the active control.
        If TxtSystCommLanGat2.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"フォーカスを失います
    '    機能：LAN"ゲートウェイ"が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat2.LostFocus
        ' A box still yellow when focus leaves holds an edit that was not turned back to white.
        ' Restoring arrayRcvFnc(25) discards that edit.
        If TxtSystCommLanGat2.BackColor = Color.Yellow Then
            TxtSystCommLanGat2.Text = CStr(arrayRcvFnc(25))
            TxtSystCommLanGat2.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            TxtSystCommLanGat2.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   "ゲートウェイ"IPアドレス    (高23～0～16bit)
    '    機能：LAN"ゲートウェイ"2bit(上位2番目)の設定を行う
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanGat2.KeyDown
        ' There is no Try here and no comparison with a held value, so the call is made on every
        ' Enter, even when the value is unchanged.
        If e.KeyData = Keys.Enter Then
            ' The range depends on the first octet held in arraySndFnc(24), not on the text in
            ' TxtSystCommLanGat1, which may be an unconfirmed edit.
            If arraySndFnc(24) = 172 Then
                Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, 31, 16, "0")
            ElseIf arraySndFnc(24) = 192 Then
                ' With 192 as the first octet only 168 lies within the bounds, matching the value
                ' the first-octet handler writes.
                Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, 168, 168, "0")
            Else
                ' Any other first octet allows the full octet range for the second octet.
                Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT2, TxtSystCommLanGat2, int8bit_MAX, int8bit_min, "0")
            End If
        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"変更可能
    '    機能：LAN"ゲートウェイ"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat2.TextChanged
        ' Same marking rule as the first octet. The yellow color is what
        ' TxtSystCommLanGateway2_LostFocus checks before reverting.
        If blnFncRcvEnd = True Then
            TxtSystCommLanGat2.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   "ゲートウェイ"フォーカス取得します(OnLyu読取)
    '    機能：LAN"ゲートウェイ"を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat3.GotFocus
        ' Same read-only redirect as the second octet.
        If TxtSystCommLanGat3.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"フォーカスを失います
    '    機能：LAN"ゲートウェイ"が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat3.LostFocus
        ' An unconfirmed third-octet edit is replaced by the received value in arrayRcvFnc(26).
        If TxtSystCommLanGat3.BackColor = Color.Yellow Then
            TxtSystCommLanGat3.Text = CStr(arrayRcvFnc(26))
            TxtSystCommLanGat3.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            ' Set after Text, so a yellow color set by the TextChanged raised above is
            ' overwritten.
            TxtSystCommLanGat3.BackColor = Color.White
        End If

    End Sub

    '************************************************************************************************
    '   "ゲートウェイ"IPアドレス    (高15～0～8bit)
    '    機能：LAN"ゲートウェイ"3bit(上位3番目)の設定を行う
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanGat3.KeyDown
        ' The third octet has no link to the first octet, so it always gets the full octet range.
        If e.KeyData = Keys.Enter Then

            Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT3, TxtSystCommLanGat3, int8bit_MAX, int8bit_min, "0")

        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"変更可能
    '    機能：LAN"ゲートウェイ"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat3.TextChanged
        ' This box can also turn yellow when the first-octet handler writes "0" into it, not only
        ' when it is typed in.
        If blnFncRcvEnd = True Then
            TxtSystCommLanGat3.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   "ゲートウェイ"フォーカス取得します(OnLyu読取)
    '    機能：LAN"ゲートウェイ"を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat4.GotFocus
        ' Same read-only redirect as the other octets.
        If TxtSystCommLanGat4.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"フォーカスを失います
    '    機能：LAN"ゲートウェイ"が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat4.LostFocus
        ' An unconfirmed fourth-octet edit is replaced by the received value in arrayRcvFnc(27).
        If TxtSystCommLanGat4.BackColor = Color.Yellow Then
            TxtSystCommLanGat4.Text = CStr(arrayRcvFnc(27))
            TxtSystCommLanGat4.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            TxtSystCommLanGat4.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   "ゲートウェイ"IPアドレス    (高7～0～0bit)
    '    機能：LAN"ゲートウェイ"4bit(上位4番目)の設定を行う
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanGat4.KeyDown

        ' Like the third octet, the fourth always uses full-octet bounds.
        If e.KeyData = Keys.Enter Then

            Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_GAT4, TxtSystCommLanGat4, int8bit_MAX, int8bit_min, "0")

        End If
    End Sub


    '************************************************************************************************
    '   "ゲートウェイ"変更可能
    '    機能：LAN"ゲートウェイ"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanGateway4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanGat4.TextChanged
        ' Like the third octet, this box also turns yellow when the first-octet handler writes
        ' into it.
        If blnFncRcvEnd = True Then
            TxtSystCommLanGat4.BackColor = Color.Yellow
        End If
    End Sub


    '************************************************************************************************
    '   LAN"ポート番号"フォーカス取得します(OnLyu読取)
    '    機能：LAN"ポート番号"を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub TxtSystCommLanPort_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanPort.GotFocus
        ' Same read-only redirect as the gateway boxes.
        If TxtSystCommLanPort.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub


    '************************************************************************************************
    '   LAN"ポート番号"フォーカスを失います
    '    機能：LAN"ポート番号"が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub TxtSystCommLanPort_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanPort.LostFocus
        ' An unconfirmed port edit is replaced by the received value in arrayRcvFnc(28).
        If TxtSystCommLanPort.BackColor = Color.Yellow Then
            TxtSystCommLanPort.Text = CStr(arrayRcvFnc(28))
            TxtSystCommLanPort.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            TxtSystCommLanPort.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   LAN"ポート番号"
    '    機能：LAN"ポート番号"の設定を行う   (USHORT型→0～65535の範囲)
    '************************************************************************************************
    Private Sub TxtSystCommLanPort_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanPort.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The bounds passed are 65535 and 5025, so a value such as 80 lies below the lower
            ' bound handed over.
            Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_PORT, TxtSystCommLanPort, 65535, 5025, "0")

        End If
    End Sub


    '************************************************************************************************
    '   LAN"ポート番号"変更可能
    '    機能：LAN"ポート番号"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanPort_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanPort.TextChanged
        ' Marks the port as edited once blnFncRcvEnd is True, which arms the revert in
        ' TxtSystCommLanPort_LostFocus.
        If blnFncRcvEnd = True Then
            TxtSystCommLanPort.BackColor = Color.Yellow
        End If

    End Sub

    '************************************************************************************************
    '   LAN"サブネットマスク"フォーカス取得します(OnLyu読取)
    '    機能：LAN"サブネットマスク"を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub TxtSystCommLanSmas_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanSmas.GotFocus
        ' Same read-only redirect as the other LAN boxes.
        If TxtSystCommLanSmas.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub


    '************************************************************************************************
    '   LAN"サブネットマスク"フォーカスを失います
    '    機能：LAN"サブネットマスク"が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub TxtSystCommLanSmas_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanSmas.LostFocus
        ' TxtSystCommLanSmas holds the prefix length, restored from arrayRcvFnc(23) when an edit
        ' is left unconfirmed.
        If TxtSystCommLanSmas.BackColor = Color.Yellow Then
            TxtSystCommLanSmas.Text = CStr(arrayRcvFnc(23))
            TxtSystCommLanSmas.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            TxtSystCommLanSmas.BackColor = Color.White
            ' Runs after the restore, so the four mask-octet boxes are rebuilt from the restored
            ' prefix rather than from the discarded edit.
            Call Subnet_Check(TxtSystCommLanSmas.Text)             'サブネットマスクのテキストボックスの更新
        End If
    End Sub

    '************************************************************************************************
    '   LAN"IPサブネットマスク"
    '    機能：LAN"サブネットマスク"の設定を行う   (0～32の範囲)
    '************************************************************************************************
    Private Sub TxtSystCommLanSmas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSystCommLanSmas.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The bounds passed are 32 and 8. Subnet_Check, which handles "8" to "31" as separate
            ' cases, covers prefixes in that range.
            Call LANSetting_KeyDown(frmMain.SendStateNum.SYST_COMM_LAN_SMAS, TxtSystCommLanSmas, 32, 8, "0")
            ' Runs on whatever text the box holds after the call, so the octet display always
            ' follows the box's final content.
            Call Subnet_Check(TxtSystCommLanSmas.Text)             'サブネットマスクのテキストボックスの更新
        End If
    End Sub

    '************************************************************************************************
    '   LAN"IPサブネットマスク"変更可能
    '    機能：LAN"IPサブネットマスク"の変更を可能にする
    '************************************************************************************************
    Private Sub TxtSystCommLanSmas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSystCommLanSmas.TextChanged

        ' Marks the prefix as edited once blnFncRcvEnd is True. Subnet_Check does not run here, so
        ' the octet boxes update only on Enter or revert.
        If blnFncRcvEnd = True Then
            TxtSystCommLanSmas.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   LAN"IPサブネットマスク"への256bitの変換処理
    '    機能：LAN"IPサブネットマスク"への8bit毎の値を返す。
    '************************************************************************************************
    Private Sub Subnet_Check(ByVal str As String)

        ' Matching is on the exact string, not on a number, so "08", " 16" or "16.0" all fall to
        ' Case Else. For prefix n, the first n \ 8 octets are 255 and the next octet is 256 - 2^(8
        ' - n Mod 8). Example: "20" gives 255.255, then 4 bits, 256 - 16 = 240, so 255.255.240.0.
        Select Case str

            ' A prefix of 8 fills exactly the first octet: 255.0.0.0.
            Case "8"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "0"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "9"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "128"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "10"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "192"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "11"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "224"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "12"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "240"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "13"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "248"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "14"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "252"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "15"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "254"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            ' A multiple of 8 leaves no partial octet. Example: 16 gives 255.255.0.0.
            Case "16"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "0"
                TxtSystCommLanSmas4.Text = "0"
            Case "17"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "128"
                TxtSystCommLanSmas4.Text = "0"
            Case "18"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "192"
                TxtSystCommLanSmas4.Text = "0"
            Case "19"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "224"
                TxtSystCommLanSmas4.Text = "0"
            Case "20"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "240"
                TxtSystCommLanSmas4.Text = "0"
            Case "21"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "248"
                TxtSystCommLanSmas4.Text = "0"
            Case "22"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "252"
                TxtSystCommLanSmas4.Text = "0"
            Case "23"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "254"
                TxtSystCommLanSmas4.Text = "0"
            ' 24 gives 255.255.255.0. The next cases add bits to the fourth octet.
            Case "24"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "0"
            Case "25"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "128"
            Case "26"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "192"
            Case "27"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "224"
            Case "28"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "240"
            Case "29"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "248"
            Case "30"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "252"
            Case "31"
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "254"
            ' Case Else covers "32" (all 32 bits set) and also any text that matched no case
            ' above, such as "7", "33" or an empty string. All of these are shown as
            ' 255.255.255.255.
            Case Else
                TxtSystCommLanSmas1.Text = "255"
                TxtSystCommLanSmas2.Text = "255"
                TxtSystCommLanSmas3.Text = "255"
                TxtSystCommLanSmas4.Text = "255"
        End Select
    End Sub
#End Region

#Region "システム設定、外部パラメータ 4_5_6,4_5_6_1,2,3,"

    '************************************************************************************************
    '   トリップ使用
    '   IR39
    '************************************************************************************************
    Private Sub cmbSystConfExtTrip_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSystConfExtTrip.SelectedIndexChanged
        ' A selection change forwards the state number and the combo box directly. Unlike the text
        ' boxes there is no yellow marking and no Enter step.
        Call Selected_Index_Changed(frmMain.SendStateNum.SYST_CONF_EXT_TRIP, cmbSystConfExtTrip)        'コンボボックス変更（送信状態番号、名前、SendDataFromHMI.bytAVRbit11～11、0～0）
    End Sub

    '************************************************************************************************
    '   遅延時間　フォーカス取得します(OnLyu読取)
    '    機能：遅延時間を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtTim_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtTim.GotFocus
        ' Same read-only redirect as the LAN boxes.
        If txtSystConfExtTim.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   遅延時間　フォーカスを失います
    '    機能：遅延時間が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtTim_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtTim.LostFocus
        If txtSystConfExtTim.BackColor = Color.Yellow Then
            ' The received value is divided by 10000 and shown with two decimals. Example: 15000
            ' becomes "1.50". The two decimals match the digit count 2 passed on Enter.
            txtSystConfExtTim.Text = (CDec(arrayRcvFnc(31)) / 10000).ToString("F" & CStr(2))
            txtSystConfExtTim.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtTim.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   遅延時間
    '    機能：遅延時間の設定 (ショート型→0～200の範囲 400～2000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtTim_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtTim.KeyDown
        If e.KeyData = Keys.Enter Then

            ' Bounds come from the form's sdifMax and sdifMin copies, larger first, followed by
            ' the number of decimals (2) used for this field.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_TIM, txtSystConfExtTim, sdifMax.intConfExtTim, sdifMin.intConfExtTim, 2)
        End If
    End Sub

    '************************************************************************************************
    '   遅延時間変更可能
    '    機能：遅延時間の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtTim_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtTim.TextChanged
        ' Marks the delay time as edited once blnFncRcvEnd is True, arming the revert in
        ' txtSystConfExtTim_LostFocus.
        If blnFncRcvEnd = True Then
            txtSystConfExtTim.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_up閾値　フォーカス取得します(OnLyu読取)
    '    機能：スリューレート_up閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtSlewHigh_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewHigh.GotFocus
        ' Same read-only redirect as the other fields.
        If txtSystConfExtSlewHigh.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_up閾値　フォーカスを失います
    '    機能：スリューレート_up閾値が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtSlewHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewHigh.LostFocus
        If txtSystConfExtSlewHigh.BackColor = Color.Yellow Then
            ' Here only one decimal is shown. Example: 123456 / 10000 = 12.3456, displayed as
            ' "12.3".
            txtSystConfExtSlewHigh.Text = (CDec(arrayRcvFnc(32)) / 10000).ToString("F" & CStr(1))
            txtSystConfExtSlewHigh.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtSlewHigh.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_up閾値
    '    機能：スリューレート_up閾値の設定 (ショート型→1～800の範囲 2000～40000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtSlewHigh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtSlewHigh.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The digit count 1 matches the F1 format used when the value is restored.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_HIGH, txtSystConfExtSlewHigh, sdifMax.intConfExtSlewHigh, sdifMin.intConfExtSlewHigh, 1)

        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_up閾値変更可能
    '    機能：スリューレート_up閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtSlewHigh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewHigh.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(32) with one decimal.
        If blnFncRcvEnd = True Then
            txtSystConfExtSlewHigh.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_down閾値　フォーカス取得します(OnLyu読取)
    '    機能：スリューレート_down閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtSlewLow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewLow.GotFocus
        ' Same read-only redirect as the other fields.
        If txtSystConfExtSlewLow.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_down閾値　フォーカスを失います
    '    機能：スリューレート_down閾値が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtSlewLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewLow.LostFocus
        If txtSystConfExtSlewLow.BackColor = Color.Yellow Then
            ' Restores arrayRcvFnc(33) scaled by 10000 with two decimals. Example: 2500 gives
            ' "0.25".
            txtSystConfExtSlewLow.Text = (CDec(arrayRcvFnc(33)) / 10000).ToString("F" & CStr(2))
            txtSystConfExtSlewLow.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtSlewLow.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_down閾値
    '    機能：スリューレート_down閾値の設定 (ショート型→100～20000の範囲 2000～40000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtSlewLow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtSlewLow.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The digit count 2 matches the F2 format of the restore above.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_SLEW_LOW, txtSystConfExtSlewLow, sdifMax.intConfExtSlewLow, sdifMin.intConfExtSlewLow, 2)

        End If
    End Sub

    '************************************************************************************************
    '   スリューレート_down閾値変更可能
    '    機能：スリューレート_down閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtSlewLow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtSlewLow.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(33).
        If blnFncRcvEnd = True Then
            txtSystConfExtSlewLow.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_up閾値　フォーカス取得します(OnLyu読取)
    '    機能：外部電圧_up閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtVoltHigh_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltHigh.GotFocus
        ' The limits are copied from frmMain each time this box gains focus, so the Enter handler
        ' checks against the limits current at that moment. Only the two voltage boxes refresh the
        ' copies this way.
        sdifMin = frmMain.sdifMin
        sdifMax = frmMain.sdifMax
        ' The redirect runs after the copy, so the limits are refreshed even for a read-only box.
        If txtSystConfExtVoltHigh.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_up閾値　フォーカスを失います
    '    機能：外部電圧_up閾値が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtVoltHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltHigh.LostFocus
        If txtSystConfExtVoltHigh.BackColor = Color.Yellow Then
            ' The number of decimals comes from intVolt_Digit rather than a constant. Example:
            ' 120000 with intVolt_Digit = 1 gives "12.0".
            txtSystConfExtVoltHigh.Text = (CDec(arrayRcvFnc(34)) / 10000).ToString("F" & intVolt_Digit.ToString)
            txtSystConfExtVoltHigh.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtVoltHigh.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_up閾値
    '    機能：外部電圧_up閾値の設定 (ショート型→5000～20000の範囲 20000～100000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtVoltHigh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtVoltHigh.KeyDown
        If e.KeyData = Keys.Enter Then

            ' intVolt_Digit is passed here too, so the precision on commit and on revert follow
            ' the same value.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_HIGH, txtSystConfExtVoltHigh, sdifMax.intConfExtVoltHigh, sdifMin.intConfExtVoltHigh, intVolt_Digit)

        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_up閾値変更可能
    '    機能：外部電圧_up閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtVoltHigh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltHigh.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(34).
        If blnFncRcvEnd = True Then
            txtSystConfExtVoltHigh.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_down閾値　フォーカス取得します(OnLyu読取)
    '    機能：外部電圧_down閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtVoltLow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltLow.GotFocus
        ' Same limit refresh as the upper voltage threshold, so both voltage boxes use the same
        ' snapshot of frmMain's limits.
        sdifMin = frmMain.sdifMin
        sdifMax = frmMain.sdifMax
        If txtSystConfExtVoltLow.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_down閾値　フォーカスを失います
    '    機能：外部電圧_down閾値が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtVoltLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltLow.LostFocus
        If txtSystConfExtVoltLow.BackColor = Color.Yellow Then
            ' Restores arrayRcvFnc(35), divided by 10000, with intVolt_Digit decimals.
            txtSystConfExtVoltLow.Text = (CDec(arrayRcvFnc(35)) / 10000).ToString("F" & intVolt_Digit.ToString)
            txtSystConfExtVoltLow.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtVoltLow.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_down閾値
    '    機能：外部電圧_down閾値の設定 (ショート型→5000～20000の範囲 20000～100000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtVoltLow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtVoltLow.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The low-threshold bounds come from the same refreshed sdifMax/sdifMin copies as the
            ' high threshold.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_VOLT_LOW, txtSystConfExtVoltLow, sdifMax.intConfExtVoltLow, sdifMin.intConfExtVoltLow, intVolt_Digit)

        End If
    End Sub

    '************************************************************************************************
    '   外部電圧_down閾値変更可能
    '    機能：外部電圧_down閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtVoltLow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltLow.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(35).
        If blnFncRcvEnd = True Then
            txtSystConfExtVoltLow.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   制限電流　フォーカス取得します(OnLyu読取)
    '    機能：制限電流を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimHigh_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimHigh.GotFocus
        ' Unlike the voltage boxes, this handler does not refresh sdifMin/sdifMax. The copies last
        ' taken elsewhere are used on Enter.
        If txtSystConfExtCurrLimHigh.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   制限電流　フォーカスを失います
    '    機能：制限電流が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimHigh_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimHigh.LostFocus
        If txtSystConfExtCurrLimHigh.BackColor = Color.Yellow Then
            ' The current limit uses intCurr_Digit decimals. Example: 50000 with intCurr_Digit = 2
            ' gives "5.00".
            txtSystConfExtCurrLimHigh.Text = (CDec(arrayRcvFnc(36)) / 10000).ToString("F" & intCurr_Digit.ToString)
            txtSystConfExtCurrLimHigh.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtCurrLimHigh.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   制限電流_up閾値
    '    機能：制限電流_up閾値の設定 (ショート型→10～1000の範囲 2000～40000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimHigh_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtCurrLimHigh.KeyDown
        If e.KeyData = Keys.Enter Then

            ' intCurr_Digit is passed on commit as well, matching the restore format.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_HIGH, txtSystConfExtCurrLimHigh, sdifMax.intConfExtCurrLimHigh, sdifMin.intConfExtCurrLimHigh, intCurr_Digit)

        End If
    End Sub

    '************************************************************************************************
    '   制限電流_up閾値変更可能
    '    機能：制限電流_up閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimHigh_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimHigh.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(36).
        If blnFncRcvEnd = True Then
            txtSystConfExtCurrLimHigh.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   制限電流_down閾値　フォーカス取得します(OnLyu読取)
    '    機能：制限電流_down閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimLow_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimLow.GotFocus
        ' Same read-only redirect as the other fields.
        If txtSystConfExtCurrLimLow.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub

    '************************************************************************************************
    '   制限電流_down閾値　フォーカスを失います
    '    機能：制限電流_down閾値が選択され、値を変更して許容外の値が入力された場合、値を元に戻す。
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimLow_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimLow.LostFocus
        If txtSystConfExtCurrLimLow.BackColor = Color.Yellow Then
            ' Restores arrayRcvFnc(37) scaled by 10000 with intCurr_Digit decimals, the same
            ' precision as the upper current limit.
            txtSystConfExtCurrLimLow.Text = (CDec(arrayRcvFnc(37)) / 10000).ToString("F" & intCurr_Digit.ToString)
            txtSystConfExtCurrLimLow.Font = New Font("Meiryo UI", 9, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
            txtSystConfExtCurrLimLow.BackColor = Color.White
        End If
    End Sub

    '************************************************************************************************
    '   制限電流_down閾値
    '    機能：制限電流_down閾値の設定 (ショート型→10～1000の範囲 2000～40000の範囲)
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimLow_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSystConfExtCurrLimLow.KeyDown
        If e.KeyData = Keys.Enter Then

            ' The bounds come from the lower-limit members of the sdifMax and sdifMin copies.
            Call Text_KeyDown(frmMain.SendStateNum.SYST_CONF_EXT_CURR_LIM_LOW, txtSystConfExtCurrLimLow, sdifMax.intConfExtCurrLimLow, sdifMin.intConfExtCurrLimLow, intCurr_Digit)

        End If
    End Sub

    '************************************************************************************************
    '   制限電流_down閾値変更可能
    '    機能：制限電流_down閾値の変更を可能にする
    '************************************************************************************************
    Private Sub txtSystConfExtCurrLimLow_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtCurrLimLow.TextChanged
        ' Same marking rule. The revert restores arrayRcvFnc(37).
        If blnFncRcvEnd = True Then
            txtSystConfExtCurrLimLow.BackColor = Color.Yellow
        End If
    End Sub

    '************************************************************************************************
    '   外部比較用電圧_up閾値　フォーカス取得します(OnLyu読取)
    '    機能：外部比較用電圧_up閾値を選択時、黒枠を消す。
    '************************************************************************************************
    Private Sub txtSystConfExtVoltThrHigh_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSystConfExtVoltThrHigh.GotFocus
        ' A read-only comparison-voltage box passes focus to Panel1, like every other field here.
        If txtSystConfExtVoltThrHigh.ReadOnly = True Then                          'Panel1にフォーカス（黒枠消し＆現在は意味なし）
            Panel1.Focus()
        End If
    End Sub
#End Region

End Class
