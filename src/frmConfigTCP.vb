''' <summary>
''' Edits one dotted four-field address and a port for a row, then hands them to frmConfig.
''' TCPIPSetting_Edit splits the incoming address into the four octet boxes and records the row.
''' Each box clamps its value when Enter is pressed or focus leaves. Button1 joins the boxes with
''' dots and passes them, with the stored row, to frmConfig.TCPIP_Set. The shared flag blnfrmLoadEnd
''' keeps boxes filled by code white, while user edits turn yellow until the value is confirmed.
''' intEditRow stays 0 unless TCPIPSetting_Edit is called before Button1.
''' </summary>
Public Class frmConfigTCP
    '----- Declare Variables -----
    Dim blnfrmLoadEnd As Boolean = False
    ''' <summary>
    ''' Row index returned to frmConfig.TCPIP_Set. It is only set by TCPIPSetting_Edit.
    ''' </summary>
    Dim intEditRow As Integer = 0

    '----- frmConfigTCP Load Event -----
    Private Sub frmConfigTCP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' From here on, any text change counts as a user edit and turns its box yellow.
        blnfrmLoadEnd = True
    End Sub

    '----- Set TCP/IP Parameter For Edit -----
    Public Sub TCPIPSetting_Edit(ByVal Row As Integer, ByVal IP As String, ByVal Port As String)
        Dim Point1 As Integer = IP.IndexOf(".")
        Dim Point2 As Integer = 0

        ' Filling the boxes raises TextChanged, and this keeps them from being marked as edited.
        blnfrmLoadEnd = False

        txtIP1.Text = IP.Substring(Point2, Point1 - Point2)

        Point2 = Point1 + 1
        Point1 = IP.IndexOf(".", Point2)
        txtIP2.Text = IP.Substring(Point2, Point1 - Point2)

        Point2 = Point1 + 1
        Point1 = IP.IndexOf(".", Point2)
        txtIP3.Text = IP.Substring(Point2, Point1 - Point2)

        Point2 = Point1 + 1
        ' This result is not used. The fourth box takes everything up to the end of the string, so
        ' any extra dots land in txtIP4.
        Point1 = IP.IndexOf(".", Point2)
        txtIP4.Text = IP.Substring(Point2, IP.Length - Point2)

        txtPortNum.Text = Port
        intEditRow = Row

        ' Re-enabled only after every box is filled, so later typing highlights again.
        blnfrmLoadEnd = True
    End Sub

    '----- TextBox txtIP1 Events -----
    Private Sub txtIP1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP1.KeyDown
        ' KeyData includes modifiers, so only a bare Enter confirms the value.
        If e.KeyData = Keys.Enter Then
            Try
                ' "300" becomes "255", "-5" becomes "0" and "007" becomes "7". Fractional text is
                ' rounded by CInt. Empty or non-numeric text throws and falls to the Catch, giving
                ' "0".
                If 255 < CInt(txtIP1.Text) Then
                    txtIP1.Text = "255"
                ElseIf CInt(txtIP1.Text) < 0 Then
                    txtIP1.Text = "0"
                Else
                    txtIP1.Text = CInt(txtIP1.Text)
                End If
                ' Set after the Text assignment, because that assignment raises TextChanged and
                ' turns the box yellow. Setting white last leaves the box marked as confirmed.
                txtIP1.BackColor = Color.White
            Catch ex As Exception
                txtIP1.Text = "0"
                txtIP1.BackColor = Color.White
            End Try
        End If
    End Sub
    Private Sub txtIP1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP1.LostFocus
        ' An empty box is left empty here, unlike Enter, where the Catch turns it into "0".
        ' Button1 then rejects the empty field.
        If txtIP1.Text = "" Then Exit Sub
        Try
            If 255 < CInt(txtIP1.Text) Then
                txtIP1.Text = "255"
            ElseIf CInt(txtIP1.Text) < 0 Then
                txtIP1.Text = "0"
            Else
                txtIP1.Text = CInt(txtIP1.Text)
            End If
            txtIP1.BackColor = Color.White
        Catch ex As Exception
            txtIP1.Text = "0"
            txtIP1.BackColor = Color.White
        End Try
    End Sub
    Private Sub txtIP1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP1.TextChanged
        ' Yellow marks a value typed but not yet normalised by Enter or LostFocus.
        If blnfrmLoadEnd = True Then txtIP1.BackColor = Color.Yellow
    End Sub

    '----- TextBox txtIP2 Events -----
    Private Sub txtIP2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP2.KeyDown
        ' Same rules as txtIP1. Any change to the clamping must be repeated in every octet box's
        ' KeyDown and LostFocus handlers.
        If e.KeyData = Keys.Enter Then
            Try
                If 255 < CInt(txtIP2.Text) Then
                    txtIP2.Text = "255"
                ElseIf CInt(txtIP2.Text) < 0 Then
                    txtIP2.Text = "0"
                Else
                    txtIP2.Text = CInt(txtIP2.Text)
                End If
                txtIP2.BackColor = Color.White
            Catch ex As Exception
                txtIP2.Text = "0"
                txtIP2.BackColor = Color.White
            End Try
        End If
    End Sub
    Private Sub txtIP2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP2.LostFocus
        If txtIP2.Text = "" Then Exit Sub
        Try
            If 255 < CInt(txtIP2.Text) Then
                txtIP2.Text = "255"
            ElseIf CInt(txtIP2.Text) < 0 Then
                txtIP2.Text = "0"
            Else
                txtIP2.Text = CInt(txtIP2.Text)
            End If
            txtIP2.BackColor = Color.White
        Catch ex As Exception
            txtIP2.Text = "0"
            txtIP2.BackColor = Color.White
        End Try
    End Sub
    Private Sub txtIP2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP2.TextChanged
        If blnfrmLoadEnd = True Then txtIP2.BackColor = Color.Yellow
    End Sub

    '----- TextBox txtIP3 Events -----
    Private Sub txtIP3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP3.KeyDown
        If e.KeyData = Keys.Enter Then
            Try
                If 255 < CInt(txtIP3.Text) Then
                    txtIP3.Text = "255"
                ElseIf CInt(txtIP3.Text) < 0 Then
                    txtIP3.Text = "0"
                Else
                    txtIP3.Text = CInt(txtIP3.Text)
                End If
                txtIP3.BackColor = Color.White
            Catch ex As Exception
                txtIP3.Text = "0"
                txtIP3.BackColor = Color.White
            End Try
        End If
    End Sub
    Private Sub txtIP3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP3.LostFocus
        If txtIP3.Text = "" Then Exit Sub
        Try
            If 255 < CInt(txtIP3.Text) Then
                txtIP3.Text = "255"
            ElseIf CInt(txtIP3.Text) < 0 Then
                txtIP3.Text = "0"
            Else
                txtIP3.Text = CInt(txtIP3.Text)
            End If
            txtIP3.BackColor = Color.White
        Catch ex As Exception
            txtIP3.Text = "0"
            txtIP3.BackColor = Color.White
        End Try
    End Sub
    Private Sub txtIP3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP3.TextChanged
        If blnfrmLoadEnd = True Then txtIP3.BackColor = Color.Yellow
    End Sub

    '----- TextBox txtIP4 Events -----
    Private Sub txtIP4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIP4.KeyDown
        If e.KeyData = Keys.Enter Then
            Try
                If 255 < CInt(txtIP4.Text) Then
                    txtIP4.Text = "255"
                ElseIf CInt(txtIP4.Text) < 0 Then
                    txtIP4.Text = "0"
                Else
                    txtIP4.Text = CInt(txtIP4.Text)
                End If
                txtIP4.BackColor = Color.White
            Catch ex As Exception
                txtIP4.Text = "0"
                txtIP4.BackColor = Color.White
            End Try
        End If
    End Sub
    Private Sub txtIP4_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIP4.LostFocus
        If txtIP4.Text = "" Then Exit Sub
        Try
            If 255 < CInt(txtIP4.Text) Then
                txtIP4.Text = "255"
            ElseIf CInt(txtIP4.Text) < 0 Then
                txtIP4.Text = "0"
            Else
                txtIP4.Text = CInt(txtIP4.Text)
            End If
            txtIP4.BackColor = Color.White
        Catch ex As Exception
            txtIP4.Text = "0"
            txtIP4.BackColor = Color.White
        End Try
    End Sub
    Private Sub txtIP4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtIP4.TextChanged
        If blnfrmLoadEnd = True Then txtIP4.BackColor = Color.Yellow
    End Sub

    '----- TextBox txtPortNum Events -----
    Private Sub txtPortNum_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPortNum.KeyDown
        If e.KeyData = Keys.Enter Then
            Try
                ' Ports are clamped to 0–65535, so "70000" becomes "65535". Text beyond the
                ' Integer range, such as "99999999999", overflows in CInt and the Catch sets "0".
                If 65535 < CInt(txtPortNum.Text) Then
                    txtPortNum.Text = "65535"
                ElseIf CInt(txtPortNum.Text) < 0 Then
                    txtPortNum.Text = "0"
                Else
                    txtPortNum.Text = CInt(txtPortNum.Text)
                End If
                txtPortNum.BackColor = Color.White
            Catch ex As Exception
                txtPortNum.Text = "0"
                txtPortNum.BackColor = Color.White
            End Try
        End If
    End Sub
    Private Sub txtPortNum_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPortNum.LostFocus
        ' As with the octets, an empty port is left for Button1 to reject.
        If txtPortNum.Text = "" Then Exit Sub
        Try
            If 65535 < CInt(txtPortNum.Text) Then
                txtPortNum.Text = "65535"
            ElseIf CInt(txtPortNum.Text) < 0 Then
                txtPortNum.Text = "0"
            Else
                txtPortNum.Text = CInt(txtPortNum.Text)
            End If
            txtPortNum.BackColor = Color.White
        Catch ex As Exception
            txtPortNum.Text = "0"
            txtPortNum.BackColor = Color.White
        End Try
    End Sub
    Private Sub txtPortNum_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPortNum.TextChanged
        If blnfrmLoadEnd = True Then txtPortNum.BackColor = Color.Yellow
    End Sub

    '----- Button Click Event (ボタンクリックイベント) -----
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Closes without calling TCPIP_Set, so frmConfig keeps its previous values.
        Me.Dispose()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only emptiness is checked here. Values reach frmConfig as the boxes currently hold them.
        If txtIP1.Text = "" OrElse txtIP2.Text = "" OrElse txtIP3.Text = "" OrElse txtIP4.Text = "" OrElse txtPortNum.Text = "" Then
            ' frmMain.blnMsgLng selects the Japanese message when True and the English one
            ' otherwise.
            If frmMain.blnMsgLng = True Then
                MsgBox("未入力の項目があります。")
            Else
                MsgBox("There are no input items.")
            End If
            Exit Sub
        End If

        frmConfig.TCPIP_Set(intEditRow, txtIP1.Text & "." & txtIP2.Text & "." & txtIP3.Text & "." & txtIP4.Text, txtPortNum.Text)
        ' The form is disposed only after the values have been handed back.
        Me.Dispose()
    End Sub

End Class
