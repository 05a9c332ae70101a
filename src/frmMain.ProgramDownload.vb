' Converts one received program-data transfer into text rows and stores it in one of twenty slot
' arrays, strProgArray1 to strProgArray20, picked by the slot number in the first comma field of
' the header. A call with a data size of zero stores only the header and resets that slot's retry
' counter. A call with data decodes each 8-byte record into a tab-separated row at index 10 onward
' and sums the records into a 32-bit checksum, which must match the last four bytes of the data.
' On a mismatch the slot's counter in intRcvRetryProg1 to intRcvRetryProg20 decides between asking
' again through EnqueSend with REQ_PROG and giving up. Giving up keeps only the header in the slot
' and shows a warning in Japanese or English depending on blnMsgLng.
Option Explicit On

Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Security.Cryptography

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "プログラムデッキ受信処理"
    'レシピ受信関数
    Private Sub Regist_Program_Data(ByVal strProgHead As String, ByRef byteData() As Byte, ByVal intProgDataSize As Integer)
        ' Any exception is caught by the empty Catch, so the method then returns quietly with no
        ' message and no resend. This includes a header slot number that CInt cannot convert, or
        ' more records than intProgRows leaves room for. Whether the slot array was already
        ' replaced depends on where the exception happened.
        Try
            Dim strTempData() As String
            Dim bytTemp5byte() As Byte
            Dim bytTemp3byte() As Byte
            Dim bytTemp4byte() As Byte
            Dim strTempBuf As String
            Dim intLoopCnt As Integer
            Dim intCnt As Integer
            Dim intRegistResult As UInt32
            Dim intWorkResult As Integer
            Dim lngFormulaPowChnge As Integer
            Dim Checksum2 As UInt64
            Dim intProgDataNum As Integer

            ' The header is comma separated: field 0 is the slot number "0" to "19", field 1 is
            ' checked for "CP", and the fields after that are kept as they are in indexes 0 to 9
            ' of the slot array.
            strTempData = strProgHead.Split(",")
            ' Nine bytes are allocated but only indexes 0 to 7 are used, holding one whole 8-byte
            ' record.
            ReDim bytTemp5byte(8)
            ' Five zeroed bytes, of which ToInt32 reads the first four. Only indexes 0 to 2 are
            ' ever written, so byte 3 stays zero and the value read is an unsigned 24-bit number
            ' from 0 to 16777215.
            ReDim bytTemp3byte(4)
            ' Only index 0 is written, from record byte 7, so ToUInt32 on this array gives that
            ' single byte as a value from 0 to 255.
            ReDim bytTemp4byte(4)
            ' This is the default divisor for the first 32-bit field of each record. For example,
            ' a raw value of 98304 becomes 98304 / 65536 = 1.5, which is written as "1.5000".
            lngFormulaPowChnge = 65536
            ' Each slot holds 10 header entries followed by up to intProgRows decoded rows. The
            ' row for record n goes to index n + 9.
            intProgDataNum = intProgRows + 10
            ' After this resize, strTempData.Length is exactly intProgDataNum, so each Array.Copy
            ' below writes exactly that many entries. Each strProgArrayN must therefore have at
            ' least intProgDataNum elements. Entries past the header stay Nothing until rows are
            ' filled in.
            Array.Resize(strTempData, intProgDataNum)

            ' A size of zero means only the header arrived, so the slot is cleared and overwritten
            ' with the header and empty rows, without any checksum check.
            If intProgDataSize = 0 Then
                ' A slot number outside "0" to "19" matches no Case, so nothing is stored and
                ' nothing else happens.
                Select Case strTempData(0)

                    ' Each Case follows the same pattern for its own slot, and slot number n uses
                    ' strProgArray(n+1) and intRcvRetryProg(n+1). Resetting the retry counter here
                    ' means a later data transfer for this slot starts again with its full number
                    ' of retries.
                    Case "0"
                        intRcvRetryProg1 = 0
                        Array.Clear(strProgArray1, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray1, strTempData.Length)
                    Case "1"
                        intRcvRetryProg2 = 0
                        Array.Clear(strProgArray2, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray2, strTempData.Length)
                    Case "2"
                        intRcvRetryProg3 = 0
                        Array.Clear(strProgArray3, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray3, strTempData.Length)
                    Case "3"
                        intRcvRetryProg4 = 0
                        Array.Clear(strProgArray4, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray4, strTempData.Length)
                    Case "4"
                        intRcvRetryProg5 = 0
                        Array.Clear(strProgArray5, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray5, strTempData.Length)
                    Case "5"
                        intRcvRetryProg6 = 0
                        Array.Clear(strProgArray6, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray6, strTempData.Length)
                    Case "6"
                        intRcvRetryProg7 = 0
                        Array.Clear(strProgArray7, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray7, strTempData.Length)
                    Case "7"
                        intRcvRetryProg8 = 0
                        Array.Clear(strProgArray8, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray8, strTempData.Length)
                    Case "8"
                        intRcvRetryProg9 = 0
                        Array.Clear(strProgArray9, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray9, strTempData.Length)
                    Case "9"
                        intRcvRetryProg10 = 0
                        Array.Clear(strProgArray10, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray10, strTempData.Length)
                    Case "10"
                        intRcvRetryProg11 = 0
                        Array.Clear(strProgArray11, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray11, strTempData.Length)
                    Case "11"
                        intRcvRetryProg12 = 0
                        Array.Clear(strProgArray12, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray12, strTempData.Length)
                    Case "12"
                        intRcvRetryProg13 = 0
                        Array.Clear(strProgArray13, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray13, strTempData.Length)
                    Case "13"
                        intRcvRetryProg14 = 0
                        Array.Clear(strProgArray14, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray14, strTempData.Length)
                    Case "14"
                        intRcvRetryProg15 = 0
                        Array.Clear(strProgArray15, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray15, strTempData.Length)
                    Case "15"
                        intRcvRetryProg16 = 0
                        Array.Clear(strProgArray16, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray16, strTempData.Length)
                    Case "16"
                        intRcvRetryProg17 = 0
                        Array.Clear(strProgArray17, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray17, strTempData.Length)
                    Case "17"
                        intRcvRetryProg18 = 0
                        Array.Clear(strProgArray18, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray18, strTempData.Length)
                    Case "18"
                        intRcvRetryProg19 = 0
                        Array.Clear(strProgArray19, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray19, strTempData.Length)
                    Case "19"
                        intRcvRetryProg20 = 0
                        Array.Clear(strProgArray20, 0, intProgDataNum)
                        Array.Copy(strTempData, strProgArray20, strTempData.Length)
                End Select
            Else
                ' Field 1 can be missing from the header. After the resize it is then Nothing,
                ' which VB compares as an empty string, so the default divisor is kept.
                If strTempData(1) = "CP" Then
                    If intEquipmentModel = EquipmentModel.EQUIPMENTMODEL_10kW Then

                        ' The CP data on the 10 kW model uses this larger divisor for the first
                        ' field in place of 65536.
                        lngFormulaPowChnge = 2048000
                    End If
                End If
                ' The last four bytes of the data are the checksum, and the rest is a run of
                ' 8-byte records. For example, a size of 804 gives (804 - 4) / 8 = 100 records, in
                ' rows 10 to 109. The division is floating point, and the bound is rounded to an
                ' Integer for the loop.
                For intLoopCnt = 1 To (intProgDataSize - 4) / 8
                    ' Record n is read from bytes 8*(n-1) to 8*(n-1)+7 of byteData.
                    Array.Copy(byteData, 8 * (intLoopCnt - 1), bytTemp5byte, 0, 8)
                    ' Record bytes 4 to 6 form the second field, a 3-byte value in BitConverter's
                    ' byte order, which is little-endian on usual Windows hardware.
                    bytTemp3byte(0) = bytTemp5byte(4)
                    bytTemp3byte(1) = bytTemp5byte(5)
                    bytTemp3byte(2) = bytTemp5byte(6)
                    ' Record byte 7 is the mode code that decides the text appended at the end of
                    ' the row.
                    bytTemp4byte(0) = bytTemp5byte(7)
                    intRegistResult = BitConverter.ToUInt32(bytTemp4byte, 0)
                    ' The first four record bytes are read as a signed Int32, scaled by the
                    ' divisor and written with four decimals. A negative raw value gives a
                    ' negative number here.
                    strTempBuf = (BitConverter.ToInt32(bytTemp5byte.Take(4).ToArray, 0) / lngFormulaPowChnge).ToString("F4") & vbTab
                    ' The option setting changes the scale of the second field. For example, bytes
                    ' E8 03 00 give 1000, which is written as "1.000" when the option is enabled
                    ' and "10.00" otherwise.
                    If GetOpt_Enable() = True Then
                        strTempBuf &= (BitConverter.ToInt32(bytTemp3byte, 0) / 1000).ToString("F3") & vbTab
                    Else
                        strTempBuf &= (BitConverter.ToInt32(bytTemp3byte, 0) / 100).ToString("F2") & vbTab
                    End If
                    ' For mode code 0 the row ends with the tab after the second field and has no
                    ' text. Code 1 gives STEP, code 2 gives SWEEP, and every other code from 3 to
                    ' 255 gives OUT OFF.
                    If intRegistResult <> 0 Then
                        If intRegistResult = 1 Then
                            strTempBuf = strTempBuf & "STEP"
                        ElseIf intRegistResult = 2 Then
                            strTempBuf = strTempBuf & "SWEEP"
                        Else
                            strTempBuf = strTempBuf & "OUT OFF"
                        End If
                    End If
                    ' Row n is written at index n + 9, so record 1 lands at index 10, just after
                    ' the ten header entries.
                    strTempData(intLoopCnt + 9) = strTempBuf

                    ' The checksum adds the record's two 32-bit halves as unsigned values and
                    ' keeps only the low 32 bits, so the sum wraps around. For example, &HFFFFFFFF
                    ' + 2 gives 1. The lower half is the full four bytes 4 to 7, including the
                    ' mode byte, not just the decoded 24 bits.
                    Checksum2 = (Checksum2 + BitConverter.ToUInt32(bytTemp5byte.Take(4).ToArray, 0)) And &HFFFFFFFFUL
                    Checksum2 = (Checksum2 + BitConverter.ToUInt32(bytTemp5byte.Skip(4).Take(4).ToArray, 0)) And &HFFFFFFFFUL
                    ' Once about every 1001 records, DoEvents lets the form handle pending window
                    ' messages so the UI keeps responding during a long conversion.
                    If 1000 <= intCnt Then
                        Application.DoEvents()
                        intCnt = 0
                    Else
                        intCnt += 1
                    End If
                Next
                ' The data case reaches this point only after every record has been decoded. Each
                ' Case compares the running sum with the trailing checksum and then either stores
                ' the rows or schedules a retry.
                Select Case strTempData(0)
                    Case "0"
                        ' The expected checksum is the little-endian UInt32 at offset
                        ' intProgDataSize - 4, the four bytes the record loop does not read.
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            ' With the counter starting at 0, the first two mismatches raise it to
                            ' 1 and then 2 and re-request the data. The third mismatch in a row,
                            ' with the counter already at 2, gives up. So at most three transfers
                            ' are tried per slot.
                            If intRcvRetryProg1 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                ' On giving up, the decoded rows are dropped by re-splitting the
                                ' header into a fresh array of the same size. The slot then
                                ' receives the header with all rows set to Nothing, and the result
                                ' code 1 makes the warning appear.
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                ' Result code 2 leaves the slot array untouched, keeps the raised
                                ' counter and makes the method send the request again after the
                                ' Select.
                                intRcvRetryProg1 += 1
                                intWorkResult = 2
                            End If
                        End If

                        ' Result code 0 (matching checksum) stores the decoded rows, and code 1
                        ' stores the header only. In both cases the counter goes back to 0 so the
                        ' next transfer for this slot gets its retries again.
                        If intWorkResult <> 2 Then
                            intRcvRetryProg1 = 0
                            Array.Clear(strProgArray1, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray1, strTempData.Length)
                        End If
                    ' This is the same checksum and retry pattern as slot "0", using strProgArray2
                    ' and intRcvRetryProg2. The remaining Cases repeat it for slots 2 to 19 with
                    ' the array and counter numbered one higher than the slot.
                    Case "1"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg2 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg2 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg2 = 0
                            Array.Clear(strProgArray2, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray2, strTempData.Length)
                        End If
                    Case "2"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg3 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg3 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg3 = 0
                            Array.Clear(strProgArray3, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray3, strTempData.Length)
                        End If
                    Case "3"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg4 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg4 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg4 = 0
                            Array.Clear(strProgArray4, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray4, strTempData.Length)
                        End If
                    Case "4"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg5 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg5 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg5 = 0
                            Array.Clear(strProgArray5, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray5, strTempData.Length)
                        End If
                    Case "5"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg6 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg6 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg6 = 0
                            Array.Clear(strProgArray6, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray6, strTempData.Length)
                        End If
                    Case "6"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg7 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg7 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg7 = 0
                            Array.Clear(strProgArray7, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray7, strTempData.Length)
                        End If
                    Case "7"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg8 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg8 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg8 = 0
                            Array.Clear(strProgArray8, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray8, strTempData.Length)
                        End If
                    Case "8"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg9 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg9 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg9 = 0
                            Array.Clear(strProgArray9, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray9, strTempData.Length)
                        End If
                    Case "9"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg10 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg10 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg10 = 0
                            Array.Clear(strProgArray10, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray10, strTempData.Length)
                        End If
                    Case "10"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg11 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg11 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg11 = 0
                            Array.Clear(strProgArray11, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray11, strTempData.Length)
                        End If
                    Case "11"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg12 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg12 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg12 = 0
                            Array.Clear(strProgArray12, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray12, strTempData.Length)
                        End If
                    Case "12"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg13 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg13 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg13 = 0
                            Array.Clear(strProgArray13, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray13, strTempData.Length)
                        End If
                    Case "13"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg14 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg14 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg14 = 0
                            Array.Clear(strProgArray14, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray14, strTempData.Length)
                        End If
                    Case "14"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg15 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg15 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg15 = 0
                            Array.Clear(strProgArray15, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray15, strTempData.Length)
                        End If
                    Case "15"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg16 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg16 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg16 = 0
                            Array.Clear(strProgArray16, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray16, strTempData.Length)
                        End If
                    Case "16"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg17 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg17 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg17 = 0
                            Array.Clear(strProgArray17, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray17, strTempData.Length)
                        End If
                    Case "17"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg18 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg18 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg18 = 0
                            Array.Clear(strProgArray18, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray18, strTempData.Length)
                        End If
                    Case "18"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg19 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg19 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg19 = 0
                            Array.Clear(strProgArray19, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray19, strTempData.Length)
                        End If
                    ' The last slot uses strProgArray20 and intRcvRetryProg20. Slot "19" is shown
                    ' to the user as program data No.20.
                    Case "19"
                        If Checksum2 <> BitConverter.ToUInt32(byteData.Skip(intProgDataSize - 4).Take(4).ToArray, 0) Then
                            If intRcvRetryProg20 >= 2 Then
                                intWorkResult = 1
                                Array.Clear(strTempData, 0, intProgDataNum)
                                strTempData = strProgHead.Split(",")
                                Array.Resize(strTempData, intProgDataNum)
                            Else
                                intRcvRetryProg20 += 1
                                intWorkResult = 2
                            End If
                        End If
                        If intWorkResult <> 2 Then
                            intRcvRetryProg20 = 0
                            Array.Clear(strProgArray20, 0, intProgDataNum)
                            Array.Copy(strTempData, strProgArray20, strTempData.Length)
                        End If

                End Select
            End If
            ' strTempData(0) is still the header slot number here, because giving up re-splits the
            ' same header. Adding 1 turns slot "0" into No.1 in the message.
            If intWorkResult = 1 Then
                ' blnMsgLng selects the Japanese text. Otherwise the English text with the same
                ' meaning is shown, titled with the assembly name.
                If blnMsgLng = True Then
                    MessageBox.Show("プログラムデータNo." & (CInt(strTempData(0)) + 1).ToString & _
                                     "の読み込みに失敗しました。" & vbCrLf & _
                                     "プログラムデータが破損しています。", _
                                     Me.GetType.Assembly.GetName.Name, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Loading of the Program Data No." & (CInt(strTempData(0)) + 1).ToString & _
                                     "is failed" & vbCrLf & _
                                     "The Program Data may be damaged.", _
                                     Me.GetType.Assembly.GetName.Name, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            ElseIf intWorkResult = 2 Then
                ' The query asks again for the same slot number, followed by ",0", and is queued
                ' with the REQ_PROG state. Its reply is expected to come back through this method
                ' for another checksum check using the raised counter.
                EnqueSend("OUTP:PROG:REG? " & strTempData(0) & _
                          ",0", SendStateNum.REQ_PROG)

            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class
