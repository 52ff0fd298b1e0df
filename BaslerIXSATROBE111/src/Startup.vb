' Describes the device to the main shell as a plugin. It states which connection methods are
' offered, supplies default communication settings, creates the device's domain object, and
' reports its name and its supported languages.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class Startup
    Inherits BaseStartup
    Implements IDevicePlugin

    Public Overrides ReadOnly Property ConnectionList As IConnection.ConnectionMethod
        Get
            ' Both flags are combined with Or, so serial COM1 and Ethernet are offered together.
            Return Communications.IConnection.ConnectionMethod.COM1 Or Communications.IConnection.ConnectionMethod.Ethernet
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings As Communications.CommSettings
        Get
            ' A new ProgramData is built on every read, and only its CommSettings is returned.
            Return (New ProgramData).CommSettings
        End Get
    End Property

    Public Overrides Function CreateDomain() As MainLibrary.BaseDomain
        ' Every call yields a separate new Domain.
        Return New Domain
    End Function

#Region "IDevicePlugin Interface Implementation"

    Public Overrides ReadOnly Property Name As String Implements Interfaces.IDevicePlugin.Name
        Get
            Return "BE1-11"
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages As System.Collections.Generic.List(Of String) Implements Interfaces.IDevicePlugin.SupportedLanguages
        Get
            ' A fresh list is built per call, so a caller changing it doesn't affect later reads;
            ' only Russian is listed.
            Return New List(Of String)(New String() {"ru"})
        End Get
    End Property

#End Region

End Class
