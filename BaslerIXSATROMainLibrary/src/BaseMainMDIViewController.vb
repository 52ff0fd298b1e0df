' Runs the main MDI window: it builds the window, fills the metering and settings explorer trees
' from the application's tree data, and opens one docked view per tree address by having the
' application create a controller that is then kept in the metering or settings controller
' collection. Dock events from the window flow back into the handlers, which activate,
' re-initialize or destroy and remove those controllers, so loops that close views first take a
' copy of the keys. Connection, live-mode and download events from the application update the
' toolbar and status bar, marshalling to the UI thread where needed. Workspaces save both dock
' layouts as XML and rebuild views through the persist-string callbacks. Initialize must run
' before any other member, and Destroy leaves the controller unusable.
Imports System.ComponentModel
Imports System.IO
Imports DevExpress.XtraBars
Imports Basler.UI
Imports Basler.Utilities
Imports Basler.TracerX
Imports WeifenLuo.WinFormsUI.Docking
Imports System.Linq
Imports System.Threading
Imports Basler.IXSATRO.MainLibrary.MainMDIView
Imports System.Windows.Forms

Public MustInherit Class BaseMainMDIViewController
    Implements IMainMDIViewController


    ''' <summary>
    ''' The window this controller owns, created in Initialize; its Closing, toolbar and child-view
    ''' events are bound through WithEvents, so assigning Nothing in Destroy also detaches those
    ''' handlers.
    ''' </summary>
    Private WithEvents _mainMDIView As MainMDIView
    Private _deviceDirectory As Communications.DeviceDirectory
    Private _metrics As MetricsController
    Private WithEvents _settingInfo As SettingInfoController
    Private _testSettingInfo As SettingInfoTestController
    ''' <summary>
    ''' The application's connection, active-view, setting-focus and download events reach this
    ''' class once InitializeBase assigns it; Destroy sets it to Nothing, which unhooks them.
    ''' </summary>
    Private WithEvents _app As IApplication
    Private WithEvents _events As EventsController
    ''' <summary>
    ''' Result of the most recent all-settings download as reported by
    ''' AllSettingsDownloadComplete_Handler; LiveModeChanged resets it to False before starting a
    ''' download and reads it back afterwards.
    ''' </summary>
    Private _allSettingsDownloadSuccess As Boolean
    ''' <summary>
    ''' True only while LiveModeChanged is running, so a download-complete event turns live mode on
    ''' only for downloads that LiveModeChanged itself started.
    ''' </summary>
    Private _liveModeChangeRequested As Boolean
    ''' <summary>
    ''' Set after the first pair of InitTreeView calls in InitializeBase; ApplyDPITreeFixes checks
    ''' it so font and item-height scaling happen only during that first build.
    ''' </summary>
    Private _treeViewInitialized As Boolean
    Private Shared _writeEventToLogFileSync As New Object
    Private ReadOnly log As TracerX.Logger = TracerX.Logger.GetLogger("Basler.IXSATRO.MainLibrary.BaseMainMDIViewController")

    ''' <summary>
    ''' Tree data taken from the application in InitializeBase; it supplies node names, addresses
    ''' and controller names both for building the trees and for finding a view by address.
    ''' </summary>
    Private _meteringTreeData As TreeViewCollection
    Private _settingsTreeData As TreeViewCollection

    ''' <summary>
    ''' Built once in the constructor and handed to LoadFromXml when a workspace is restored; each
    ''' maps a persisted dock-content string back to a view.
    ''' </summary>
    Private ReadOnly _deserializeMeteringDockContent As DeserializeDockContent
    Private ReadOnly _deserializeSettingsDockContent As DeserializeDockContent

    ''' <summary>
    ''' Controllers of open views, looked up by the view's Tag (its tree address);
    ''' ViewClosed_Handler removes entries as views close.
    ''' </summary>
    Private ReadOnly _meteringControllers As New BaseControllerCollection
    Private ReadOnly _settingControllers As New BaseControllerCollection
    ''' <summary>
    ''' Passed to the MetricsController constructor in InitializeBase, so a subclass must change it
    ''' before InitializeBase runs for it to have any effect.
    ''' </summary>
    Private _EnableMetricsTimerOnInit As Boolean = True
    ''' <summary>
    ''' Backing field for ClosingMainMDI; True from the point the close handler commits to closing
    ''' until that close is aborted.
    ''' </summary>
    Private _ClosingMainMDI As Boolean

#Region " Public Properties "

    ''' <summary>
    ''' Localized text with an English fallback; SetConnectionStatus shows it for both the Online
    ''' and the Secure state.
    ''' </summary>
    Public ReadOnly Property ONLINE_STATUS() As String Implements IMainMDIViewController.ONLINE_STATUS
        Get
            Return MLString.ml_string(668, "ONLINE")
        End Get
    End Property

    Public ReadOnly Property OFFLINE_STATUS() As String Implements IMainMDIViewController.OFFLINE_STATUS
        Get
            Return MLString.ml_string(6, "OFFLINE")
        End Get
    End Property

    Public ReadOnly Property CONNECTING_STATUS() As String Implements IMainMDIViewController.CONNECTING_STATUS
        Get
            Return MLString.ml_string(669, "CONNECTING...")
        End Get
    End Property

    ''' <summary>
    ''' Reads the events view directly, so it requires InitializeBase to have created the events
    ''' controller.
    ''' </summary>
    Public ReadOnly Property IsEventViewOpen As Boolean Implements IMainMDIViewController.IsEventViewOpen
        Get
            Return _events.View.Visible
        End Get
    End Property

    Public ReadOnly Property Events As EventsController Implements IMainMDIViewController.Events
        Get
            Return _events
        End Get
    End Property

    Public ReadOnly Property Metrics As MetricsController Implements IMainMDIViewController.Metrics
        Get
            Return _metrics
        End Get
    End Property

    ''' <summary>
    ''' Only stored here; ConnectionCreated_Handler reads it to build the connection tooltip, so it
    ''' should be assigned before a connection is created.
    ''' </summary>
    Public Property DeviceDirectory As Communications.DeviceDirectory Implements IMainMDIViewController.DeviceDirectory
        Get
            Return _deviceDirectory
        End Get
        Set(value As Communications.DeviceDirectory)
            _deviceDirectory = value
        End Set
    End Property

    Public ReadOnly Property MeteringControllers As BaseControllerCollection Implements IMainMDIViewController.MeteringControllers
        Get
            Return _meteringControllers
        End Get
    End Property

    Public ReadOnly Property SettingControllers As BaseControllerCollection Implements IMainMDIViewController.SettingControllers
        Get
            Return _settingControllers
        End Get
    End Property

    Public ReadOnly Property SettingInfo As SettingInfoController Implements IMainMDIViewController.SettingInfo
        Get
            Return _settingInfo
        End Get
    End Property

    Protected Property EnableMetricsTimerOnInit As Boolean
        Get
            Return _EnableMetricsTimerOnInit
        End Get
        Set(value As Boolean)
            _EnableMetricsTimerOnInit = value
        End Set
    End Property

    ''' <summary>
    ''' Subclasses can read or set this; the base close handler treats True as a close already in
    ''' progress and cancels any further close request.
    ''' </summary>
    Protected Property ClosingMainMDI As Boolean
        Get
            Return _ClosingMainMDI
        End Get
        Set(value As Boolean)
            _ClosingMainMDI = value
        End Set
    End Property

    Public ReadOnly Property App As IApplication Implements IMainMDIViewController.App
        Get
            Return _app
        End Get
    End Property

    Public ReadOnly Property View As MainMDIView Implements IMainMDIViewController.View
        Get
            Return _mainMDIView
        End Get
    End Property

#End Region

#Region "MainMDIView Event Handlers"

    ''' <summary>
    ''' MainMDIViewActivated relays the form's Activated event; MainMDIViewClosing is raised by the
    ''' close handler only after every check has passed and every metering timer is disabled.
    ''' </summary>
    Public Event MainMDIViewActivated() Implements IMainMDIViewController.MainMDIViewActivated
    Public Event MainMDIViewClosing(e As CancelEventArgs) Implements IMainMDIViewController.MainMDIViewClosing

    ''' <summary>
    ''' Binds the two workspace deserializers to this instance before Initialize runs; they use the
    ''' tree data fields, which InitializeBase fills later.
    ''' </summary>
    Public Sub New()
        _deserializeMeteringDockContent = AddressOf GetContentFromMeteringPersistString
        _deserializeSettingsDockContent = AddressOf GetContentFromSettingsPersistString
    End Sub

    Public Sub UpdateTreeViews() Implements IMainMDIViewController.UpdateTreeViews
        ' Off the UI thread this re-enters itself through a synchronous Invoke, so the caller
        ' waits until both trees are rebuilt.
        If _mainMDIView.InvokeRequired Then
            _mainMDIView.Invoke(New MethodInvoker(AddressOf UpdateTreeViews))
            Return
        End If

        ' Settings are rebuilt before metering; each call also retitles open views to match the
        ' current tree data.
        InitTreeView(_settingsTreeData, TreeViewCollection.TreeViewLoadType.Settings)
        InitTreeView(_meteringTreeData, TreeViewCollection.TreeViewLoadType.Metering)
    End Sub

    Public Sub OpenDefaultWorkspace() Implements IMainMDIViewController.OpenDefaultWorkspace
        Dim useDefault As String
        Dim workspaceFile As String

        ' Both values are read under the device's WorkSpaceDefault registry key.
        useDefault = RegistryUtils.GetSetting(String.Concat(App.ProgramData.DeviceName, "\WorkSpaceDefault"), "UseDefaultWorkspace")
        workspaceFile = RegistryUtils.GetSetting(String.Concat(App.ProgramData.DeviceName, "\WorkSpaceDefault"), "WorkspaceFile")
        ' The stored workspace is loaded, with a version check, only when UseDefaultWorkspace
        ' reads "0"; any other value, or a file that is missing, unreadable or of the wrong
        ' version, leaves the layout as it is.
        If useDefault = "0" Then
            Dim dataFile As DataLibrary.DataFile = LoadWorkspaceDataFile(workspaceFile, True)
            If dataFile IsNot Nothing Then
                WorkSpaceRestore(dataFile)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The close proceeds in order: block re-entry, close the setting views, validate the
    ''' active document, and prompt for an unsaved settings file. Only after all of that are the
    ''' meter timers stopped and the app notified. Each cancel before the timers, and a close
    ''' that arrives cancelled, leaves the form open and clears ClosingMainMDI again.
    ''' </summary>
    Public Overridable Sub MainMDIViewClosing_Handler(sender As Object, e As CancelEventArgs) Handles _mainMDIView.Closing
        ' A close already in progress refuses a second close request, so the save prompts cannot
        ' be shown twice.
        If ClosingMainMDI Then
            e.Cancel = True
            Exit Sub
        End If

        ' Check to see if any setting views are open and save any dirty windows first.
        If Not CloseSettingViews() Then
            ' CloseSettingViews returns False when the user cancels its save prompt; the form then
            ' stays open and no state has changed yet.
            e.Cancel = True
            Exit Sub
        End If

        ' Set before the remaining checks; every path below that cancels the close must clear it
        ' again, or later close requests would be refused by the guard above.
        ClosingMainMDI = True

        ' If any logic views are active, give them a last chance to validate.
        If _mainMDIView.uiSettingsDockPanel.ActiveDocument IsNot Nothing Then
            ' MasterValidate(True) checks all views; a failure keeps the form open.
            If Not _mainMDIView.MasterValidate(True) Then
                e.Cancel = True
                ClosingMainMDI = False
                Exit Sub
            End If
        End If

        Dim userCancelSaveDialog As Boolean = False
        ' Prompts about the settings file itself, separate from the per-view changes handled by
        ' CloseSettingViews. Yes runs SaveAs, No closes without saving, Cancel keeps the form
        ' open.
        If _app.Dac.SettingsFileData.Settings.DataDirty Then
            Dim sf As String = _app.Dac.SettingsFileData.SettingsFileInfo.SettingsFileName
            Dim dr As DialogResult = CustomMessageBoxController.ShowMessage(_mainMDIView, String.Format(MLString.ml_string(640, "Do you want to save the changes you made to {0}"), sf), "", String.Format(MLString.ml_string(356, "{0} Settings Have Changed"), App.ProgramData.DeviceName),
                                                   MessageBoxButtons.YesNoCancel,
                                                   MessageBoxIcon.Question,
                                                   True,
                                                   True)

            Select Case dr
                Case Windows.Forms.DialogResult.Cancel
                    e.Cancel = True
                    userCancelSaveDialog = True
                    Exit Select
                Case Windows.Forms.DialogResult.Yes
                    Dim eIn As CancelEventArgs = New CancelEventArgs
                    ' SaveAs reports a cancelled save dialog through eIn.Cancel, which is then
                    ' treated like pressing Cancel.
                    _app.ProcessShellCommand(ShellCommands.Command.SaveAs, eIn)
                    If eIn.Cancel Then
                        e.Cancel = True
                        userCancelSaveDialog = True
                    End If
            End Select
        End If

        ' A close that arrives already cancelled (a box of the form failed its validation) is
        ' refused as a cancelled save dialog is, so a later close is not stopped by the guard.
        If userCancelSaveDialog = False AndAlso e.Cancel = False Then
            ' turn off client/server timers now. - no cancel possible after this.
            ' to prevent leaky errors occurring.
            For Each c As BaseMeterController In MeteringControllers.Controllers
                ' Every metering controller's timer is disabled before the event is raised; past
                ' this point the base handler no longer clears ClosingMainMDI.
                c.DisableUpdateTimer = True
            Next

            'Have the app perform this closing itself
            RaiseEvent MainMDIViewClosing(e)

        Else
            ' abort MainMDI_Closing
            ClosingMainMDI = False
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Builds the view, then runs InitializeBase, all inside one SuspendLayout/ResumeLayout pair so
    ''' the many toolbar and panel changes lay out once. The caption uses the settings file name
    ''' known at this point.
    ''' </summary>
    Public Overridable Sub Initialize(app As IApplication, inBetaMode As Boolean, showBetaString As Boolean) Implements IMainMDIViewController.Initialize
        _mainMDIView = New MainMDIView
        _mainMDIView.SuspendLayout()
        View.Initialize(Me)
        View.SetFormCaption(app.ProgramData.DeviceName, app.Dac.SettingsFileData.SettingsFileInfo.SettingsFileName, String.Empty, inBetaMode, showBetaString)

        ' Installed on the metering dock panel's theme before any metering view exists, so
        ' floating metering windows come from this factory.
        View.uiMeteringDockPanel.Theme.Extender.FloatWindowFactory = New FloatWindowFactory

        ' InitializeBase needs _mainMDIView, which was created just above.
        InitializeBase(app)

        ' Starts with the global-setting label shown (or every group control hidden when there are
        ' no groups) until an active view reports whether it uses setting groups.
        ChangeSettingGroupVisibility(False)

        _mainMDIView.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Uses "*" as the application style; a subclass can override this to pass its own style.
    ''' </summary>
    Protected Overridable Sub InitTreeView(treeView As TreeViewCollection, TreeViewType As TreeViewCollection.TreeViewLoadType)
        InitTreeView(treeView, TreeViewType, "*")
    End Sub

    ''' <summary>
    ''' Refreshes names in the tree data, retitles open views from those names, then rebuilds the
    ''' visible tree. The CC data chosen by tree type (device-data settings for the settings tree,
    ''' metering settings for the metering tree) decides which items appear.
    ''' </summary>
    Protected Sub InitTreeView(treeView As TreeViewCollection, TreeViewType As TreeViewCollection.TreeViewLoadType, applicationStyle As String)
        Dim tree As TreeView = Nothing
        Dim ccData As DataLibrary.DeviceCCData = New DataLibrary.DeviceCCData(1)

        ' Must run before UpdateOpenViews, which copies TreeNodeName and TreeNodeFullPath from
        ' this collection into the open views.
        treeView.UpdateTreeNodeNames(App, TreeViewType)
        UpdateOpenViews(treeView, TreeViewType)

        Dim treeData As IList(Of TreeViewCollection.TreeViewItem) = treeView.Values
        If TreeViewType = TreeViewCollection.TreeViewLoadType.Settings Then
            ccData = App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceDataSetting)
            tree = _mainMDIView.uiSettingsExplorer.uiTreeView
            ApplyDPITreeFixes(tree)
            _mainMDIView.uiSettingsExplorer.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
            ' Call Refresh so that the AutoScale occus after the Size is adjust with the above expression.
            ' Otherwise, AutoScale won't be trigger since the size was changed.

            _mainMDIView.uiSettingsExplorer.Refresh()
        ElseIf TreeViewType = TreeViewCollection.TreeViewLoadType.Metering Then
            ccData = App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.MeteringSetting)
            tree = _mainMDIView.uiMeteringExplorer.uiTreeView
            ApplyDPITreeFixes(tree)
            _mainMDIView.uiMeteringExplorer.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
            _mainMDIView.uiMeteringExplorer.Refresh()
        End If

        ' May run off the UI thread; UpdateTreeView marshals itself with BeginInvoke.
        UpdateTreeView(tree, treeData, ccData, applicationStyle, TreeViewType)
    End Sub

    ''' <summary>
    ''' Keeps open views' titles and tooltips in step with the tree data after names change. A
    ''' view's ToolTipText serves as the change marker: only when it differs from the item's full
    ''' path are Text, TabText and ToolTipText rewritten.
    ''' </summary>
    Protected Sub UpdateOpenViews(treeView As TreeViewCollection, TreeViewType As TreeViewCollection.TreeViewLoadType)
        Using log.VerboseCall()
            Dim viewCollection As ICollection(Of BaseController)

            Dim DeviceID As String
            DeviceID = String.Empty
            ' The device ID comes from the settings file; for metering views while connected, the
            ' device's real-time value replaces it.
            If App.Dac.SettingsFileData.Settings.ContainsKey(App.DeviceIDSettingName) Then
                DeviceID = App.Dac.SettingsFileData.Settings(App.DeviceIDSettingName).Data
            End If

            If TreeViewType = TreeViewCollection.TreeViewLoadType.Metering Then
                viewCollection = MeteringControllers.Controllers

                If App.IsConnected Then
                    If App.Dac.RTSettings.ContainsKey(App.DeviceIDSettingName) Then
                        DeviceID = App.Dac.RTSettings(App.DeviceIDSettingName).Data
                    End If
                End If

            ElseIf TreeViewType = TreeViewCollection.TreeViewLoadType.Settings Then
                viewCollection = SettingControllers.Controllers
            Else
                viewCollection = Nothing
            End If

            ' Each view is looked up by its Tag, which OpenNewView and the workspace loader set to
            ' the tree address; a view whose address is no longer in the tree keeps its title.
            For Each c As BaseController In viewCollection
                If c.View IsNot Nothing Then
                    Dim treeItem As TreeViewCollection.TreeViewItem = treeView.Item(c.View.Tag.ToString())

                    If treeItem IsNot Nothing Then
                        If Not c.View.ToolTipText.Equals(treeItem.TreeNodeFullPath) Then
                            log.VerboseFormat("Updating {0}-{1}", c.View.Name, c.View.ViewNameSuffix)
                            c.View.Text = treeItem.TreeNodeName
                            c.View.TabText = treeItem.TreeNodeName
                            c.View.ToolTipText = treeItem.TreeNodeFullPath

                            ' Floating views draw their own title bar, which is refreshed
                            ' explicitly after the text changes.
                            If c.View.DockState = DockState.Float Then
                                c.View.ForceTitleBarRefresh()
                            End If
                        End If
                    End If

                    ' MR20240 - Add Device Description
                    If treeItem IsNot Nothing AndAlso c.View.DockState = DockState.Float Then
                        ' For a floating view the tab text gets the device ID appended, e.g. Text
                        ' "Inputs" with ID "Relay 7" gives "Inputs (Relay 7)". Docked views keep
                        ' the plain name, and an empty ID leaves the tab text as set above.
                        If Not String.IsNullOrEmpty(DeviceID) Then
                            c.View.TabText = $"{c.View.Text} ({DeviceID})"
                            c.View.ForceTitleBarRefresh()
                        End If
                    End If
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Runs when a node in either explorer is chosen. The status bar shows the node's path, and the
    ''' tree's parent Tag tells metering from settings. An existing view for the address is brought
    ''' forward; otherwise a new one opens unless the system is low on window resources.
    ''' </summary>
    Protected Overridable Sub ExplorerTreeItemSelected(sender As Object, e As TreeViewEventArgs) Handles _mainMDIView.ExplorerTreeItemSelected
        _mainMDIView.uiStatusMessage.Caption = e.Node.FullPath

        Dim viewType As TreeViewCollection.TreeViewLoadType
        Dim treeItem As TreeViewCollection.TreeViewItem
        Try
            ' Any exception here, for example a node Tag missing from the tree data, becomes an
            ' invalid item below and the node turns red.
            If CStr(DirectCast(sender, TreeView).Parent.Tag) = "Metering Explorer" Then
                viewType = TreeViewCollection.TreeViewLoadType.Metering
                treeItem = _meteringTreeData.Item(e.Node.Tag.ToString)
            Else
                viewType = TreeViewCollection.TreeViewLoadType.Settings
                treeItem = _settingsTreeData.Item(e.Node.Tag.ToString)
            End If
        Catch ex As Exception
            treeItem = New TreeViewCollection.TreeViewItem
            treeItem.IsValidScreen = False
            e.Node.ForeColor = Color.Red
        End Try
        ' Invalid items do nothing further; valid items that are not ready only show a notice.
        If treeItem.IsValidScreen Then
            If Not treeItem.IsScreenReady Then
                MessageBox.Show("Screen is under construction.", "Screen Not Ready", MessageBoxButtons.OK,
                                MessageBoxIcon.Asterisk)
            ElseIf Not CheckAllOpenViews(treeItem, viewType) Then
                Try
                    ' Checked before creating a view so one more window does not push USER or GDI
                    ' object use past the limit; the user is asked to close screens instead.
                    If WindowsGuiResourceUtils.ExceedsLimit Then
                        log.WarnFormat("ExplorerTreeItemSelected: Exceeded safe limit of USER or GDI Objects.  {0}{1}", System.Environment.NewLine, WindowsGuiResourceUtils.ToString)
                        CustomMessageBoxController.ShowMessage(MLString.ml_string(4902, "Your system is running low on resources.  Please close some screens before continuing."), "",
                          MLString.ml_string(4903, "Low Resources Warning."), MessageBoxButtons.OK,
                          MessageBoxIcon.Warning, False, True)
                        Return
                    Else
                        OpenNewView(treeItem, viewType)
                    End If
                Catch ex As System.ComponentModel.Win32Exception
                    ' A Win32Exception from opening the view is logged with the current resource
                    ' counts attached, and the node turns red.
                    ex.Data.Add("WindowResources", String.Format("ExplorerTreeItemSelected: Exceeded safe limit of USER or GDI Objects.  {0}{1}", System.Environment.NewLine, WindowsGuiResourceUtils.ToString))
                    log.Error(ex)
                    e.Node.ForeColor = Color.Red
                Catch ex As Exception
                    log.Error(ex)
                    e.Node.ForeColor = Color.Red
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a view by tree address without a tree click. A failed lookup means nothing opens, an
    ''' existing view is activated instead of duplicated, and errors while opening are only logged.
    ''' </summary>
    Public Overridable Sub OpenNewView(treeAddress As String, type As TreeViewCollection.TreeViewLoadType, Optional state As DockState = DockState.Document)
        Dim treeItem As TreeViewCollection.TreeViewItem
        Try
            If type = TreeViewCollection.TreeViewLoadType.Metering Then
                treeItem = _meteringTreeData.Item(treeAddress)
            Else
                treeItem = _settingsTreeData.Item(treeAddress)
            End If
        Catch ex As Exception
            treeItem = New TreeViewCollection.TreeViewItem
            treeItem.IsValidScreen = False
        End Try

        If treeItem.IsValidScreen Then
            If Not treeItem.IsScreenReady Then
                MessageBox.Show("Screen is under construction.", "Screen Not Ready", MessageBoxButtons.OK,
                                MessageBoxIcon.Asterisk)
            ElseIf Not CheckAllOpenViews(treeItem, type) Then
                Try
                    OpenNewView(treeItem, type, state)
                Catch ex As Exception
                    log.Error(ex)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when no new view should open: either a view with the same tree address is
    ''' already open (and is activated) or, for settings, the active settings document fails
    ''' Validate so focus stays on it. Returns False only when nothing matched.
    ''' </summary>
    Public Overridable Function CheckAllOpenViews(treeItem As TreeViewCollection.TreeViewItem, viewType As TreeViewCollection.TreeViewLoadType) As Boolean Implements IMainMDIViewController.CheckAllOpenViews
        Dim viewCollection As ICollection(Of BaseController)
        Dim activeDock As DockContent = Nothing
        If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
            viewCollection = MeteringControllers.Controllers
        ElseIf viewType = TreeViewCollection.TreeViewLoadType.Settings Then
            viewCollection = SettingControllers.Controllers
            activeDock = DirectCast(_mainMDIView.uiSettingsDockPanel.ActiveDocument, DockContent)
            If activeDock IsNot Nothing AndAlso Not DirectCast(activeDock, ContainerControl).Validate Then
                Return True
            End If
        Else
            viewCollection = Nothing
        End If

        ' Matching compares the view Tag with the item's tree address, which keeps at most one
        ' view per address in each panel.
        For Each c As BaseController In viewCollection
            If c.View IsNot Nothing AndAlso (c.View.Tag.ToString() = treeItem.TreeAddress) Then
                c.View.Activate()
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Writes the index chosen in the group selector to the application's setting group, passing
    ''' True as the property's argument.
    ''' </summary>
    Public Overridable Sub SettingGroupHandler(selectedIndex As Integer) Implements IMainMDIViewController.SettingGroupHandler
        _app.SettingGroup(True) = selectedIndex
    End Sub

    ''' <summary>
    ''' Shows the metrics or events view docked at the bottom of the settings panel, after a
    ''' validation that does not check every view.
    ''' </summary>
    Protected Overridable Sub TestToolBarHandler(sender As Object, e As ItemClickEventArgs) Handles _mainMDIView.TestToolBarButtonClick
        If Not _mainMDIView.MasterValidate(False) Then Exit Sub

        Dim tag As String
        tag = e.Item.Tag.ToString()

        Select Case tag
            Case "Metrics"
                Metrics.View.Show(_mainMDIView.uiSettingsDockPanel, DockState.DockBottom)
            Case "Events"
                Events.View.Show(_mainMDIView.uiSettingsDockPanel, DockState.DockBottom)
        End Select
    End Sub

    ''' <summary>
    ''' Every main-toolbar click passes through ValidateAndExecute. Open and connect/disconnect
    ''' validate all views; preview, export and any other button pass checkAllViews False, and
    ''' unknown tags validate but run an empty action.
    ''' </summary>
    Protected Overridable Sub MainToolBarHandler(sender As Object, e As ItemClickEventArgs) Handles _mainMDIView.MainToolBarButtonClick
        Select Case e.Item.Tag.ToString()
            Case "Open File"
                ValidateAndExecute(True, Sub() OpenFileButton_Click(e))
            Case "Connect", "Disconnect"
                ValidateAndExecute(True, Sub() ConnectButton_Click(e))
            Case "Preview Metering"
                ValidateAndExecute(False, Sub() PrintPreviewMeteringButton_Click(e))
            Case "Export Metering"
                ValidateAndExecute(False, Sub() ExportMeteringButton_Click(e))
            Case Else
                ValidateAndExecute(False, Sub()
                                          End Sub)
        End Select
    End Sub

    Protected Overridable Sub OpenFileButton_Click(ByVal e As ItemClickEventArgs)
        _app.ProcessShellCommand(ShellCommands.Command.FileOpen, Nothing)
        ' Rebuilt after opening a file because the new file's CC data changes which items
        ' TreeItemEnabled shows and which names open views carry.
        UpdateTreeViews()
    End Sub

    ''' <summary>
    ''' The button's Tag, set by SetConnectionStatus, decides between connecting and disconnecting;
    ''' the "Connecting..." tag matches neither branch.
    ''' </summary>
    Protected Overridable Sub ConnectButton_Click(ByVal e As ItemClickEventArgs)
        If e.Item.Tag.ToString() = "Connect" Then
            Dim tooltip As String = MLString.ml_string(639, "Select 'NO' to cancel connection.  Select 'YES' to continue without saving.")
            ' With unsaved settings, answering No stops the connect; Yes, or a settings file with
            ' no changes, goes on to the connection command.
            If _app.Dac.SettingsFileData.Settings.DataDirty AndAlso
                                (CustomMessageBoxController.ShowMessage(View, MLString.ml_string(671, "Are you sure you want to proceed without saving your settings?"), tooltip, "IXSATROPlus®",
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question, True, True) = Windows.Forms.DialogResult.No) Then
                ' No tasks here
            Else
                _app.ProcessShellCommand(ShellCommands.Command.CommNewSpecificConnection, Nothing)
            End If
        ElseIf e.Item.Tag.ToString() = "Disconnect" Then
            ' Disabled before the close command; the offline status set when the connection goes
            ' away enables uiConnect again.
            e.Item.Enabled = False
            _app.ProcessShellCommand(ShellCommands.Command.CommCloseConnection, Nothing)
        End If
    End Sub

    Protected Overridable Sub PrintPreviewMeteringButton_Click(ByVal e As ItemClickEventArgs)
        _app.ProcessShellCommand(ShellCommands.Command.PrintPreviewMetering, Nothing)
    End Sub

    Protected Overridable Sub ExportMeteringButton_Click(ByVal e As ItemClickEventArgs)
        _app.ProcessShellCommand(ShellCommands.Command.ExportMetering, Nothing)
    End Sub

#Region "ControllerHandling"

    ''' <summary>
    ''' Overridable version of OpenNewView.  Sub-classes can implement as needed.
    ''' </summary>
    Protected Overridable Sub OpenNewView(treeItem As TreeViewCollection.TreeViewItem, viewType As TreeViewCollection.TreeViewLoadType, Optional state As DockState = DockState.Document)
        ' The application creates the controller from the item's controller name. Each branch
        ' initializes it, sets the view's address Tag and titles, and adds it to its collection
        ' before Show, so handlers keyed on the view Tag can find the controller once the view is
        ' docked.
        Dim controller As BaseController = _app.CreateController(treeItem.ControllerName, viewType)
        Dim treeView As BaseView
        Dim viewName As String = treeItem.TreeNodeName

        If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
            Dim meteringController As BaseMeterController = DirectCast(controller, BaseMeterController)
            meteringController.Initialize(_app, treeItem.ViewNameSuffix, viewName, treeItem.ViewName, treeItem.ControllerName)
            treeView = meteringController.View

            treeView.ApplicationField = treeItem.ApplicationField
            treeView.ToolTipText = treeItem.TreeNodeFullPath
            treeView.Tag = treeItem.TreeAddress
            treeView.Text = viewName
            treeView.TabText = viewName
            treeView.Icon = _mainMDIView.Icon
            treeView.WorkspaceNameAdder = treeItem.WorkspaceNameAdder

            _meteringControllers.Add(meteringController)
            treeView.Show(_mainMDIView.uiMeteringDockPanel, state)
            ' Set after Show, because the view only has a parent chain once it is docked into the
            ' panel.
            treeView.Parent.Parent.Tag = "MeteringDock"
        Else

            Dim settingsController = CType(controller, BaseSettingsController)
            settingsController.Initialize(_app, treeItem.ViewNameSuffix, viewName, treeItem.UsesSettingGroups, treeItem.ViewName, treeItem.ControllerName)
            treeView = settingsController.View

            treeView.ApplicationField = treeItem.ApplicationField
            treeView.ToolTipText = treeItem.TreeNodeFullPath
            treeView.Tag = treeItem.TreeAddress
            treeView.Icon = _mainMDIView.Icon
            treeView.WorkspaceNameAdder = treeItem.WorkspaceNameAdder

            _settingControllers.Add(settingsController)
            ' A settings view may reject a dock state; any state it does not accept falls back to
            ' Document.
            If Not treeView.IsDockStateValid(state) Then state = DockState.Document
            treeView.Show(_mainMDIView.uiSettingsDockPanel, state)
            treeView.Parent.Parent.Tag = "SettingDock"
        End If
    End Sub

    ''' <summary>
    ''' The interface maps here and forwards to the overridable overload, so calls through
    ''' IMainMDIViewController reach a subclass override.
    ''' </summary>
    Private Sub OpenNewView_Implementation(treeItem As TreeViewCollection.TreeViewItem, viewType As TreeViewCollection.TreeViewLoadType, Optional state As DockState = DockState.Document) Implements IMainMDIViewController.OpenNewView
        Me.OpenNewView(treeItem, viewType, state)
    End Sub
#End Region


    ''' <summary>
    ''' With no setting groups all three group controls are hidden. Otherwise the selector shows for
    ''' views that use groups and the global label shows for views that do not.
    ''' </summary>
    Protected Overridable Sub ChangeSettingGroupVisibility(controllerUsesSettingsGroups As Boolean)
        ' disable the setting group selector control based on the number of setting groups
        ' and the controller's use of a setting group.
        With _mainMDIView
            If _app.NUM_SETTING_GROUPS = 0 Then
                .uiSettingsGroupLabel.Visibility = BarItemVisibility.Never
                .uiSettingsGroupSelector.Visibility = BarItemVisibility.Never
                .uiSettingsGroupGlobalLabel.Visibility = BarItemVisibility.Never
            Else

                If controllerUsesSettingsGroups Then
                    .uiSettingsGroupSelector.Visibility = BarItemVisibility.Always
                    .uiSettingsGroupGlobalLabel.Visibility = BarItemVisibility.Never
                Else
                    .uiSettingsGroupSelector.Visibility = BarItemVisibility.Never
                    .uiSettingsGroupGlobalLabel.Visibility = BarItemVisibility.Always
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Called at the end of SetConnectionStatus on the UI thread. Offline and Connecting disable
    ''' sending and saving and hide the live-mode label; Online and Secure enable them and show the
    ''' label only when Send Settings is hidden, which LiveModeChanged does while live mode is on.
    ''' </summary>
    Protected Overridable Sub SetAppConnectionStatus(status As ConnStatus)

        Select Case status
            Case ConnStatus.Offline
                View.uiSendSettings.Enabled = False
                SetSaveButtonEnabledState(False)
                View.uiLiveModeLabel.Visibility = BarItemVisibility.Never
            Case ConnStatus.Online, ConnStatus.Secure
                View.uiSendSettings.Enabled = True
                SetSaveButtonEnabledState(True)
                If View.uiSendSettings.Visibility = BarItemVisibility.Never Then
                    View.uiLiveModeLabel.Visibility = BarItemVisibility.Always
                End If
            Case ConnStatus.Connecting
                View.uiSendSettings.Enabled = False
                SetSaveButtonEnabledState(False)
                View.uiLiveModeLabel.Visibility = BarItemVisibility.Never
        End Select
    End Sub

    ''' <summary>
    ''' Appends one localized entry per group and selects the first, e.g. 4 groups give "Group 0" to
    ''' "Group 3" with "Group 0" shown; with no groups nothing is added. InitializeBase is the only
    ''' caller here.
    ''' </summary>
    Protected Overridable Sub InitSettingGroupControls()
        Dim c As Integer
        With View
            If _app.NUM_SETTING_GROUPS > 0 Then
                For c = 0 To _app.NUM_SETTING_GROUPS - 1
                    .uiSettingGroupComboBox.Items.Add(String.Format(MLString.ml_string(1212, "Group {0}"), c.ToString()))
                Next
                .uiSettingsGroupSelector.EditValue = String.Format(MLString.ml_string(1212, "Group {0}"), 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The menu item arrives as a BarCheckItem whose Checked state already shows the requested
    ''' mode.
    ''' </summary>
    Protected Sub LiveModeChange_ClickEvent(ByVal sender As Object, ByVal e As ItemClickEventArgs) Handles _mainMDIView.LiveModeChangeClick
        Dim liveModeCtl As BarCheckItem = CType(e.Item, DevExpress.XtraBars.BarCheckItem)
        LiveModeChanged(liveModeCtl)
    End Sub

    ''' <summary>
    ''' Uses PerformClick so a mode change from code takes the same path as a user click, through
    ''' LiveModeChanged.
    ''' </summary>
    Protected Sub LiveModeChange()
        _mainMDIView.uiOptionsLiveMode.PerformClick()
    End Sub


    ''' <summary>
    ''' This sub is called by the view when the user clicks the live mode control.
    '''  OR when the user needs to explicitly call the LiveModeChanged sub.
    ''' </summary>
    ''' <param name="liveModeCtl">Control which will be updated, and should have 3-state control (v-, v, v+)</param>
    ''' <remarks></remarks>
    Protected Overridable Sub LiveModeChanged(liveModeCtl As BarCheckItem)

        ' Get latest value of the device
        ' Live Mode will set this when the all settings download is completed.
        _liveModeChangeRequested = True

        ' Checked means the user asked to go live.
        If liveModeCtl.Checked Then
            ' you are moving into live mode
            ' make sure you can go live
            ' if you can, then synchronize the settings with the device. That means that
            ' you will need to update the settings values to match the device, enumeration to enumeration
            ' In this case, there is no problem.

            If _app.IsConnected Then
                ' sync the settings with the device
                ' After the Sync (if successful) Then set the live mode to be Live and turn off the AllSettingsDownloadComplete process
                '               Download complete has to be in RealTimeService so that it will be independent from the controllers in CeMain.
                Dim activateOnly As Boolean = False
                ' Asks before a download overwrites the local settings: Cancel keeps live mode
                ' off, Yes saves first (a cancelled save also keeps it off), No downloads without
                ' saving.
                Dim result As DialogResult = MessageBox.Show(String.Format(MLString.ml_string(1199, "{0} will now try to synchronize settings with the device.  This will overwrite the current settings in {0}.  Would you like to save your settings to a settings file first?"), _
                                                                           "IXSATROPlus®"), MLString.ml_string(1200, "Live Mode Synchronization"),
                                                                           MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                Select Case result
                    Case Windows.Forms.DialogResult.Cancel
                        activateOnly = True
                        Exit Select
                    Case Windows.Forms.DialogResult.Yes
                        Dim eIn As New CancelEventArgs
                        _app.ProcessShellCommand(ShellCommands.Command.SaveAs, eIn)
                        activateOnly = eIn.Cancel
                        Exit Select
                End Select

                If activateOnly Then
                    liveModeCtl.Checked = False
                Else
                    ' Reset this variable before the begining of a new operation.
                    _allSettingsDownloadSuccess = False
                    _app.ProcessShellCommand(ShellCommands.Command.CommDownloadSettings, Nothing)

                    ' The download command does not return a result itself; this reads what
                    ' AllSettingsDownloadComplete_Handler stored while the command ran, and stays
                    ' False from the reset above if no completion event arrived by then.
                    liveModeCtl.Checked = _allSettingsDownloadSuccess
                End If

            Else
                ' Without a connection there is nothing to synchronize, so live mode turns on at
                ' once and the active settings screen is refreshed.
                liveModeCtl.Checked = True

                _app.IsLiveMode = True
                View.uiSendSettings.Visibility = BarItemVisibility.Never
                View.uiLiveModeLabel.Visibility = BarItemVisibility.Never

                SetSaveButtonVisibleState(True)
                _app.RefreshActiveSettingsScreen(True, False)
            End If

        Else
            ' You are moving out of live mode.
            ' This will make all of the settings hidden and all of the 
            ' settings values will be written out to the device.

            ' check if currently in live mode and if so, then send the set the unitdefaulted register
            ' before moving out of live mode
            ' this will be cleared later when going into live mode
            If _app.IsConnected Then
                ' In activate-only operation, leaving live mode while connected writes the
                ' unit-defaulted setting and asks the device to save, the same pair the Save
                ' button runs.
                If _app.ProgramData.LiveModeOperation = IApplication.LiveModeOperations.ActivateOnly Then
                    ' set unitdefaulted
                    _app.CustomAppRules.WriteUnitDefaultedSetting()
                    ' request devices to save
                    _app.ServiceManager.RequestSave(True, False, Nothing)
                End If
            End If

            ' Connected or not, leaving live mode shows Send Settings again and hides the Save
            ' button.
            _app.IsLiveMode = False
            View.uiSendSettings.Visibility = BarItemVisibility.Always
            View.uiLiveModeLabel.Visibility = BarItemVisibility.Never

            SetSaveButtonVisibleState(False)
            _app.RefreshActiveSettingsScreen(True, False)

        End If

        ' Cleared on every path, so later download-complete events leave live mode alone.
        _liveModeChangeRequested = False
    End Sub

    ''' <summary>
    ''' Empty hook for subclasses to adjust the layout.
    ''' </summary>
    Public Overridable Sub AppSpecificLayout() Implements IMainMDIViewController.AppSpecificLayout
    End Sub

    ''' <summary>
    ''' Second half of initialization, called by Initialize once the view exists. Helper controllers
    ''' exist before menu handlers are attached, tree data is fetched before the trees are built,
    ''' and _treeViewInitialized is set only after that first build.
    ''' </summary>
    Public Sub InitializeBase(app As IApplication) Implements IMainMDIViewController.InitializeBase
        _app = app
        _app.ApplyDPIFixes = True
        If _app.ApplyDPIFixes Then
            _mainMDIView.uiMeteringDockPanel.Theme.Skin.DockPaneStripSkin.TextFont = FormUtils.GetNormalFont
            _mainMDIView.uiSettingsDockPanel.Theme.Skin.DockPaneStripSkin.TextFont = FormUtils.GetNormalFont
        End If

        ' EnableMetricsTimerOnInit is read here, once.
        _metrics = New MetricsController(_app.ServiceManager, EnableMetricsTimerOnInit)
        _events = New EventsController(_app)
        _events.Initialize()
        _events.View.uiTextOutput.Text = "All logging is done with TracerX now.  User the TracerX viewer to view the log."

        _settingInfo = New SettingInfoController(_app)
        _settingInfo.Initialize()

        _testSettingInfo = New SettingInfoTestController(_app)
        _testSettingInfo.Initialize()

        'Set up tool bar and menu strip buttons click handlers.
        AddHandler _mainMDIView.ViewMeteringPanelShowClick, AddressOf ToggleMeteringPanel
        ' Each AddHandler here has a matching RemoveHandler in RemoveEventHandlers, which Destroy
        ' calls.
        AddHandler _mainMDIView.ViewMeteringPanelCloseViewsClick, AddressOf CloseMeteringViewsHandler

        AddHandler _mainMDIView.ViewSettingsPanelShowClick, AddressOf ToggleSettingsPanel
        AddHandler _mainMDIView.ViewSettingsPanelCloseViewsClick, AddressOf CloseSettingViewsHandler

        AddHandler _mainMDIView.ViewSettingsInfoPanelShowClick, AddressOf ToggleSettingsInfo

        AddHandler _mainMDIView.ViewWorkspaceOpenClick, AddressOf WorkspaceOpenHandler
        AddHandler _mainMDIView.ViewWorkspaceSaveClick, AddressOf WorkspaceSaveHandler
        AddHandler _mainMDIView.ViewWorkspaceSetDefault, AddressOf WorkspaceSetDefault

        'Initialize the Explorers.
        _meteringTreeData = _app.Dac.MeteringTreeView
        _settingsTreeData = _app.Dac.SettingsTreeView

        ' Settings tree first, then metering; the tree DPI step applies during these calls only,
        ' because _treeViewInitialized is still False.
        InitTreeView(_settingsTreeData, TreeViewCollection.TreeViewLoadType.Settings)
        InitTreeView(_meteringTreeData, TreeViewCollection.TreeViewLoadType.Metering)

        _treeViewInitialized = True

        ' disabling setting group combobox and label.
        InitSettingGroupControls()

        ' Sets the offline caption, icon and Connect button, and through SetAppConnectionStatus
        ' disables sending and saving.
        SetConnectionStatus(ConnStatus.Offline)

        ShowSettingsInfo()

        ' When the program data disables metering, DisableMetering runs after everything else is
        ' set up.
        If Not _app.ProgramData.MeteringIsEnabled Then
            _mainMDIView.DisableMetering()
        End If
    End Sub

    ''' <summary>
    ''' Close raises the form's Closing event, so MainMDIViewClosing_Handler can still cancel it.
    ''' </summary>
    Public Sub CloseMainMDIView() Implements IMainMDIViewController.CloseMainMDIView
        _mainMDIView.Close()
    End Sub

    ''' <summary>
    ''' Tears down in order: menu handlers are removed, all docked views close (their close events
    ''' still reach ViewClosed_Handler because the view field is still set), the external views
    ''' close, then every field is cleared. Afterwards any member that touches App or View fails.
    ''' </summary>
    Public Sub Destroy() Implements IMainMDIViewController.Destroy
        'DestroyView should only be called when this controller's view is being closed and destroyed because the
        'application is shutting down.
        RemoveEventHandlers()
        DestroyControllers()

        CloseAllExternalViews()

        _metrics = Nothing
        _events = Nothing
        _settingInfo = Nothing
        _testSettingInfo = Nothing
        _meteringTreeData = Nothing
        _settingsTreeData = Nothing
        _mainMDIView = Nothing
        _app = Nothing
    End Sub

    ''' <summary>
    ''' Close all views that will be left open after the MainMDIView is closed.  
    ''' This might make the app shut down.
    ''' </summary>
    ''' <remarks>All other views will have already been closed before this is called.</remarks>
    Public Sub CloseAllExternalViews() Implements IMainMDIViewController.CloseAllExternalViews
        ' Needs InitializeBase to have created these controllers; Destroy calls it before clearing
        ' them.
        _metrics.View.Close()
        _events.View.Close()
        _settingInfo.View.Close()
    End Sub


    ''' <summary>
    ''' Set the main MDI view's connection status.
    ''' </summary>
    ''' <param name="status">The connection status to set the view to.</param>
    ''' <remarks>This is thread safe.</remarks>
    Public Sub SetConnectionStatus(status As ConnStatus) Implements IMainMDIViewController.SetConnectionStatus

        ' Invoke is synchronous, so a caller on another thread returns only after the toolbar is
        ' updated.
        If View.InvokeRequired Then
            View.Invoke(New SetConnectionStatusDelegate(AddressOf SetConnectionStatus), status)
            Return
        End If

        With View
            ' Each state sets the caption, icon index, Connect button and its Tag; the Tag is what
            ' ConnectButton_Click and MainToolBarHandler switch on. Secure shares the Online
            ' caption and the Disconnect button.
            Select Case status
                Case ConnStatus.Offline
                    .uiConnectionStatus.Caption = OFFLINE_STATUS
                    .uiConnectionStatus.ImageIndex = 0
                    .uiConnect.Enabled = True
                    .uiConnect.Caption = MLString.ml_string(11, "Connect")
                    .uiConnect.Tag = "Connect"
                Case ConnStatus.Online
                    .uiConnectionStatus.Caption = ONLINE_STATUS
                    .uiConnectionStatus.ImageIndex = 1
                    .uiConnect.Enabled = True
                    .uiConnect.Caption = MLString.ml_string(357, "Disconnect")
                    .uiConnect.Tag = "Disconnect"
                Case ConnStatus.Connecting
                    .uiConnectionStatus.Caption = CONNECTING_STATUS
                    .uiConnectionStatus.ImageIndex = 2
                    .uiConnect.Enabled = False
                    .uiConnect.Caption = MLString.ml_string(641, "Connecting...")
                    .uiConnect.Tag = "Connecting..."
                Case ConnStatus.Secure
                    .uiConnectionStatus.Caption = ONLINE_STATUS
                    .uiConnectionStatus.ImageIndex = 9
                    .uiConnect.Enabled = True
                    .uiConnect.Caption = MLString.ml_string(357, "Disconnect")
                    .uiConnect.Tag = "Disconnect"
            End Select

        End With

        ' Update controllers if needed, if overridden
        SetAppConnectionStatus(status)
    End Sub


    ''' <summary>
    ''' Set the connection status toolstrip's tooltip text in the MDI window
    ''' </summary>
    ''' <param name="message">text to display as tooltip</param>
    ''' <remarks>This is thread safe.</remarks>
    Public Sub SetConnectionStatusToolTip(message As String)
        ' Marshals through a synchronous Invoke when called off the UI thread; Hint is the status
        ' item's tooltip.
        If _mainMDIView.InvokeRequired Then
            _mainMDIView.Invoke(New SetTextDelegate(AddressOf SetConnectionStatusToolTip), message)
            Return
        End If
        _mainMDIView.uiConnectionStatus.Hint = message
    End Sub

    ''' <summary>
    ''' Set the connection status toolstrip's tooltip text in the MDI window
    ''' </summary>
    ''' <param name="device">DeviceDirectory object for the current connected device. Can be nothing to set the text to empty</param>
    ''' <remarks>Calls its brother (text version) if necessary, so calling this from a non-UI thread is safe.</remarks>
    Public Sub SetConnectionStatusToolTip(device As Communications.DeviceDirectory) Implements IMainMDIViewController.SetConnectionStatusToolTip
        ' If no device pass the call up the chain which can handle marshalling the UI thread
        If device Is Nothing Then
            ' No device clears the tooltip through the string overload, which does its own
            ' marshalling.
            SetConnectionStatusToolTip(String.Empty)

        ElseIf _mainMDIView.InvokeRequired Then
            ' Re-enters this overload on the UI thread with the same device.
            _mainMDIView.Invoke(New SetTextFromDeviceDirectoryDelegate(AddressOf SetConnectionStatusToolTip), device)

        ElseIf device.Description = "" Then
            ' Without a description the tooltip is built from the details of the default
            ' connection method; None leaves the current tooltip as it was.
            Select Case device.DefaultConnectMethod
                Case Communications.IConnection.ConnectionMethod.None
                    ' no message
                Case Communications.IConnection.ConnectionMethod.Ethernet
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(358, "Connected to {0}"), device.IPAddress)
                Case Communications.IConnection.ConnectionMethod.Modem
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(359, "Connected to {0} via {1}"), device.PhoneNumber, device.ModemComPort)
                Case Communications.IConnection.ConnectionMethod.Serial
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(360, "Connected via {0}"), device.ComPort)
                Case Communications.IConnection.ConnectionMethod.USB
                    _mainMDIView.uiConnectionStatus.Hint = MLString.ml_string(361, "Connected via USB")
            End Select

        Else
            ' With a description, the description leads and the connection detail follows, e.g.
            ' Ethernet shows the description and IP address; an unlisted method shows the
            ' description alone.
            Select Case device.DefaultConnectMethod
                Case Communications.IConnection.ConnectionMethod.Ethernet
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(359, "Connected to {0} via {1}"), device.Description, device.IPAddress)
                Case Communications.IConnection.ConnectionMethod.Modem
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(359, "Connected to {0} via {1}"), device.Description, device.PhoneNumber)
                Case Communications.IConnection.ConnectionMethod.Serial
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(359, "Connected to {0} via {1}"), device.Description, device.ComPort)
                Case Communications.IConnection.ConnectionMethod.USB
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(5015, "Connected to {0} via USB"), device.Description)
                Case Else
                    _mainMDIView.uiConnectionStatus.Hint = String.Format(MLString.ml_string(358, "Connected to {0}"), device.Description)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Set the status bar's message in the MDI window
    ''' </summary>
    ''' <param name="message">text to display</param>
    ''' <remarks>This is thread safe.</remarks>
    Public Sub SetStatusBarMessage(message As String)
        ' Same synchronous marshalling as the tooltip setter; ExplorerTreeItemSelected also writes
        ' this caption with the chosen node's path.
        If _mainMDIView.InvokeRequired Then
            _mainMDIView.Invoke(New SetTextDelegate(AddressOf SetStatusBarMessage), message)
            Return
        End If
        _mainMDIView.uiStatusMessage.Caption = message
    End Sub

    ''' <summary>
    ''' Set this treeview item's text - should be called in the UI
    ''' thread, and will update the item in the list view.
    ''' No need to call UpdateTreeView after this call.
    ''' </summary>
    ''' <param name="tag">Tag used to search for the item to update</param>
    ''' <param name="text">Text string to set the tree view item to</param>
    ''' <remarks></remarks>
    Public Sub SetTreeViewItemText(tag As String, text As String, TreeViewType As TreeViewCollection.TreeViewLoadType)
        ' Picks the explorer tree by type and finds the node by Tag starting at the first root
        ' node, so the tag must exist under that root.
        Dim tree As TreeView = Nothing

        If TreeViewType = TreeViewCollection.TreeViewLoadType.Settings Then
            tree = _mainMDIView.uiSettingsExplorer.uiTreeView
        ElseIf TreeViewType = TreeViewCollection.TreeViewLoadType.Metering Then
            tree = _mainMDIView.uiMeteringExplorer.uiTreeView
        End If

        FindNode(tag, tree.Nodes.Item(0)).Text = text
    End Sub

    ''' <summary>
    ''' Handles Send Settings and Save. A first validation does not check every view; Save then
    ''' validates all views before writing the unit-defaulted setting and requesting a device save.
    ''' </summary>
    Protected Sub CommToolBarHandler(sender As Object, e As ItemClickEventArgs) Handles _mainMDIView.CommToolBarButtonClick

        If Not View.MasterValidate(False) Then
            Return
        End If

        Select Case e.Item.Tag.ToString()
            Case "Send Settings"
                _app.ProcessShellCommand(ShellCommands.Command.CommUploadSettings, Nothing)
            Case "Save Button"
                If Not View.MasterValidate(True) Then
                    Return
                End If

                _app.CustomAppRules.WriteUnitDefaultedSetting()
                _app.ServiceManager.RequestSave(True, False, Nothing)
        End Select
    End Sub
#Region "Event Handlers"

    ''' <summary>
    ''' VB lets only the declaring class raise an event, so subclasses that take over closing raise
    ''' MainMDIViewClosing through this.
    ''' </summary>
    Protected Sub RaiseMainMDIViewClosingEvent(ByVal e As CancelEventArgs)
        RaiseEvent MainMDIViewClosing(e)
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Runs the action only if MasterValidate passes; checkAllViews chooses whether every open view
    ''' is validated.
    ''' </summary>
    Private Sub ValidateAndExecute(ByVal checkAllViews As Boolean, ByVal action As Action)
        'called before connect, disconnect, open, save, print preview and print.
        'passes control to action if validate succeeds
        If _mainMDIView.MasterValidate(checkAllViews) Then
            action.Invoke()
        End If
    End Sub
#Region "Controller Handlers"
    ''' <summary>
    ''' Only metering controllers are told their view was added; the key is the view's Tag, and a
    ''' view without a controller is ignored.
    ''' </summary>
    Private Sub ViewAdded_Handler(ByVal content As IDockContent, viewType As TreeViewCollection.TreeViewLoadType) Handles _mainMDIView.ChildViewAdded
        Dim key As String = DirectCast(content, Control).Tag.ToString

        log.InfoFormat("{0}.ViewAdded()", DirectCast(content, DockContent).Name)

        If viewType = TreeViewCollection.TreeViewLoadType.Metering AndAlso _meteringControllers.ControllerExists(key) Then 'MT8+
            _meteringControllers.Item(key).ViewActivated()
        End If
    End Sub

    ''' <summary>
    ''' Settings views only. The controller records which device-data CC value it was set up for;
    ''' activation refreshes its controls and then calls ViewActivated.
    ''' </summary>
    Private Sub ViewActivated_Handler(ByVal content As IDockContent, viewType As TreeViewCollection.TreeViewLoadType) Handles _mainMDIView.ChildViewActivated
        Dim key As String = DirectCast(content, Control).Tag.ToString

        log.InfoFormat("{0}.ViewActivated()", DirectCast(content, DockContent).Name)

        If Not viewType = TreeViewCollection.TreeViewLoadType.Metering Then
            If _settingControllers.ControllerExists(key) Then
                With _settingControllers.Item(key)

                    'Check To See If This View has been initialized, if not call View
                    If _settingControllers.Item(key).Initialized Then
                        ' When the active CC value changed since the view was set up, Initialized
                        ' drops to False and the new value is stored, so UpdateViewControls below
                        ' runs with the controller marked uninitialized.
                        If .InitializedForCCValue <> App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceDataSetting).CCValue Then
                            .Initialized = False
                            .InitializedForCCValue = App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceDataSetting).CCValue
                        End If

                        'This updates controls when initializeControls does not need to be run again.
                        .ViewActive = False
                        ' ViewActive is cleared before the update, and the controller is marked
                        ' initialized again before ViewActivated.
                        .UpdateViewControls()
                        .Initialized = True
                        .ViewActivated()
                    Else
                        ' A view activated for the first time only records its CC value; views
                        ' rebuilt from a workspace arrive already initialized and take the branch
                        ' above.
                        .Initialized = True
                        .InitializedForCCValue = App.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceDataSetting).CCValue
                        .ViewActivated()
                    End If
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs for every docked view that closes: the controller is told, destroyed and removed from
    ''' its collection, in that order. Because of this removal, loops that close views work from a
    ''' copy of the keys.
    ''' </summary>
    Private Sub ViewClosed_Handler(ByVal content As IDockContent, viewType As TreeViewCollection.TreeViewLoadType) Handles _mainMDIView.ChildViewClosed
        Dim key As String = DirectCast(content, Control).Tag.ToString
        Dim controllers As BaseControllerCollection

        If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
            controllers = _meteringControllers
        Else
            controllers = _settingControllers
        End If

        If controllers.ControllerExists(key) Then
            controllers.Item(key).ViewClosed()
            controllers.Item(key).Destroy()
            controllers.Remove(key)
        End If

        ' When the last settings view closes, the setting info panel is emptied.
        If viewType = TreeViewCollection.TreeViewLoadType.Settings AndAlso controllers.Count <= 0 Then 'MT8+
            _settingInfo.ResetControls("")
        End If
    End Sub

#End Region
    Private Sub _baseView_Activated(sender As Object, e As EventArgs) Handles _mainMDIView.Activated
        RaiseEvent MainMDIViewActivated()
    End Sub

    Private Sub CloseSettingsInfo()
        _settingInfo.View.Hide()
    End Sub

    Private Sub ShowSettingsInfo()
        _settingInfo.View.Show(_mainMDIView.uiSettingsDockPanel, DockState.DockBottom)
        ' The container's Tag is set after Show, once the view has a parent chain.
        _settingInfo.View.Parent.Parent.Tag = "SettingInfoDock"
    End Sub


#Region "Application Event Handlers"
    ''' <summary>
    ''' A failure to set up metrics is logged and does not stop the Connecting status from being
    ''' shown.
    ''' </summary>
    Private Sub ConnectingToDevice_Handler() Handles _app.ConnectingToDevice
        Try
            _metrics.InitializeMetrics(_app.ServiceManager.Comm.Metrics)
        Catch ex As Exception
            log.Error(ex)
        End Try

        'show connecting icon
        SetConnectionStatus(ConnStatus.Connecting)
    End Sub


    ''' <summary>
    ''' Secure connections get their own status icon; both Secure and Online enable Disconnect.
    ''' </summary>
    Private Sub ConnectionCreated_Handler(ByVal e As Communications.ConnectedEventArgs) Handles _app.ConnectionCreated

        If _app.ServiceManager.Comm.Connection.IsSecure Then
            SetConnectionStatus(ConnStatus.Secure)
        Else
            SetConnectionStatus(ConnStatus.Online)
        End If
        ' Uses whatever DeviceDirectory was last assigned; when it is Nothing the hint is
        ' cleared.
        SetConnectionStatusToolTip(_deviceDirectory)
    End Sub


    ''' <summary>
    ''' Offline status enables Connect again, and the tooltip shows a disconnect message instead of
    ''' being cleared.
    ''' </summary>
    Private Sub ConnectionDestroyed_Handler(e As Communications.DisconnectedEventArgs) Handles _app.ConnectionDestroyed
        SetConnectionStatus(ConnStatus.Offline)
        SetConnectionStatusToolTip(MLString.ml_string(365, "Disconnected from Device"))
    End Sub

    ''' <summary>
    ''' With no active view the group selector is disabled; otherwise it is enabled and its
    ''' visibility follows whether the active view's controller uses setting groups.
    ''' </summary>
    Private Sub ActiveViewChanged_Handler() Handles _app.ActiveViewChanged
        If _app.ActiveView Is Nothing Then
            _mainMDIView.uiSettingsGroupSelector.Enabled = False
        Else
            _mainMDIView.uiSettingsGroupSelector.Enabled = True
            ChangeSettingGroupVisibility(_app.ActiveView.Controller.UsesSettingGroups)
        End If
    End Sub
    ''' <summary>
    ''' The info panel always follows the focused setting; the test info view is updated only while
    ''' it is visible.
    ''' </summary>
    Private Sub SettingControlHasFocus_Handler(ByVal info As SettingInfoController.SettingInfo) Handles _app.SettingControlHasFocus

        _settingInfo.UpdateControls(info)
        If _testSettingInfo.View.Visible Then
            _testSettingInfo.UpdateControls(info.ViewDesc, info.ViewName, info.CtlName, info.ViewNameSuffix, info.CtlType)
        End If

    End Sub

    ''' <summary>
    ''' Stores the result for LiveModeChanged to read. Live mode switches on here only for a
    ''' successful download that LiveModeChanged requested; a failed download leaves the mode as it
    ''' was.
    ''' </summary>
    Private Sub AllSettingsDownloadComplete_Handler(success As Boolean) Handles _app.AllSettingsDownloadComplete
        _allSettingsDownloadSuccess = success
        If success AndAlso _liveModeChangeRequested Then
            _app.IsLiveMode = True
            View.uiSendSettings.Visibility = BarItemVisibility.Never
            SetSaveButtonVisibleState(True)
            View.uiLiveModeLabel.Visibility = BarItemVisibility.Always
        End If
    End Sub


#End Region

#Region "Shortcut Keys Handle"

    ''' <summary>
    ''' Shown on request from the events controller, docked on the right of the settings panel.
    ''' </summary>
    Private Sub ShowTestSettingInfo_Handler() Handles _events.ShowTestSettingInfo
        _testSettingInfo.View.Show(_mainMDIView.uiSettingsDockPanel, DockState.DockRight)
    End Sub

    ''' <summary>
    ''' Keeps the View menu's check item in step when the info view hides itself.
    ''' </summary>
    Private Sub _settingInfo_HideTheView() Handles _settingInfo.HideTheView
        _mainMDIView.uiViewSettingsInfoPanelShow.Checked = False
    End Sub
#End Region

    ''' <summary>
    ''' Depth-first, pre-order search from parent; returns the first node whose Tag string equals
    ''' tag, or Nothing when no node in the subtree matches.
    ''' </summary>
    Private Shared Function FindNode(ByVal tag As String, ByVal parent As TreeNode) As TreeNode
        If CStr(parent.Tag) = tag Then
            Return parent
        Else

            For Each n As TreeNode In parent.Nodes
                Dim res As TreeNode = FindNode(tag, n)
                If res IsNot Nothing Then
                    Return res
                End If
            Next
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Set the overall Save button state, Activate mode only
    ''' </summary>
    ''' <param name="state"></param>
    ''' <remarks></remarks>
    Private Sub SetSaveButtonEnabledState(state As Boolean)
        ' Only activate-only live-mode operation touches the Save button; other modes leave it as
        ' it is.
        If _app.ProgramData.LiveModeOperation = IApplication.LiveModeOperations.ActivateOnly Then
            View.uiSaveSettings.Enabled = state
        End If
    End Sub

    Private Sub SetSaveButtonVisibleState(state As Boolean)
        If _app.ProgramData.LiveModeOperation = IApplication.LiveModeOperations.ActivateOnly Then
            If state Then
                View.uiSaveSettings.Visibility = BarItemVisibility.Always
            Else
                View.uiSaveSettings.Visibility = BarItemVisibility.Never
            End If
        End If
    End Sub


    ''' <summary>
    ''' Applies only during the first tree build. Scaling the item height again would compound, e.g.
    ''' a height of 16 at a scale of 1.5 becomes 24, and a second pass would make it 36.
    ''' </summary>
    Private Sub ApplyDPITreeFixes(tree As TreeView)
        If _app.ApplyDPIFixes And Not _treeViewInitialized Then
            'Used to fix font sizes (DPI changes) inside the tree views
            tree.Font = FontUtils.NormalFont
            tree.ItemHeight = CInt(tree.ItemHeight * FormUtils.GetScreenDPIScaleFactor(tree))  'SD395
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Toggles the metering panel and its menu check. Hiding it while the settings panel is also
    ''' hidden clicks the settings menu item, so at least one panel stays on screen.
    ''' </summary>
    Friend Sub ToggleMeteringPanel() Implements IMainMDIViewController.ToggleMeteringPanel
        With _mainMDIView
            .uiMeteringPanel.Visible = Not .uiMeteringPanel.Visible
            If .uiMeteringPanel.Visible Then
                .uiViewMeteringPanelShow.Checked = True
            Else
                .uiViewMeteringPanelShow.Checked = False
                If Not .uiViewSettingsPanelShow.Checked Then
                    .uiViewSettingsPanelShow.PerformClick()
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Closing a metering view removes its controller through ViewClosed_Handler, so the count
    ''' and the key list are taken before any view closes and the loop walks that snapshot. The
    ''' real-time service is paused while the views close, then put back to its prior state
    ''' rather than forced off. Status dialogs stay suppressed until the views have closed.
    ''' </summary>
    Private Sub CloseMeteringViewsHandler()
        Using log.VerboseCall()

            'NOTE: For processing using a background thread with a WaitView see CheckForMeteringInDataFlash() in class DataFlashManagerController
            ' and in class MeteringOutputAFView and their related GenerateOutputFile() sub-routines.
            Dim controllerCount As Integer = MeteringControllers.Count()
            ' With no metering views nothing is shown and the service is not paused.
            If controllerCount > 0 Then
                Using w As New WaitView

                    Try
                        ' Set inside the outer Try, so the Finally clears it even if the wait view
                        ' fails to set up.
                        _app.RegisteredMeterController.SuppressStatusDialogs = True
                        Dim textToDisplay As String = MLString.ml_string(4722, "Close All Open Views")
                        w.Initialize(textToDisplay, textToDisplay, "*EMPTY*", False, 100, 1, True)

                        w.UseWaitCursor = True
                        ' Shown modeless while the views close on the UI thread: Mono ignores a view's close from another
                        ' thread or while a modal dialog is up.
                        w.Show()
                        w.Refresh()
                        Dim priorState As Boolean = _app.ServiceManager.PauseRealTimeService
                        Try
                            _app.ServiceManager.PauseRealTimeService = True
                            Dim keyNameList As List(Of String) = MeteringControllers.GetKeys()
                            ' Indexes the key copy rather than the live collection, which shrinks
                            ' as each view closes.
                            For controllerIndex As Integer = 0 To (controllerCount - 1)
                                MeteringControllers(keyNameList(controllerIndex)).View.Close()
                            Next
                        Finally
                            _app.ServiceManager.PauseRealTimeService = priorState
                        End Try

                    Finally
                        'Must reset the value when the action is completed
                        _app.RegisteredMeterController.SuppressStatusDialogs = False
                    End Try
                End Using
            End If

        End Using
    End Sub

    ''' <summary>
    ''' When shown, the metering panel docks to the top so both panels share the area, and the info
    ''' view returns if its menu item is checked. When hidden, the info view closes, metering fills
    ''' the area, and the metering panel is switched on if it was off.
    ''' </summary>
    Public Sub ToggleSettingsPanel() Implements IMainMDIViewController.ToggleSettingsPanel
        With _mainMDIView
            .uiSettingsPanel.Visible = Not .uiSettingsPanel.Visible
            If .uiSettingsPanel.Visible Then
                .uiViewSettingsPanelShow.Checked = True
                .uiViewSettingsInfoPanelShow.Enabled = True
                .uiMeteringPanel.Dock = DockStyle.Top
                If .uiViewSettingsInfoPanelShow.Checked Then
                    ShowSettingsInfo()
                End If
            Else
                .uiViewSettingsPanelShow.Checked = False
                .uiViewSettingsInfoPanelShow.Enabled = False
                CloseSettingsInfo()
                .uiMeteringPanel.Dock = DockStyle.Fill
                If Not .uiViewMeteringPanelShow.Checked Then
                    .uiViewMeteringPanelShow.PerformClick()
                End If
            End If

        End With

    End Sub

    ''' <summary>
    ''' Close all open setting (not metering) views
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseSettingViewsHandler()
        ' The result is dropped; a cancelled prompt simply leaves the views open.
        CloseSettingViews()
    End Sub

    ''' <summary>
    ''' Closes settings views only after CheckPendingChanges agrees and returns its result, so a
    ''' cancel or a failed save keeps every view open.
    ''' </summary>
    Public Function CloseSettingViews() As Boolean Implements IMainMDIViewController.CloseSettingViews

        'Attempt to save any pending changes from any open BaseSetting View.
        Dim allSettingsSaved As Boolean = CheckPendingChanges()

        If allSettingsSaved Then
            'Close all open settings windows 
            Dim controllerArray() As BaseController = SettingControllers.Controllers.ToArray
            For ctlrIndex As Integer = 0 To (controllerArray.Count - 1)
                Dim ctlr As BaseController = controllerArray(ctlrIndex)
                ' Settings controllers close through ForceClose; any other controller just closes
                ' its view.
                If TypeOf ctlr Is BaseSettingsController Then
                    CType(controllerArray(ctlrIndex), BaseSettingsController).ForceClose()
                Else
                    ctlr.View.Close()
                End If
            Next
        End If
        Return allSettingsSaved

    End Function

    ''' <summary>
    ''' Returns False when the user cancels or a save leaves a view dirty. E.g. three views, two
    ''' dirty: Yes saves both and returns True only if neither stays dirty; No saves nothing and
    ''' returns True, so CloseSettingViews closes them and the changes are lost; Cancel returns
    ''' False with no message.
    ''' </summary>
    Public Function CheckPendingChanges() As Boolean Implements IMainMDIViewController.CheckPendingChanges
        Dim allSettingsSaved As Boolean = True
        Dim settingControllerCount As Integer = SettingControllers.Count
        ' Count and key list are read up front and walked by index.
        Dim ctlrKeys As List(Of String) = SettingControllers.GetKeys

        'Get a list of any open settings controllers that are open and dirty
        'Get a list of any open setting views that are not dirty
        Dim dirtySettingsControllers As New List(Of BaseSettingsController)
        Dim CleanControllers As New List(Of BaseController)

        For index As Integer = 0 To (settingControllerCount - 1)
            Dim c As BaseController = SettingControllers(ctlrKeys(index))
            If TypeOf c Is BaseSettingsController AndAlso CType(c, BaseSettingsController).IsDirty Then
                dirtySettingsControllers.Add(CType(c, BaseSettingsController))
            Else
                CleanControllers.Add(c)
            End If
        Next


        'Get disposision from user.
        If dirtySettingsControllers.Count > 0 Then
            Dim mesg As String = vbCrLf
            ' The dirty views' titles, one per line, go into the message box's detail text, while
            ' the main text is formatted with an empty file name.
            Dim ctlrNames As String = String.Join(mesg, dirtySettingsControllers.Select(Function(ctlr) (CType(ctlr.View, Form).Text)))
            Dim r As DialogResult = CustomMessageBoxController.ShowMessage(_mainMDIView,
                                                            String.Format(MLString.ml_string(640, "Do you want to save the changes you made to {0}"), String.Empty),
                                                            ctlrNames,
                                                            String.Format(MLString.ml_string(356, "{0} Settings Have Changed"), _app.ProgramData.DeviceName),
                                                            MessageBoxButtons.YesNoCancel,
                                                            MessageBoxIcon.Question,
                                                            True,
                                                            True
                                                            )
            If r = Windows.Forms.DialogResult.Cancel Then
                'Cancel and
                Return False
            Else
                'Try to save any open and dirty views
                For Each ctlr As BaseSettingsController In dirtySettingsControllers
                    ' Dirty state is checked again after Save, so a save that did not complete
                    ' counts as a failure.
                    If r = Windows.Forms.DialogResult.Yes Then
                        ctlr.Save()
                        If ctlr.IsDirty Then
                            allSettingsSaved = False
                        End If
                    End If
                Next
            End If
        End If

        'Inform the user if any views could not be saved.
        If Not allSettingsSaved Then
            CustomMessageBoxController.ShowMessage(View,
                                                    MLString.ml_string(766, "Failed to Save All Settings!"), "",
                                                    "IXSATROPlus®", MessageBoxButtons.OK, MessageBoxIcon.Information, False, True)
        End If

        Return allSettingsSaved
    End Function

    Friend Sub ToggleSettingsInfo() Implements IMainMDIViewController.ToggleSettingsInfo
        If _mainMDIView.uiViewSettingsInfoPanelShow.Checked Then
            ShowSettingsInfo()
        Else
            CloseSettingsInfo()
        End If
    End Sub

    Private Sub WorkspaceOpenHandler()
        Using wks As New WindowWorkspaceView(WindowWorkspaceView.FormMode.Load, Me, Nothing, Nothing)
            ' Any result other than Cancel restores the workspace data file chosen in the dialog.
            If wks.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                WorkSpaceRestore(wks.WorkSpaceDataFile)
            End If
            wks.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Returns Nothing for a missing file, a file that fails to open as a workspace for this device
    ''' (after an error box), a version too high or invalid when checkFileStatus is True (with no
    ''' message), or any exception.
    ''' </summary>
    Friend Function LoadWorkspaceDataFile(ByVal filename As String, ByVal checkFileStatus As Boolean) As DataLibrary.DataFile
        Dim DataFile As DataLibrary.DataFile = Nothing
        If System.IO.File.Exists(filename) Then
            Try
                DataFile = New DataLibrary.DataFile
                If Not DataFile.OpenDataFile(filename, DataLibrary.DataFileInfo.DataFileDataType.Workspace, _app.ProgramData.DeviceName, "", Nothing) Then
                    MessageBox.Show(DataFile.ErrorMessage, MLString.ml_string(5007, "Workspace Load Error"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End If

                ' Version results other than the two invalid ones keep the file.
                If checkFileStatus Then
                    Dim version As DataLibrary.DataFile.DataFileStatus = DataFile.CheckWindowWorkspaceFileVersion(_app.ProgramData.WindowWorkspaceFileVersion, Nothing)
                    If version = DataLibrary.DataFile.DataFileStatus.InvalidFileVersionTooHigh Then
                        DataFile = Nothing

                    ElseIf version = DataLibrary.DataFile.DataFileStatus.InvalidFileVersion Then
                        DataFile = Nothing
                    Else
                        'Do nothing
                    End If
                End If
            Catch ex As Exception
                DataFile = Nothing
            End Try
        End If
        Return DataFile
    End Function

    ''' <summary>
    ''' Restores a saved workspace only after all settings views close; a cancelled save prompt
    ''' leaves everything as it is. Both panels are made visible before the layouts load, then
    ''' hidden again to match the saved flags.
    ''' </summary>
    Private Sub WorkSpaceRestore(ByVal workspaceDataFile As DataLibrary.DataFile)
        If workspaceDataFile Is Nothing Then Exit Sub

        'If any setting views are open, close them.
        If CloseSettingViews() Then
            Try
                View.SuspendLayout()
                With workspaceDataFile.SettingsFileData
                    ' Panel visibility and the metering height percentage come from named settings
                    ' in the workspace file.
                    Dim meteringPanelShouldBeVisible As Boolean = Convert.ToBoolean(.Settings.GetSetting("MeteringPanelVisible"))
                    Dim settingsPanelShouldBeVisible As Boolean = Convert.ToBoolean(.Settings.GetSetting("SettingsPanelVisible"))
                    Dim meteringPanelHeightVerticalPercentage As Integer = Convert.ToInt32(.Settings.GetSetting("MeteringPanelPercentage"))

                    Dim metering, settings As MemoryStream
                    metering = Nothing
                    settings = Nothing
                    ' A workspace file keeps the metering panel layout in logic slot 0 and the settings
                    ' panel layout in slot 1 (WindowWorkspaceView).
                    If .LogicData(0).PLCCodeValid Then
                        ' Each slot is decompressed only when its valid flag is set; a slot
                        ' without one leaves that panel's layout untouched.
                        Dim bytes() As Byte = ZipTools.DecompressByteArray(.LogicData(0).LogicPicFile)
                        metering = New MemoryStream(bytes)
                    End If
                    If .LogicData(1).PLCCodeValid Then
                        Dim bytes() As Byte = ZipTools.DecompressByteArray(.LogicData(1).LogicPicFile)
                        settings = New MemoryStream(bytes)
                    End If

                    'Open the Panels.
                    If Not View.uiMeteringDockPanel.Visible Then
                        ' Panels must be visible while their layout loads; the saved visibility is
                        ' applied afterwards.
                        ToggleMeteringPanel()
                    End If
                    If Not View.uiSettingsDockPanel.Visible Then
                        ToggleSettingsPanel()
                    End If

                    'Open the Views.
                    WorkSpaceRestore(metering, settings)

                    If Not meteringPanelShouldBeVisible Then
                        ToggleMeteringPanel()
                    End If

                    If settingsPanelShouldBeVisible Then
                        ' When the settings panel stays visible, the info menu check follows
                        ' whether the loaded layout left the info view showing.
                        _mainMDIView.uiViewSettingsInfoPanelShow.Checked = _settingInfo.View.Visible
                    Else
                        ToggleSettingsPanel()
                    End If

                    If meteringPanelShouldBeVisible Then
                        If settingsPanelShouldBeVisible Then
                            ' The splitter lands at the saved share of both panels' height, e.g.
                            ' 40 percent of 300 + 500 pixels gives 320. The division is
                            ' floating-point before Convert.ToInt32 rounds.
                            Dim pos As Integer = Convert.ToInt32((meteringPanelHeightVerticalPercentage / 100) * (View.uiMeteringDockPanel.Height + View.uiSettingsDockPanel.Height))
                            View.uiSplitter.SplitPosition = pos
                        Else
                            'Keep Metering Panel Where It Last Was
                        End If
                    End If

                    'Last step is to restore the active view after all the others open - we have to do it this way or it
                    'screws up the dock state and all the views end up as "float" windows.
                    Dim activeView As IDockContent = View.uiSettingsDockPanel.ActiveDocument
                    Dim activeLogic As ILogicView = View.GetOpenLogicView()
                    If activeLogic IsNot Nothing Then
                        CType(activeLogic, IDockContent).DockHandler.Activate()
                        activeView.DockHandler.Activate()
                    End If
                End With

            Catch ex As Exception
                log.Error(ex)
            Finally
                View.ResumeLayout()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces each panel whose stream is present. Existing views close first from a key copy, the
    ''' explorer and shared views are detached, and LoadFromXml rebuilds the rest through the
    ''' persist-string deserializers. Each stream is disposed after its load.
    ''' </summary>
    Private Sub WorkSpaceRestore(ByVal meteringPanel As MemoryStream, ByVal settingsPanel As MemoryStream)
        Dim keyNameList As List(Of String)

        If meteringPanel IsNot Nothing Then
            keyNameList = _meteringControllers.GetKeys()
            For Each keyName As String In keyNameList
                _meteringControllers.Item(keyName).View.Close()
            Next

            ' Detached so the deserializer can dock the explorer again when it reaches the
            ' "Metering Explorer" entry.
            View.uiMeteringExplorer.DockPanel = Nothing
            View.uiMeteringDockPanel.LoadFromXml(meteringPanel, _deserializeMeteringDockContent, True)
            meteringPanel.Dispose()
        End If

        If settingsPanel IsNot Nothing Then
            Dim settingKeyNameList As List(Of String) = _settingControllers.GetKeys()
            For Each keyName In settingKeyNameList
                _settingControllers.Item(keyName).View.Close()
            Next

            ' The settings explorer, info view and events view are all detached before loading;
            ' the explorer and info view have persist strings that return them.
            View.uiSettingsExplorer.DockPanel = Nothing
            SettingInfo.View.DockPanel = Nothing
            Events.View.DockPanel = Nothing
            View.uiSettingsDockPanel.LoadFromXml(settingsPanel, _deserializeSettingsDockContent, True)
            settingsPanel.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Saves both dock layouts as Unicode XML into memory streams and hands them to the workspace
    ''' dialog; the streams are disposed after the dialog closes.
    ''' </summary>
    Private Sub WorkspaceSaveHandler()
        Dim mStream As New MemoryStream
        Dim sStream As New MemoryStream

        View.uiMeteringDockPanel.SaveAsXml(mStream, System.Text.Encoding.Unicode)
        View.uiSettingsDockPanel.SaveAsXml(sStream, System.Text.Encoding.Unicode)
        Using wks As New WindowWorkspaceView(WindowWorkspaceView.FormMode.Save, Me, mStream, sStream)
            wks.ShowDialog()
            wks.Close()
        End Using
        mStream.Dispose()
        sStream.Dispose()
    End Sub

    Private Sub WorkspaceSetDefault()
        Using wkd As New WindowWorkspaceSetDefault(_app.ProgramData.DeviceName)
            wkd.ShowDialog()
        End Using
    End Sub

#Region "Tree View Handling"    'Threading
    Private Delegate Sub ModifyTreeView(tree As TreeView, treeData As IList(Of TreeViewCollection.TreeViewItem), ccData As DataLibrary.DeviceCCData, applicationStyle As String, treeViewType As TreeViewCollection.TreeViewLoadType)

    ''' <summary>
    ''' Rebuilds a tree from the item list while keeping what the user saw: it records expanded
    ''' nodes, the top node and the selected node by Name, clears and refills the nodes, then
    ''' restores those three by name. Off the UI thread it posts itself with BeginInvoke and returns
    ''' at once.
    ''' </summary>
    Private Sub UpdateTreeView(tree As TreeView, treeData As IList(Of TreeViewCollection.TreeViewItem), ccData As DataLibrary.DeviceCCData, applicationStyle As String, treeViewType As TreeViewCollection.TreeViewLoadType)
        If tree.InvokeRequired Then
            'Marshal this back to the main (UI) thread.
            Dim d As New ModifyTreeView(AddressOf UpdateTreeView)
            tree.BeginInvoke(d, tree, treeData, ccData, applicationStyle, treeViewType)
            Return
        End If

        ' Nodes are added with the tree address as key, so Name equals the address and the same
        ' node can be found again after the rebuild.
        Dim topNodeName As String = If(tree.TopNode IsNot Nothing, tree.TopNode.Name, Nothing)
        Dim selectedNodeName As String = If(tree.SelectedNode IsNot Nothing, tree.SelectedNode.Name, Nothing)
        Dim expandedNodeIds As New List(Of String)
        CollectExpandedNodes(tree.Nodes, expandedNodeIds)

        tree.BeginUpdate()
        ' Cleared inside BeginUpdate so the refill repaints once at EndUpdate.
        tree.Nodes.Clear()
        For i = 0 To treeData.Count - 1
            Dim treeItem As TreeViewCollection.TreeViewItem

            treeItem = treeData.Item(i)

            If TreeItemEnabled(treeItem, ccData, applicationStyle, treeViewType) Then
                ' The helper finds the collection that should hold this address; when it returns
                ' Nothing the item is logged and left out.
                Dim treeNodeCollection As TreeNodeCollection = TreeViewHelpers.GetTreeNodeCollection(tree.Nodes, treeItem.TreeAddress, 0)

                If treeNodeCollection IsNot Nothing Then
                    Dim newNode = treeNodeCollection.Add(treeItem.TreeAddress, treeItem.TreeNodeName)
                    newNode.Tag = treeItem.TreeAddress
                Else
                    log.WarnFormat("The parent for tree node '{0}' with address '{1}' was not found.", treeItem.TreeNodeName, treeItem.TreeAddress)
                End If
            End If
        Next

        ' Every node with a recorded name is expanded; names missing from the new tree are
        ' ignored.
        For Each keyName In expandedNodeIds
            Dim nodeFound() As TreeNode = tree.Nodes.Find(keyName, True)
            For Each nodeItem As TreeNode In nodeFound
                nodeItem.Expand()
            Next
        Next

        If topNodeName IsNot Nothing Then
            Dim nodes() As TreeNode = tree.Nodes.Find(topNodeName, True)
            If nodes.Length > 0 Then
                tree.TopNode = nodes.First
            End If
        End If
        If selectedNodeName IsNot Nothing Then
            Dim nodes() As TreeNode = tree.Nodes.Find(selectedNodeName, True)
            If nodes.Length > 0 Then
                tree.SelectedNode = nodes.First
            End If
        End If
        tree.EndUpdate()
    End Sub

    Private Sub CollectExpandedNodes(nodes As TreeNodeCollection, expandedNodeIds As List(Of String))
        For Each treeobject As TreeNode In nodes
            If treeobject.IsExpanded Then
                expandedNodeIds.Add(treeobject.Name)
            End If
            If treeobject.Nodes.Count > 0 Then
                CollectExpandedNodes(treeobject.Nodes, expandedNodeIds)
            End If
        Next
    End Sub

#End Region
    ''' <summary>
    ''' Overridable hook for tree filtering; the base passes on to the private check, which does not
    ''' use the tree type.
    ''' </summary>
    Protected Overridable Function TreeItemEnabled(treeItem As TreeViewCollection.TreeViewItem, ccData As DataLibrary.DeviceCCData, applicationStyle As String, treeViewType As TreeViewCollection.TreeViewLoadType) As Boolean
        'Child class can implement its own version of TreeItemEnabled to override this one.
        Return TreeItemEnabled(treeItem, ccData, applicationStyle)
    End Function


    Private Function TreeItemEnabled(treeItem As TreeViewCollection.TreeViewItem, ccData As DataLibrary.DeviceCCData, applicationStyle As String) As Boolean
        'Enables the given treeItem from the tree if it appears in the given CCs and application style list.
        Dim enable As Boolean

        ' Both the application-style check and the CC check must pass for the item to appear.
        If _app.CustomAppRules.ApplicationOptionCheck(applicationStyle, treeItem.ApplicationField) AndAlso
            _app.CustomAppRules.CCIsIncludedInCCField(treeItem.CCField, ccData, "") Then
            enable = True
        Else
            enable = False
        End If
        Return enable
    End Function


    ''' <summary>
    ''' Closes every metering view and then every settings view; each close runs ViewClosed_Handler,
    ''' which removes the controller, so the loops use key copies.
    ''' </summary>
    Private Sub DestroyControllers()
        Dim keyNameList As List(Of String)

        'Show that we are busy
        View.SuspendLayout()

        'Close all open metering views.
        keyNameList = _meteringControllers.GetKeys()
        For Each keyName In keyNameList
            _meteringControllers.Item(keyName).View.Close()
        Next

        'Close all open setting views.
        keyNameList = _settingControllers.GetKeys()
        For Each keyName In keyNameList
            _settingControllers.Item(keyName).View.Close()
        Next

        'Show that we are done.
        View.ResumeLayout()
    End Sub


    Private Function GetContentFromMeteringPersistString(persistString As String) As IDockContent
        Return GetContentFromPersistString(persistString, _meteringTreeData, TreeViewCollection.TreeViewLoadType.Metering)
    End Function

    Private Function GetContentFromSettingsPersistString(persistString As String) As IDockContent
        Return GetContentFromPersistString(persistString, _settingsTreeData, TreeViewCollection.TreeViewLoadType.Settings)
    End Function

    ''' <summary>
    ''' Turns a persisted dock entry back into a view. The three fixed names return existing views.
    ''' Any other entry is split on '|': the first part is the tree address and the second goes to
    ''' the new controller, e.g. "A|B" opens the view for address A with persist string B. Any
    ''' failure, such as an unknown address or no '|', returns Nothing.
    ''' </summary>
    Private Function GetContentFromPersistString(persistString As String, treeData As TreeViewCollection, viewType As TreeViewCollection.TreeViewLoadType) As IDockContent

        If persistString = "Metering Explorer" Then
            Return View.uiMeteringExplorer
        ElseIf persistString = "Settings Explorer" Then
            Return View.uiSettingsExplorer
        ElseIf persistString = "Setting Info View" Then
            Return SettingInfo.View
        End If

        Try
            Dim values() As String

            values = persistString.Split(New Char() {"|"c})

            Dim treeItem As TreeViewCollection.TreeViewItem = treeData.Item(values(0))
            Dim controller As BaseController = _app.CreateController(treeItem.ControllerName, viewType)
            Dim viewName As String

            'We have to actually set this guy sometimes will be passed to another controller and view.
            controller.PersistString = values(1)
            viewName = treeItem.TreeNodeName

            If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
                Dim meteringController As BaseMeterController = DirectCast(controller, BaseMeterController)
                meteringController.Initialize(_app, treeItem.ViewNameSuffix, viewName, treeItem.ViewName, treeItem.ControllerName)
            Else
                Dim settingsController As BaseSettingsController = DirectCast(controller, BaseSettingsController)
                settingsController.Initialize(_app, treeItem.ViewNameSuffix, viewName, treeItem.UsesSettingGroups, treeItem.ViewName, treeItem.ControllerName)
            End If
            ' Marked initialized for the current device-data CC value, so its first activation
            ' takes the already-initialized path in ViewActivated_Handler.
            controller.Initialized = True
            controller.InitializedForCCValue = _app.ActiveCCData(DataLibrary.SettingsCollection.SettingCollectionTypeEnum.DeviceDataSetting).CCValue

            Dim treeView = controller.View

            treeView.ToolTipText = treeItem.TreeNodeFullPath
            treeView.Tag = treeItem.TreeAddress
            treeView.Text = viewName
            treeView.TabText = viewName
            treeView.Icon = _mainMDIView.Icon
            treeView.WorkspaceNameAdder = treeItem.WorkspaceNameAdder

            ' Added to its collection as a view opened from the tree is, so lookup by Tag and
            ' closing work the same.
            If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
                MeteringControllers.Add(controller)
            Else
                SettingControllers.Add(controller)
            End If

            Return controller.View
        Catch e As Exception

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Undoes the AddHandler calls in InitializeBase; it needs _mainMDIView still set, so Destroy
    ''' runs it first.
    ''' </summary>
    Private Sub RemoveEventHandlers()
        RemoveHandler _mainMDIView.ViewMeteringPanelShowClick, AddressOf ToggleMeteringPanel
        RemoveHandler _mainMDIView.ViewMeteringPanelCloseViewsClick, AddressOf CloseMeteringViewsHandler

        RemoveHandler _mainMDIView.ViewSettingsPanelShowClick, AddressOf ToggleSettingsPanel
        RemoveHandler _mainMDIView.ViewSettingsPanelCloseViewsClick, AddressOf CloseSettingViewsHandler


        RemoveHandler _mainMDIView.ViewSettingsInfoPanelShowClick, AddressOf ToggleSettingsInfo
        RemoveHandler _mainMDIView.ViewWorkspaceOpenClick, AddressOf WorkspaceOpenHandler
        RemoveHandler _mainMDIView.ViewWorkspaceSaveClick, AddressOf WorkspaceSaveHandler
        RemoveHandler _mainMDIView.ViewWorkspaceSetDefault, AddressOf WorkspaceSetDefault
    End Sub

    ''' <summary>
    ''' Connection states for SetConnectionStatus and SetAppConnectionStatus; Secure has an explicit
    ''' value.
    ''' </summary>
    Public Enum ConnStatus
        Offline
        Online
        Connecting
        Secure = 9
    End Enum

    ''' <summary>
    ''' Delegates used to marshal the status and tooltip setters onto the UI thread with Invoke.
    ''' </summary>
    Private Delegate Sub SetConnectionStatusDelegate(status As ConnStatus)
    Private Delegate Sub SetTextDelegate(message As String)
    Private Delegate Sub SetTextFromDeviceDirectoryDelegate(device As Communications.DeviceDirectory)
End Class
