Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>
''' The plug-ins open in a host, keyed by the identifier each got at launch, and which of them is
''' active (the one whose window was last activated).
''' </summary>
Public Class ActivePluginCollection

    Private ReadOnly _plugins As New Dictionary(Of String, IDevicePlugin)
    Private _newFileNumber As Integer

    Public Property ActivePluginIdentifier As String = String.Empty

    Public ReadOnly Property Count As Integer
        Get
            Return _plugins.Count
        End Get
    End Property

    Public ReadOnly Property Items As ICollection
        Get
            Return _plugins.Values
        End Get
    End Property

    Public Sub Add(ByVal key As String, ByVal plugin As IDevicePlugin)
        _plugins(key) = plugin
    End Sub

    ''' <summary>Removes the plug-in; when it was the active one, none is active afterwards.</summary>
    Public Sub Remove(ByVal key As String)
        If key Is Nothing Then Return
        _plugins.Remove(key)
        If key = ActivePluginIdentifier Then ActivePluginIdentifier = String.Empty
    End Sub

    ''' <summary>The active plug-in, or Nothing when none is.</summary>
    Public Function GetActivePlugin() As IDevicePlugin
        Dim plugin As IDevicePlugin = Nothing
        If ActivePluginIdentifier IsNot Nothing Then _plugins.TryGetValue(ActivePluginIdentifier, plugin)
        Return plugin
    End Function

    Public Function GenerateUniqueIdentifier() As String
        Return Guid.NewGuid().ToString()
    End Function

    ''' <summary>True when one of the open plug-ins has this settings file open.</summary>
    Public Function CheckIfFileOpen(ByVal fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then Return False
        Dim full As String = IO.Path.GetFullPath(fileName)
        For Each plugin As IDevicePlugin In _plugins.Values
            Dim startup As BaseStartup = TryCast(plugin, BaseStartup)
            If startup IsNot Nothing AndAlso Not String.IsNullOrEmpty(startup.SettingsFile) AndAlso
                String.Equals(IO.Path.GetFullPath(startup.SettingsFile), full, StringComparison.OrdinalIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>The next number for naming a new (unsaved) file: 1, 2, 3 ...</summary>
    Public Function GetNewFileFileNumber() As String
        _newFileNumber += 1
        Return _newFileNumber.ToString()
    End Function

End Class
