' Gives the shell a minimal plug-in to find in the copied dll. Startup supplies the name, an
' Ethernet-only connection list, and empty comm settings and language list. ShellVersionCheck
' reports the same name, shell version 1 and port "2102". CreateDomain throws, so the plug-in can
' be listed and offered for activation but never opened.
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>
''' A device plug-in as the shell finds and lists it (a Startup and a ShellVersionCheck class), for
''' the shell's tests. It is never opened: it has no domain.
''' </summary>
Public Class Startup
    Inherits BaseStartup

    Public Const DEVICE_NAME As String = "Test Device"

    Public Overrides Function CreateDomain() As BaseDomain
        ' Throwing here, rather than returning Nothing, makes any attempt to open the plug-in fail
        ' at once.
        Throw New NotSupportedException("The test plug-in has no domain.")
    End Function

    Public Overrides ReadOnly Property ConnectionList As IConnection.ConnectionMethod
        Get
            Return IConnection.ConnectionMethod.Ethernet
        End Get
    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return DEVICE_NAME
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings As CommSettings
        Get
            Return New CommSettings()
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages As List(Of String)
        Get
            Return New List(Of String)
        End Get
    End Property

End Class

Public Class ShellVersionCheck
    Implements IVersionCheck

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            ' Uses the same constant as Startup.Name, so the version check and the startup name
            ' the same device.
            Return Startup.DEVICE_NAME
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
        Get
            ' Matching FindTestPlugins' default of 1 gives a check result of None; a shell version
            ' of 2 makes this report as Older.
            Return 1
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
        Get
            Return "2102"
        End Get
    End Property

End Class
