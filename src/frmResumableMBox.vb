''' <summary>
''' Shows a warning dialog with a message and three buttons, and returns the user's choice as the
''' form's DialogResult. The caller sets Message and the button captions through SetButtonText, then
''' shows the form modally and reads the result. On load, the title becomes the assembly name and
''' the fonts are set. The window's close box is disabled, so a choice is normally made by pressing
''' one of the buttons.
''' </summary>
Public Class frmResumableMBox

#Region "フォームロード"

    ''--------------------------------------------------------------------------
    '' Load
    ''--------------------------------------------------------------------------
    Private Sub frmResumableMBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' フォームのText
        Me.Text = Me.GetType.Assembly.GetName.Name

        ' アイコン
        pboxIcon.SizeMode = PictureBoxSizeMode.StretchImage
        ' StretchImage scales the warning icon bitmap to whatever size the picture box has in the
        ' designer.
        pboxIcon.Image = SystemIcons.Warning.ToBitmap

        ' フォント
        Dim font As New Font(SystemFonts.MessageBoxFont.Name, SystemFonts.MessageBoxFont.Size - 1, FontStyle.Regular)
        lblMessage.Font = font
        btnStart.Font = font
        btnContinue.Font = font
        btnNo.Font = font

    End Sub

#End Region

#Region "OnClickイベントハンドラ"

    ''--------------------------------------------------------------------------
    '' ClickイベントハンドラbtnStart
    ''--------------------------------------------------------------------------
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click

        ' Start maps to Yes, so callers must test for DialogResult.Yes to detect this choice.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub

    ''--------------------------------------------------------------------------
    '' ClickイベントハンドラbtnContinue
    ''--------------------------------------------------------------------------
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

        ' Continue maps to DialogResult.No, so a No result means continue, not refuse.
        Me.DialogResult = System.Windows.Forms.DialogResult.No
        Me.Close()

    End Sub

    ''--------------------------------------------------------------------------
    '' ClickイベントハンドラbtnNo
    ''--------------------------------------------------------------------------
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click

        ' The button named No yields Cancel, not DialogResult.No.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

#End Region

#Region "コントロール・フォームのカスタマイズ"

    ''--------------------------------------------------------------------------
    '' 閉じるボタンの無効
    ''--------------------------------------------------------------------------
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H200 is the Win32 CS_NOCLOSE class style, which greys out the caption close box and
            ' the system-menu Close item.
            cp.ClassStyle = cp.ClassStyle Or &H200
            Return cp
        End Get
    End Property

#End Region

#Region "共有インターフェース"

    ''--------------------------------------------------------------------------
    '' メッセージの書き込み
    ''--------------------------------------------------------------------------
    Public WriteOnly Property Message() As String
        Set(ByVal value As String)
            ' There is no getter, so the label is the only place the text is kept.
            lblMessage.Text = value
        End Set
    End Property

    ''--------------------------------------------------------------------------
    '' ボタンテキストの設定
    ''--------------------------------------------------------------------------
    Public Sub SetButtonText(ByVal strButtonStart As String, _
                             ByVal strButtonContinue As String, _
                             ByVal strButtonNo As String)
        ' The arguments follow button order Start, Continue, No, whose results are Yes, No and
        ' Cancel.
        btnStart.Text = strButtonStart
        btnContinue.Text = strButtonContinue
        btnNo.Text = strButtonNo
    End Sub

#End Region

End Class
