' Hooks the device into the shell's startup. It supplies a new Domain, the allowed connection
' method, communication settings read from a freshly constructed ProgramData, a display name and
' the extra UI cultures. Each property builds its value again on every read and does not cache it.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.IXSATRO.ScreenLibrary

Public Class Startup
    Inherits BaseStartup

    Implements IDevicePlugin

#Region "Declarations"

    Public Overrides Function CreateDomain() As BaseDomain

        Return New Domain

    End Function


    Public Overrides ReadOnly Property ConnectionList() As IConnection.ConnectionMethod
        Get

            Return IConnection.ConnectionMethod.Serial_Usb_Ethernet_Ldr

        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings() As CommSettings
        Get
            Return New ProgramData().CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return "DGC-2020"
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages() As List(Of String)
        Get
            ' These are standard .NET culture names.
            Return New List(Of String) From {"zh-CHS", "fr", "de", "pt", "es"}
        End Get
    End Property

#End Region

End Class
