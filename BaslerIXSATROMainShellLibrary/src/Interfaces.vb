Imports System.ComponentModel
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.Utilities

Namespace Interfaces

    ''' <summary>
    ''' Read by the shell from each plug-in assembly when the plug-ins are found: the device name, the
    ''' shell compatibility version the plug-in was built for and its connection catalog IP port.
    ''' </summary>
    Public Interface IVersionCheck
        ReadOnly Property Name As String
        ReadOnly Property ShellCCVersion As Integer
        ReadOnly Property Conn_IPPort As String
    End Interface

    ''' <summary>
    ''' A device plug-in as the shell drives it: it is initialized with the host, shows its main window
    ''' inside the shell and receives the shell's menu commands.
    ''' </summary>
    Public Interface IDevicePlugin
        Sub Initialize(ByVal host As IMainShellHost, ByVal key As String, ByVal deviceName As String)
        Sub ShowChildForm(ByVal owner As Form, Optional ByVal dataFile As DataFile = Nothing)
        Sub ShellCommand(ByVal command As ShellCommands.Command)
        ReadOnly Property SettingsFilePasswordSet As Boolean
        Property DisplayBetaString As Boolean
        Property InEditMode As Boolean
        Property InTestMode As Boolean
        ReadOnly Property Name As String
        ReadOnly Property ConnectionList As IConnection.ConnectionMethod
        ReadOnly Property CommSettings As CommSettings
        ReadOnly Property SupportedLanguages As List(Of String)
    End Interface

    ''' <summary>
    ''' Lets the shell open a connection it has already set up (quick connect) in the plug-in.
    ''' </summary>
    Public Interface IBaseDevicePlugin
        Sub CreateConnection(ByVal device As DeviceDirectory)
    End Interface

    ''' <summary>
    ''' What the shell offers the plug-ins it hosts.
    ''' </summary>
    Public Interface IMainShellHost
        ReadOnly Property GetNewFileFileNumber As String
        ReadOnly Property AvailableDevices As AvailableDevices
        ReadOnly Property MainShellVersion As String
        ReadOnly Property GetMRUPath(ByVal deviceName As String, ByVal type As DeviceMRUList.KeyTypes) As String
        Sub AddMRUFile(ByVal filename As String)
        Sub ChildFormClosing(ByVal childIdentifier As String, ByVal e As CancelEventArgs)
        Sub ChildFormActivated(ByVal childIdentifier As String, ByVal connectionState As Boolean, ByVal isLogicEnabled As Boolean, ByVal numSettingsGroups As Integer)
        Sub UpdateMRUPath(ByVal deviceName As String, ByVal type As DeviceMRUList.KeyTypes, ByVal path As String)
        Sub UpdateCommMenu(ByVal connectionIsOpen As Boolean)
        Sub UpdateCommFactoryDefaultMenuItems(ByVal supportsLoadFactoryDefaults As Boolean, ByVal unitHasFactoryDefaults As Boolean, ByVal connectionState As Boolean)
        Sub UpdateLogicState(ByVal logicIsEnabled As Boolean)
    End Interface

End Namespace
