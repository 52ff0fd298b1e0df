Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports Basler.Utilities
Imports DevExpress.XtraBars
Imports WeifenLuo.WinFormsUI.Docking
Imports Basler.IXSATRO.MainLibrary.MainMDIView
''' <summary>
''' Implemented by BaseMainMDIViewController, where Initialize calls InitializeBase to create
''' the Events, Metrics and SettingInfo controllers.
''' </summary>
Public Interface IMainMDIViewController

    Event MainMDIViewActivated()
    ''' <summary>
    ''' Raised after the closing checks pass and the meter timers are stopped; setting Cancel is
    ''' the subscriber's choice.
    ''' </summary>
    Event MainMDIViewClosing(ByVal e As CancelEventArgs)

    ReadOnly Property ONLINE_STATUS() As String
    ReadOnly Property OFFLINE_STATUS() As String
    ReadOnly Property CONNECTING_STATUS() As String
    ReadOnly Property IsEventViewOpen As Boolean
    ReadOnly Property Events As EventsController
    ReadOnly Property Metrics As MetricsController
    ''' <summary>
    ''' Read when a connection is created to build the connection-status hint.
    ''' </summary>
    Property DeviceDirectory As Communications.DeviceDirectory

    ReadOnly Property MeteringControllers As BaseControllerCollection
    ReadOnly Property SettingControllers As BaseControllerCollection

    ReadOnly Property SettingInfo As SettingInfoController
    ReadOnly Property App As IApplication
    ReadOnly Property View As MainMDIView

    Sub UpdateTreeViews()
    Sub OpenDefaultWorkspace()

    Sub Initialize(app As IApplication, inBetaMode As Boolean, showBetaString As Boolean)

    ''' <summary>
    ''' In the base class this forwards to an overridable method, so subclasses can change how
    ''' views open.
    ''' </summary>
    Sub OpenNewView(treeItem As TreeViewCollection.TreeViewItem, viewType As TreeViewCollection.TreeViewLoadType, Optional state As DockState = DockState.Document)


    ''' <summary>
    ''' Check all open views to see of a view corresponding to the passed in view type and tree view item already exists.
    ''' If one does exist then that view will be activated and be brought to the front.
    ''' </summary>
    ''' <param name="treeItem">The TreeViewItem to compare against all open views</param>
    ''' <param name="viewType">The tree view type to check this item for.</param>
    ''' <returns>True if the view was found to already be open.  False otherwise.</returns>
    ''' <remarks>A side effect is that the view is selected and brought on top if it is already open.</remarks>
    ''' <summary>True when no open settings view has unsaved changes the user wants to keep.</summary>
    Function CheckPendingChanges() As Boolean
    Function CheckAllOpenViews(treeItem As TreeViewCollection.TreeViewItem, viewType As TreeViewCollection.TreeViewLoadType) As Boolean
    ''' <summary>
    ''' The index is zero-based and matches the "Group 0".."Group N-1" selector entries.
    ''' </summary>
    Sub SettingGroupHandler(ByVal selectedIndex As Integer)
    Sub AppSpecificLayout()
    ''' <summary>
    ''' Must run before Events, Metrics or SettingInfo are used, because it creates them.
    ''' </summary>
    Sub InitializeBase(app As IApplication)
    Sub CloseMainMDIView()

    ''' <summary>
    ''' Undo all initialization, including setting the main mdi view to Nothing.
    ''' </summary>
    Sub Destroy()

    ''' <summary>
    ''' Close all views that will be left open after the MainMDIView is closed.  
    ''' This might make the app shut down.
    ''' </summary>
    ''' <remarks>All other views will have already been closed before this is called.</remarks>
    Sub CloseAllExternalViews()
    ''' <summary>
    ''' The base implementation marshals to the UI thread, so it can be called from any thread.
    ''' </summary>
    Sub SetConnectionStatus(status As BaseMainMDIViewController.ConnStatus)
    ''' <summary>
    ''' Set the connection status toolstrip's tooltip text in the MDI window
    ''' </summary>
    ''' <param name="device">DeviceDirectory object for the current connected device. Can be nothing to set the text to empty</param>
    ''' <remarks>Calls its brother (text version) if necessary, so calling this from a non-UI thread is safe.</remarks>
    Sub SetConnectionStatusToolTip(device As Communications.DeviceDirectory)

#Region "Setting Views"

    ''' <summary>
    ''' Closes all open setting views.
    ''' </summary>
    ''' <returns>True if all views were closed.  False if the operation was cancelled by the user.</returns>
    ''' <remarks></remarks>
    Function CloseSettingViews() As Boolean    'SD302:  Added this function because it's called in descendant class(es).

#End Region

#Region "Metering Views"

    ''' <summary>
    ''' Toggles the visability of the metering dock panel.
    ''' </summary>
    ''' <remarks></remarks>
    Sub ToggleMeteringPanel()

#End Region

#Region "Settings Info"

    ''' <summary>
    ''' Toggles the visability of the settings info dock panel.
    ''' </summary>
    ''' <remarks></remarks>
    Sub ToggleSettingsInfo()

#End Region
#Region "Settings Panel"

    ''' <summary>
    ''' Toggles the visability of the settings panel.
    ''' </summary>
    ''' <remarks></remarks>
    Sub ToggleSettingsPanel()

#End Region

End Interface
