' Plugs the device into the shell by supplying a new Domain and reading its name, connection list
' and communication settings from ProgramData.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.IXSATRO.Communications
Imports Basler.DeviceLibrary


Public Class Startup
    Inherits BaseStartup
    Implements IDevicePlugin

    Public Overrides Function CreateDomain() As BaseDomain
        Return New Domain
    End Function

    Public Overrides ReadOnly Property ConnectionList As IConnection.ConnectionMethod
        Get
            'Connection list set here.
            Return ProgramData.CONN_LIST
        End Get
    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return ProgramData.DEVICENAME
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings As CommSettings
        Get
            ' CommSettings is an instance member of ProgramData, so a new ProgramData is created
            ' just to read it.
            Return New ProgramData().CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages As List(Of String)
        Get
            ' Each call returns a new list of four culture names, so a caller that edits the list
            ' changes nothing here.
            Return New List(Of String)(New String() {"fr", "de", "es", "zh-CHS"})
        End Get
    End Property

End Class
