' Reports the module's name, shell CC version and IP port to the shell's version check. The last
' two are read from ProgramData's constants, so they match the values the module itself uses.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class ShellVersionCheck
  Implements IVersionCheck

  Public ReadOnly Property Name As String Implements IVersionCheck.Name
    Get
      Return "RTD Module"
    End Get
  End Property

  Public ReadOnly Property ShellCCVersion As Integer Implements IVersionCheck.ShellCCVersion
    Get
      Return ProgramData.SHELL_CC_VERSION
    End Get
  End Property

  Public ReadOnly Property Conn_IPPort As String Implements IVersionCheck.Conn_IPPort
    Get
      Return ProgramData.CONN_IPPORT
    End Get
  End Property
End Class
