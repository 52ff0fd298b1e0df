' Holds a fixed set of firmware-manager key strings, copied once from an ICommonKeys source in the
' constructor and exposed read-only through IFirmwareManagerKeys. The constructor's two flags
' decide which groups are copied. The save, port, login/logout, version, serial and style keys are
' always copied. The language and graphics-module keys are copied only when device language is
' enabled, and the font version only when device font is enabled. No field is written after
' construction, so later changes to the source object are not reflected here.
Imports Basler.DeviceLibrary

''' <summary>
''' Implements the Firmware Manager keys.
''' </summary>
Public Class FirmwareManagerKeys
    Implements Basler.DeviceLibrary.IFirmwareManagerKeys

    ''' <summary>
    ''' The String.Empty default is what callers get for any key the constructor skips, so disabled
    ''' language keys read as "" rather than Nothing.
    ''' </summary>
    Private _save As String = String.Empty
    Private _activeGraphicsModule As String = String.Empty
    Private _language1 As String = String.Empty
    Private _defaultGraphicsModuleLoad As String = String.Empty
    Private _portConnection As String = String.Empty
    Private _login As String = String.Empty
    Private _logout As String = String.Empty
    Private _portAccess As String = String.Empty
    Private _appVersionInfo As String = String.Empty
    Private _bootVersionInfo As String = String.Empty
    Private _languageCompatibilityVer As String = String.Empty
    Private _languageVer As String = String.Empty
    ''' <summary>
    ''' These three have no initializer and start as Nothing. Serial and style numbers are always
    ''' assigned in the constructor, but the font version stays Nothing when fonts are disabled,
    ''' unlike the empty-string fields above.
    ''' </summary>
    Private _serialNumber As String
    Private _styleNumber As String
    Private _fontVer As String

    ''' <summary>
    ''' Constructor
    ''' </summary>
    Public Sub New(ByVal commonKeys As ICommonKeys, ByVal isDeviceLangEnabled As Boolean, ByVal isDeviceFontEnabled As Boolean)
        ' Each key is read from commonKeys through this block, so passing Nothing raises a
        ' NullReferenceException at the first member access.
        With commonKeys
            Me._save = .Save
            Me._portConnection = .PortConnection
            Me._login = .Login
            Me._logout = .Logout
            Me._portAccess = .PortAccess
            Me._appVersionInfo = .AppVersionInfo
            Me._bootVersionInfo = .BootVersionInfo
            Me._styleNumber = .StyleNum
            Me._serialNumber = .SerialNum
            ' When the flag is False, all five of these fields keep String.Empty. For example,
            ' ActiveGraphicsModule and LanguageVer then both return "".
            If isDeviceLangEnabled Then
                Me._activeGraphicsModule = .ActiveGraphicsModule
                Me._language1 = .Language1
                Me._defaultGraphicsModuleLoad = .DefaultGraphicsModuleLoad
                Me._languageCompatibilityVer = .LanguageCompatibilityVer
                Me._languageVer = .LanguageModuleVersion
            End If
            ' When the flag is False, _fontVer is never assigned, so FontVer returns Nothing
            ' instead of an empty string.
            If isDeviceFontEnabled Then
                Me._fontVer = .FontModuleVersion
            End If
        End With
    End Sub


    Public ReadOnly Property Save() As String Implements DeviceLibrary.IFirmwareManagerKeys.Save
        Get
            Return Me._save
        End Get
    End Property

    Public ReadOnly Property ActiveGraphicsModule() As String Implements DeviceLibrary.IFirmwareManagerKeys.ActiveGraphicsModule
        Get
            Return Me._activeGraphicsModule
        End Get
    End Property

    Public ReadOnly Property Language1() As String Implements DeviceLibrary.IFirmwareManagerKeys.Language1
        Get
            Return Me._language1
        End Get
    End Property

    Public ReadOnly Property DefaultGraphicsModuleLoad() As String Implements DeviceLibrary.IFirmwareManagerKeys.DefaultGraphicsModuleLoad
        Get
            Return Me._defaultGraphicsModuleLoad
        End Get
    End Property

    Public ReadOnly Property PortConnection() As String Implements DeviceLibrary.IFirmwareManagerKeys.PortConnection
        Get
            Return Me._portConnection
        End Get
    End Property

    Public ReadOnly Property Login() As String Implements DeviceLibrary.IFirmwareManagerKeys.Login
        Get
            Return Me._login
        End Get
    End Property

    Public ReadOnly Property Logout() As String Implements DeviceLibrary.IFirmwareManagerKeys.Logout
        Get
            Return Me._logout
        End Get
    End Property

    Public ReadOnly Property PortAccess() As String Implements DeviceLibrary.IFirmwareManagerKeys.PortAccess
        Get
            Return Me._portAccess
        End Get
    End Property

    Public ReadOnly Property AppVersionInfo() As String Implements DeviceLibrary.IFirmwareManagerKeys.AppVersionInfo
        Get
            Return Me._appVersionInfo
        End Get
    End Property

    Public ReadOnly Property BootVersionInfo() As String Implements DeviceLibrary.IFirmwareManagerKeys.BootVersionInfo
        Get
            Return Me._bootVersionInfo
        End Get
    End Property

    Public ReadOnly Property LanguageCompatibilityVer() As String Implements DeviceLibrary.IFirmwareManagerKeys.LanguageCompatibilityVer
        Get
            Return Me._languageCompatibilityVer
        End Get
    End Property

    Public ReadOnly Property LanguageVer() As String Implements DeviceLibrary.IFirmwareManagerKeys.LanguageVer
        Get
            Return Me._languageVer
        End Get
    End Property
    ''' <summary>
    ''' Assigned from SerialNum in the constructor no matter how either flag is set.
    ''' </summary>
    Public ReadOnly Property SerialNumber() As String Implements DeviceLibrary.IFirmwareManagerKeys.SerialNumber
        Get
            Return Me._serialNumber
        End Get
    End Property
    Public ReadOnly Property StyleNumber() As String Implements DeviceLibrary.IFirmwareManagerKeys.StyleNumber
        Get
            Return Me._styleNumber
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the object was built with isDeviceFontEnabled False, so callers that
    ''' use the result as a string must allow for that.
    ''' </summary>
    Public ReadOnly Property FontVer() As String Implements DeviceLibrary.IFirmwareManagerKeys.FontVer
        Get
            Return Me._fontVer
        End Get
    End Property

End Class ' FirmwareManagerKeys
