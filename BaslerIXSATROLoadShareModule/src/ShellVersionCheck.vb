' Reports this module's display name, shell compatibility version and IP port to the main shell as
' fixed literal values.
Option Strict On
Public Class ShellVersionCheck
    Implements MainShellLibrary.Interfaces.IVersionCheck
    ReadOnly Property Name() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Name
        Get
            Return "Load Share Module"
        End Get
    End Property
    ReadOnly Property ShellCCVersion() As Integer Implements MainShellLibrary.Interfaces.IVersionCheck.ShellCCVersion
        Get
            ' Repeats ProgramData.SHELL_CC_VERSION as a literal, so both must change together.
            Return 1
        End Get
    End Property
    ReadOnly Property Conn_IPPort() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Conn_IPPort
        Get
            ' Matches ProgramData.CONN_IPPORT but is not linked to it.
            Return "2103"
        End Get
    End Property
End Class
