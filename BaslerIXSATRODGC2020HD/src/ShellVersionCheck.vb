Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>
''' This class MUST be named 'ShellVersionCheck' for Scan to find it
''' </summary>
Public Class ShellVersionCheck
    Implements IVersionCheck

    Public ReadOnly Property Name() As String Implements IVersionCheck.Name
        Get
            ' Startup.Name returns this same text.
            Return "DGC-2020HD"
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion() As Integer Implements IVersionCheck.ShellCCVersion
        Get
            Return 1    'BESTwave uses a dll as a plugin, plugin does not need the shell's
                        'version number, but it can be careful and check (see ShellDeviceInfo
                        'plug-in). By default plug-in versions are not required to match shell
                        ' app versions. If it is important to have one then set this number
                        ' and return false on the version check.
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort() As String Implements IVersionCheck.Conn_IPPort
        Get
            ' The port is returned as text because IVersionCheck declares it as a String.
            Return "2102"
        End Get
    End Property
End Class
