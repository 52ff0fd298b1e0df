' Supplies the shell with fixed identifying values: a display name, a command set major version of
' 1 and a port string. Every property returns a constant, so nothing here depends on device or
' connection state.
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.DeviceLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.IXSATRO.ScreenLibrary
Imports Basler.IXSATRO.Utilities

Public Class ShellVersionCheck
    Implements IVersionCheck

#Region "Declarations"

    Public ReadOnly Property Name() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Name
        Get

            Return "DGC-2020"

        End Get
    End Property

    Public ReadOnly Property ShellCCVersion() As Integer Implements MainShellLibrary.Interfaces.IVersionCheck.ShellCCVersion
        Get

            'Return compatible command set major version
            Return 1

        End Get
    End Property

    Public ReadOnly Property Conn_IPPort() As String Implements MainShellLibrary.Interfaces.IVersionCheck.Conn_IPPort
        Get
            ' The port is returned as text because the interface declares this property as String.
            Return "2102"
        End Get
    End Property

#End Region
#Region "Constructor/Destructor"
#End Region
#Region "Private methods"
#End Region
#Region "Public methods"
#End Region

End Class
