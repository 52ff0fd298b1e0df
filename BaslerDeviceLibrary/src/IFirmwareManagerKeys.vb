''' <summary>
''' Exposes a fixed set of read-only string keys that firmware manager code uses to address device
''' items such as save, login, logout, port access, version information, language, font, style
''' number and serial number.
''' </summary>
Public Interface IFirmwareManagerKeys
    ReadOnly Property Save() As String
    ReadOnly Property ActiveGraphicsModule() As String
    ReadOnly Property PortConnection() As String
    ReadOnly Property PortAccess() As String
    ReadOnly Property Login() As String
    ReadOnly Property Logout() As String
    ReadOnly Property AppVersionInfo() As String
    ReadOnly Property BootVersionInfo() As String
    ReadOnly Property LanguageCompatibilityVer() As String
    ReadOnly Property LanguageVer() As String
    ReadOnly Property FontVer() As String
    ReadOnly Property DefaultGraphicsModuleLoad() As String
    ReadOnly Property Language1() As String
    ReadOnly Property StyleNumber() As String
    ReadOnly Property SerialNumber() As String
End Interface
