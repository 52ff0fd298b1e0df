Imports System.IO
Imports System.Reflection
Imports Basler.IXSATRO.MainShellLibrary.Interfaces

''' <summary>
''' Finds the device plug-ins (assemblies holding an IVersionCheck class and a BaseStartup class) in a
''' folder and creates their startup objects.
''' </summary>
Public NotInheritable Class ShellPlugins

    Private Shared ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("MainShellLibrary.ShellPlugins")

    ''' <summary>What the created plug-in is used for.</summary>
    Public Enum PluginType
        Shell
        Baslerized
        OnDemand
        Device
    End Enum

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Looks at every DLL in the folder that references this library and lists those holding a
    ''' plug-in. The shell version check compares the plug-in's ShellCCVersion with shellCCVersion.
    ''' No plug-in is active here; GetDeviceStatus reads the activation store.
    ''' </summary>
    Public Shared Function FindPlugins(ByVal folder As String, ByVal shellCCVersion As Integer) As PluginCollection
        Dim plugins As New PluginCollection
        If String.IsNullOrEmpty(folder) OrElse Not Directory.Exists(folder) Then Return plugins

        Dim thisName As String = GetType(ShellPlugins).Assembly.GetName.Name

        For Each file As String In Directory.GetFiles(folder, "*.dll")
            Try
                Dim asm As Assembly = Assembly.LoadFrom(file)
                If Not asm.GetReferencedAssemblies().Any(Function(a) a.Name = thisName) Then Continue For

                Dim versionType As Type = FindType(asm, GetType(IVersionCheck))
                If versionType Is Nothing OrElse FindType(asm, GetType(BaseStartup)) Is Nothing Then Continue For

                Dim check As IVersionCheck = DirectCast(Activator.CreateInstance(versionType), IVersionCheck)
                If plugins.Contains(check.Name) Then Continue For

                Dim item As New PluginCollection.PluginItem(check.Name, file, check.Conn_IPPort)
                If check.ShellCCVersion > shellCCVersion Then
                    item.ShellVersionCheck = PluginCollection.ShellVersionCheckType.Newer
                ElseIf check.ShellCCVersion < shellCCVersion Then
                    item.ShellVersionCheck = PluginCollection.ShellVersionCheckType.Older
                End If

                Try
                    Dim startup As BaseStartup = CreateInstance(item, PluginType.OnDemand)
                    item.SetSupportedLanguages(startup.SupportedLanguages)
                Catch ex As Exception
                    log.Warn(ex)
                End Try

                plugins.Add(item)
            Catch ex As Exception
                ' Not a loadable .NET assembly, or one whose types cannot be read: not a plug-in.
                log.Verbose(String.Format("{0} skipped: {1}", file, ex.Message))
            End Try
        Next

        Return plugins
    End Function

    ''' <summary>
    ''' Creates the plug-in's startup object (its class deriving from BaseStartup).
    ''' </summary>
    Public Shared Function CreateInstance(ByVal plugin As PluginCollection.PluginItem, ByVal type As PluginType) As BaseStartup
        If plugin Is Nothing Then Return Nothing
        Dim asm As Assembly = Assembly.LoadFrom(plugin.AssemblyPath)
        Dim startupType As Type = FindType(asm, GetType(BaseStartup))
        If startupType Is Nothing Then Return Nothing

        Dim startup As BaseStartup = DirectCast(Activator.CreateInstance(startupType), BaseStartup)
        startup.PluginType = type
        Return startup
    End Function

    Private Shared Function FindType(ByVal asm As Assembly, ByVal baseType As Type) As Type
        Dim types As Type()
        Try
            types = asm.GetTypes()
        Catch ex As ReflectionTypeLoadException
            types = ex.Types.Where(Function(t) t IsNot Nothing).ToArray()
        End Try
        Return types.FirstOrDefault(Function(t) t.IsClass AndAlso Not t.IsAbstract AndAlso baseType.IsAssignableFrom(t))
    End Function

End Class
