' Hooks a device plug-in's domain object into the shell host. Initialize stores the host and key,
' builds the domain through the subclass's CreateDomain and hands it the host's available devices.
' The shell's later calls (show window, menu command, quick connect, mode switches) go to that
' domain. The domain's events come back through the WithEvents field and are passed to the host
' under this plug-in's key. Every forwarder does nothing when there is no host.
Imports System.ComponentModel
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.Utilities

''' <summary>
''' Base of every plug-in's Startup class. It creates the plug-in's domain, shows its main window in
''' the shell and passes the domain's notices on to the shell host.
''' </summary>
Public MustInherit Class BaseStartup
    Implements IDevicePlugin, IBaseDevicePlugin

    ''' <summary>
    ''' WithEvents binds the Handles clauses below to whichever domain is assigned here, so the
    ''' forwarding starts once Initialize sets the field.
    ''' </summary>
    Private WithEvents _domain As BaseDomain
    Private _host As IMainShellHost
    Private _key As String = String.Empty
    Private _displayBetaString As Boolean = True
    Private _inEditMode As Boolean
    Private _inTestMode As Boolean

    Public MustOverride Function CreateDomain() As BaseDomain
    Public MustOverride ReadOnly Property ConnectionList As IConnection.ConnectionMethod Implements IDevicePlugin.ConnectionList
    Public MustOverride ReadOnly Property Name As String Implements IDevicePlugin.Name
    Public MustOverride ReadOnly Property CommSettings As CommSettings Implements IDevicePlugin.CommSettings
    Public MustOverride ReadOnly Property SupportedLanguages As List(Of String) Implements IDevicePlugin.SupportedLanguages

    ''' <summary>How the instance was created (set by ShellPlugins.CreateInstance).</summary>
    Public Property PluginType As ShellPlugins.PluginType = ShellPlugins.PluginType.Shell

    ''' <summary>The domain made by Initialize; Nothing before.</summary>
    Public ReadOnly Property Domain As BaseDomain
        Get
            Return _domain
        End Get
    End Property

    ''' <summary>The identifier the shell gave this plug-in.</summary>
    Public ReadOnly Property Key As String
        Get
            Return _key
        End Get
    End Property

    ''' <summary>Full path of the settings file open in this plug-in; empty for a new file.</summary>
    Public ReadOnly Property SettingsFile As String
        Get
            ' Before Initialize, or before the domain has a Dac, this gives an empty string, and
            ' ActivePluginCollection.CheckIfFileOpen skips empty paths.
            If _domain Is Nothing OrElse _domain.Dac Is Nothing Then Return String.Empty
            Return _domain.Dac.SettingsFileData.SettingsFileInfo.SettingsFile
        End Get
    End Property

    ''' <summary>
    ''' Must run before ShowChildForm, which uses _domain without a Nothing check.
    ''' </summary>
    Public Sub Initialize(ByVal host As IMainShellHost, ByVal key As String, ByVal deviceName As String) Implements IDevicePlugin.Initialize
        _host = host
        _key = key
        _domain = CreateDomain()
        ' A Nothing host is accepted; the domain then keeps its own AvailableDevices and every
        ' notice below is dropped.
        If host IsNot Nothing Then _domain.AvailableDevices = host.AvailableDevices
    End Sub

    Public Sub ShowChildForm(ByVal owner As Form, Optional ByVal dataFile As DataFile = Nothing) Implements IDevicePlugin.ShowChildForm
        ' The owner form and optional data file are passed unchanged to the domain's Main, which
        ' opens the window.
        _domain.Main(owner, dataFile)
    End Sub

    Public Sub ShellCommand(ByVal command As ShellCommands.Command) Implements IDevicePlugin.ShellCommand
        If _domain IsNot Nothing Then _domain.ProcessShellCommand(command)
    End Sub

    Public ReadOnly Property SettingsFilePasswordSet As Boolean Implements IDevicePlugin.SettingsFilePasswordSet
        Get
            If _domain Is Nothing OrElse _domain.Dac Is Nothing Then Return False
            Return _domain.Dac.SettingsFileData.SettingsFileInfo.PasswordSet
        End Get
    End Property

    Public Property DisplayBetaString As Boolean Implements IDevicePlugin.DisplayBetaString
        Get
            Return _displayBetaString
        End Get
        Set(ByVal value As Boolean)
            _displayBetaString = value
            ' Mode values are pushed to the domain only when set while a domain exists; ApplyModes
            ' returns early before Initialize, and Initialize does not call it.
            ApplyModes()
        End Set
    End Property

    Public Property InEditMode As Boolean Implements IDevicePlugin.InEditMode
        Get
            Return _inEditMode
        End Get
        Set(ByVal value As Boolean)
            _inEditMode = value
            ApplyModes()
        End Set
    End Property

    Public Property InTestMode As Boolean Implements IDevicePlugin.InTestMode
        Get
            Return _inTestMode
        End Get
        Set(ByVal value As Boolean)
            _inTestMode = value
            ApplyModes()
        End Set
    End Property

    Public Sub CreateConnection(ByVal device As DeviceDirectory) Implements IBaseDevicePlugin.CreateConnection
        ' Quick connect is ignored until Initialize has made a domain, or when no device is given.
        If _domain Is Nothing OrElse device Is Nothing Then Return
        _domain.SetDeviceDirectory(device)
        ' The device directory is set before the connection is made. The cast throws
        ' InvalidCastException if the domain does not implement IDeviceConnection.
        DirectCast(_domain, IDeviceConnection).CreateConnection(device.DefaultConnectMethod, device)
    End Sub

    Private Sub ApplyModes()
        If _domain Is Nothing Then Return
        ' All three flags are rewritten together, so one setter also re-applies the other two
        ' stored values.
        _domain.ProgramData.DisplayBetaString = _displayBetaString
        _domain.ProgramData.InEditMode = _inEditMode
        _domain.ProgramData.InTestMode = _inTestMode
    End Sub

#Region " Domain notices passed to the shell "

    Private Sub Domain_ConnectionStateChanged(ByVal connectionIsOpen As Boolean) Handles _domain.ConnectionStateChanged
        If _host IsNot Nothing Then _host.UpdateCommMenu(connectionIsOpen)
    End Sub

    Private Sub Domain_LogicEnabledStateChanged(ByVal state As Boolean) Handles _domain.LogicEnabledStateChanged
        If _host IsNot Nothing Then _host.UpdateLogicState(state)
    End Sub

    Private Sub Domain_UpdateMRUList(ByVal filename As String) Handles _domain.UpdateMRUList
        If _host IsNot Nothing Then _host.AddMRUFile(filename)
    End Sub

    Private Sub Domain_MainFormActivated(ByVal connectionState As Boolean, ByVal isLogicEnabled As Boolean, ByVal numSettingsGroups As Integer) Handles _domain.MainFormActivated
        ' The key tells the host which open child became active, so it can update its menus for
        ' that plug-in.
        If _host IsNot Nothing Then _host.ChildFormActivated(_key, connectionState, isLogicEnabled, numSettingsGroups)
    End Sub

    Private Sub Domain_MainFormClosing(ByVal e As CancelEventArgs) Handles _domain.MainFormClosing
        ' A close the domain's own handlers already refused is not passed on, so the host is asked
        ' only about closes still going ahead. A Nothing e is still forwarded.
        If e IsNot Nothing AndAlso e.Cancel Then Return
        If _host IsNot Nothing Then _host.ChildFormClosing(_key, e)
    End Sub

    Private Sub Domain_GetNewFileName(ByRef fileName As String) Handles _domain.GetNewFileName
        ' The translated or fallback text is joined to the host's counter with no separator. With
        ' no translation and counter 3 the name is "Untitled3". With no host the ByRef name stays
        ' as the domain passed it.
        If _host IsNot Nothing Then fileName = String.Format("{0}{1}", ml_string(2057, "Untitled"), _host.GetNewFileFileNumber)
    End Sub

    Private Sub Domain_GetMainShellVersion(ByRef version As String) Handles _domain.GetMainShellVersion
        ' With no host, the ByRef version stays as the domain passed it.
        If _host IsNot Nothing Then version = _host.MainShellVersion
    End Sub

    Private Sub Domain_FactoryDefaultChange(ByVal supportsLoadFactoryDefaults As Boolean, ByVal unitHasFactoryDefaults As Boolean, ByVal connectionState As Boolean) Handles _domain.FactoryDefaultChange
        If _host IsNot Nothing Then _host.UpdateCommFactoryDefaultMenuItems(supportsLoadFactoryDefaults, unitHasFactoryDefaults, connectionState)
    End Sub

#End Region

End Class
