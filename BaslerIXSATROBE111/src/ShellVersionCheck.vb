' Answers the shell's version check with fixed values: the device name, shell version number 1,
' and the IP port as text.
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class ShellVersionCheck
    Implements IVersionCheck

#Region "IVersionCheck Members"

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            ' Same text that Startup.Name returns, so both report the device under one name.
            Return "BE1-11"
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
        Get
            Return 1
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
        Get
            Return "2102"
        End Get
    End Property

#End Region

End Class
