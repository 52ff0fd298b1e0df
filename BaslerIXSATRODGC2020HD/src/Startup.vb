Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports ConnectionMethod = Basler.Communications.IConnection.ConnectionMethod

''' <summary>
''' This implements the Setup class that all Startup classes must have, it
'''  implements the methods needed by MainForm during populating and loading
'''  it provides a common interface to the device specific class
''' </summary>
Public Class Startup
    Inherits BaseStartup
    Implements IDevicePlugin

    Public Overrides Function CreateDomain() As BaseDomain
        ' Each call returns a new Domain.
        Return New Domain()
    End Function

    Public Overrides ReadOnly Property ConnectionList() As ConnectionMethod
        Get
            ' The methods the plug-in names in ProgramData, as the document's own connection offers them.
            Return ProgramData.CONN_LIST
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "DGC-2020HD"
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings() As Basler.IXSATRO.Communications.CommSettings
        Get
            ' A new ProgramData is created on every read of this property.
            Return New ProgramData().CommSettings
        End Get
    End Property

    Public Overrides ReadOnly Property SupportedLanguages() As List(Of String)
        Get
            ' Entries are .NET culture names, and a new list is built on each read, so a caller
            ' can change it without affecting later reads.
            Return New List(Of String)(New String() {"fr", "de", "es", "ru", "zh-CHS"})
        End Get
    End Property

End Class
