Imports Basler.IXSATRO.Communications

''' <summary>
''' The connection methods and settings of each device plug-in the shell lists, by device name. The
''' shell fills it at start; the device directory editor reads the entry of the model picked.
''' </summary>
Public Class DevicePlugins

    Public Shared ReadOnly PluginInfo As New Dictionary(Of String, Plugin)

    Public Class Plugin
        Public Property Name As String
        Public Property ConnectionMethods As IConnection.ConnectionMethod
        Public Property CommSettings As CommSettings
    End Class

End Class
