' Acts as the module's device plug-in: CreateDomain returns a new Domain each call, and the other
' properties describe the connection, the name and the supported languages.
Option Strict On
Option Explicit On
Option Infer Off

Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class Startup

  Inherits MainShellLibrary.BaseStartup
  Implements IDevicePlugin

  Public Overrides Function CreateDomain() As BaseDomain
    Return New Domain()
  End Function


  Public Overrides ReadOnly Property ConnectionList As IConnection.ConnectionMethod
    Get
      Return IConnection.ConnectionMethod.Ethernet
    End Get
  End Property

  Public Overrides ReadOnly Property Name As String
    Get
      Return "RTD Module"
    End Get
  End Property

  Public Overrides ReadOnly Property CommSettings As Communications.CommSettings
    Get
      ' A temporary ProgramData is created only to build the comm settings, and each read returns
      ' a new object.
      Dim data As New ProgramData
      Return data.CommSettings
    End Get
  End Property

  Public Overrides ReadOnly Property SupportedLanguages As List(Of String)
    Get
      ' A new empty list is returned on each read, so no language is listed.
      Return New List(Of String)
    End Get
  End Property
End Class
