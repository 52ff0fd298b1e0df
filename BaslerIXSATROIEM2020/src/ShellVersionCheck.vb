' Answers the shell's version check with the device name, the shell compatibility number and the
' IP port. The last two are read from ProgramData constants, so they stay in step with that class.
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class ShellVersionCheck
    Implements IVersionCheck

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            Return "IEM-2020"
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion() As Integer Implements IVersionCheck.ShellCCVersion
        Get
            Return ProgramData.SHELLCCVERSION
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
        Get
            Return ProgramData.CONN_IPPORT
        End Get
    End Property

End Class
