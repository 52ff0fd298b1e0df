Option Strict On
Option Explicit On
Option Infer On

Imports System.Collections.Generic
Imports Basler.IXSATRO.Communications

''' <summary>
''' Implements IDevicePlugin for this device. Its name, connection method and comm settings
''' repeat values in ProgramData, so change both places together.
''' </summary>
Public Class Startup
    Inherits MainShellLibrary.BaseStartup
    Implements MainShellLibrary.Interfaces.IDevicePlugin

    ''' <summary>
    ''' Create Device Specific Domain
    ''' </summary>
    Public Overrides Function CreateDomain() As MainLibrary.BaseDomain
        ' Builds a new Domain on every call. A caller that needs one shared domain must keep
        ' the returned instance.
        Return New Domain
    End Function

    Public Overrides ReadOnly Property ConnectionList() As IConnection.ConnectionMethod
        Get
            ' Ethernet only, the same as ProgramData.CONN_LIST.
            Return IConnection.ConnectionMethod.Ethernet
        End Get
    End Property

    Public Overrides ReadOnly Property Name() As String
        Get
            ' Same text as ProgramData.DEVICE_NAME and ShellVersionCheck.Name. Change all
            ' three together.
            Return "Load Share Module"
        End Get
    End Property

    Public Overrides ReadOnly Property CommSettings() As CommSettings
        Get
            ' Creates a ProgramData only to read its settings. Each read returns a new
            ' CommSettings object.
            Return (New ProgramData).CommSettings
        End Get
    End Property

    ''' <summary>
    ''' Notes for adding more languages:
    '''   1. Add to the list of languages below
    '''   2. Drag and drop your language translated resx file to the etc\Resources directory of the MainShell Library
    ''' </summary>
    Public Overrides ReadOnly Property SupportedLanguages() As System.Collections.Generic.List(Of String)
        Get
            ' Returns a new list on each call, so a caller may change it without side effects.
            ' Each entry needs a matching resx file, as noted above.
            Return New List(Of String)(New String() {"zh-CHS", "es"})
        End Get
    End Property
End Class
