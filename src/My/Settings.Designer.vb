Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property ComName() As String
            Get
                Return CType(Me("ComName"),String)
            End Get
            Set
                Me("ComName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property ComRate() As Integer
            Get
                Return CType(Me("ComRate"),Integer)
            End Get
            Set
                Me("ComRate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ComParity() As Integer
            Get
                Return CType(Me("ComParity"),Integer)
            End Get
            Set
                Me("ComParity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.100.2")>  _
        Public Property HostIp() As String
            Get
                Return CType(Me("HostIp"),String)
            End Get
            Set
                Me("HostIp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5025")>  _
        Public Property HostPort() As Integer
            Get
                Return CType(Me("HostPort"),Integer)
            End Get
            Set
                Me("HostPort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property UseIF() As Integer
            Get
                Return CType(Me("UseIF"),Integer)
            End Get
            Set
                Me("UseIF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FilePath() As String
            Get
                Return CType(Me("FilePath"),String)
            End Get
            Set
                Me("FilePath") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FileSave() As Boolean
            Get
                Return CType(Me("FileSave"),Boolean)
            End Get
            Set
                Me("FileSave") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LicenseKey() As String
            Get
                Return CType(Me("LicenseKey"),String)
            End Get
            Set
                Me("LicenseKey") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Label() As String
            Get
                Return CType(Me("Label"),String)
            End Get
            Set
                Me("Label") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Build() As String
            Get
                Return CType(Me("Build"),String)
            End Get
            Set
                Me("Build") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmProgLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmProgLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmProgLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("838, 550")>  _
        Public Property frmProgSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmProgSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmProgSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmRealLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmRealLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmRealLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("838, 550")>  _
        Public Property frmRealSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("frmRealSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("frmRealSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property frmMonitorLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmMonitorLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmMonitorLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("312, 0")>  _
        Public Property frmControlLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("frmControlLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("frmControlLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkProgWindow() As Boolean
            Get
                Return CType(Me("chkProgWindow"),Boolean)
            End Get
            Set
                Me("chkProgWindow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkRealWindow() As Boolean
            Get
                Return CType(Me("chkRealWindow"),Boolean)
            End Get
            Set
                Me("chkRealWindow") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.01")>  _
        Public Property VoltStep() As Decimal
            Get
                Return CType(Me("VoltStep"),Decimal)
            End Get
            Set
                Me("VoltStep") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.01")>  _
        Public Property CurrStep() As Decimal
            Get
                Return CType(Me("CurrStep"),Decimal)
            End Get
            Set
                Me("CurrStep") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkProgStop() As Boolean
            Get
                Return CType(Me("chkProgStop"),Boolean)
            End Get
            Set
                Me("chkProgStop") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("PowderBlue")>  _
        Public Property ProgFrmCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgFrmCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgFrmCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property ProgBackCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgBackCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgBackCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property ProgGridCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgGridCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgGridCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DodgerBlue")>  _
        Public Property ProgVoltCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgVoltCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgVoltCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Orange")>  _
        Public Property ProgCurrCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgCurrCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgCurrCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("WhiteSmoke")>  _
        Public Property RealFrmCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealFrmCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealFrmCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("White")>  _
        Public Property RealBackCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealBackCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealBackCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Black")>  _
        Public Property RealGridCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealGridCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealGridCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("DodgerBlue")>  _
        Public Property RealVoltCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealVoltCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealVoltCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Orange")>  _
        Public Property RealCurrCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealCurrCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealCurrCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ProgShowWav() As Integer
            Get
                Return CType(Me("ProgShowWav"),Integer)
            End Get
            Set
                Me("ProgShowWav") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6")>  _
        Public Property RealShowWav() As Integer
            Get
                Return CType(Me("RealShowWav"),Integer)
            End Get
            Set
                Me("RealShowWav") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSoftVoltLim() As Boolean
            Get
                Return CType(Me("chkSoftVoltLim"),Boolean)
            End Get
            Set
                Me("chkSoftVoltLim") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999.9999")>  _
        Public Property SoftVoltMAX() As Double
            Get
                Return CType(Me("SoftVoltMAX"),Double)
            End Get
            Set
                Me("SoftVoltMAX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999.9999")>  _
        Public Property SoftVoltmin() As Double
            Get
                Return CType(Me("SoftVoltmin"),Double)
            End Get
            Set
                Me("SoftVoltmin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSoftCurrLim() As Boolean
            Get
                Return CType(Me("chkSoftCurrLim"),Boolean)
            End Get
            Set
                Me("chkSoftCurrLim") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999.9999")>  _
        Public Property SoftCurrMAX() As Double
            Get
                Return CType(Me("SoftCurrMAX"),Double)
            End Get
            Set
                Me("SoftCurrMAX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkGrobalOutp() As Boolean
            Get
                Return CType(Me("chkGrobalOutp"),Boolean)
            End Get
            Set
                Me("chkGrobalOutp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftVoltMAXEna() As Boolean
            Get
                Return CType(Me("SoftVoltMAXEna"),Boolean)
            End Get
            Set
                Me("SoftVoltMAXEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftVoltminEna() As Boolean
            Get
                Return CType(Me("SoftVoltminEna"),Boolean)
            End Get
            Set
                Me("SoftVoltminEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftCurrMAXEna() As Boolean
            Get
                Return CType(Me("SoftCurrMAXEna"),Boolean)
            End Get
            Set
                Me("SoftCurrMAXEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftCurrminEna() As Boolean
            Get
                Return CType(Me("SoftCurrminEna"),Boolean)
            End Get
            Set
                Me("SoftCurrminEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSoftPowLim() As Boolean
            Get
                Return CType(Me("chkSoftPowLim"),Boolean)
            End Get
            Set
                Me("chkSoftPowLim") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999.9999")>  _
        Public Property SoftPowMAX() As Double
            Get
                Return CType(Me("SoftPowMAX"),Double)
            End Get
            Set
                Me("SoftPowMAX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999.9999")>  _
        Public Property SoftPowmin() As Double
            Get
                Return CType(Me("SoftPowmin"),Double)
            End Get
            Set
                Me("SoftPowmin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0.01")>  _
        Public Property PowStep() As Decimal
            Get
                Return CType(Me("PowStep"),Decimal)
            End Get
            Set
                Me("PowStep") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 192, 0")>  _
        Public Property ProgPowCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("ProgPowCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("ProgPowCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftPowMAXEna() As Boolean
            Get
                Return CType(Me("SoftPowMAXEna"),Boolean)
            End Get
            Set
                Me("SoftPowMAXEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftPowminEna() As Boolean
            Get
                Return CType(Me("SoftPowminEna"),Boolean)
            End Get
            Set
                Me("SoftPowminEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("192.168.100.2:5025")>  _
        Public Property TCPIPSettings() As String
            Get
                Return CType(Me("TCPIPSettings"),String)
            End Get
            Set
                Me("TCPIPSettings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 192, 0")>  _
        Public Property RealPowCol() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealPowCol"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealPowCol") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property chkSoftResLim() As Boolean
            Get
                Return CType(Me("chkSoftResLim"),Boolean)
            End Get
            Set
                Me("chkSoftResLim") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999.9999")>  _
        Public Property SoftResMAX() As Double
            Get
                Return CType(Me("SoftResMAX"),Double)
            End Get
            Set
                Me("SoftResMAX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999.9999")>  _
        Public Property SoftResmin() As Double
            Get
                Return CType(Me("SoftResmin"),Double)
            End Get
            Set
                Me("SoftResmin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftResMAXEna() As Boolean
            Get
                Return CType(Me("SoftResMAXEna"),Boolean)
            End Get
            Set
                Me("SoftResMAXEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SoftResminEna() As Boolean
            Get
                Return CType(Me("SoftResminEna"),Boolean)
            End Get
            Set
                Me("SoftResminEna") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ProgAutoScale() As Boolean
            Get
                Return CType(Me("ProgAutoScale"),Boolean)
            End Get
            Set
                Me("ProgAutoScale") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999")>  _
        Public Property ProgScaleMAX() As Double
            Get
                Return CType(Me("ProgScaleMAX"),Double)
            End Get
            Set
                Me("ProgScaleMAX") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999")>  _
        Public Property ProgScalemin() As Double
            Get
                Return CType(Me("ProgScalemin"),Double)
            End Get
            Set
                Me("ProgScalemin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999")>  _
        Public Property RealScaleMAXV() As Double
            Get
                Return CType(Me("RealScaleMAXV"),Double)
            End Get
            Set
                Me("RealScaleMAXV") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999")>  _
        Public Property RealScaleminV() As Double
            Get
                Return CType(Me("RealScaleminV"),Double)
            End Get
            Set
                Me("RealScaleminV") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999")>  _
        Public Property RealScaleMAXC() As Double
            Get
                Return CType(Me("RealScaleMAXC"),Double)
            End Get
            Set
                Me("RealScaleMAXC") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999")>  _
        Public Property RealScaleminC() As Double
            Get
                Return CType(Me("RealScaleminC"),Double)
            End Get
            Set
                Me("RealScaleminC") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("9999")>  _
        Public Property RealScaleMAXP() As Double
            Get
                Return CType(Me("RealScaleMAXP"),Double)
            End Get
            Set
                Me("RealScaleMAXP") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-9999")>  _
        Public Property RealScaleminP() As Double
            Get
                Return CType(Me("RealScaleminP"),Double)
            End Get
            Set
                Me("RealScaleminP") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property RealScaleTime() As Integer
            Get
                Return CType(Me("RealScaleTime"),Integer)
            End Get
            Set
                Me("RealScaleTime") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MsgLng() As Boolean
            Get
                Return CType(Me("MsgLng"),Boolean)
            End Get
            Set
                Me("MsgLng") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("pUmAEFGp4pId1jFUmz49Ug==")>  _
        Public Property TBC() As String
            Get
                Return CType(Me("TBC"),String)
            End Get
            Set
                Me("TBC") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SampSec() As Integer
            Get
                Return CType(Me("SampSec"),Integer)
            End Get
            Set
                Me("SampSec") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SoftCurrmin() As Double
            Get
                Return CType(Me("SoftCurrmin"),Double)
            End Get
            Set
                Me("SoftCurrmin") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.WindowsApplication.My.MySettings
            Get
                Return Global.WindowsApplication.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
