Partial Class frmFunction
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnClosed As System.Windows.Forms.Button
    Friend WithEvents btnFncOpen As System.Windows.Forms.Button
    Friend WithEvents btnFncRcv As System.Windows.Forms.Button
    Friend WithEvents TxtCurrSlewFall As System.Windows.Forms.TextBox
    Friend WithEvents TxtCurrSlewRis As System.Windows.Forms.TextBox
    Friend WithEvents TxtVoltSlewFall As System.Windows.Forms.TextBox
    Friend WithEvents TxtVoltSlewRis As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnFncSave As System.Windows.Forms.Button
    Friend WithEvents btnFncSnd As System.Windows.Forms.Button
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents txtFncFileName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents CmbSystKlocMode As System.Windows.Forms.ComboBox
    Friend WithEvents CmbOutpPon As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCurrExtSour As System.Windows.Forms.ComboBox
    Friend WithEvents CmbVoltExtSour As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSystCommLanPort As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanGat4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanGat3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanGat2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanGat1 As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents TxtSystCommLanSmas4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanSmas3 As System.Windows.Forms.TextBox

End Class
