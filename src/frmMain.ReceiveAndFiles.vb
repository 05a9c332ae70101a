' Handles the main form's socket traffic and its files. An asynchronous receive callback rebuilds
' each reply from the socket. A reply is either a text line or, in REQ_PROG state, a header line
' followed by a binary body of a stated size, and each finished reply goes to DataAnalyze on the
' UI thread through BeginInvoke. MeasFile is a worker loop that wakes on the fileReady event and
' appends one CSV measurement row from mfLogData each time, starting a new time-stamped file every
' 65000 rows. SaveEditFile and SaveEditFile2 write a tab-separated program file tagged INT or EXT,
' and OpenEditFile_Int reads the INT form back into DataGridView1 while redraw is suspended
' between BeginControlUpdate and EndControlUpdate. blnRcvHead, strProgHead, intProgDataSize and
' byteRcvData carry a partly received program body from one callback to the next.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Class Variables "

#End Region 'Class variables


#Region " Communication Routines "

    '非同期受信メソッドのコールバック（デリゲート登録した）関数
    Private Sub ReceiveCallback(ByVal ar As IAsyncResult)
        ' Every path that keeps reading ends by calling BeginReceive again, so one receive is
        ' pending at a time and blnRcvHead carries the reply state into the next call.
        Try
            ' EndReceive gives the number of bytes in this chunk; zero means the peer closed the
            ' connection, which the Else branch at the end handles.
            Dim intRcvLen As Integer = sockClient.EndReceive(ar)               'データを受信する
            ' BeginInvoke with this delegate runs DataAnalyze on the form's UI thread, not on the
            ' socket thread that runs this callback.
            Dim deleGuiDataAnalyze As New DataAnalyzeDelegate(AddressOf DataAnalyze)    'GUIスレッド出力用デリゲート宣言
            If (0 < intRcvLen) Then
                ' False means no program body is pending, so this chunk starts a new reply; True
                ' means the chunk continues a body whose header was already seen.
                If (blnRcvHead = False) Then '通常の受信処理
                    ' The chunk is decoded as ASCII and handed to sbRcvData.SetData, which returns
                    ' the string to act on; a returned vbNullChar is treated as nothing to process
                    ' yet.
                    Dim strRcvData As String = sbRcvData.SetData(System.Text.Encoding.ASCII.GetString(soClientRcv.bytBuff, 0, intRcvLen))    '受信したバイト配列を、文字列に変換する

                    If (strRcvData <> vbNullChar) Then
                        ' While a program is being requested, the reply is a header line ending in
                        ' an LF byte, then the raw program bytes.
                        If (ssnStat = SendStateNum.REQ_PROG) Then 'プログラムデータ受信中

                            ' The body starts right after the first LF byte in the receive buffer.
                            Dim intPos As Integer = Array.IndexOf(soClientRcv.bytBuff, CByte(10), 0)

                            ' An ERROR reply is turned into a fixed header whose last field is 0,
                            ' and it is passed on at once, so DataAnalyze still gets a header for
                            ' the request.
                            If (strRcvData = "ERROR") Then 'errorが返信されたときの処理
                                strProgHead = "19,CV,0,,0"
                                blnRcvHead = False
                                soClientRcv.sb.Length = 0
                                Me.BeginInvoke(deleGuiDataAnalyze, strProgHead)
                            Else 'プログラムが番組されている場合
                                strProgHead = strRcvData
                                blnRcvHead = True
                                ' The body size is the text after the last comma of the header, so
                                ' "19,CV,0,,120" gives 120. Text that CInt cannot convert throws,
                                ' and the outer Catch resets the state and keeps receiving.
                                intProgDataSize = CInt(strProgHead.Substring(strProgHead.LastIndexOf(","c) + 1, strProgHead.Length - strProgHead.LastIndexOf(","c) - 1))
                                If (intProgDataSize < 0) Then
                                    intProgDataSize = 0
                                End If
                                ' Only the bytes after the LF that are in this chunk are taken,
                                ' capped at the expected size. Example: 100 bytes received with LF
                                ' at index 19 leaves 80; if the size is 120, 80 are copied now and
                                ' 40 are awaited.
                                Dim intBodyLen As Integer = Math.Min(intRcvLen - intPos - 1, intProgDataSize)
                                Array.Resize(byteRcvData, intBodyLen)

                                Buffer.BlockCopy(soClientRcv.bytBuff, intPos + 1, byteRcvData, 0, intBodyLen)
                                ' If the body is still short, blnRcvHead stays True and the Else
                                ' branch below adds the next chunks.
                                If (intProgDataSize = byteRcvData.Length) Then '必要なデータ数が得られたとき
                                    blnRcvHead = False
                                    soClientRcv.sb.Length = 0
                                    Me.BeginInvoke(deleGuiDataAnalyze, strProgHead) 'GUI表示はデリゲートを使ってクロススレッドで
                                End If
                            End If
                        Else
                            ' The chunk is treated as split when its byte count differs from the
                            ' code page 932 byte length of the extracted string plus two. Further
                            ' strings are then drawn from sbRcvData.
                            If (intRcvLen <> (System.Text.Encoding.GetEncoding(932).GetByteCount(strRcvData) + 2)) Then '受信分割のとき
                                Dim i As Integer = 0
                                ' The current string is dispatched before the checks, and i runs
                                ' from 0 to 10, so one chunk yields at most 11 dispatches. The
                                ' loop stops early when SetData returns a null char or a bare CR,
                                ' LF or CRLF.
                                Do While (True)
                                    Me.BeginInvoke(deleGuiDataAnalyze, strRcvData) 'GUI表示はデリゲートを使ってクロススレッドで
                                    If (10 <= i) Then
                                        Exit Do
                                    End If

                                    ' Passing an empty string asks sbRcvData for its next stored
                                    ' string without adding new text.
                                    strRcvData = sbRcvData.SetData("") '受信文字列を取り出す
                                    If (strRcvData = vbNullChar) Then
                                        Exit Do
                                    End If
                                    If (strRcvData = vbLf) Then
                                        Exit Do
                                    End If
                                    If (strRcvData = vbCr) Then
                                        Exit Do
                                    End If
                                    If (strRcvData = vbCrLf) Then
                                        Exit Do
                                    End If

                                    i += 1
                                Loop
                            Else
                                Me.BeginInvoke(deleGuiDataAnalyze, strRcvData) 'GUI表示はデリゲートを使ってクロススレッドで
                            End If

                            ' The state object's text buffer is emptied after each text reply, so
                            ' no text is kept into the next chunk.
                            soClientRcv.sb.Length = 0
                        End If
                    End If
                Else
                    ' This chunk continues a program body, so all of it is body data and its bytes
                    ' are added after those already held.
                    Dim oldLen As Integer = byteRcvData.Length
                    ' Only the bytes still needed are copied; any extra bytes in the chunk are
                    ' dropped. Example: size 120 with 80 held and 100 received copies 40.
                    Dim intCopyLen As Integer = Math.Min(intRcvLen, intProgDataSize - oldLen)
                    Array.Resize(byteRcvData, oldLen + intCopyLen)

                    ' バッファにサイズ分コピー
                    Buffer.BlockCopy(soClientRcv.bytBuff, 0, byteRcvData, oldLen, intCopyLen)
                    ' When the body reaches its full size, the stored header goes to DataAnalyze;
                    ' it can read the bytes from byteRcvData.
                    If (intProgDataSize = byteRcvData.Length) Then '必要なデータ数が得られたとき
                        blnRcvHead = False
                        soClientRcv.sb.Length = 0
                        Me.BeginInvoke(deleGuiDataAnalyze, strProgHead) 'GUI表示はデリゲートを使ってクロススレッドで
                    End If
                End If

                ' Arms the next receive into the same buffer, which each callback then overwrites
                ' from index 0.
                sockClient.BeginReceive(soClientRcv.bytBuff, 0, StateObject.buffsize, System.Net.Sockets.SocketFlags.None, AddressOf ReceiveCallback, sockClient)  'データが届いたときのコールバックを設定する

            Else
                ' A zero-length receive closes the popup and the socket. No new receive is armed,
                ' so reception stops here.
                ClosePopupMessage()
                sockClient.Close()
            End If
        Catch ex As Exception
            ' ソケットクローズなど発生
            ' While the socket is still connected, reception goes on with the next chunk.
            If (sockClient IsNot Nothing) AndAlso sockClient.Connected Then
                ' A pending program body is dropped, so the next chunk is read as a new reply. If
                ' re-arming fails too, the error is ignored and reception ends.
                Try
                    blnRcvHead = False
                    soClientRcv.sb.Length = 0
                    sockClient.BeginReceive(soClientRcv.bytBuff, 0, StateObject.buffsize, System.Net.Sockets.SocketFlags.None, AddressOf ReceiveCallback, sockClient)
                Catch
                End Try
            End If
        End Try
    End Sub


    '非同期送信メソッドのコールバック（デリゲート登録した）関数
    Private Sub SendCallback(ByVal ar As IAsyncResult)
        ' Any error is reported in a message box with the assembly name as the caption.
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message & " SendCallback", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Packs the command text and its send state into a SendReq and queues it in qSend; nothing is
    ''' sent from here.
    ''' </summary>
    Public Sub EnqueSend(ByVal data As String, ByVal id As SendStateNum)
        Dim sr As SendReq
        sr.Cmd = data
        sr.State = id
        qSend.Enqueue(sr)
    End Sub


#End Region 'Communication Routines


#Region " Methods "

    '測定ログ(csv)ファイルの書き込みスレッド
    Private Sub MeasFile()
        ' Runs as a loop that writes one row per fileReady signal. A wake-up with intAppStat at
        ' APP_OFFLINE ends the loop, and one at APP_INIT writes nothing.
        Dim fileAttr As System.IO.FileAttributes
        Dim strTitle As String = "Address,Time,Elapsed Time,Running Position,Number of Repetition,Voltage,Current,Power,Output Mode,Status1,Status2,Status3,Status4"
        Dim strdelimiter As String = ","
        Dim strFileName As New System.Text.StringBuilder(1024)
        Dim strDataArr() As String
        Dim strPathFileName As New System.Text.StringBuilder(1024)
        Dim sbData As New System.Text.StringBuilder(1024)
        Dim fsnewfile As Boolean = False

        Dim swLog As System.IO.StreamWriter = Nothing

        ' Starts from the path kept in strfilepath, so rows keep going to the last file until a
        ' new file is triggered.
        strPathFileName = strfilepath
        ' The start date is set only once. It stamps new file names and is the base of the
        ' elapsed-time column.
        If (mfLogData.dtStartDate = Date.MinValue) Then
            mfLogData.dtStartDate = Date.Now
        End If

        Try
            Do While (True)
                Try
                    ' Because Reset comes before WaitOne, only a Set made after this point wakes
                    ' the loop.
                    fileReady.Reset()   '閉塞状態にセット
                    fileReady.WaitOne() ' シグナルを受け取るまで待機

                    If (intAppStat = AppStateNum.APP_OFFLINE) Then
                        Exit Do
                    End If

                    If (intAppStat = AppStateNum.APP_INIT) Then
                    Else
                        ' A count of zero means the first row of a run, so a new file with a
                        ' header is started.
                        If (mfLogData.lngCount = 0) Then
                            fsnewfile = True
                        End If

                        ' After 65000 rows, the count restarts at 1 and the file index advances,
                        ' so row 65001 goes to the next numbered file. Past PRG_TIME_MAX the index
                        ' wraps to 1 and the start date is renewed, which changes the name stamp.
                        If (mfLogData.lngCount < 65000) Then
                            mfLogData.lngCount += 1       'ログ数計算
                        Else
                            fsnewfile = True
                            mfLogData.lngCount = 1
                            If (mfLogData.intFileIndex < PRG_TIME_MAX) Then
                                mfLogData.intFileIndex += 1   'ファイル番号を数える
                            Else
                                mfLogData.intFileIndex = 1    'ファイル番号が9999を超えた
                                mfLogData.dtStartDate = Date.Now
                            End If
                        End If

                        If (fsnewfile = True) Then
                            '新しいファイルならファイル名の再設定
                            If (System.IO.File.Exists(strPathFileName.ToString)) Then
                                ' The file being left behind has its read-only flag cleared before
                                ' the name changes.
                                fileAttr = System.IO.File.GetAttributes(strPathFileName.ToString)
                                fileAttr = (fileAttr And (Not System.IO.FileAttributes.ReadOnly))
                                System.IO.File.SetAttributes(strPathFileName.ToString, fileAttr)
                            End If

                            strFileName.Clear()
                            ' The name is the start stamp plus a four-digit index; index 3, for
                            ' example, gives a name ending "_0003.csv" in cpConfig.strFilePath.
                            strFileName.Append(mfLogData.dtStartDate.ToString("yyyyMMdd_HHmmss_"))
                            strFileName.Append(mfLogData.intFileIndex.ToString("0000"))
                            strFileName.Append(".csv")

                            strPathFileName.Clear()
                            strPathFileName.Append(cpConfig.strFilePath)
                            strPathFileName.Append("\")
                            strPathFileName.Append(strFileName.ToString)
                            ' Storing the new path back in strfilepath makes later rows, and later
                            ' runs of this method, use the new file.
                            strfilepath = strPathFileName
                            'パスファイル名を更新する
                        End If

                        'ログデータのCSVフォーマット
                        sbData.Clear()
                        sbData.Append(cpConfig.strHostIp)
                        sbData.Append(strdelimiter)
                        sbData.Append(mfLogData.dtSamplingDate.ToString("yyyy/MM/dd HH:mm:ss"))
                        sbData.Append(strdelimiter)

                        ' 13210 APP_OPERAの時のみ、運転状態をログに出す　%iAppStat
                        Try
                            ' When field 0 of strRunStatus is "1", fields 3, 2 and 1 fill the
                            ' elapsed-time, position and repetition columns in that order. A
                            ' missing field throws, and the Catch writes three "--" instead.
                            strDataArr = mfLogData.strRunStatus.Split(","c)
                            If (strDataArr(0) = "1") Then
                                sbData.Append(strDataArr(3))
                                sbData.Append(strdelimiter)
                                sbData.Append(strDataArr(2))
                                sbData.Append(strdelimiter)
                                sbData.Append(strDataArr(1))

                            Else
                                ' When intApplicationChecked is 2, elapsed time is measured from
                                ' the start date, with days folded into hours: 1 day 2 h 3 m 4 s
                                ' prints as "0026:03:04".
                                If (frmControl.intApplicationChecked = 2) Then
                                    Dim tspan As System.TimeSpan = mfLogData.dtSamplingDate.Subtract(mfLogData.dtStartDate)
                                    sbData.Append((tspan.Hours + (24 * tspan.Days)).ToString("0000"))
                                    sbData.Append(":")
                                    sbData.Append(tspan.Minutes.ToString("00"))
                                    sbData.Append(":")
                                    sbData.Append(tspan.Seconds.ToString("00"))
                                    sbData.Append(strdelimiter)
                                    sbData.Append(mfLogData.intPrgIndex.ToString)
                                    sbData.Append(strdelimiter)
                                    sbData.Append(mfLogData.intPrgLoop.ToString)
                                Else
                                    sbData.Append("--")
                                    sbData.Append(strdelimiter)
                                    sbData.Append("--")
                                    sbData.Append(strdelimiter)
                                    sbData.Append("--")
                                End If
                            End If
                        Catch ex As Exception
                            sbData.Append("--")
                            sbData.Append(strdelimiter)
                            sbData.Append("--")
                            sbData.Append(strdelimiter)
                            sbData.Append("--")
                        End Try


                        sbData.Append(strdelimiter)
                        ' Decimal places come from the device's digit settings in
                        ' pspPS(intDevAddr); for example, intVolt_Digit 3 gives format "F3".
                        sbData.Append(mfLogData.dblMeasVolt.ToString("F" & pspPS(intDevAddr).intVolt_Digit.ToString))
                        sbData.Append(strdelimiter)
                        sbData.Append(mfLogData.dblMeasCurr.ToString("F" & pspPS(intDevAddr).intCurr_Digit.ToString))
                        sbData.Append(strdelimiter)
                        sbData.Append(mfLogData.dblMeasPow.ToString("F" & pspPS(intDevAddr).intPow_Digit.ToString))
                        sbData.Append(strdelimiter)
                        ' The first status bit found decides the mode, checked in the order CC,
                        ' CP, CR; if none is set, the mode is CV.
                        If (mfLogData.uintStatus1 And &H10000000UI) > 0 Then
                            sbData.Append("CC")
                        Else
                            If (mfLogData.uintStatus1 And &H20000000UI) > 0 Then
                                sbData.Append("CP")
                            Else
                                If (mfLogData.uintStatus1 And &H40000000UI) > 0 Then
                                    sbData.Append("CR")
                                Else
                                    sbData.Append("CV")
                                End If
                            End If
                        End If

                        sbData.Append(strdelimiter)
                        ' sbPsStatus is read as 8-character groups each followed by one separator,
                        ' at offsets 0, 9, 18 and 27. Status3 and Status4 are written only when
                        ' GetOpt_Enable is False, which matches the header chosen below.
                        sbData.Append("0x" + sbPsStatus.ToString.Substring(0, 8))
                        sbData.Append(strdelimiter)
                        sbData.Append("0x" + sbPsStatus.ToString.Substring(9, 8))

                        If (GetOpt_Enable() = False) Then
                            sbData.Append(strdelimiter)
                            sbData.Append("0x" + sbPsStatus.ToString.Substring(18, 8))
                            sbData.Append(strdelimiter)
                            sbData.Append("0x" + sbPsStatus.ToString.Substring(27, 8))
                        End If

                        ' The read-only flag set after the last write is cleared, so the file can
                        ' be opened for appending.
                        If (System.IO.File.Exists(strPathFileName.ToString)) Then
                            fileAttr = System.IO.File.GetAttributes(strPathFileName.ToString)
                            fileAttr = (fileAttr And (Not System.IO.FileAttributes.ReadOnly))
                            System.IO.File.SetAttributes(strPathFileName.ToString, fileAttr)
                        End If

                        ' The file is opened in append mode for each row and closed right after,
                        ' so it is not held open between samples.
                        swLog = New System.IO.StreamWriter(strPathFileName.ToString, True, System.Text.Encoding.UTF8)

                        ' A header goes only at the top of a new file, and its column count
                        ' follows GetOpt_Enable in the same way as the row.
                        If (fsnewfile = True) Then
                            If (GetOpt_Enable() = True) Then
                                strTitle = "Address,Time,Elapsed Time,Running Position,Number of Repetition,Voltage,Current,Power,Output Mode,Status1,Status2"
                            Else
                                strTitle = "Address,Time,Elapsed Time,Running Position,Number of Repetition,Voltage,Current,Power,Output Mode,Status1,Status2,Status3,Status4"
                            End If
                            swLog.WriteLine(strTitle)
                        End If
                        'ログデータの書き込み、内容はcsv
                        swLog.WriteLine(sbData.ToString)
                        swLog.Close()
                        swLog.Dispose()

                        ' The log file is left read-only between rows. It is cleared before the
                        ' next write and when the loop exits.
                        fileAttr = fileAttr Or System.IO.FileAttributes.ReadOnly
                        System.IO.File.SetAttributes(strPathFileName.ToString, fileAttr)

                        ' Later rows go into the same file until the row count rolls over.
                        fsnewfile = False

                    End If

                Catch ex As Exception
                    ' The writer is released so the next row can open the file again.
                    If (swLog IsNot Nothing) Then
                        Try
                            ' A row that fails is skipped, and the loop goes back to waiting for
                            ' the next signal.
                            swLog.Dispose()
                        Catch
                        End Try
                        swLog = Nothing
                    End If
                End Try
            Loop

        Finally
            ' On exit from the loop, the current log file is made writable again.
            If (System.IO.File.Exists(strPathFileName.ToString)) Then
                fileAttr = System.IO.File.GetAttributes(strPathFileName.ToString)
                fileAttr = (fileAttr And (Not System.IO.FileAttributes.ReadOnly))
                System.IO.File.SetAttributes(strPathFileName.ToString, fileAttr)
            End If

            If (swLog IsNot Nothing) Then
                swLog.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes the INT program file: a tab-separated tag line ending in "INT", then the cycle count,
    ''' the finish-mode index and the comment, then one mode, target and time line per grid row.
    ''' OpenEditFile_Int reads this layout back.
    ''' </summary>
    Private Sub SaveEditFile(ByVal filename As String)
        Dim i As Integer
        Dim strTab As String = vbTab
        Dim swLog As System.IO.StreamWriter = Nothing
        Dim strWord As New System.Text.StringBuilder(1024)

        Try
            ' Any old file is deleted, so the append-mode writer below starts from an empty file.
            If (System.IO.File.Exists(filename)) Then
                System.IO.File.Delete(filename)
            End If

            swLog = New System.IO.StreamWriter(filename, True, System.Text.Encoding.UTF8)
            strWord.Clear()
            strWord.Append("Program Data")
            strWord.Append(strTab)
            strWord.Append("VER1")
            strWord.Append(strTab)
            strWord.Append("SC2")
            strWord.Append(strTab)
            strWord.Append(pspPS(intDevAddr).strName.ToString)
            strWord.Append(strTab)
            strWord.Append("INT")

            'タグの書き込み
            swLog.WriteLine(strWord.ToString())

            swLog.WriteLine(frmControl.txtEddProgCycle.Text)        'プログラムの繰り返し回数　%COUNT
            swLog.WriteLine(frmControl.cmbEddProgMode.SelectedIndex.ToString)      'カレントステップ終了時の出力状態　%FINISH

            swLog.WriteLine(frmControl.txtEddProgName.Text)           'プログラムのコメント　%NAME

            ' Each of the intProgRows rows is written, even when its cells are empty, which gives
            ' lines of two tabs.
            For i = 0 To (intProgRows - 1)
                strWord.Clear()
                strWord.Append(frmControl.DataGridView1.Item(0, i).Value)           'ステップの設定モード %SMOD
                strWord.Append(strTab)
                strWord.Append(frmControl.DataGridView1.Item(1, i).Value)           'ステップのターゲット値 %TVAL
                strWord.Append(strTab)
                strWord.Append(frmControl.DataGridView1.Item(2, i).Value)           'ステップの掃引時間 %TIME

                swLog.WriteLine(strWord.ToString)
            Next

        Catch ex As Exception
            ' Errors are shown in a message box, and the Finally block still closes the writer.
            MessageBox.Show(ex.Message & " SaveEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (swLog IsNot Nothing) Then
                swLog.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same layout tagged "EXT", taking its values from the EXT edit controls and the
    ''' DataGridCol0 to DataGridCol2 arrays.
    ''' </summary>
    Private Sub SaveEditFile2(ByVal filename As String)
        Dim i As Integer
        Dim strTab As String = vbTab
        Dim swLog As System.IO.StreamWriter = Nothing
        Dim strWord As New System.Text.StringBuilder(1024)

        Try
            If (System.IO.File.Exists(filename)) Then
                System.IO.File.Delete(filename)
            End If

            swLog = New System.IO.StreamWriter(filename, True, System.Text.Encoding.UTF8)

            strWord.Clear()
            strWord.Append("Program Data")
            strWord.Append(strTab)
            strWord.Append("VER1")
            strWord.Append(strTab)
            strWord.Append("SC2")
            strWord.Append(strTab)
            strWord.Append(pspPS(intDevAddr).strName.ToString)
            strWord.Append(strTab)
            strWord.Append("EXT")

            'タグの書き込み
            swLog.WriteLine(strWord.ToString)

            swLog.WriteLine(frmControl.txtEddProgCycle2.Text)        'プログラムの繰り返し回数　%COUNT
            swLog.WriteLine(frmControl.cmbEddProgMode2.SelectedIndex.ToString)      'カレントステップ終了時の出力状態　%FINISH

            swLog.WriteLine(frmControl.txtEddProgName2.Text)           'プログラムのコメント　%NAME

            ' The loop bound is inclusive, so it visits entries 0 through PRG_ROW_MAX.
            For i = 0 To PRG_ROW_MAX
                strWord.Clear()
                strWord.Append(frmControl.DataGridCol0(i))           'ステップの設定モード %SMOD
                strWord.Append(strTab)
                strWord.Append(frmControl.DataGridCol1(i))           'ステップのターゲット値 %TVAL
                strWord.Append(strTab)
                strWord.Append(frmControl.DataGridCol2(i))           'ステップの掃引時間 %TIME

                ' Two tabs alone mean all three values are empty. Writing stops at the first such
                ' row, so no row after it is saved.
                If (strWord.ToString = (strTab + strTab)) Then
                    Exit For
                End If

                swLog.WriteLine(strWord.ToString)
            Next i

        Catch ex As Exception
            MessageBox.Show(ex.Message & " SaveEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (swLog IsNot Nothing) Then
                swLog.Close()
            End If
        End Try
    End Sub

#End Region 'Methods

    ''' <summary>
    ''' Begin/EndControlUpdate use this to pass WM_SETREDRAW to a control's window handle.
    ''' </summary>
    Public Shared Function SendMessage(ByVal hWnd As System.Runtime.InteropServices.HandleRef, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

    ' コントロールの処理を一時中断させる
    Public Shared Sub BeginControlUpdate(ByVal control As Control)
        ' The HandleRef keeps the control reachable during the call. Redraw stays off until
        ' EndControlUpdate is called for the same control, so every exit path has to call it.
        Dim handle As New System.Runtime.InteropServices.HandleRef(control, control.Handle)
        ' bRedraw パラメータとして 0 を渡す
        SendMessage(handle, WM_SETREDRAW, IntPtr.Zero, IntPtr.Zero)
    End Sub

    ' コントロールの処理を再開させる
    Public Shared Sub EndControlUpdate(ByVal control As Control)
        ' Redraw is turned back on, and Invalidate repaints everything changed while drawing was
        ' suspended.
        Dim handle As New System.Runtime.InteropServices.HandleRef(control, control.Handle)
        ' bRedraw パラメータとして 1 を渡す
        SendMessage(handle, WM_SETREDRAW, New IntPtr(1), IntPtr.Zero)
        control.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns False after a wrong tag, a target with too many decimals, an exception, or more rows
    ''' than the grid holds; otherwise it fills the form and returns True. Lines are read into one
    ''' flat array: three header values, then three values per step line. Each return turns grid
    ''' redraw back on.
    ''' </summary>
    Private Function OpenEditFile_Int(ByVal filename As String) As Boolean
        Const strTab As String = vbTab
        Dim swLog As System.IO.StreamReader = Nothing
        Dim strWord As New System.Text.StringBuilder(1024)
        Dim strProgData As New System.Text.StringBuilder(1024)
        ' An index past the end of this array throws, and the Catch below reports it as a failed
        ' load.
        Dim strDataArr(PRG_ROW_SHOW_MAX - 1) As String 'value,command,time 最大行data配列
        Dim index As Integer
        Dim intPoint As Integer = 0
        Dim intPos As Integer = 0
        Dim i As Integer
        Dim blnOverDateFile As Boolean = False 'グリッド以上のデータが入っている場合

        BeginControlUpdate(frmControl.DataGridView1)
        Try
            '読み込みファイルオープン
            swLog = New System.IO.StreamReader(filename, System.Text.Encoding.UTF8)
            'タグの検索
            If (swLog.Peek() >= 0) Then
                strWord.Clear()
                strWord.Append(swLog.ReadLine) 'ファイルから1行読み込む(タグ名)
                ' The first line must contain both "VER1" and "INT" somewhere, so a file tagged
                ' EXT is refused.
                If (strWord.ToString.IndexOf("VER1") >= 0) AndAlso (strWord.ToString.IndexOf("INT") >= 0) Then
                Else
                    If (blnMsgLng) Then
                        MessageBox.Show("プログラムデータの読み込みに失敗しました。" & vbCrLf & "プログラムデータのフォーマットが不正です。", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Loading of " & Chr(34) & "Program Data File" & Chr(34) & " is failed." & vbCrLf & Chr(34) & "Program Data File" & Chr(34) & " is format error. ", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    EndControlUpdate(frmControl.DataGridView1)
                    Return (False)
                End If
            Else
                ' An empty file skips reading and goes on to fill the form from an array with
                ' nothing in it.
                GoTo ExitLoop
            End If

            ' The grid format is reset only after the tag is accepted, so a refused file leaves
            ' the grid as it was.
            frmControl.ProgramEditNew1()       'プログーラムのフォーマット設定

            If (swLog.Peek() >= 0) Then
                strWord.Clear()
                strWord.Append(swLog.ReadLine) 'ファイルから1行読み込む(繰り返し回数)
                strDataArr(index) = strWord.ToString
                index += 1
            Else
                GoTo ExitLoop
            End If

            If (swLog.Peek() >= 0) Then
                strWord.Clear()
                strWord.Append(swLog.ReadLine) 'ファイルから1行読み込む(プログラム終了動作)
                strDataArr(index) = strWord.ToString
                index += 1
            Else
                GoTo ExitLoop
            End If

            If (swLog.Peek() >= 0) Then
                strWord.Clear()
                strWord.Append(swLog.ReadLine) 'ファイルから1行読み込む(プログラムコメント)
                strDataArr(index) = strWord.ToString
                index += 1
            Else
                ' A missing comment line becomes an empty comment, so a file may end after the
                ' finish line.
                strDataArr(index) = ""
                index += 1
            End If

            ' Up to 20000 step lines are read, stopping at end of file.
            For i = 0 To 19999

                If (swLog.Peek() < 0) Then
                    Exit For
                End If

                strWord.Clear()
                strWord.Append(swLog.ReadLine)
                intPoint = 0

                ' The mode is the text before the first tab. A line that starts with a tab, or has
                ' none, gives an empty mode.
                intPos = strWord.ToString.IndexOf(strTab)
                If (intPos > 0) Then
                    strDataArr(index) = strWord.ToString.Substring(intPoint, intPos - intPoint)
                Else
                    strDataArr(index) = ""
                End If
                index += 1

                intPoint = intPos + 1
                ' The target lies between the first and second tabs; without a second tab it is
                ' empty.
                intPos = strWord.ToString.IndexOfAny(strTab.ToCharArray, intPoint)
                If (intPos > 0) Then
                    strDataArr(index) = strWord.ToString.Substring(intPoint, intPos - intPoint)
                Else
                    strDataArr(index) = ""
                End If

                ' Without the option, a target with more than two decimal places refuses the whole
                ' file: "12.345" fails, "12.34" passes.
                If (GetOpt_Enable() = False) Then
                    Dim value As String = strDataArr(index)
                    Dim intPoint_digit = value.IndexOf(".")
                    If (intPoint_digit > 0) Then
                        Dim pointdigit As String = value.Substring(intPoint_digit + 1)
                        If (pointdigit.Length > 2) Then
                            Dim strMsg As String
                            If (blnMsgLng) Then
                                strMsg = "プログラムデータの読み込みに失敗しました。" & vbCrLf & "プログラムデータのフォーマットが不正です。"
                            Else
                                strMsg = "Loading of " & Chr(34) & "Program Data File" & Chr(34) & " is failed." & vbCrLf & Chr(34) & "Program Data File" & Chr(34) & " is format error. "
                            End If
                            MessageBox.Show(strMsg, Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            EndControlUpdate(frmControl.DataGridView1)
                            Return (False)
                        End If
                    End If
                End If

                index += 1

                ' The time field is the rest of the line after the second tab. With no second tab,
                ' intPos is -1, so the whole line is searched.
                intPoint = intPos + 1
                intPos = strWord.ToString.Length
                If (intPos > 0) Then
                    strProgData.Clear()
                    strProgData.Append(strWord.ToString.Substring(intPoint, intPos - intPoint))

                    ' The time field is matched by what it contains, checked in the order STEP,
                    ' SWEEP, OUT OFF, and any other text stores "". Only a matched keyword on a
                    ' line at or past intProgRows marks the file as too large and stops the
                    ' reading.
                    If (strProgData.ToString.IndexOf("STEP") >= 0) Then
                        strDataArr(index) = "STEP"
                        If (intProgRows <= i) Then
                            blnOverDateFile = True
                            GoTo ExitLoop
                        End If
                    ElseIf (strProgData.ToString.IndexOf("SWEEP") >= 0) Then
                        strDataArr(index) = "SWEEP"
                        If (intProgRows <= i) Then
                            blnOverDateFile = True
                            GoTo ExitLoop
                        End If
                    ElseIf (strProgData.ToString.IndexOf("OUT OFF") >= 0) Then
                        strDataArr(index) = "OUT OFF"
                        If (intProgRows <= i) Then
                            blnOverDateFile = True
                            GoTo ExitLoop
                        End If
                    Else
                        strDataArr(index) = ""
                    End If
                End If
                index += 1
            Next

ExitLoop:

        Catch ex As Exception
            MessageBox.Show(ex.Message & " OpenEditFile:Exception", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            EndControlUpdate(frmControl.DataGridView1)
            Return (False)
        Finally
            If (swLog IsNot Nothing) Then
                swLog.Close()
            End If
        End Try

        ' A file with too many rows is reported and refused before anything is put into the grid.
        If (blnOverDateFile = True) Then

            If (blnMsgLng) Then
                MessageBox.Show("現在の最大行数を超えるデータが含まれています。" & vbCrLf & _
                "選択したファイルを確認してください。", Me.GetType.Assembly.GetName.Name, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("This file is contains data exceeding the current maximum number of rows.", Me.GetType.Assembly.GetName.Name, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            EndControlUpdate(frmControl.DataGridView1)
            frmControl.DataGridView1.Refresh()
            Return (False)
        End If

        'ファイルからグリッドに読み込む
        frmControl.blnCheckCell = False
        ' These flags stay changed while the grid is filled. They are restored at the end, and
        ' also on the failing path below.
        blnProgUpdate = True

        index = 0
        frmControl.txtEddProgCycle.Text = strDataArr(index) 'プログラムの繰り返し回数　%COUNT
        index += 1
        Try
            ' A finish value that CInt cannot convert restores the flags and redraw, then rethrows
            ' the error to the caller.
            frmControl.cmbEddProgMode.SelectedIndex = CInt(strDataArr(index))      'カレントステップ終了時の出力状態　%FINISH
        Catch
            blnProgUpdate = False
            frmControl.blnCheckCell = True
            EndControlUpdate(frmControl.DataGridView1)
            Throw
        End Try
        index += 1
        frmControl.txtEddProgName.Text = strDataArr(index)           'プログラムのコメント　%NAME
        index += 1

        Try
            ' Each row takes three values and the index moves three per row. An empty value leaves
            ' its cell as it was, and entries never read are Nothing, which VB compares as equal
            ' to "". CellDataCheck runs after the mode and target cells, with intCol and intRow
            ' set to that cell.
            For i = 0 To intProgRows - 1
                If (strDataArr(index) <> "") Then
                    frmControl.DataGridView1.Item(0, i).Value = strDataArr(index)     'ステップの設定モード %SMOD
                    frmControl.intCol = 0
                    frmControl.intRow = i
                    frmControl.CellDataCheck()
                End If
                index += 1
                If (strDataArr(index) <> "") Then
                    frmControl.DataGridView1.Item(1, i).Value = strDataArr(index)     'ステップのターゲット値 %TVAL
                    frmControl.intCol = 1
                    frmControl.intRow = i
                    frmControl.CellDataCheck()
                End If
                index += 1
                If (strDataArr(index) <> "") Then
                    frmControl.DataGridView1.Item(2, i).Value = strDataArr(index)     'ステップの掃引時間 %TIME
                End If
                ' An error while filling ends the loop quietly, leaving the rows before it filled,
                ' and the method still returns True.
                index += 1
            Next

        Catch ex As Exception
        End Try

        blnProgUpdate = False
        frmControl.blnCheckCell = True
        EndControlUpdate(frmControl.DataGridView1)
        frmControl.DataGridView1.Refresh()

        ' The program is checked again only while frmProgView is visible.
        If (frmProgView.Visible = True) Then
            frmControl.Check_Prog()
        End If

        Return (True)

    End Function

End Class
