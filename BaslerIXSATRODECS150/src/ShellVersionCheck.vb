' Supplies the shell with fixed identity values for this device plugin: the device name, a
' ShellCCVersion of 1, and the connection IP port as a string.
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class ShellVersionCheck
  Implements IVersionCheck

#Region "Shell Loads Version Check on Load"
  Public ReadOnly Property Name As String Implements IVersionCheck.Name
    Get
      Return "DECS-150"
    End Get
  End Property

  Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
    Get
      Return 1
    End Get
  End Property

#End Region

#Region "Connection Catalog IP Port"
  Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
    Get
      Return "2102"
    End Get
  End Property
#End Region

End Class
