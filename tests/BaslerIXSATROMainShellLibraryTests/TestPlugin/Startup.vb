' A minimal plug-in for the shell tests, made of a version check and a startup that both report
' the name "Test Device", the name the shell collection files the plug-in under.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>The version check of the test plug-in.</summary>
Public Class ShellVersionCheck
    Implements IVersionCheck

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            Return "Test Device"
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
        Get
            ' Compared with the compatibility version passed to FindPlugins: the tests get None
            ' when that version is 1 and Newer when it is 0.
            Return 1
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
        Get
            Return "2102"
        End Get
    End Property
End Class

''' <summary>The startup of the test plug-in; it has no domain.</summary>
Public Class Startup
    Inherits BaseStartup
    Implements IDevicePlugin

    Public Overrides Function CreateDomain() As BaseDomain
        ' No domain is created; the tests only check the startup's name and plug-in type.
        Return Nothing
    End Function

    Public Overrides ReadOnly Property ConnectionList As IConnection.ConnectionMethod
        Get
            Return IConnection.ConnectionMethod.USB
        End Get
    End Property

    Public Overrides ReadOnly Property Name As String
        Get
            Return "Test Device"
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings As CommSettings
        Get
            Return New CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages As List(Of String)
        Get
            ' Only German is listed, so de-DE counts as supported and fr-FR does not.
            Return New List(Of String) From {"de"}
        End Get
    End Property
End Class
