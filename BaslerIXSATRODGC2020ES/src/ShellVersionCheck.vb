' Reports the device name, shell compatibility number and IP port by reading ProgramData's shared
' constants, so it needs no ProgramData instance and always agrees with it.
Imports Basler.DeviceLibrary
Imports Basler.TracerX
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.IXSATRO.Communications

Public Class ShellVersionCheck
    Implements IVersionCheck

#Region "Properties"

    Public ReadOnly Property Name As String Implements IVersionCheck.Name
        Get
            Return ProgramData.DEVICENAME
        End Get
    End Property

    Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
        Get
            Return ProgramData.SHELLCCVERSION
        End Get
    End Property

    Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
        Get
            Return ProgramData.CONN_IPPORT
        End Get
    End Property


#End Region


End Class
