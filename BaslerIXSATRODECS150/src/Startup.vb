' Implements the device plugin: it creates the Domain object, reports USB and serial as the
' allowed connection methods by OR-ing the two flags, names the device, and lists the supported
' languages. CommSettings builds a new ProgramData on each read, and SupportedLanguages returns a
' fresh list each time.
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

Public Class Startup
  Inherits BaseStartup
  Implements Interfaces.IDevicePlugin

#Region "Public Overrides Functions for Abstract Class"

  ''' <summary>Creates the device library domain object.</summary>
  Public Overrides Function CreateDomain() As BaseDomain
    Return New Domain
  End Function

  Public Overrides ReadOnly Property ConnectionList() As IConnection.ConnectionMethod
    Get
      Return IConnection.ConnectionMethod.USB Or IConnection.ConnectionMethod.Serial
    End Get
  End Property
#End Region

#Region "Startup Implementation"

  Public Overrides ReadOnly Property Name As String
    Get
      Return "DECS-150"
    End Get
  End Property

  Public Overrides ReadOnly Property CommSettings As Communications.CommSettings
    Get
      Return (New ProgramData().CommSettings)
    End Get
  End Property

  Public Overrides ReadOnly Property SupportedLanguages As List(Of String)
    Get
      Return New List(Of String) From {"de", "es", "ru", "zh-CHS"}
    End Get
  End Property

#End Region

End Class
