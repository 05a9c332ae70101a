Partial Class frmFunction
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtSystCommLanSmas2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanSmas1 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents TxtSystCommLanIpad4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanIpad3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanIpad2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtSystCommLanIpad1 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents CmbVoltExtRang As System.Windows.Forms.ComboBox
    Friend WithEvents CmbCurrExtRang As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSystConfGenInp As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TxtResInt As System.Windows.Forms.TextBox
    Friend WithEvents CmbSystConfGen As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CmbSystConfAisl As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CmbSystConfGenPo1 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSystConfGenPo2 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSystConfGenPo5 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSystConfGenPo4 As System.Windows.Forms.ComboBox
    Friend WithEvents CmbSystConfGenPo3 As System.Windows.Forms.ComboBox
    Friend WithEvents TxtSystCommLanSmas As System.Windows.Forms.TextBox
    Friend WithEvents grpSafeDischarge As System.Windows.Forms.GroupBox
    Friend WithEvents lblSystConfExtCurrThrLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtCurrThrLow As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtCurrThrHighUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtCurrThrHigh As System.Windows.Forms.TextBox
    Friend WithEvents lblSystConfExtCurrThr As System.Windows.Forms.Label
    Friend WithEvents lblSystConfExtVoltThrLowUnit As System.Windows.Forms.Label
    Friend WithEvents txtSystConfExtVoltThrLow As System.Windows.Forms.TextBox

    Friend WithEvents lblSystConfExtVoltThrHighUnit As System.Windows.Forms.Label
End Class
