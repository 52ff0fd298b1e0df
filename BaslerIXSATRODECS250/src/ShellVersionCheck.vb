' Supplies the fixed identity the shell reads through IVersionCheck: the name "DECS-250",
' compatibility level 1 and the connection port "2102", all returned as constants.
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class ShellVersionCheck
    Implements IVersionCheck

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            Return "DECS-250"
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
End Class
