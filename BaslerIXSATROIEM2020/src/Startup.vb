' Plugs the IEM-2020 device into the main shell by creating the device Domain. It reports
' connection methods, name and communication settings from ProgramData, plus the extra UI
' languages.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary

Public Class Startup
    Inherits BaseStartup
    Implements Interfaces.IDevicePlugin

#Region " Shared Methods "

    Public Overrides Function CreateDomain() As BaseDomain
        Return New Domain
    End Function

    Public Overrides ReadOnly Property ConnectionList() As IConnection.ConnectionMethod
        Get
            Return ProgramData.CONN_LIST
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return ProgramData.DEVICENAME
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings() As CommSettings
        Get
            ' A throwaway ProgramData is built only to reuse its CommSettings builder, so each
            ' read returns a new settings object.
            Dim pd As New ProgramData
            Return pd.CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages() As List(Of String)
        Get
            Return New List(Of String)() From {"zh-CHS", "es"}
        End Get
    End Property

#End Region

End Class
