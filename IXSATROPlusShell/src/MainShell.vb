Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Threading
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.IXSATRO.MainLibrary
Imports Basler.IXSATRO.MainShellLibrary
Imports Basler.IXSATRO.MainShellLibrary.Interfaces
Imports Basler.DeviceLibrary
Imports Basler.DeviceLibrary.DevicePlugins
Imports Basler.Utilities
Imports DevExpress.XtraBars
Imports Microsoft.Win32

Public Class MainShell
    Implements IMainShellHost

    Public Delegate Sub ProcessCommandLineDelegate(ByVal Commands As ReadOnlyCollection(Of String))

    ''' <summary>
    ''' Used to marshal calls to UpdateCommFactoryDefaultMenuItems onto the MainShell UI thread.
    ''' </summary>
    ''' <param name="supportsLoadFactoryDefaults">Specifies whether we should show Factory Default
    ''' menu items (Upload Defaults and Upload All).</param>
    ''' <param name="unitHasFactoryDefaults">Specifies whether the Factory Defaults menu items are
    ''' enabled or disabled.</param>
    ''' <param name="connectionState">Specifies whether we are connected and the device supports
    ''' Factory Defaults.</param>
    Private Delegate Sub UpdateCommFactoryDefaultMenuItemsDelegate(ByVal supportsLoadFactoryDefaults As Boolean, 
            ByVal unitHasFactoryDefaults As Boolean, ByVal connectionState As Boolean)
    Private Delegate Sub UpdateCommMenuDelegate(ByVal connectionIsOpen As Boolean)
    Private Delegate Sub UpdateLogicStateDelegate(ByVal logicIsEnabled As Boolean)

    Private ReadOnly log As Basler.TracerX.Logger = Basler.TracerX.Logger.GetLogger("IXSATROPlusShell.MainShell")

    'Windows Message Constants
    Private Const WM_CLOSE As Integer = &H10

    'constant used when printing About/Help-About information
    Private Const _aboutSectionHeader As String = "===== {0} ====="

    'variables holding information from main app
    Private ReadOnly _availablePlugins As PluginCollection
    Private _fileToOpen As String
    Private _forceMLSelect As Boolean
    ''' <summary>
    ''' True until the end of MainShell_Load. While it is set, ProcessCommandLine stores f, l and
    ''' forceml in the fields above instead of acting on them.
    ''' </summary>
    Private _initialStartup As Boolean = True
    Private _launchPluginName As String
    Private ReadOnly _mainShellData As New MainShellData
    Private _mruMenu As MRUMenuDX
    ''' <summary>Set once every plug-in agreed to close (see WndProc).</summary>
    Private _exiting As Boolean
    ''' <summary>
    ''' True only while a Comm &gt; New Connection list item is being handled.
    ''' </summary>
    Private _newSpecificConnRequested As Boolean

    ''' <summary>
    ''' Kept by the Resize and Move handlers. The size and location are recorded only in the Normal
    ''' state, so they keep the restore bounds.
    ''' </summary>
    Private _wasMaximized As Boolean
    Private _normalSize As Size
    Private _normalLocation As Point

#Region "Declarations"
    Private WithEvents _eventViewer As EventLogView
    Private WithEvents _certController As CertificateController
#End Region

#Region "Properties"

    ''' <summary>
    ''' Gets the InTestMode boolean
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>_mainShellData.InTestMode</returns>
    Public ReadOnly Property InTestMode() As Boolean
        Get
            Return Me._mainShellData.InTestMode
        End Get
    End Property

    ''' <summary>
    ''' Keyed by the identifier given to each plug-in at launch. Its active entry decides where menu
    ''' commands are sent.
    ''' </summary>
    Friend Property ActivePlugins As Basler.IXSATRO.MainShellLibrary.ActivePluginCollection = _
                                            New Basler.IXSATRO.MainShellLibrary.ActivePluginCollection

    ''' <summary>
    '''     Gets or sets the version number of the IXSATRO Plus Main Shell.
    ''' </summary>
    ''' 
    ''' <value>
    '''     A <see cref="String" /> value containing the IXSATRO Plus Main Shell version number.
    ''' </value>
    ''' 
    ''' <returns>
    '''     Returns a <see cref="String" /> value containing the IXSATRO Plus Main Shell version
    '''     number.
    ''' </returns>
    ''' 
    ''' <remarks>
    '''     The IXSATRO Plus Main Shell version number is stored in (and retrieved by) the
    '''     <see cref="MainShellData.IXSATROPlusVersion" /> property of the
    '''     <see cref="_mainShellData" /> field.
    ''' </remarks>
    Public Property IXSATROPlusVersion As String
        Get
            Return Me._mainShellData.IXSATROPlusVersion
        End Get
        Set(ByVal value As String)
            Me._mainShellData.IXSATROPlusVersion = value
        End Set
    End Property

#End Region

    Public Sub New(ByVal plugins As PluginCollection)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = ResourceUtilities.GetEmbeddedIcon("BaslerIcon_2013.ico")
        Me._availablePlugins = plugins

        ' Filled here, before Load, so the New and Connection lists are ready the first time the
        ' menus open.
        PopulateFileNewList()

        AddHandler uiFileMenu.ItemPress, AddressOf uiFileMenu_ItemPress
        AddHandler uiCommMenu.ItemPress, AddressOf uiCommMenu_ItemPress
        AddHandler uiToolsMenu.ItemPress, AddressOf uiToolsMenu_ItemPress
        AddHandler uiWindowMenu.ItemPress, AddressOf uiWindowMenu_ItemPress
        AddHandler uiHelpMenu.ItemPress, AddressOf uiHelpMenu_ItemPress
    End Sub

    Private Sub MainShell_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DisplayPrefix = "IXSATROPlus®"

        'Setup our initial form text and size
        Me.Text = DisplayPrefix
        FormUtils.SetSize(Me, 1024, 768)
        FormUtils.CenterInDesktop(Me)

        'Force an update
        Me.Refresh()

        'Create the MRU File Menu, the registry section name is the shell's
        'registry key followed by \MRU
        _mruMenu = New MRUMenuDX(Me.uiMRUFileList, AddressOf Me.MRUMenuClickHandler, _
                String.Format("{0}\MRU", "Software\Basler Electric\IXSATRO Shell"), 10, True, 5)
        _mruMenu.MaxShortenPathLength = 64

        'Enable the proper menu items
        UpdateMenuItems()
        ' The shell starts in the disconnected state with the factory-default items hidden.
        ' Plug-ins change these later through IMainShellHost. The menus are set before the stored
        ' command-line requests below run, because opening a file or plug-in updates them.
        UpdateCommMenu(False)
        UpdateCommFactoryDefaultMenuItems(False, False, False)

        'Try to open the file given on the command line
        If ((Not _fileToOpen Is Nothing) AndAlso (OpenFile(_fileToOpen))) Then
            _mruMenu.AddFile(_fileToOpen, True)
        End If

        'Try to launch the plugin given on the command line
        If Not _launchPluginName Is Nothing Then
            Cursor = Cursors.WaitCursor
            LaunchPlugin(_launchPluginName)
            Cursor = Cursors.Default
        End If

        'Force the language selection window if requested
        If _forceMLSelect Then
            ' Cleared before showing the form so it appears only once.
            _forceMLSelect = False
            ShowMLSelectForm()
        End If
        ' From here on, ProcessCommandLine acts on f, l and forceml at once instead of storing
        ' them.
        _initialStartup = False

    End Sub

    Private Sub MainShell_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ''-- Because IXSATRO+ uses a lot of data grids in its plugins, the scroll bars
        ''-- are not properly displayed when restoring from being maximized.  The code in this
        ''-- handler has been adapted from the Devexpress website:
        ''-- http://www.devexpress.com/Support/Center/Question/Details/Q481100
        'capture when maximized or in normal mode to inform the user in case the app moves out of the screen
        If Me.WindowState = Windows.Forms.FormWindowState.Maximized Then
            ' Left unchanged while minimized, so ActivateMainShell can restore the state the
            ' window had before minimizing.
            _wasMaximized = True
        ElseIf Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            _wasMaximized = False
            _normalSize = Me.Size
        End If

        If Not ActiveMdiChild Is Nothing Then
            ' Runs only in a 64-bit process.
            If IntPtr.Size = 8 Then
                ' detect Application current state
                Dim w As Windows.Forms.FormWindowState = ActiveMdiChild.WindowState
                Select Case w
                    Case FormWindowState.Maximized
                        'Maximize code for child form
                        'if active form is maximized then we force the refresh to avoid display problems with scrollbars
                        ActiveMdiChild.Size = New Size(Me.ClientRectangle.Width, Me.ClientRectangle.Height)
                        ' The maximized child is sized to the client area, dropped to Normal and
                        ' set back to Maximized. DoEvents between the steps lets each state change
                        ' be processed before the next, which makes the child lay out its scroll
                        ' bars again.
                        Application.DoEvents()
                        ActiveMdiChild.WindowState = FormWindowState.Normal
                        Application.DoEvents()
                        Application.DoEvents()
                        ActiveMdiChild.WindowState = w

                End Select
            End If
        End If
    End Sub

    Private Sub MainShell_Move(sender As Object, e As EventArgs) Handles MyBase.Move
        If Me.WindowState = Windows.Forms.FormWindowState.Normal Then
            ' Updated only in the Normal state, so moves while maximized or minimized do not
            ' overwrite the restore position.
            _normalLocation = Me.Location
        End If
    End Sub

    Private Sub MainShell_Shown(sender As System.Object, e As System.EventArgs) Handles MyBase.Shown
        log.Debug("Initializing Basler Updater")
        ' When the updater finds an internal update, InternalUpdateFound shows the top-level
        ' update button, which starts hidden.
        Basler.SparkleDotNET.SUUpdater.SharedUpdater().IntUpdateFoundDelegate = _
                            New Basler.SparkleDotNET.SUUpdater.SUInternalUpdateFoundDelegate( _
                                         AddressOf InternalUpdateFound)
        ' PerformClick toggles the unchecked item, so its CheckedChanged handler sets the trace
        ' level and the check mark matches the saved setting.
        If Basler.ConfigSettings.UserSettings.Get.Core.VerboseLoggingEnabled Then
            uiToolsEnableVerboseLogging.PerformClick()
        End If
    End Sub

    Private Sub InternalUpdateFound()
        uiInternalUpdateAvailable.Visibility = BarItemVisibility.Always
    End Sub

    Private Sub uiFileClose_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiFileClose.ItemClick
        SendPluginMessage(ShellCommands.Command.Close)
    End Sub

    Private Sub uiFileExit_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileExit.ItemClick
        Me.Close()
    End Sub

    Private Sub uiFileHistory_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileHistory.ItemClick
        SendPluginMessage(ShellCommands.Command.FileHistory)
    End Sub

    Private Sub uiFileOpen_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileOpen.ItemClick
        'Declare variables
        Using dlgOpen As New OpenFileDialog

            'Set the open dialog's initial directory to the last file opened
            With dlgOpen
                .Filter = DataFile.SETTINGS_FILE_OPENFILTER
                .FilterIndex = 1
                .Title = String.Format(MLString.ml_string(76, "Open {0} Settings File..."), "IXSATROPlus®")
                .InitialDirectory = _mruMenu.LastFilePath
                If .ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
                ' The file goes into the MRU list only when OpenFile succeeded.
                If OpenFile(.FileName) Then _mruMenu.AddFile(.FileName, True)
            End With
        End Using
    End Sub

    Private Sub uiFileOpenAsText_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileOpenAsText.ItemClick
        Dim filename As String = ""
        FileUtils.OpenTextFileAndDisplay(filename, True, Nothing, False, _mruMenu.LastFilePath)
    End Sub

    Private Sub uiFileExport_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileExport.ItemClick
        SendPluginMessage(ShellCommands.Command.ExportTo)
    End Sub

    Private Sub uiFilePrint_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFilePrint.ItemClick
        SendPluginMessage(ShellCommands.Command.Print)
    End Sub

    Private Sub uiFileProperties_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileProperties.ItemClick
        SendPluginMessage(ShellCommands.Command.FileProperties)
    End Sub

    Private Sub uiFileSave_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileSave.ItemClick
        SendPluginMessage(ShellCommands.Command.Save)
    End Sub

    Private Sub uiFileSaveAs_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiFileSaveAs.ItemClick
        SendPluginMessage(ShellCommands.Command.SaveAs)
    End Sub

    Private Sub uiFileNewList_ListItemClick(sender As System.Object, e As DevExpress.XtraBars.ListItemClickEventArgs) _
                                                    Handles uiFileNewList.ListItemClick
        ' The device name added in PopulateFileNewList serves as the plug-in key; the caption
        ' may also carry the not-activated mark (MarkFileNewList).
        Dim pluginName = FileNewListDeviceName(e.Index)
        Cursor = Cursors.WaitCursor
        LaunchPlugin(pluginName)
        Cursor = Cursors.Default
    End Sub

    ' event that ocurrs when the user clicks a item on the MRU File list
    Private Sub MRUMenuClickHandler(number As Integer, filename As String)
        ' On success the entry moves to the top. On any failure, including a file that no longer
        ' exists, the entry is removed.
        If OpenFile(filename) Then
            _mruMenu.SetFirstFile(number)
        Else
            _mruMenu.RemoveFile(number, True)
        End If
    End Sub

    Private Sub uiCommNewDeviceConn_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiCommNewDeviceConn.ItemClick
        Cursor = Cursors.WaitCursor
        ' An empty name makes ConnectAndActivatePlugin offer every connection method and take the
        ' plug-in name from the device.
        LaunchPlugin("", autoActivate:=True)
        Cursor = Cursors.Default
    End Sub

    Private Sub uiPluginConnectionList_ListItemClick(sender As Object, e As DevExpress.XtraBars.ListItemClickEventArgs) _
                Handles uiPluginConnectionList.ListItemClick
        Dim pluginName = CType(sender, BarListItem).Strings.Item(e.Index)
        ' Set only around this launch, so ConnectAndActivatePlugin takes its specific-connection
        ' branch.
        _newSpecificConnRequested = True
        Cursor = Cursors.WaitCursor
        LaunchPlugin(pluginName, autoActivate:=True)
        Cursor = Cursors.Default
        _newSpecificConnRequested = False
    End Sub

    Private Sub uiCommCloseConnection_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
                    Handles uiCommCloseConnection.ItemClick
        SendPluginMessage(ShellCommands.Command.CommCloseConnection)
    End Sub

    Private Sub uiCommDownloadSettings_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) _
                    Handles uiCommDownloadSettings.ItemClick
        SendPluginMessage(ShellCommands.Command.CommDownloadSettings)
    End Sub

    Private Sub uiCommUploadSettings_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadSettings.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadSettings)
    End Sub

    Private Sub uiCommUploadLogic_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadLogic.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadLogic)
    End Sub

    Private Sub uiCommUploadSettingsAndLogic_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiCommUploadSettingsAndLogic.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadSettingsAndLogic)
    End Sub

    Private Sub uiCommUploadSecurity_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadSecurity.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadSecurity)
    End Sub

    Private Sub uiCommDownloadSecurity_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommDownloadSecurity.ItemClick
        SendPluginMessage(ShellCommands.Command.CommDownloadSecurity)
    End Sub

    Private Sub uiCommCertificateUpload_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommCertificateUpload.ItemClick
        SendPluginMessage(ShellCommands.Command.CommCertificateUpload)
    End Sub

    ''' <summary>
    ''' This handler is bound to the certificate Remove item and sends EraseCertificate.
    ''' </summary>
    Private Sub uiCommUploadCertificate_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommCertificateRemove.ItemClick
        SendPluginMessage(ShellCommands.Command.CommCertificateRemove)
    End Sub

    ''' <summary>
    ''' Bound to the dongle Upgrade item.
    ''' </summary>
    Private Sub uiCommUploadDongle_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommDongleUpgrade.ItemClick
        SendPluginMessage(ShellCommands.Command.CommDongleUpgrade)
    End Sub

    Private Sub uiCommDownloadDongleStatus_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommDongleStatus.ItemClick
        SendPluginMessage(ShellCommands.Command.CommDongleStatus)
    End Sub

    Private Sub uiCommConfigureEthernet_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommConfigureEthernet.ItemClick
        SendPluginMessage(ShellCommands.Command.CommConfigureEthernet)
    End Sub

    Private Sub uiCommUploadDeviceFiles_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadDeviceFiles.ItemClick
        'load files into BESTsrvr
        SendPluginMessage(ShellCommands.Command.CommUploadDeviceFiles)
    End Sub

    Private Sub uiCommUpgradeStyleNumber_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUpgradeStyleNumber.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUpgradeStyleNumber)
    End Sub

    Private Sub uiCommUploadDefaults_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadDefaults.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadFactoryDefaults)
    End Sub

    Private Sub uiCommUploadAll_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiCommUploadAll.ItemClick
        SendPluginMessage(ShellCommands.Command.CommUploadAll)
    End Sub

    Private Sub uiToolsActivateDevice_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiToolsActivateDevice.ItemClick
        Using ac As New PluginActivation(PluginActivation.ActivationFormMode.ActivateCustom, "", Me._availablePlugins)
            ac.ShowDialog()
        End Using
    End Sub

    Private Sub uiToolsSelectLang_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiToolsSelectLang.ItemClick
        ShowMLSelectForm()
    End Sub

    Private Sub uiToolsSetPassword_ItemClick(sender As Object, e As ItemClickEventArgs) _
        Handles uiToolsSetPassword.ItemClick, uiToolsRemovePassword.ItemClick
        'Password is toggled based upon current state .  If no password is present
        'toggle sends up a password.  If a password is present, user has to release with the
        'unit search routine.
        SendPluginMessage(ShellCommands.Command.SetPassword)
    End Sub

    ''' <summary>
    ''' Checking opens a new 800 x 600 log window, and unchecking closes it.
    ''' </summary>
    Private Sub uiToolsViewEventLog_CheckChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiToolsViewEventLog.CheckedChanged
        If uiToolsViewEventLog.Checked Then
            _eventViewer = New EventLogView
            'Make the Event Log View 800 wide by 600 tall
            _eventViewer.Size = New Size(800, 600)
            AddHandler _eventViewer.FormClosed, AddressOf EventViewer_Closed
            _eventViewer.Show()
        Else
            CloseEventViewer()
        End If
    End Sub

    ''' <summary>
    ''' When the user closes the window itself, clicking the item unchecks it, and the resulting
    ''' CheckedChanged runs CloseEventViewer.
    ''' </summary>
    Private Sub EventViewer_Closed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        'Close the Event Log View
        uiToolsViewEventLog.PerformClick()
    End Sub

    Private Sub CloseEventViewer()
        If Not _eventViewer Is Nothing Then
            ' The handler is removed before Close, so closing from the menu does not reach
            ' EventViewer_Closed and toggle the item back on.
            RemoveHandler _eventViewer.FormClosed, AddressOf EventViewer_Closed
            _eventViewer.Close()
            _eventViewer.Dispose()
            _eventViewer = Nothing
        End If
    End Sub

    Private Sub uiToolsEnableVerboseLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
                        Handles uiToolsEnableVerboseLogging.CheckedChanged
        If uiToolsEnableVerboseLogging.Checked Then
            Basler.ConfigSettings.UserSettings.Get.Core.VerboseLoggingEnabled = True
            ' Detail when verbose, Debug otherwise. The choice is also saved in the user settings,
            ' so MainShell_Shown restores it at the next start.
            Basler.TracerX.Logger.Root.BinaryFileTraceLevel = Basler.TracerX.TraceLevel.Detail
            log.Info("Verbose logging enabled via Tools Menu.")
        Else
            Basler.ConfigSettings.UserSettings.Get.Core.VerboseLoggingEnabled = False
            Basler.TracerX.Logger.Root.BinaryFileTraceLevel = Basler.TracerX.TraceLevel.Debug
            log.Info("Verbose logging disabled via Tools Menu.")
        End If
    End Sub

    Private Sub uiToolsEnableVerboseCommsLogging_CheckedChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
                                Handles uiToolsEnableVerboseCommsLogging.CheckedChanged
        Comm.LogTxRxEvents = uiToolsEnableVerboseCommsLogging.Checked
    End Sub

    Private Sub uiToolsCompareSettings_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiToolsCompareSettings.ItemClick
        'compare settings with open file
        SendPluginMessage(ShellCommands.Command.ToolsCompareSettings)
    End Sub

    Private Sub uiToolsCopy_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiToolsCopy.ItemClick
        SendPluginMessage(ShellCommands.Command.CopySettingsGroup)
    End Sub

    Private Sub uiToolsLaunchBEST61850(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiLaunchBEST61850.ItemClick
        Dim Success As Boolean = False

        Try
            'Launch BEST61850
            Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Basler Electric\BEST61850", False)
            If Not regKey Is Nothing Then
                ' If the "Install Path" value is missing, GetValue returns Nothing and ToString
                ' throws; the Catch then shows the failure message.
                Dim exaPath = regKey.GetValue("Install Path").ToString
                If File.Exists(exaPath) Then
                    'NormalFocus : the application window is activated and displayed its current size and position
                    Success = True
                    ' Success is already True here, so if Shell throws, the Catch resets it and
                    ' the message is still shown.
                    Shell(exaPath, AppWinStyle.NormalFocus)
                End If
            End If
            End Using
        Catch ex As Exception
            Success = False
        End Try

        If Not Success Then
            CustomMessageBoxController.ShowMessage(Me, String.Format(MLString.ml_string(136, "Failed to open {0}"), "BEST61850"), String.Format(MLString.ml_string(137, "You may need to reinstall {0}"), "BEST61850"), "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
        End If
    End Sub

    Private Sub uiAutoExportMetering_ItemClick(sender As System.Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles uiAutoExportMetering.ItemClick
        SendPluginMessage(ShellCommands.Command.ToolsAutoExportMetering)
    End Sub

    Private Sub uiGenerateCertificate_ItemClick(sender As System.Object, e As ItemClickEventArgs) Handles uiToolsGenerateCertificate.ItemClick
        _certController = New CertificateController
    End Sub

    Private Sub uiToolsAcceptedCertificates_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiToolsAcceptedCertificates.ItemClick
        Using certView As New AcceptedCertificatesView
            certView.ShowDialog(Me)
        End Using
    End Sub

    Private Sub uiWindowCascade_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiWindowCascade.ItemClick
        CascadeMyWindows()
    End Sub

    Private Sub uiWindowMaximize_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiWindowMaximize.ItemClick
        If Not ActiveMdiChild Is Nothing Then ActiveMdiChild.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub uiWindowTileHorizontal_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiWindowTileHorizontal.ItemClick
        HorizontallyTileMyWindows()
    End Sub

    Private Sub uiWindowTileVertical_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiWindowTileVertical.ItemClick
        VerticallyTileMyWindows()
    End Sub

    Public Sub CascadeMyWindows()
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Public Sub HorizontallyTileMyWindows()
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Public Sub VerticallyTileMyWindows()
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub uiHelpAbout_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiHelpAbout.ItemClick
        Try
            'Create the about box 
            Using about As New AboutView(Me._mainShellData.InTestMode)

                'Initialize the about box
                about.Initialize(GetCompanyInfo, GetProductInfo, GetBuildInfo, _
                                 String.Format(MLString.ml_string(77, "About {0}"), "IXSATROPlus®"), _
                                 GetCompanyImage)

                'Show the Dialog
                about.ShowDialog()
            End Using
        Catch ex As Exception
            CustomMessageBoxController.ShowMessage(ex.Message, ex.StackTrace, _
                MLString.ml_string(78, "Error Initializing Help/About View"), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End Try
    End Sub

    Private Sub uiHelpCheckUpdates_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiHelpCheckUpdates.ItemClick
        Basler.SparkleDotNET.SUUpdater.SharedUpdater().CheckForUpdates()
    End Sub

    Private Sub uiHelpCheckUpdateSettings_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiHelpCheckUpdateSettings.ItemClick
        Basler.SparkleDotNET.SUUpdater.SharedUpdater().UpdateUserSettings()
    End Sub

    Private Sub uiInternalUpdateAvailable_ItemClick(sender As Object, e As ItemClickEventArgs) Handles uiInternalUpdateAvailable.ItemClick
        Basler.SparkleDotNET.SUUpdater.SharedUpdater().CheckForUpdates()
    End Sub

    ''' <summary>
    ''' Updates the appropriate Comm menu items based on the state of the active plugin. 
    ''' </summary>
    ''' 
    ''' <param name="connectionIsOpen">Specifies if there is a connection to a unit and appropriate 
    ''' menu items should be enabled.</param>
    Private Sub UpdateCommMenu(ByVal connectionIsOpen As Boolean) Implements IMainShellHost.UpdateCommMenu
        ' Plug-ins may call this from other threads. Invoke runs it again on the UI thread and
        ' blocks the caller until it finishes.
        If Me.InvokeRequired Then
            Dim d As New UpdateCommMenuDelegate(AddressOf Me.UpdateCommMenu)
            Me.Invoke(d, New Object() {connectionIsOpen})
        Else
            If connectionIsOpen Then
                ' New Connection stays enabled in both states; Close and the transfer commands
                ' follow the connection.
                uiCommNewConnection.Enabled = True
                uiCommCloseConnection.Enabled = True
                uiCommDownloadSettings.Enabled = True
                uiCommUploadSettings.Enabled = True
                uiCommUploadLogic.Enabled = True
                uiCommUploadSettingsAndLogic.Enabled = True
                uiCommDownloadSecurity.Enabled = True
                uiCommUploadSecurity.Enabled = True
                uiCommCertificate.Enabled = True
                uiCommDongle.Enabled = True
                uiCommConfigure.Enabled = True
                uiAutoExportMetering.Enabled = True
            Else
                uiCommNewConnection.Enabled = True
                uiCommCloseConnection.Enabled = False
                uiCommDownloadSettings.Enabled = False
                uiCommUploadSettings.Enabled = False
                uiCommUploadLogic.Enabled = False
                uiCommUploadSettingsAndLogic.Enabled = False
                uiCommDownloadSecurity.Enabled = False
                uiCommUploadSecurity.Enabled = False
                uiCommCertificate.Enabled = False
                uiCommDongle.Enabled = False
                uiCommConfigure.Enabled = False
                uiAutoExportMetering.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the Comm menu's Upload Defaults and Upload All items based on the state of
    ''' the active plugin.
    ''' </summary>
    ''' 
    ''' <param name="supportsLoadFactoryDefaults">Specifies whether we should show the menu items.</param>
    ''' <param name="unitHasFactoryDefaults">Specifies whether we should be enable the menu items or not.</param>
    ''' <param name="connectionState">Specifies whether we are connected and the device supports
    ''' Factory Defaults.</param>
    Private Sub UpdateCommFactoryDefaultMenuItems(ByVal supportsLoadFactoryDefaults As Boolean, 
            ByVal unitHasFactoryDefaults As Boolean, ByVal connectionState As Boolean) _
            Implements IMainShellHost.UpdateCommFactoryDefaultMenuItems
        ' Same UI-thread marshalling as UpdateCommMenu.
        If Me.InvokeRequired Then
            Dim d As New UpdateCommFactoryDefaultMenuItemsDelegate(AddressOf Me.UpdateCommFactoryDefaultMenuItems)
            Me.Invoke(d, New Object() {supportsLoadFactoryDefaults, unitHasFactoryDefaults, connectionState})
        Else
            If supportsLoadFactoryDefaults Then
                uiCommUploadDefaults.Visibility = BarItemVisibility.Always
                uiCommUploadAll.Visibility = BarItemVisibility.Always

                'Only enable Upload Defaults when there is an open connection to a factory
                'defaults capable device which does not have any stored defaults.
                uiCommUploadDefaults.Enabled = connectionState And (Not unitHasFactoryDefaults)

                'Only enable Upload All when the device has stored defaults.
                uiCommUploadAll.Enabled = unitHasFactoryDefaults
            Else
                ' When unsupported, the items are only hidden; their Enabled state keeps its last
                ' value.
                uiCommUploadDefaults.Visibility = BarItemVisibility.Never
                uiCommUploadAll.Visibility = BarItemVisibility.Never
            End If
        End If
    End Sub

    ''' <summary>
    ''' Updates the State of the Comm Menu based on the state of the active plugin (Settings only, or Settings and Logic).
    ''' </summary>
    ''' 
    ''' <param name="logicIsEnabled">Specifies whether logic is enabled for the active plugin</param>
    Private Sub UpdateLogicState(ByVal logicIsEnabled As Boolean) Implements IMainShellHost.UpdateLogicState
        ' Same UI-thread marshalling as UpdateCommMenu.
        If Me.InvokeRequired Then
            Dim d As New UpdateLogicStateDelegate(AddressOf Me.UpdateLogicState)
            Me.Invoke(d, New Object() {logicIsEnabled})
        Else
            If logicIsEnabled Then
                Me.uiCommDownloadSettings.Caption = MLString.ml_string(105, "Download Settings and Logic from Device")
                Me.uiCommUploadSettingsAndLogic.Caption = MLString.ml_string(133, "Upload Settings and Logic to Device")
                Me.uiCommUploadSettingsAndLogic.Visibility = BarItemVisibility.Always
                Me.uiCommUploadLogic.Visibility = BarItemVisibility.Always
            Else
                Me.uiCommDownloadSettings.Caption = MLString.ml_string(106, "Download Settings")
                ' The Settings and Logic item keeps its caption while hidden; the caption is set
                ' again before the item is shown.
                Me.uiCommUploadSettingsAndLogic.Visibility = BarItemVisibility.Never
                Me.uiCommUploadLogic.Visibility = BarItemVisibility.Never
            End If
        End If
    End Sub

    Private Sub UpdateSettingsGroups(numSettingsGroups As Integer)
        ' Zero hides Copy; any other count, including a negative one, shows it. Its Enabled state
        ' comes from UpdateMenuItems.
        If numSettingsGroups = 0 Then
            'Hide copy settings group to all 
            Me.uiToolsCopy.Visibility = BarItemVisibility.Never
        Else
            Me.uiToolsCopy.Visibility = BarItemVisibility.Always
        End If
    End Sub

    Private Sub ActivateMainShell()
        If Me.WindowState = FormWindowState.Minimized Then
            ' Relies on _wasMaximized from the Resize handler to return to the state before
            ' minimizing.
            If _wasMaximized Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.WindowState = FormWindowState.Normal
            End If
        End If
        Me.Activate()
    End Sub

    ''' <summary>
    '''     Launch a plugin, connect to a device, and optionally present the Activation Wizard for 
    '''     a specific plug-in.
    ''' </summary>
    ''' 
    ''' <param name="requestedPlugin">
    '''     A <see cref="String" /> value containing the the name of the device plug-in that is to be 
    '''     launched.
    ''' </param>
    ''' <param name="dataFile">
    '''     A <see cref="DataFile" /> object containing settings to be imported into the launched 
    '''     device plug-in's interface.
    ''' </param>
    ''' <param name="autoActivate">
    '''     Specifies whether the connection associated with the launched device plug-in is 
    '''     automatically connected.
    ''' </param>
    ''' 
    ''' <returns>
    '''     Returns <c>True</c> if the <paramref name="requestedPlugin" /> plug-in is launched; 
    '''     otherwise, returns <c>False</c>.
    ''' </returns>
    Friend Function LaunchPlugin(
        ByVal requestedPlugin As String,
        Optional ByVal dataFile As DataFile = Nothing,
        Optional ByVal autoActivate As Boolean = False
    ) As Boolean
        Dim quickConnectDevice As DeviceDirectory = Nothing
        Me.Refresh()

        ' ConnectAndActivatePlugin may replace requestedPlugin with the model the device reported.
        ' The lookup below then uses the connected device's plug-in, not the name passed in.
        ' quickConnectDevice is filled here and used at the end to open the connection.
        If autoActivate AndAlso (Not ConnectAndActivatePlugin(requestedPlugin, quickConnectDevice)) Then

            'The attempt to connect to and activate a device was unsuccessful, so bail out
            Return False
        End If

        If _availablePlugins.Contains(requestedPlugin) Then
            Dim cplug As PluginCollection.PluginItem = _availablePlugins.Item(requestedPlugin)
            Dim shellPluginInstance As IDevicePlugin

            'Check for plug-in translation
            Dim langDetails As PluginCollection.LanguageDetails = _
                cplug.GetLanguageDetails(Thread.CurrentThread.CurrentUICulture.Name)
            ' The plug-in must both support and have installed the current UI culture. If either
            ' fails, the launch stops and the user sees the languages it does support.
            If (Not langDetails.IsSupported) Or (Not langDetails.IsInstalled) Then
                ShowNoTranslationMessage(requestedPlugin, cplug.SupportedLangauges)
                Return False
            End If

            'ensure plug-in supported if the option has been set to do so
            If ValidatePlugIn(requestedPlugin, cplug) = False Then _
                Return False

            'Create an instance of the requested device plug-in
            shellPluginInstance = _
                CType(ShellPlugins.CreateInstance(cplug, ShellPlugins.PluginType.Shell), IDevicePlugin)

            'Create and show a new wait form to update status while the
            'device plug-in initializes.
            Dim wv As IStatusView = New WaitView(Me)
            ' The wait view is closed twice: once before the child form is shown, and again in
            ' Finally so it also goes away when Initialize throws.
            wv.InitializeStatus("*EMPTY*", _
                                String.Format(MLString.ml_string(113, "Creating {0} Plug-In"), requestedPlugin), _
                                "*EMPTY*", False, 100, 1, True, Nothing, Nothing, False)
            wv.ShowView()

            Try
                'Initialize the device plug-in
                Dim _newActivePluginKey As String = ActivePlugins.GenerateUniqueIdentifier
                ' The plug-in is given this key. ChildFormActivated and ChildFormClosing identify
                ' children by such a key, and ActivePlugins stores the plug-in under it.
                shellPluginInstance.Initialize(Me, _newActivePluginKey, cplug.DeviceName)
                shellPluginInstance.DisplayBetaString = _mainShellData.DisplayBetaString
                shellPluginInstance.InEditMode = Me._mainShellData.InEditMode
                shellPluginInstance.InTestMode = Me._mainShellData.InTestMode

                'Is at least one window currently open?
                Dim tileWindows As Boolean = False
                ' Must be read before ShowChildForm. Afterwards ActiveMdiChild would be the new
                ' form, so windows would always be cascaded.
                If Not Me.ActiveMdiChild Is Nothing Then
                    tileWindows = True
                End If

                'Dispose the wait view so it doesn't overlap the device plug-in child form.
                wv.CloseView()

                'Show the plug-in interface.
                If dataFile Is Nothing Then
                    ' The plug-in is added to ActivePlugins only after its form is shown, so a
                    ' throw from Initialize or ShowChildForm leaves nothing registered.
                    shellPluginInstance.ShowChildForm(Me)
                Else
                    shellPluginInstance.ShowChildForm(Me, dataFile)
                End If

                'Cascade windows (if at least one window was open prior to showing the new window).
                If tileWindows Then
                    CascadeMyWindows()
                End If

                'Add the new active plugin to the local active plugin collection
                ActivePlugins.Add(_newActivePluginKey, shellPluginInstance)

                'Try to connect to a device if the attempt is requested (i.e., the autoActivate
                'parameter is True or _newSpecificConnRequested is True) and
                'a device was selected during the earlier stages of this method.
                If (autoActivate Or _newSpecificConnRequested) AndAlso (Not quickConnectDevice Is Nothing) Then

                    'Get the device's communication settings
                    If Not String.IsNullOrWhiteSpace(quickConnectDevice.Model) Then
                        ' With a known model, the stored per-model settings override the
                        ' auto-reconnect and download-after-connect values picked in the dialog. A
                        ' blank model is connected with the dialog's values as they are. The
                        ' connection is made through ActivePlugins.GetActivePlugin, not
                        ' shellPluginInstance, so it relies on the new child already being the
                        ' active plug-in.
                        Dim formConfigSettings = New DeviceDirectoryFormConfigSettings(quickConnectDevice.Model, False, False, False)
                        formConfigSettings.Initialize()

                        'Update the quickConnectDevice with the modifiable settings
                        'from the formConfigSettings object
                        With quickConnectDevice
                            .AutoReconnectDelay = formConfigSettings.AutoReconnectDelay
                            .AutoReconnectEnable = formConfigSettings.AutoReconnectEnable
                            .AutoReconnectMaxAttempts = formConfigSettings.AutoReconnectMaxAttempts
                            .DownloadAfterInitConnect = formConfigSettings.DownloadAfterInitConnect
                            .DownloadAfterReconnect = formConfigSettings.DownloadAfterReconnect
                        End With

                        'Clean up
                        formConfigSettings = Nothing
                    End If

                    'Attempt to make the connection defined by quickConnectDevice
                    CType(Me.ActivePlugins.GetActivePlugin, IBaseDevicePlugin).CreateConnection(quickConnectDevice)
                End If

            Catch ex As Exception
                ' An exception whose message is exactly "DataFile Error" marks a failure already
                ' reported to the user, so it returns quietly. Any other exception gets the
                ' generic error box.
                If ex.Message = "DataFile Error" Then
                    'The failure to launch the device plug-in has already been handled and the
                    '"failure" was expected. so just silently exit.
                    Return False
                Else
                    'Any other type of failure probably indicates a real problem, so notify the
                    'user.
                    MessageBox.Show(MLString.ml_string(82, "Error launching application plugin."), _
                                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            Finally
                'update menus to show set what operations can be done
                UpdateMenuItems()
                ' Finally runs on every exit, including the Return False in Catch, so the menus
                ' are refreshed even when the launch fails.
                wv.CloseView()
                wv = Nothing
            End Try

            Return True
        Else
            ' A name not in _availablePlugins returns False without any message.
            Return False
        End If
    End Function

    Private Sub ShowNoTranslationMessage(requestedPlugin As String, _
                                         supportedLangauges As List(Of PluginCollection.SupportedLanguageItem))
        Using nt As New Basler.IXSATRO.MainShellLibrary.NoTranslationsView(requestedPlugin, supportedLangauges)
            nt.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only when the plug-in is active, or has just been activated under exactly this
    ''' name, and its shell version check is None.
    ''' </summary>
    Private Function ValidatePlugIn(ByVal requestedPlugin As String, ByVal plugin As PluginCollection.PluginItem) As Boolean
        ValidatePlugIn = True

        'if the plug-in is not active, show the activation form for the plug-in
        If plugin.PluginActive = False Then
            ' For an inactive plug-in, the launch goes ahead only if this dialog returns OK for
            ' the same device name that was requested.
            Dim af As New PluginActivation(PluginActivation.ActivationFormMode.ActivateSpecific, requestedPlugin, _
                                           _availablePlugins)
            af.ShowDialog()

            'determine if we should launch the requested plugin
            If af.DialogResult = DialogResult.OK And af.DeviceName = requestedPlugin Then
                ValidatePlugIn = True
            Else
                ValidatePlugIn = False
            End If

            af.Dispose()
        End If

        'check to see if we are supposed to validate the shell version number
        If plugin.ShellVersionCheck <> PluginCollection.ShellVersionCheckType.None And ValidatePlugIn Then
            ' Any version mismatch blocks the launch. The two branches differ only in which side
            ' the message tells the user to update.
            If plugin.ShellVersionCheck = PluginCollection.ShellVersionCheckType.Newer Then
                MessageBox.Show(String.Format(MLString.ml_string(79, "The requested device plugin, {0}, is newer than the version that this {1} can use.  Check for a new version of the {1}."), requestedPlugin, "IXSATROPlus®"), _
                                MLString.ml_string(80, "Device Plugin Version Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            Else
                MessageBox.Show(String.Format(MLString.ml_string(81, "The requested device plugin, {0}, is older than the version that this {1} can use.  Check for a new version of the {0} device plugin."), requestedPlugin, "IXSATROPlus®"), _
                                MLString.ml_string(80, "Device Plugin Version Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If
            ValidatePlugIn = False
        End If
    End Function

    ''' <summary>
    ''' Attempts to open a device-specific file (settings or logic).
    ''' </summary>
    ''' <param name="fileName">A string specifying the file to open.</param>
    ''' <returns><c>True</c>, if the file was opened successfully; <c>False</c>, otherwise.</returns>
    Private Function OpenFile(ByVal fileName As String) As Boolean
        'Check if the file exists
        If Not File.Exists(fileName) Then Return False

        'Make sure the file isn't already open.
        If Me.ActivePlugins.CheckIfFileOpen(fileName) Then Return False

        'Attempt to load the file specified to create a DataFile object.
        Dim d As New DataFile

        'Open the data file and test to see results
        If Not d.OpenDataFile(fileName, DataFileInfo.DataFileDataType.Settings, "+EMPTY-", "", Nothing) Then

            'if we have an error pop the message box
            If d.ErrorType <> DataFile.DataFileErrorType.NoError AndAlso d.ErrorType <> DataFile.DataFileErrorType.OldVersion Then
                ' NoError and OldVersion error types show no message, but the open still fails and
                ' returns False.
                MessageBox.Show(d.ErrorMessage, MLString.ml_string(83, "Open File Error"), MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End If

            'exit with false since loading has failed
            Return False
        Else
            'Reload the main form with the appropriate device plug-in
            Cursor = Cursors.WaitCursor

            ' The plug-in is chosen by the device name stored inside the file, and the parsed
            ' DataFile is passed to it.
            If LaunchPlugin(d.SettingsFileData.SettingsFileInfo.DeviceName, d) Then
                'restore the cursor to the default cursor
                Cursor = Cursors.Default
                Return True
            Else
                'restore the cursor to the default cursor
                Cursor = Cursors.Default

                'exit with false since loading has failed
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs from the constructor, so both device lists and DevicePlugins.PluginInfo are filled
    ''' before Load. Plug-ins with any shell version conflict are left out of all three. The New
    ''' list and the Connection list get the same names in the same order.
    ''' </summary>
    Private Sub PopulateFileNewList()
        Dim conn As New NewConnectionSelector("") 'just used to get the connection name friendly conversions
        Dim plugin As IDevicePlugin = Nothing

        'get the plugin with the list that needs to be populated.
        For Each cplug As PluginCollection.PluginItem In _availablePlugins.PluginItems
            'only list plugins that have no shell version conflict
            If cplug.ShellVersionCheck = PluginCollection.ShellVersionCheckType.None Then
                uiFileNewList.Strings.Add(cplug.DeviceName)
                uiPluginConnectionList.Strings.Add(cplug.DeviceName)
                ''-- Ideally, the ConnectionList and CommSettings values would be stored in
                ''-- the plugin xml document so we wouldn't need to instantiate the plugin base
                ''-- just to get those values.
                plugin = CType(ShellPlugins.CreateInstance(cplug, ShellPlugins.PluginType.Shell), IDevicePlugin)
                ' Each listed plug-in is created once here only to read its ConnectionList and
                ' CommSettings.
                DevicePlugins.PluginInfo.Add(cplug.DeviceName, New DevicePlugins.Plugin() With _
                                            {.Name = cplug.DeviceName, _
                                             .ConnectionMethods = plugin.ConnectionList, _
                                             .CommSettings = plugin.CommSettings})
                plugin = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Can run before Load, during initial startup, or later. During startup, f, l and forceml are
    ''' only stored and handled at the end of MainShell_Load; afterwards they act at once. testmode,
    ''' editmode, infomode and nobeta only switch their mode one way and are never reset.
    ''' </summary>
    Public Sub ProcessCommandLine(ByVal commands As ReadOnlyCollection(Of String))
        Dim cParse As New CommandLineParser(commands)

        ' Restores a minimized shell before any dialog or plug-in window opens.
        ActivateMainShell()

        'Tell the user that the command line arguments are being parsed
        'always process these request, but if the appropriate parameters are
        'set they may not be used.
        Try
            Me.Cursor = Cursors.WaitCursor

            'Check for the file open command 
            If Not cParse.Item("f") Is Nothing Then
                If _initialStartup Then
                    'store the result to process after initial startup
                    'this is used for the command line startup file
                    _fileToOpen = cParse.Item("f")
                Else
                    OpenFile(cParse.Item("f"))
                End If
            End If

            'Check for the plugin launch command 
            If Not cParse.Item("l") Is Nothing Then
                If _initialStartup Then
                    'store the result to process after initial startup
                    'this is used for the command line startup launcher
                    _launchPluginName = cParse.Item("l")
                Else
                    LaunchPlugin(cParse.Item("l"))
                End If
            End If

            'Check for test mode flag
            If Not cParse.Item("testmode") Is Nothing Then
                ' The mode flags are set after f and l are handled. Outside startup, a file or
                ' plug-in opened by this same call is launched with the old modes, because
                ' LaunchPlugin reads them when the plug-in starts.
                Me._mainShellData.InTestMode = True
            End If

            'Check for edit mode flag
            If Not cParse.Item("editmode") Is Nothing Then
                Me._mainShellData.InEditMode = True
            End If

            'Check for display disclaimer flag
            If Not cParse.Item("nobeta") Is Nothing Then
                Me._mainShellData.DisplayBetaString = False
            End If

            'Check for force language selection flag
            If Not cParse.Item("forceml") Is Nothing Then
                If _initialStartup Then
                    'store the result to process after initial startup
                    _forceMLSelect = True
                Else
                    ShowMLSelectForm()
                End If
            End If

            'Check for info mode flag
            If Not cParse.Item("infomode") Is Nothing Then
                Me._mainShellData.InInfoMode = True
            End If

        Catch e As Exception
            'make sure a bad command line doesn't cause the startup to fail.
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub SendPluginMessage(ByVal message As ShellCommands.Command)
        'plugins are children to the MDI main shell
        If Not Me.ActiveMdiChild Is Nothing Then
            ' The command goes to the plug-in tracked in ActivePlugins, which ChildFormActivated
            ' sets; it is not read from ActiveMdiChild. With no child or no active plug-in, the
            ' command is dropped without notice.
            Dim activePlugin As IDevicePlugin = Me.ActivePlugins.GetActivePlugin

            If Not activePlugin Is Nothing Then
                ' make sure we have the latest forms information
                Me.Refresh()

                'send the message to the plugin
                activePlugin.ShellCommand(message)
            End If
        End If
    End Sub

    Private Sub ShowMLSelectForm()
        'Copied and restructured from Main.vb
        Dim u As New SelectLanguage
        u.LoadSettingsAndShow(True)
        u.Dispose()
    End Sub

    ''' <summary>
    ''' Shows the connection dialog, connects, and checks that the device found is the one wanted.
    ''' requestedPlugin is ByRef: on success it holds the model of the connected device, and
    ''' LaunchPlugin uses that name to pick the plug-in. selectedDevice is also ByRef, so the caller
    ''' can open the connection later. Returns False on cancel, a failed connection, a wrong device,
    ''' a missing plug-in or a failed activation.
    ''' </summary>
    Private Function ConnectAndActivatePlugin(ByRef requestedPlugin As String, _
            ByRef selectedDevice As DeviceDirectory) As Boolean
        ''-- Returns True on success; otherwise, it returns False.
        Dim success As Boolean = True
        Dim dlgConnSelector As New NewConnectionSelector(requestedPlugin)

        'Get information about the connection that the user wants to create
        If String.IsNullOrWhiteSpace(requestedPlugin) Then
            'A (nonspecific) new connection is being requested; the user
            'will decide what type of device they are connecting to.
            Dim cs As CommSettings = CommUtils.DefaultCommSettings
            ' An empty name means a nonspecific connection: every connection method is offered and
            ' the user decides what kind of device it is.
            cs.ConnIPPort = "*"
            selectedDevice = dlgConnSelector.GetSelectedDevice(IConnection.ConnectionMethod.All, AvailableDevices, _
                                                cs, "*EMPTY*", "*EMPTY*", True, Nothing)
        Else
            ' _newSpecificConnRequested is True only while a Comm > New Connection list item is
            ' being handled. In that case the dialog is limited to that plug-in's own connection
            ' methods and comm settings.
            If _newSpecificConnRequested Then
                'A specific new connection is being requested; the requestedPlugin
                'variable contains the plugin name.
                If _availablePlugins.Contains(requestedPlugin) Then
                    Dim cplug As PluginCollection.PluginItem = _availablePlugins.Item(requestedPlugin)
                    ' A plug-in instance is created here only to read its ConnectionList and
                    ' CommSettings.
                    Dim plugInst As IDevicePlugin = _
                        CType(ShellPlugins.CreateInstance(cplug, ShellPlugins.PluginType.Shell), IDevicePlugin)
                    selectedDevice = _
                        dlgConnSelector.GetSelectedDevice( _
                                            plugInst.ConnectionList, _
                                            AvailableDevices, _
                                            plugInst.CommSettings, _
                                            String.Format( _
                                                MLString.ml_string(84, "{0} Connection"), _
                                                cplug.DeviceName), _
                                            "*EMPTY*", True, Nothing)
                Else
                    'The desired plugin was not found, so there is no need to
                    'attempt to create the new connection type.
                End If
            Else
                'An existing connection is being launched.
                selectedDevice = dlgConnSelector.GetSelectedDevice(IConnection.ConnectionMethod.All, AvailableDevices, _
                                                CommUtils.DefaultCommSettings, requestedPlugin, "*EMPTY*", True, Nothing)
            End If
        End If

        ' selectedDevice keeps its passed-in value (Nothing from LaunchPlugin) when the dialog is
        ' cancelled. It also keeps it when a specific plug-in was asked for but is not available,
        ' because that branch never opens the dialog. Both cases return False.
        If Not selectedDevice Is Nothing Then
            'The user provided information about the connection to be activated.
            'Connect to the specified device and determine if we know about the
            'current connection.
            If selectedDevice.Model = "" Then _
                selectedDevice.Model = requestedPlugin
            ' A blank model was just replaced by requestedPlugin. In the nonspecific case that
            ' name is itself empty, so the model stays blank and the device's own report decides
            ' the plug-in below.
            Dim quickConnector As New QuickConnector(selectedDevice, dlgConnSelector.ConnMethod)

            ' An empty ModelName from QuickConnector is the only sign of a failed connection
            ' checked here.
            If quickConnector.ModelName = "" Then
                'Connection failed. Let the user know.
                success = False

                'error messages are displayed when the USB device fails to be detected in the quick connect method,
                'to avoid double messages, do not display if it is due to a USB activation issue
                If selectedDevice.USBDeviceName <> "USBNoDevicePresent" AndAlso selectedDevice.USBDeviceName <> "USBUserCancel" Then

                    MessageBox.Show(MLString.ml_string(762, "Failed connecting to device."), _
                                    MLString.ml_string(763, "Connection Failed!"), _
                                    MessageBoxButtons.OK, _
                                    MessageBoxIcon.Warning)
                End If
            Else
                'Connection was successful. Get the model name of 
                'the device that we connected to.
                If selectedDevice.Model = "" Then
                    ' The model is blank only in the nonspecific case, so the plug-in becomes
                    ' whatever the device reports. For example, a device reporting "BE1-11" makes
                    ' requestedPlugin "BE1-11", and the comparison below then always holds. The
                    ' device is that model from here on, so the plug-in's own connection expects it.
                    requestedPlugin = quickConnector.ModelName
                    selectedDevice.Model = requestedPlugin
                Else
                    requestedPlugin = selectedDevice.Model
                End If

                ' For a named plug-in, the reported model must equal the requested name. A
                ' different device is rejected with the wrong-device message instead of opening
                ' under the wrong plug-in.
                If requestedPlugin = quickConnector.ModelName Then
                    'Connection was to the requested device type, so
                    'activate the connection if necessary.
                    If _availablePlugins.Contains(requestedPlugin) Then
                        ' A plug-in that is not yet active is activated here. PluginActive is set
                        ' only when SetDeviceStatus succeeds, so a failed attempt leaves it
                        ' inactive and returns False.
                        If _availablePlugins.Item(requestedPlugin).PluginActive = False Then
                            If _availablePlugins.SetDeviceStatus(requestedPlugin) Then
                                _availablePlugins.Item(requestedPlugin).PluginActive = True
                            Else
                                'Activation failed. Let the user know.
                                MessageBox.Show(String.Format( _
                                                    MLString.ml_string(85, "An error was encountered trying to activate the '{0}' device.  Please try again."), _
                                                    requestedPlugin), _
                                                MLString.ml_string(86, "Activation Error"), _
                                                MessageBoxButtons.OK, _
                                                MessageBoxIcon.Information)
                                success = False
                            End If
                        End If
                    Else
                        MessageBox.Show( _
                                String.Format(MLString.ml_string(116, "A IXSATROPlus® plug-in for this device ({0}) was not found.  Please contact Basler Electric for more information regarding this error."), requestedPlugin), _
                                MLString.ml_string(117, "Plugin Not Found Error"), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
                        success = False
                    End If
                Else
                    'The device that connected isn't the requestedPlugin. Let the user know.
                    success = False

                    Dim txt = String.Format(MLString.ml_string(760, "The device you are communicating with is not a {0}."), requestedPlugin)

                    Dim connHead = MLString.ml_string(761, "Wrong Device Type")

                    CustomMessageBoxController.ShowMessage(Owner, txt, "", connHead, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
                End If
            End If
            dlgConnSelector = Nothing
            quickConnector = Nothing
        Else
            'The connection was cancelled. Do nothing.
            success = False
        End If
        dlgConnSelector = Nothing

        Return success
    End Function

    'Update controls on the main form based upon the active child form
    'If there are no child forms open then disable anything that requires 
    'settings or DET. to be present
    Private Sub UpdateMenuItems()
        'declarations
        Dim pluginOpen As Boolean

        'Determine if commands that require an open plugin are to be enabled
        If Me.ActivePlugins.Count = 0 Then
            pluginOpen = False
            ' With no plug-in open, the factory-default items are hidden as well.
            UpdateCommFactoryDefaultMenuItems(False, False, False)
        Else
            pluginOpen = True
        End If

        'These commands only work if there is an open plugin
        uiFileClose.Enabled = pluginOpen
        uiFileSave.Enabled = pluginOpen
        uiFileSaveAs.Enabled = pluginOpen
        uiFileExport.Enabled = pluginOpen
        uiFilePrint.Enabled = pluginOpen
        uiFileProperties.Enabled = pluginOpen
        uiFileHistory.Enabled = pluginOpen
        uiCommUploadDeviceFiles.Enabled = pluginOpen
        uiCommUpgradeStyleNumber.Enabled = pluginOpen
        uiToolsCopy.Enabled = pluginOpen

        If pluginOpen = False Then
            uiToolsSetPassword.Enabled = False
            uiToolsSetPassword.Visibility = BarItemVisibility.Always
            uiToolsCompareSettings.Enabled = False 'compare settings not enabled unless a device is open
            uiToolsRemovePassword.Visibility = BarItemVisibility.Never
            uiLaunchBEST61850.Visibility = BarItemVisibility.Never
            uiCommUpgradeStyleNumber.Visibility = BarItemVisibility.Never
        Else
            'A file is open on the desktop.
            'Determine which password menu item should be shown.
            Dim activePlugin = Me.ActivePlugins.GetActivePlugin
            If Not activePlugin Is Nothing Then
                'There is an active plugin, determine what the current state of the 
                'SettingsFilePasswordSet property is and show the appropriate menu item.
                If activePlugin.SettingsFilePasswordSet Then
                    uiToolsRemovePassword.Visibility = BarItemVisibility.Always
                    uiToolsSetPassword.Visibility = BarItemVisibility.Never
                Else
                    uiToolsSetPassword.Visibility = BarItemVisibility.Always
                    uiToolsRemovePassword.Visibility = BarItemVisibility.Never
                End If
                uiToolsSetPassword.Enabled = True
                uiToolsCompareSettings.Enabled = True

                ''Hide Comm > Configure menu item if selected device doesn't support ethernet
                Dim CurrentConnTypeIsEthernet As Boolean
                ' ConnectionList is a set of flags. The item shows when EthernetTCP is among the
                ' plug-in's methods, whatever connection is actually open.
                CurrentConnTypeIsEthernet = ((activePlugin.ConnectionList And IConnection.ConnectionMethod.EthernetTCP) = IConnection.ConnectionMethod.EthernetTCP)

                If CurrentConnTypeIsEthernet Then
                    uiCommConfigure.Visibility = BarItemVisibility.Always
                    uiCommConfigureEthernet.Visibility = BarItemVisibility.Always
                Else
                    uiCommConfigure.Visibility = BarItemVisibility.Never
                    uiCommConfigureEthernet.Visibility = BarItemVisibility.Never
                End If

                ' Plug-in names are compared exactly; only BE1-11 gets Upgrade Style Number.
                If String.Compare(activePlugin.Name, "BE1-11") = 0 Then
                    uiCommUpgradeStyleNumber.Visibility = BarItemVisibility.Always
                Else
                    uiCommUpgradeStyleNumber.Visibility = BarItemVisibility.Never
                End If

                If String.Compare(activePlugin.Name, "BE1-11") = 0 Then
                    uiLaunchBEST61850.Visibility = BarItemVisibility.Never
                    'Query the local machine for the BEST61850 application. 
                    'The BEST61850 registry key is added by its installer
                    Using regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Basler Electric\BEST61850", False)
                    ' Shown only when both the registry key and the file named by "Install Path"
                    ' exist. The String.Empty default keeps a missing value from throwing.
                    If Not regKey Is Nothing AndAlso File.Exists(regKey.GetValue("Install Path", String.Empty).ToString) Then
                        uiLaunchBEST61850.Visibility = BarItemVisibility.Always
                    End If
                    End Using
                Else
                    uiLaunchBEST61850.Visibility = BarItemVisibility.Never
                End If

                ''Hide Language Selector and Upload File Collection for BESTsrvr
                ''Show the Dongle menu only for BESTsrvr
                If String.Compare(activePlugin.Name, "BESTsrvr") = 0 Then
                    ' BESTsrvr hides language selection and device-file upload, and it is the only
                    ' plug-in that shows the Dongle menu.
                    uiToolsSelectLang.Visibility = BarItemVisibility.Never
                    uiCommUploadDeviceFiles.Visibility = BarItemVisibility.Never
                    uiCommDongle.Visibility = BarItemVisibility.Always
                Else
                    uiCommUploadDeviceFiles.Visibility = BarItemVisibility.Always
                    uiToolsSelectLang.Visibility = BarItemVisibility.Always
                    uiCommDongle.Visibility = BarItemVisibility.Never
                End If

                ''Hide Certificates for devices other than BESTsrvr74 and BE1-11-3xx firmware 8.00.00
                ''This condition will be implicitly handled if the firmware is ensured:
                ''if BESTsrvr74 and BE1-11-3xx firmware 8.00.00 don't upload or accept certificates, 
                ''they won't be allowed to connect and get to this code.
                If String.Compare(activePlugin.Name, "BESTsrvr") = 0 Or String.Compare(activePlugin.Name, "BE1-11") = 0 Then
                    ' Only BESTsrvr and BE1-11 show the Certificate menu.
                    uiCommCertificate.Visibility = BarItemVisibility.Always
                Else
                    uiCommCertificate.Visibility = BarItemVisibility.Never
                End If
            Else
                ' If plug-ins are counted but none is active, password, compare, style number and
                ' BEST61850 are handled as if no plug-in were open.
                uiToolsSetPassword.Enabled = False
                uiToolsSetPassword.Visibility = BarItemVisibility.Always
                uiToolsCompareSettings.Enabled = False 'compare settings not enabled unless a device is open
                uiToolsRemovePassword.Visibility = BarItemVisibility.Never
                uiCommUpgradeStyleNumber.Visibility = BarItemVisibility.Never
                uiLaunchBEST61850.Visibility = BarItemVisibility.Never
            End If
        End If

        'These commands only work if there is at least one child open
        uiWindowCascade.Enabled = pluginOpen
        ' The window commands follow ActivePlugins.Count, not the number of MDI children.
        uiWindowTile.Enabled = pluginOpen
        uiWindowMaximize.Enabled = pluginOpen
    End Sub

    Private Function GetCompanyImage() As Image
        Return ResourceUtilities.GetEmbeddedImage("BElogoVERTICAL_RGBblue_100x75.gif")
    End Function

    Private Function GetCompanyInfo() As AboutView.CompanyInformation
        'build the website info
        Dim web As New AboutView.CompanyWebsiteInformation()
        web.DisplayDescription = "www.vendor.example"
        web.Url = "http://www.vendor.example"

        'build the company information
        Dim be As New AboutView.CompanyInformation
        be.Name = "Basler Electric"
        be.Address = "100 Example Street" & vbNewLine & "Sample City, ST  00000  USA"
        be.Phone = "555-0100"
        be.Fax = "555-0101"
        be.WebsiteInfo = web

        Return be
    End Function

    Private Function GetProductInfo() As AboutView.ProductInformation
        'build the Product Information
        Dim pi As New AboutView.ProductInformation
        pi.Name = "IXSATROPlus®"
        pi.Description = Me._mainShellData.DESCRIPTION
        pi.CopyrightYears = "2006-2018"
        pi.CatalogNumber = String.Empty

        Return pi
    End Function
    Private Function GetBuildInfo() As AboutView.BuildInformation
        'build the Build Information
        Dim bi As New AboutView.BuildInformation
        bi.AllowDetailedInfo = True
        bi.HideFullVersions = True

        bi.BasicInfo = GetBasicBuildInfo()
        bi.BasicInfoFullVersions = GetBasicBuildInfo(True)

        bi.DetailedInfo = GetDetailedBuildInfo()
        bi.DetailedInfoFullVersions = GetDetailedBuildInfo(True)

        Return bi
    End Function

    Private Function GetBasicBuildInfo(Optional ByVal showFullVersion As Boolean = False) As String
        Dim infoText As New StringBuilder
        Dim prodVer As String
        Dim plugVer As System.Diagnostics.FileVersionInfo
        Dim status As String

        Try
            prodVer = VersionUtils.FormatVerForBasler(_mainShellData.IXSATROPlusVersion, showFullVersion)
            infoText.Append(String.Format(MLString.ml_string(87, "{0} Version {1}"), "IXSATROPlus®", prodVer) + vbNewLine)
            infoText.Append(vbNewLine)

            infoText.Append(String.Format(_aboutSectionHeader, MLString.ml_string(88, "Available Device Plug-ins")) + vbNewLine)
            For Each cplug As PluginCollection.PluginItem In _availablePlugins.PluginItems
                ' Plug-ins whose assembly file is missing are left out of the list.
                If IO.File.Exists(cplug.AssemblyPath) Then
                    plugVer = System.Diagnostics.FileVersionInfo.GetVersionInfo(cplug.AssemblyPath)
                    prodVer = VersionUtils.FormatProdVerForBasler(plugVer, showFullVersion)
                    status = MLString.ml_string(89, "(Activated)")
                    If cplug.PluginActive = False Then status = MLString.ml_string(90, "(Not Activated)")
                    infoText.Append(String.Format(MLString.ml_string(91, "{0} Version {1} {2}"), cplug.DeviceName, prodVer, status) + vbNewLine)
                End If
            Next
        Catch ex As Exception
            ' On error the message is shown, and whatever text was built so far is still returned.
            CustomMessageBoxController.ShowMessage(ex.Message, ex.StackTrace, _
                MLString.ml_string(92, "Error Getting Build Info"), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End Try

        Return infoText.ToString
    End Function

    Private Function GetDetailedBuildInfo(Optional ByVal showFullVersion As Boolean = False) As String
        Dim infoText As New StringBuilder
        Try
            Dim fileList As New ArrayList
            Dim baslerFileList As New ArrayList
            Dim thirdPartyFileList As New ArrayList
            Dim dirName As String
            Dim dirInfo As String

            dirName = Path.GetDirectoryName(Application.ExecutablePath)
            fileList.AddRange(Directory.GetFiles(dirName, "*.exe"))
            fileList.AddRange(Directory.GetFiles(dirName, "*.dll"))

            'Split applications and components into two groups: own and third party
            For Each dirInfo In fileList
                ' Files are split by the CompanyName in their version resource. Third-party files
                ' are listed only in info mode, which the infomode flag turns on.
                If FileVersionInfo.GetVersionInfo(dirInfo).CompanyName = "Basler Electric" Then
                    baslerFileList.Add(dirInfo)
                Else
                    thirdPartyFileList.Add(dirInfo)
                End If
            Next

            'Show own component information
            infoText.Append(String.Format(_aboutSectionHeader, String.Format(MLString.ml_string(93, "{0} Components"), "Basler Electric")) + vbNewLine)
            infoText.Append(vbNewLine)
            For Each dirInfo In baslerFileList
                VersionUtils.AppendProdVersionToInfo(dirInfo, showFullVersion, infoText)
            Next

            'Show third party information
            If Me._mainShellData.InInfoMode Then
                infoText.Append(String.Format(_aboutSectionHeader, MLString.ml_string(94, "3rd-Party Components")) + vbNewLine)
                infoText.Append(vbNewLine)
                For Each dirInfo In thirdPartyFileList
                    VersionUtils.AppendProdVersionToInfo(dirInfo, showFullVersion, infoText)
                Next
            End If

        Catch ex As Exception
            CustomMessageBoxController.ShowMessage(Me, ex.Message, ex.StackTrace, _
                MLString.ml_string(95, "Error Getting Detailed Build Info"), _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, False, True)
        End Try

        Return infoText.ToString
    End Function

    ''' <summary>
    ''' Intercepts WM_CLOSE, which also arrives when File &gt; Exit calls Me.Close. MyBase.WndProc
    ''' is not called for this message. The shell therefore ends through Application.Exit instead of
    ''' the normal form close, and only after every plug-in has agreed to close; the WM_CLOSE that
    ''' Application.Exit then sends (Mono closes each form with Close) goes to MyBase.WndProc.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = WM_CLOSE AndAlso Not _exiting Then
            ' Each pass asks the active plug-in to close. The loop ends when no MDI child or no
            ' tracked plug-in is left.
            Do While (Not ActiveMdiChild Is Nothing) AndAlso (Me.ActivePlugins.Count > 0)
                Dim s As String = ActivePlugins.ActivePluginIdentifier
                SendPluginMessage(ShellCommands.Command.Close)
                ' If the same plug-in is still counted and still active after the Close command,
                ' it refused to close, for example when the user cancelled a prompt. The whole
                ' shutdown is then abandoned and the shell stays open. Without this check the loop
                ' would spin forever on a plug-in that will not close.
                If Me.ActivePlugins.Count > 0 AndAlso _
                            s = ActivePlugins.ActivePluginIdentifier AndAlso _
                            Not ActiveMdiChild Is Nothing Then
                    Exit Sub
                End If
            Loop
            ' The MRU list is written to the registry only on this path, after every plug-in has
            ' closed. It is disposed right after, so nothing may use _mruMenu past this point.
            _mruMenu.SaveMRUToRegistry()
            _mruMenu.Dispose()
            'shutdown process
            _exiting = True
            Application.Exit()
        Else
            MyBase.WndProc(m)
        End If
    End Sub

#Region " IMainShellHost Methods/Properties "

    ReadOnly Property GetNewFileFileNumber As String Implements IMainShellHost.GetNewFileFileNumber
        Get
            Return ActivePlugins.GetNewFileFileNumber
        End Get
    End Property

    ''' <summary>
    ''' Builds a new collection on every read. It includes every plug-in, even those left out of the
    ''' New list because of a version conflict.
    ''' </summary>
    ReadOnly Property AvailableDevices As AvailableDevices Implements IMainShellHost.AvailableDevices
        Get
            Dim d As New AvailableDevices()

            For Each cplug As PluginCollection.PluginItem In _availablePlugins.PluginItems
                d.Add(cplug.DeviceName, cplug.Conn_IPPort)
            Next
            Return d
        End Get
    End Property

    ''' <summary>
    '''     Gets the version number of the IXSATRO Plus.
    ''' </summary>
    ''' 
    ''' <value>
    ''' <para>
    '''     A <see cref="String"/> value containing the IXSATRO Plus version number.
    ''' </para>
    ''' </value>
    ''' 
    ''' <returns>
    '''     Returns a <see cref="String"/> value containing the IXSATRO Plus version number.
    ''' </returns>
    ''' 
    ''' <remarks>
    '''     The IXSATRO Plus version number is stored in (and retrieved by) the 
    '''     <see cref="MainShellData.IXSATROPlusVersion">IXSATROPlusVersion</see> property
    '''     of the <see cref="_mainShellData"></see> field.
    ''' </remarks>
    ReadOnly Property MainShellVersion As String Implements IMainShellHost.MainShellVersion
        Get
            Return Me._mainShellData.IXSATROPlusVersion
        End Get
    End Property

    ReadOnly Property GetMRUPath(ByVal deviceName As String, _
                                 ByVal type As Basler.Utilities.DeviceMRUList.KeyTypes) _
                                                            As String Implements IMainShellHost.GetMRUPath
        Get
            Return DeviceMRUList.GetMRUPath(deviceName, type)
        End Get
    End Property

    Sub AddMRUFile(ByVal filename As String) Implements IMainShellHost.AddMRUFile
        _mruMenu.AddFile(filename, True)
    End Sub

    Sub ChildFormClosing(ByVal childIdentifier As String, ByVal e As System.ComponentModel.CancelEventArgs) _
                                Implements IMainShellHost.ChildFormClosing
        ' Removes the child's entry and refreshes the menus. e is never cancelled here, so the
        ' shell does not stop a child from closing.
        ActivePlugins.Remove(childIdentifier)
        UpdateMenuItems()
    End Sub

    ''' <summary>
    ''' The identifier is set first, because UpdateMenuItems reads the active plug-in through it.
    ''' </summary>
    Sub ChildFormActivated(ByVal childIdentifier As String, ByVal connectionState As Boolean, ByVal isLogicEnabled As Boolean _
                           , ByVal numSettingsGroups As Integer) Implements IMainShellHost.ChildFormActivated
        ' set the active plugin key
        ActivePlugins.ActivePluginIdentifier = childIdentifier
        ' set the menu properly for the new active plugin
        UpdateMenuItems()
        ' set the menu for the connection state of the plugin
        UpdateCommMenu(connectionState)
        ' set the logic state of the plugin
        UpdateLogicState(isLogicEnabled)
        ' set state setting 
        UpdateSettingsGroups(numSettingsGroups)
    End Sub

    Sub UpdateMRUPath(ByVal deviceName As String, ByVal type As Basler.Utilities.DeviceMRUList.KeyTypes, _
                      ByVal path As String) Implements IMainShellHost.UpdateMRUPath
        Basler.Utilities.DeviceMRUList.UpdateMRUPath(deviceName, type, path)
    End Sub

#End Region

End Class
