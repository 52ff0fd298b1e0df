' Plugs the DECS-250 device into the shell. BaseStartup gets this device's Domain from
' CreateDomain and reads the properties for connection methods, display name, communication
' settings and translation languages. No property caches its result, so each read builds a new
' object.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports System.ComponentModel

Public Class Startup
    Inherits BaseStartup
    Implements IDevicePlugin

    Public Overrides Function CreateDomain() As BaseDomain
        Return New Domain
    End Function

#Region " Properties "

    Public Overrides ReadOnly Property ConnectionList As Communications.IConnection.ConnectionMethod
        Get
            Return CType(3, Communications.IConnection.ConnectionMethod)
        End Get

    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return "DECS-250"
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings As Communications.CommSettings
        Get
            ' A fresh ProgramData loads the stored settings on every read, so settings saved since
            ' the last read are picked up.
            Dim pd As New ProgramData
            pd.LoadCommSettings()
            Return pd.CommSettings()
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages As System.Collections.Generic.List(Of String)
        Get
            Return New List(Of String)(New String() {"zh-CHS", "de", "ru", "es", "fr", "pt"})
        End Get
    End Property

#End Region

#Region " Methods "

#End Region

End Class
