Imports Basler.IXSATRO.LogicLibrary2
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.CustomControls
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.TracerX
Imports Basler.Utilities
Imports System.ComponentModel
Imports System.Text
Imports System.Threading
Imports System.IO

''' <summary>
''' This class is an abstract base class that contains common code for setting up IXSATRO-type devices.
''' </summary>
''' <remarks></remarks>
Public MustInherit Class BaseDomain
    Implements IApplication, IDeviceConnection, ISimpleConnectMethods, ISetRulesMethods, ILogicObjectMethods

    ''' <summary>
    ''' Raised by the handler for the service manager's ConnectingToDevice event, so listeners of
    ''' this object need not subscribe to the service manager themselves.
    ''' </summary>
    Public Event ConnectingToDevice() Implements IApplication.ConnectingToDevice
    ''' <summary>
    ''' ConnectionCreated and ConnectionDestroyed pass the service manager's own event arguments
    ''' through unchanged. ConnectionStateChanged is raised just before each of them, with True or
    ''' False.
    ''' </summary>
    Public Event ConnectionCreated(e As ConnectedEventArgs) Implements IApplication.ConnectionCreated
    Public Event ConnectionDestroyed(e As DisconnectedEventArgs) Implements IApplication.ConnectionDestroyed
    ''' <summary>
    ''' Raised from the ActiveView setter only when a different view instance is assigned. Assigning
    ''' the same view again raises nothing.
    ''' </summary>
    Public Event ActiveViewChanged() Implements IApplication.ActiveViewChanged
    ''' <summary>
    ''' Raised from the SettingGroup setter only when the group number really changes, and only
    ''' after the optional screen refresh has run.
    ''' </summary>
    Public Event SettingGroupChanged() Implements IApplication.SettingGroupChanged
    ''' <summary>
    ''' Raised by the StyleNumber setter, carrying the collection that was written. It fires only
    ''' when the stored value differed from the new one.
    ''' </summary>
    Public Event StyleNumberChanged(dataType As SettingsCollection.SettingCollectionTypeEnum) Implements IApplication.StyleNumberChanged
    ''' <summary>
    ''' Raised through NotifySettingControlHasFocus, so a setting control can report focus without
    ''' holding a reference to the listeners.
    ''' </summary>
    Public Event SettingControlHasFocus(info As SettingInfoController.SettingInfo) Implements IApplication.SettingControlHasFocus

    ''' <summary>
    ''' CAN bus baud-rate list indexes as a device plug-in compares them: _0 is the first (lowest) rate.
    ''' </summary>
    Public Enum CanBusBaudRates
        _0 = 0
    End Enum

    ''' <summary>
    ''' Main raises this with False at startup and ConnectionDestroyed_Handler raises it with False;
    ''' DeviceConnected_Handler raises it with True. This class also handles it itself in
    ''' BaseDomain_ConnectionStateChanged to rebuild the form caption.
    ''' </summary>
    Public Event ConnectionStateChanged(connectionIsOpen As Boolean)
    Public Event LogicEnabledStateChanged(state As Boolean)
    Public Event UpdateMRUList(filename As String)
    Public Event MainFormActivated(connectionState As Boolean, isLogicEnabled As Boolean, numSettingsGroups As Integer)
    Public Event MainFormClosing(e As CancelEventArgs)
    ''' <summary>
    ''' The parameter is ByRef: a handler writes the file name into it. With no handler attached the
    ''' name stays empty. InitSettingsFileData uses it to name a new settings file.
    ''' </summary>
    Public Event GetNewFileName(ByRef fileName As String)
    ''' <summary>
    ''' Uses the same ByRef pattern as GetNewFileName. MainShellVersion raises it and returns
    ''' whatever a handler wrote, or an empty string when nobody handles it.
    ''' </summary>
    Public Event GetMainShellVersion(ByRef version As String)
    Public Event UpdateMainShellMainMenuIcon(icon As Bitmap)
    Public Event AllSettingsDownloadComplete(success As Boolean) Implements IApplication.AllSettingsDownloadComplete

    ''' <summary>
    ''' Matches the signature of RefreshActiveSettingsScreen so that method can marshal itself onto
    ''' the active view's UI thread through Invoke.
    ''' </summary>
    Public Delegate Sub RefreshActiveSettingsScreenDelegate(logicDataChanged As Boolean, settingGroupChanged As Boolean)
    Public Delegate Function SendAndSaveDelegate(values As System.Collections.ArrayList, keys As System.Collections.ArrayList, saveToMemory As Boolean, sendWhileNotInLiveMode As Boolean) As Boolean

    Public Structure ParameterDeviceData
        Public DeviceDataID As Integer
        Public ParamName As String
        Public YMin As Double
        Public YMax As Double
    End Structure

    ' Backing fields
    Private _isUsingMainMdiView As Boolean = False

    Private _isPrinting As Boolean

    ''' <summary>
    ''' Holds the database-driven lookup tables plus the settings-file and real-time collections.
    ''' WithEvents lets Handles clauses bind to it. Destroy sets it to Nothing, after which any
    ''' setting read or write throws.
    ''' </summary>
    Private WithEvents _dac As BaseDac = New BaseDac()
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses in the IServiceManager region bind to this
    ''' instance. Setting the field to Nothing in Destroy detaches those clauses. Handlers added
    ''' with AddHandler, such as SavingRTSetting, have to be removed separately, before that point.
    ''' </summary>
    Private WithEvents _serviceManager As IServiceManager = New ServiceManager()
    Private ReadOnly log As Logger = Logger.GetLogger("MainLibrary.BaseDomain")

    Private _availableDevices As AvailableDevices

    ''' <summary>
    ''' Full setting name of the style number. It is used as a lookup key into both collections, and
    ''' when OpenFile copies the file's style number into the real-time collection.
    ''' </summary>
    Private Const STYLE_NUMBER_SETTING_NAME As String = "StyleNumber.StyleNumber"
    ''' <summary>
    ''' Serves as both the assembly name and the type-name prefix for Activator.CreateInstance when
    ''' the application library has no matching view or controller.
    ''' </summary>
    Private Const SCREEN_LIB_NAMESPACE As String = "Basler.IXSATRO.ScreenLibrary"
    Private Const MAIN_LIB_NAMESPACE As String = "Basler.IXSATRO.MainLibrary"

    ''' <summary>
    ''' Supplied by the derived class. The MDI controller owns the main window, the tree views, and
    ''' the setting and metering controller collections that several members here read. Those
    ''' members therefore work only once the controller exists.
    ''' </summary>
    Protected MustOverride ReadOnly Property MainMDIViewController As IMainMDIViewController
    Public MustOverride ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean Implements IApplication.UseLanguageInfo
    Public MustOverride ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean Implements IApplication.UseFontInfo
    ''' <summary>
    ''' BaseStartup calls these hooks in a fixed order: InitVersionInfo, then InitAppSpecificTests,
    ''' then (after Initialize and CheckForUpgradeFiles) InitSecurity and InitRules.
    ''' </summary>
    Protected MustOverride Sub InitVersionInfo()
    Protected MustOverride Sub InitSecurity()
    Protected MustOverride Sub InitAppSpecificTests()
    Protected MustOverride Sub InitRules()
    ''' <summary>
    ''' Called last in MainMDIView_Closing, after Destroy has already cleared this class's own
    ''' references, so an override must not rely on `_dac` or the service manager.
    ''' </summary>
    Protected MustOverride Sub DestroyObjects()
    Public MustOverride ReadOnly Property ProgramData As IProgramData Implements IApplication.ProgramData
    Public MustOverride ReadOnly Property Security As ISecurity Implements IApplication.Security
    Public MustOverride ReadOnly Property CustomAppRules As ICustomAppRules Implements IApplication.CustomAppRules
    Public MustOverride ReadOnly Property DatabaseStrings As IDatabaseStrings Implements IApplication.DatabaseStrings
    Public MustOverride ReadOnly Property DeviceIDSettingName As String Implements IApplication.DeviceIDSettingName
    Public MustOverride ReadOnly Property NUM_SETTING_GROUPS As Integer Implements IApplication.NUM_SETTING_GROUPS
    Public MustOverride ReadOnly Property MaxTxPacketSize As Integer Implements IApplication.MaxTxPacketSize
    Public MustOverride ReadOnly Property Version As VersionUtils.BaslerVersion Implements IApplication.Version
    Public MustOverride ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As IApplication.SystemUnitModes Implements IApplication.SystemUnits

    ''' <summary>
    ''' Raised by Main and TriggerFactoryDefaultChange with the two overridable flags, which both
    ''' return False in this class, plus the current connection state.
    ''' </summary>
    Public Event FactoryDefaultChange(supportsLoadFactoryDefaults As Boolean, unitHasFactoryDefaults As Boolean, connectionState As Boolean)

    Public Property ApplyDPIFixes As Boolean Implements IApplication.ApplyDPIFixes

    Private _regMetering As RegisteredMeteringController
    ''' <summary>
    ''' Created lazily on first access and initialized with this object. RegisterMeteringView,
    ''' UnRegisterMeteringView and both service-manager handlers go through this property, so they
    ''' all share one instance.
    ''' </summary>
    Protected Friend ReadOnly Property RegisteredMeterController As RegisteredMeteringController Implements IApplication.RegisteredMeterController
        Get
            If _regMetering Is Nothing Then
                _regMetering = New RegisteredMeteringController
                _regMetering.Initialize(Me)
            End If
            Return _regMetering
        End Get
    End Property

    ''' <summary>
    ''' Zero in this class. A plug-in overrides it to report its own bulk-transfer size limit.
    ''' </summary>
    Public Overridable ReadOnly Property MaxBpiBulkTransferSize As Integer Implements IApplication.MaxBpiBulkTransferSize
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Protected overload for derived classes. A setting value of exactly "1" selects Metric; any
    ''' other value, including empty, selects English. The value is read through
    ''' GetSettingValueByKey, so RealTime reads the device collection and any other type reads by
    ''' name.
    ''' </summary>
    Protected ReadOnly Property SystemUnits(settingKey As String, settingType As SettingsCollection.SettingCollectionTypeEnum) As IApplication.SystemUnitModes
        Get
            If "1" = GetSettingValueByKey(settingKey, settingType) Then
                SystemUnits = IApplication.SystemUnitModes.Metric
            Else
                SystemUnits = IApplication.SystemUnitModes.English
            End If
        End Get
    End Property

    Public Overridable ReadOnly Property BinaryPointsBitmapName() As String Implements IApplication.BinaryPointsBitmapName
        Get
            Return "AllBitsBitmap"
        End Get
    End Property


    Public ReadOnly Property Dac() As BaseDac Implements IApplication.Dac
        Get
            Return _dac
        End Get
    End Property

    ''' <summary>
    ''' Empty by default, which makes MainDatabaseFileHandler look in a Data folder beside the
    ''' executable. It must be set before that property is first read, because the handler is cached
    ''' after creation.
    ''' </summary>
    Public Property DefaultDatabasePath As String = String.Empty Implements IApplication.DefaultDatabasePath

    ''' <summary>
    ''' Reading this creates the database handler on first use, so it needs ProgramData to be
    ''' available already.
    ''' </summary>
    Public ReadOnly Property DatabaseFileNamenPath() As String Implements IApplication.DatabaseFileNamenPath
        Get
            Return MainDatabaseFileHandler.DatabaseNamenPath
        End Get
    End Property

    Dim _mainDatabaseHandlerFile As MainDatabaseFileHandler
    Public ReadOnly Property MainDatabaseFileHandler As MainDatabaseFileHandler Implements IApplication.MainDatabaseFileHandler
        Get
            ' Built once and cached. Later changes to DefaultDatabasePath or to the program data's
            ' database file name have no effect, except that Initialize with a test path replaces
            ' the cached handler.
            If _mainDatabaseHandlerFile Is Nothing Then

                Dim dbPath As String = String.Empty

                ' Normalises the folder so it always ends in a backslash before the file name is
                ' appended. For example, a folder "Db" becomes "Db\" and the full path becomes
                ' "Db\" plus DatabaseFileName, while "Db\" is used as given.
                If String.IsNullOrWhiteSpace(DefaultDatabasePath) Then
                    ' Load the database file from the application's startup directory.
                    dbPath = String.Format("{0}\Data\", Application.StartupPath)
                ElseIf DefaultDatabasePath.EndsWith("\") = True Then
                    dbPath = DefaultDatabasePath
                Else
                    dbPath = String.Concat(DefaultDatabasePath, "\")
                End If
                Dim dbfullPath = String.Format("{0}{1}", dbPath, ProgramData.DatabaseFileName)
                ' The edit-mode flag from ProgramData is handed to the handler once, at creation,
                ' and is not re-read afterward.
                _mainDatabaseHandlerFile = New MainDatabaseFileHandler(dbfullPath, ProgramData.InEditMode)

            End If

            Return _mainDatabaseHandlerFile
        End Get
    End Property

    Public ReadOnly Property ServiceManager As IServiceManager Implements IApplication.ServiceManager, IDeviceConnection.ServiceManager
        Get
            Return _serviceManager
        End Get
    End Property

    ''' <summary>
    ''' Reflects only whether the service manager currently has valid communications. This class
    ''' keeps no separate connected flag.
    ''' </summary>
    Public ReadOnly Property IsConnected As Boolean Implements IApplication.IsConnected
        Get
            Return _serviceManager.IsValidComms
        End Get
    End Property

    Public ReadOnly Property CommonKeys As ICommonKeys Implements IApplication.CommonKeys
        Get
            Return _dac.CommonKeys
        End Get
    End Property

    Public Property AvailableDevices As AvailableDevices Implements IApplication.AvailableDevices
        Get
            Return _availableDevices
        End Get
        Set(value As AvailableDevices)
            _availableDevices = value
        End Set
    End Property

    ''' <summary>
    ''' Callers can change the group without redrawing by passing False for refreshScreen.
    ''' </summary>
    Public Property SettingGroup(Optional refreshScreen As Boolean = True) As Integer Implements IApplication.SettingGroup
        Get
            Return _settingGroup
        End Get
        Set(value As Integer)
            Dim changed As Boolean = False

            ' The comparison is taken before overwriting, so the change event fires only for a
            ' real change. The refresh below still runs whenever refreshScreen is True, even when
            ' the group is the same.
            If _settingGroup <> value Then changed = True

            _settingGroup = value

            If refreshScreen Then
                ' Passes settingGroupChanged as True. On the logic view this redraws only the
                ' diagram and leaves the controller as it is.
                RefreshActiveSettingsScreen(False, True)
            End If

            If changed Then RaiseEvent SettingGroupChanged()
        End Set
    End Property
    Private _settingGroup As Integer

    Public Property SettingsLastSent As Date Implements IApplication.SettingsLastSent

    Public Property ShowInformationPrompts As Boolean = True Implements IApplication.ShowInformationPrompts

    Public Property ShowVersionChangePrompt As Boolean = True Implements IApplication.ShowVersionChangePrompt

    Public Property ShowStyleNumberWarning As Boolean = True Implements IApplication.ShowStyleNumberWarning

    Public Property ActiveView As BaseView Implements IApplication.ActiveView
        Get
            Return _activeView
        End Get
        Set(value As BaseView)
            Dim changed As Boolean = False

            ' This is a reference comparison, so swapping in a different instance of the same view
            ' type still counts as a change.
            If _activeView IsNot value Then changed = True

            _activeView = value

            If changed Then RaiseEvent ActiveViewChanged()
        End Set
    End Property
    Private _activeView As BaseView


    Public Property LogicController As ILogicController Implements IApplication.LogicController
        Get
            Return _logicController
        End Get
        Set(value As ILogicController)
            _logicController = value
        End Set
    End Property
    Private _logicController As ILogicController

    ' Non-Adjustable Settings Section
    Public Overridable Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As String Implements IApplication.StyleNumber
        Get
            Dim value As String

            ' When the real-time style number is asked for while no device is connected, the
            ' settings-file copy is returned instead. Every other combination reads the requested
            ' collection directly.
            If (dataType = SettingsCollection.SettingCollectionTypeEnum.RealTime) And (Not Me.IsConnected) Then
                ' Return value on file if device is not connected
                value = Me.GetSettingValue(STYLE_NUMBER_SETTING_NAME, SettingsCollection.SettingCollectionTypeEnum.SettingsFile)
            Else
                value = Me.GetSettingValue(STYLE_NUMBER_SETTING_NAME, dataType)
            End If

            Return value
        End Get
        Set(ByVal value As String)
            ' Writes only on change, so the event is raised once per real change and repeated
            ' assignments of the same value do nothing.
            If GetSettingValue(STYLE_NUMBER_SETTING_NAME, dataType) <> value Then
                Me.SaveSetting(STYLE_NUMBER_SETTING_NAME, value, dataType)
                RaiseEvent StyleNumberChanged(dataType)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The optional default 0 is passed on as the collection type. Calls in this class use either
    ''' that default or an explicit RealTime or SettingsFile.
    ''' </summary>
    Public Overridable Property ActiveCCData(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As DeviceCCData Implements IApplication.ActiveCCData
        Get
            ' The stored AppVersionList string is converted implicitly to Integer, so a
            ' non-numeric value throws here. The number is then wrapped together with the
            ' collection type it came from.
            Dim ccValue As Integer = Me.GetSettingValue("AppVersionList", dataType)

            Return New DeviceCCData(ccValue, dataType)
        End Get
        Set(ByVal value As DeviceCCData)
            ' Only the numeric CCValue is stored back into AppVersionList.
            Me.SaveSetting("AppVersionList", value.CCValue, dataType)
        End Set
    End Property

    Public Overridable Function GetRealTimeCCData() As DeviceCCData Implements IApplication.GetRealTimeCCData
        Return ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Function

    ''' <summary>
    ''' Reads and writes use the single-argument overloads, which route by the setting's screen
    ''' object. Initialize stores the startup value here so later code can compare against it.
    ''' </summary>
    Public Property PreviousCCData() As DeviceCCData Implements IApplication.PreviousCCData
        Get
            ' Unlike ActiveCCData, the DeviceCCData is built directly from the stored string,
            ' without converting to Integer first.
            Return New DeviceCCData(Me.GetSettingValue("PrevVersionList"))
        End Get
        Set(ByVal value As DeviceCCData)
            Me.SaveSetting("PrevVersionList", value.CCValue)
        End Set
    End Property

    ''' <summary>
    ''' Determines if application option should be limited.
    ''' </summary>
    ''' <param name="dataType">Settings collection type</param>
    ''' <returns>Application option value</returns>
    ''' <remarks>Returns a multi-character wildcard by default.</remarks>
    Public Overridable ReadOnly Property ApplicationOption(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As String Implements _
        ISetRulesMethods.ApplicationOption, IApplication.ApplicationOption
        Get
            ' Resolves the style number from the requested collection, including the disconnected
            ' real-time fallback in StyleNumber, and hands it to the string overload. Overriding
            ' only that overload therefore changes both.
            Return ApplicationOption(Me.StyleNumber(dataType))
        End Get
    End Property

    ''' <summary>
    ''' Determines if application option should be limited.
    ''' </summary>
    ''' <param name="styleNumber">Style number offered by the device</param>
    ''' <returns>Application option value</returns>
    ''' <remarks>Returns a multi-character wildcard by default.</remarks>
    Public Overridable ReadOnly Property ApplicationOption(styleNumber As String) As String Implements ISetRulesMethods.ApplicationOption, IApplication.ApplicationOption
        Get
            ' This class imposes no limit: "*" is returned for every style number.
            Return "*"
        End Get
    End Property

    Public Overridable ReadOnly Property CheckBootCCOnFirmwareUpload As Boolean Implements ISetRulesMethods.CheckBootCCOnFirmwareUpload, IApplication.CheckBootCCOnFirmwareUpload
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Returns a lock object created with the instance. The setter can replace it; callers that
    ''' fetched the old object then no longer share a lock with callers that fetch the new one.
    ''' </summary>
    Public Property TransactionInProgressLock As Object Implements IApplication.TransactionInProgressLock
        Get
            Return _transactionInProgressLock
        End Get
        Set(value As Object)
            _transactionInProgressLock = value
        End Set
    End Property
    Private _transactionInProgressLock As Object = New Object()

    ''' <summary>
    ''' Set only by SetDeviceDirectory, which also hands the same directory to the MDI controller.
    ''' </summary>
    Public ReadOnly Property SelectedDevice As DeviceDirectory Implements IApplication.SelectedDevice
        Get
            Return _selectedDevice
        End Get
    End Property
    Private _selectedDevice As DeviceDirectory

    Public ReadOnly Property SimpleConnectMethods As ISimpleConnectMethods Implements IApplication.SimpleConnectMethods
        Get
            ' Returns this instance. The class implements ISimpleConnectMethods itself, so
            ' RequestEditKey, RequestReadKey and SendFile serve as the simple connect methods.
            Return Me
        End Get
    End Property

    Public ReadOnly Property AutoGenViews As AutoGenViewCollection Implements IApplication.AutoGenViews
        Get
            Return _autoGenViews
        End Get
    End Property
    Private _autoGenViews As New AutoGenViewCollection

    Public ReadOnly Property AutoGenControllers As AutoGenControllerCollection Implements IApplication.AutoGenControllers
        Get
            Return _autoGenControllers
        End Get
    End Property
    Private _autoGenControllers As New AutoGenControllerCollection

    ''' <summary>
    ''' Asks the shell through a ByRef event and returns empty when no handler is attached.
    ''' </summary>
    Public ReadOnly Property MainShellVersion As String Implements IApplication.MainShellVersion
        Get
            Dim version As String = String.Empty
            RaiseEvent GetMainShellVersion(version)
            Return version
        End Get
    End Property

    ''' <summary>
    ''' Both controller collections live on the MDI view controller, so these properties need
    ''' MainStartup to have run.
    ''' </summary>
    Public Overridable ReadOnly Property MeterControllers As BaseControllerCollection Implements IApplication.MeterControllers
        Get
            Return Me.MainMDIViewController.MeteringControllers
        End Get
    End Property

    Public Overridable ReadOnly Property SettingControllers As BaseControllerCollection Implements IApplication.SettingControllers
        Get
            Return Me.MainMDIViewController.SettingControllers
        End Get
    End Property

    ''' <summary>
    ''' A plain stored flag. The private SendDataToDevice uses the property to decide whether to
    ''' send, but reads the field to choose the save arguments. An override that ignores the field
    ''' therefore affects only the first of those.
    ''' </summary>
    Public Overridable Property IsLiveMode As Boolean Implements IApplication.IsLiveMode
        Get
            Return _isLiveMode
        End Get
        Set(value As Boolean)
            _isLiveMode = value
        End Set
    End Property
    Private _isLiveMode As Boolean

    ''' <summary>
    ''' Property to be overriden in Application specific plugins. Sets the command codes of the PLC database files.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>This method always gets the codes from the settings file only. Thus, realtime is not check for a valid
    ''' application option.</remarks>
    Public Overridable ReadOnly Property LogicPLCCodeCCValue As Integer Implements IApplication.LogicPLCCodeCCValue
        Get
            ' Always reads the CC value from the settings-file collection and lets CustomAppRules
            ' map it to a compatible logic version.
            Return CustomAppRules.GetCompatibleLogicVersion(Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.SettingsFile).CCValue)
        End Get
    End Property

    Public ReadOnly Property TestMethods As List(Of EventsController.AppSpecificTest) Implements IApplication.TestMethods
        Get
            Return _appSpecificTests
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until AddAppSpecificTest is first called, so TestMethods returns Nothing for a
    ''' plug-in that registers no tests.
    ''' </summary>
    Private _appSpecificTests As List(Of EventsController.AppSpecificTest)

    Public ReadOnly Property MainView As MainMDIView Implements IApplication.MainView
        Get
            Return Me.MainMDIViewController.View
        End Get
    End Property

    Public Overridable ReadOnly Property SpecialRTThreadDelaysMs As System.Collections.Generic.Dictionary(Of Communications.IConnection.ConnectionMethod, Integer) Implements IApplication.SpecialRTThreadDelaysMs
        Get
            Return _specialRTThreadDelaysMs
        End Get
    End Property
    ''' <summary>
    ''' Protected so that InitSpecialRTThreadDelaysMs in a derived class can fill it during
    ''' BaseStartup. It stays empty in this class.
    ''' </summary>
    Protected _specialRTThreadDelaysMs As New System.Collections.Generic.Dictionary(Of Communications.IConnection.ConnectionMethod, Integer)

    Public Overridable ReadOnly Property StationIDSettingName As String Implements IApplication.StationIDSettingName
        Get
            Return "**NA**"
        End Get
    End Property

    Public Overridable ReadOnly Property UserIDSettingName As String Implements IApplication.UserIDSettingName
        Get
            Return "**NA**"
        End Get
    End Property

    Public Overridable ReadOnly Property PrintInLandscape As Boolean Implements IApplication.PrintInLandscape
        Get
            Dim cultureName = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            ' True only for an exact UI culture name of de, es, fr, pt or ru. Region-specific
            ' names such as "de-DE" do not match, so they print in portrait.
            Return If(cultureName = "de" OrElse cultureName = "es" OrElse cultureName = "fr" OrElse cultureName = "pt" OrElse cultureName = "ru", True, False)
        End Get
    End Property

    Public Overridable ReadOnly Property SuppressedMessages As StringBuilder Implements IApplication.SuppressedMessages
        Get
            ' Created on first read. Destroy sets the field back to Nothing, so a later read
            ' starts with a fresh, empty builder.
            If _suppressedMessages Is Nothing Then
                _suppressedMessages = New StringBuilder()
            End If
            Return _suppressedMessages
        End Get
    End Property
    Private _suppressedMessages As StringBuilder

    Public Overridable ReadOnly Property SupportsLoadFactoryDefaults As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overridable ReadOnly Property UnitHasFactoryDefaults As Boolean
        Get
            Return False
        End Get
    End Property

    Public Sub AddExceptionToEventQueue(ex As Exception, addStackTrace As Boolean) Implements IApplication.AddExceptionToEventQueue
        ' Both event-queue methods forward straight to the shared event-log utility; nothing is
        ' queued in this class.
        Basler.Utilities.EventUtils.AddExceptionToEventLog(ex, addStackTrace)
    End Sub

    Public Sub AddEventToEventQueue(message As String) Implements IApplication.AddEventToEventQueue
        Basler.Utilities.EventUtils.AddEventToEventLog(message)
    End Sub

    Public Sub TriggerFactoryDefaultChange() Implements IApplication.TriggerFactoryDefaultChange
        ' Lets other components re-announce the factory-default state using the current
        ' overridable values and connection state.
        RaiseEvent FactoryDefaultChange(SupportsLoadFactoryDefaults, UnitHasFactoryDefaults, IsConnected)
    End Sub

    Public Overridable Sub RefreshActiveSettingsScreen(ByVal logicDataChanged As Boolean, ByVal settingGroupChanged As Boolean) Implements IApplication.RefreshActiveSettingsScreen
        Using log.VerboseCall()
            ' If there is no active view, just clear the screen object cache and return.
            If ActiveView Is Nothing Then
                ' Even with no active view, the cached screen objects are dropped, so the next
                ' view built reads fresh objects.
                ServiceManager.Dac.ScreenObjects.ClearCache()
                Return
            End If
            ' When called from a thread other than the view's, the method re-enters itself on the
            ' view's thread through Invoke with the same arguments and returns. Everything below
            ' touches controls and therefore runs only on that thread.
            If ActiveView.InvokeRequired Then
                ActiveView.Invoke(New RefreshActiveSettingsScreenDelegate(AddressOf RefreshActiveSettingsScreen), logicDataChanged, settingGroupChanged)
                Return
            End If

            ' Cached screen objects are dropped before redrawing, so the controls are rebuilt from
            ' fresh objects.
            ServiceManager.Dac.ScreenObjects.ClearCache()

            If logicDataChanged Then
                ' Check if LogicControllers data needs changed
                If Not _logicController Is Nothing Then
                    ' The stored logic controller is refreshed with (True, False) whenever logic
                    ' data changed, regardless of which view is active.
                    _logicController.RefreshLogicDiagram(True, False)
                End If
            End If

            ' Check if the active view is the logic view.  If it is we don't want to reinitialize the controller.
            If TypeOf ActiveView Is ILogicView Then
                ' Returns early for a group change on the logic view, so no settings controller is
                ' flagged and UpdateViewControls is not called.
                If settingGroupChanged = True Then
                    DirectCast(ActiveView.Controller, ILogicController).RefreshLogicDiagram(False, True)
                    Return
                End If
            End If

            ' Every settings controller is flagged, not just the active one, so views shown later
            ' also see the change.
            For Each settingController As BaseSettingsController In SettingControllers.Controllers
                settingController.SettingsChangedSinceLastUpdate = True
            Next

            ' Assumes the active view's controller is a BaseSettingsController; the cast throws
            ' for any other type. When the CC value differs from the one the controller was set up
            ' for, the controller is marked uninitialized and the new value is recorded before
            ' UpdateViewControls runs.
            If DirectCast(ActiveView.Controller, BaseSettingsController).InitializedForCCValue <> ActiveCCData.CCValue Then
                ActiveView.Controller.Initialized = False
                ActiveView.Controller.InitializedForCCValue = ActiveCCData.CCValue
            End If
            ' ViewActive is cleared around UpdateViewControls and Initialized is set afterward, so
            ' the controller is inactive while its controls are updated.
            ActiveView.Controller.ViewActive = False
            ActiveView.Controller.UpdateViewControls()
            ActiveView.Controller.ViewActive = True
            ActiveView.Controller.Initialized = True
        End Using
    End Sub

    ''' <summary>
    ''' Called before a full download and after opening a file, so edits made earlier no longer
    ''' count as pending.
    ''' </summary>
    Public Sub ResetControllerIsDirtyFlags()
        For Each controller As BaseSettingsController In Me.SettingControllers.Controllers
            controller.IsDirty = False
        Next
    End Sub

    ''' <summary>
    ''' Runs every shell menu command. It shows the wait cursor, validates the active view, then
    ''' dispatches. The Finally block restores the cursor even when validation refuses or the
    ''' command throws. Exceptions are only logged, not re-thrown, so the caller cannot tell a
    ''' failed command from a finished one.
    ''' </summary>
    Public Overridable Sub ProcessShellCommand(command As ShellCommands.Command, Optional e As CancelEventArgs = Nothing) Implements IApplication.ProcessShellCommand
        Try
            StartProcessShellCommand()

            If Me.ActiveView IsNot Nothing Then
                ' Mono's ContainerControl.Validate does nothing, so the box being edited is validated first:
                ' it commits (also inside an address control) as when the user leaves it.
                If Not ValidateActiveControl(Me.ActiveView) Then Return
                ' If either validation step refuses, the command is abandoned before it runs; the
                ' Finally block still resets the cursor.
                If Not Me.ActiveView.Validate() Then Return
            End If

            Select Case command

                Case ShellCommands.Command.OpenFileAsText
                    OpenFileAsText()
                Case ShellCommands.Command.Close
                    FileCloseCommand()
                Case ShellCommands.Command.Save
                    SaveCommand()
                Case ShellCommands.Command.SaveAs
                    ' Only SaveAs reports cancellation back. A private CancelEventArgs collects it
                    ' and is copied to the caller's e, which may be Nothing.
                    Dim cancelArgs As New CancelEventArgs()
                    SaveAsCommand(cancelArgs)
                    If e IsNot Nothing Then e.Cancel = cancelArgs.Cancel

                Case ShellCommands.Command.FileOpen
                    FileOpenCommand()
                Case ShellCommands.Command.FileHistory
                    FileHistoryCommand()
                Case ShellCommands.Command.FileProperties
                    FilePropertiesCommand(FilePropertiesController.ButtonsMode.OKCancel)
                Case ShellCommands.Command.ExportTo
                    ' Called with no file name and with messages not suppressed.
                    ExportToFileCommand("", False)
                Case ShellCommands.Command.Print
                    ' Reports are built by TreeReportBuilder with this object as their source; the
                    ' Report.Command value chooses between printing and exporting the metering
                    ' report.
                    Dim reportBld As New TreeReportBuilder(Me)
                    reportBld.CreateSettingsReport()
                Case ShellCommands.Command.PrintPreviewMetering
                    Dim reportBld As New TreeReportBuilder(Me)
                    reportBld.CreateMeteringReport(Report.Command.Print, Nothing)
                Case ShellCommands.Command.ExportMetering
                    Dim repoBuilder As New TreeReportBuilder(Me)
                    repoBuilder.CreateMeteringReport(Report.Command.Export, Nothing)
                Case ShellCommands.Command.SetPassword
                    SetPasswordCommand()
                Case ShellCommands.Command.CommNewConnection
                    CommNewConnection()
                Case ShellCommands.Command.CommNewSpecificConnection
                    CommNewSpecificConnection()
                Case ShellCommands.Command.CommCloseConnection
                    CommCloseConnectionCommand()
                Case ShellCommands.Command.CommDownloadSettings
                    CommDownloadSettingsCommand()
                Case ShellCommands.Command.CommUploadSettings
                    CommUploadSettingsCommand(False)
                Case ShellCommands.Command.CommUploadLogic
                    CommUploadLogicCommand(False)
                Case ShellCommands.Command.CommUploadSettingsAndLogic
                    CommUploadSettingsCommand(True)
                Case ShellCommands.Command.CommDownloadSecurity
                    CommDownloadSecurityCommand()
                Case ShellCommands.Command.CommUploadSecurity
                    CommUploadSecurityCommand()
                Case ShellCommands.Command.CommDownloadFile
                    TestDownloadFileCommand()
                Case ShellCommands.Command.CommConfigureEthernet
                    CommConfigureEthernet()
                Case ShellCommands.Command.CommUploadDeviceFiles
                    CommUploadDeviceFilesCommand()
                Case ShellCommands.Command.CommUpgradeStyleNumber
                    CommUpgradeStyleNumberCommand()
                Case ShellCommands.Command.CommUploadFactoryDefaults
                    CommUploadFactoryDefaultsCommand()
                Case ShellCommands.Command.CommUploadAll
                    ' The menu's upload-all entry maps to the variant that tries the default
                    ' username and password first.
                    CommUploadAllWithOutAdminCommand()
                Case ShellCommands.Command.CommCertificateUpload
                    CommCertificateUpload()
                Case ShellCommands.Command.CommCertificateRemove
                    CommCertificateRemove()
                Case ShellCommands.Command.CopySettingsGroup
                    CopySettingsGroupCommand()
                Case ShellCommands.Command.TestUploadFile
                    TestUploadFileCommand()
                Case ShellCommands.Command.TestUploadRMFirmware
                    UploadRemoteModuleFirmwareCommand()
                Case ShellCommands.Command.ToolsCompareSettings
                    CompareSettingsCommand()
                Case ShellCommands.Command.ToolsAutoExportMetering
                    AutoExportMetering()

            End Select

        Catch ex As Exception
            ' Errors are only logged; this method shows the user no message.
            log.Error(ex)

        Finally
            FinishProcessShellCommand()

        End Try
    End Sub

    Public Overridable Sub RefreshMainView() Implements IApplication.RefreshMainView
        ' Marshals onto the view's UI thread when needed. InitSharedEventHandlers registers this
        ' method for the ShellCommands.RefreshMainView event.
        If MainMDIViewController.View.InvokeRequired Then
            MainMDIViewController.View.Invoke(New MethodInvoker(AddressOf RefreshMainView))
            Exit Sub
        End If
        MainMDIViewController.View.Refresh()
    End Sub

    ''' <summary>
    ''' Update the treeviews in the application.
    ''' </summary>
    Public Overridable Sub UpdateTreeViews() Implements IApplication.UpdateTreeViews
        ' Does nothing until MainStartup has set up the MDI view, so setting changes during
        ' BaseStartup cannot reach a view that does not exist yet.
        If _isUsingMainMdiView Then
            MainMDIViewController.UpdateTreeViews()
        End If
    End Sub

    Public Overridable Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean Implements ISetRulesMethods.AllowMultipleFirmwareFileSelection, IApplication.AllowMultipleFirmwareFileSelection
        ' This class allows selecting several firmware files and leaves fileFilter untouched.
        Return True
    End Function

    Public Sub SaveRTSetting(settingName As String, newData As String) Implements IApplication.SaveRTSetting
        SaveSetting(settingName, newData, SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Sub

    ''' <summary>
    ''' Name-only overload. It looks up the screen object for the name to decide both the target
    ''' collection (real-time for ProgramRTSetting objects, otherwise the settings file) and the
    ''' value type. A name unknown to the DAC is saved to the settings file as ProgramCCData, which
    ''' takes the string path.
    ''' </summary>
    Public Sub SaveSetting(settingName As String, newData As String) Implements IApplication.SaveSetting
        Dim workSettingName As SettingNameCollection.SettingName = Nothing

        If Dac.SettingNames.TryGetValue(settingName, workSettingName) Then
            Dim objectID As String = workSettingName.ObjectId
            ' Fetched for the current ActiveCCData, so the same name can resolve to a different
            ' screen object under another CC value.
            Dim wObj As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, ActiveCCData)
            Dim settingsCollectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsFile
            If wObj.ObjectType = ScreenObjectCollection.ScreenObjectType.ProgramRTSetting Then
                settingsCollectionType = SettingsCollection.SettingCollectionTypeEnum.RealTime
            End If

            ' The value type comes from the item the screen object returns for vbNullString, and
            ' it selects numeric or string storage.
            SaveSetting(settingName, newData, settingsCollectionType, wObj(vbNullString).DataType)
        Else
            SaveSetting(settingName, newData, SettingsCollection.SettingCollectionTypeEnum.SettingsFile, DeviceDataType.ProgramCCData)
        End If
    End Sub

    ''' <summary>
    ''' The caller chooses the collection and only the value type is looked up, so a real-time
    ''' screen object can still be written into the settings file.
    ''' </summary>
    Public Sub SaveSetting(ByVal settingName As String, ByVal newData As String, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum) Implements IApplication.SaveSetting
        Dim workSettingName As SettingNameCollection.SettingName = Nothing

        If Dac.SettingNames.TryGetValue(settingName, workSettingName) Then
            Dim objectID As String = workSettingName.ObjectId
            Dim wObj As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, ActiveCCData)

            SaveSetting(settingName, newData, dataType, wObj(vbNullString).DataType)
        Else
            SaveSetting(settingName, newData, dataType, DeviceDataType.ProgramCCData)
        End If
    End Sub

    ''' <summary>
    ''' An unknown key resolves to an empty setting name, which then takes the unknown-name branch
    ''' of SaveSetting.
    ''' </summary>
    Public Sub SaveSettingByKey(settingKey As String, newData As String) Implements IApplication.SaveSettingByKey
        Dim settingName As String = GetSettingName(settingKey)
        SaveSetting(settingName, newData)
    End Sub

    Public Sub SaveSettingByKey(settingKey As String, newData As String, dataType As SettingsCollection.SettingCollectionTypeEnum) Implements IApplication.SaveSettingByKey
        Dim settingName As String = GetSettingName(settingKey)
        SaveSetting(settingName, newData, dataType)
    End Sub

    Public Sub NotifySettingControlHasFocus(info As SettingInfoController.SettingInfo) Implements IApplication.NotifySettingControlHasFocus
        RaiseEvent SettingControlHasFocus(info)
    End Sub

    ''' <summary>
    ''' This is used to test the introduced new CommonKeys which are not yet implemented in the database setting file. 
    ''' This is a printout and does not have right/wrong action.
    ''' </summary>
    Public Sub CheckCommonKeys() Implements IApplication.CheckCommonKeys
        ' Walks every property of the concrete CommonKeys type by reflection and logs keys whose
        ' value equals the marker compared below. It only logs and changes nothing. A CommonKeys
        ' object of another type makes the cast throw, which the outer Catch logs.
        Try
            For Each p As Reflection.PropertyInfo In DirectCast(_dac.CommonKeys, MainLibrary.CommonKeys).GetType.GetProperties

                ' A per-property Try, so one missing database entry is logged and the walk
                ' continues with the next property.
                Try
                    Dim value As Object = p.GetValue(_dac.CommonKeys, Nothing)

                    If value.ToString = "00000000" Then ' Key is "empty"
                        log.VerboseFormat("CommonKey '{0}' is not yet implemented in database:  {0} = {1}", p.Name, value)
                    End If
                Catch ex As Exception
                    log.VerboseFormat("Problem with CommonKey '{0}'!  May not exist in database as SettingName.", p.Name)
                End Try

            Next
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    Public Sub NotifyAllSettingsDownloadComplete(success As Boolean) Implements IApplication.NotifyAllSettingsDownloadComplete
        RaiseEvent AllSettingsDownloadComplete(success)
    End Sub
    ''' <summary>
    ''' Hook for ExportSettingsToFile. A non-blank result replaces the combo text or raw data for
    ''' that setting in the CSV.
    ''' </summary>
    Protected Friend Overridable Function GetCustomSettingExportData(ByVal setting As SettingsCollection.SettingItem, ByVal screenObj As ScreenObjectCollection.ScreenObjectItem) As String Implements IApplication.GetCustomSettingExportData
        Return String.Empty
    End Function

    Public Overridable Function GetDeviceLogicRules() As IDeviceLogicRules Implements IApplication.GetDeviceLogicRules

        Return Nothing

    End Function

    ''' <summary>
    ''' The logic screen's rules; the base class has none and returns Nothing.
    ''' </summary>
    Public Overridable ReadOnly Property LogicRules As BaseLogicRules Implements IApplication.LogicRules
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Builds the object ID from the view and control, and fetches the object for the CC data of
    ''' the requested collection. The plug-in adjusts it through UpdateCustomWorkObject, and it is
    ''' written back to the DAC only when marked dirty, so later lookups get the adjusted object.
    ''' </summary>
    Public Function GetScreenObject(ByVal thisView As BaseView, ByVal thisObject As Control, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As ScreenObjectCollection.ScreenObjectItem Implements IApplication.GetScreenObject
        Dim objectID As String = ScreenUtils.GetObjectID(thisView, thisObject, True, True)
        Dim workObj As ScreenObjectCollection.ScreenObjectItem = Nothing

        ' Get the fresh work object from the DAC
        If Not Dac Is Nothing Then
            workObj = Dac.ScreenObjects.Item(objectID, Me.ActiveCCData(dataType))
        End If

        ' Apply the changes specific to the application and StyleNumber
        If Not workObj Is Nothing Then
            UpdateCustomWorkObject(workObj)
            ' Written back under the same ID and CC data it was read with.
            If workObj.IsDirty Then Dac.ScreenObjects.Item(objectID, Me.ActiveCCData(dataType)) = workObj
        End If

        Return workObj
    End Function

    ''' <summary>
    ''' Same flow keyed by names, but it always uses the default collection's CC data rather than
    ''' one chosen by the caller.
    ''' </summary>
    Public Function GetScreenObject(thisViewName As String, thisObjectName As String, viewNameSuffix As String) As ScreenObjectCollection.ScreenObjectItem Implements IApplication.GetScreenObject
        Dim objectID As String = ScreenUtils.GetObjectID(thisViewName, thisObjectName, viewNameSuffix, True, True)
        Dim workObj As ScreenObjectCollection.ScreenObjectItem = Nothing

        ' Get the fresh work object from the DAC
        If Not Dac Is Nothing Then
            workObj = Dac.ScreenObjects(objectID, Me.ActiveCCData)
        End If

        ' Apply the changes specific to the application and StyleNumber
        If Not workObj Is Nothing Then
            UpdateCustomWorkObject(workObj)
            If workObj.IsDirty Then Dac.ScreenObjects(objectID, Me.ActiveCCData) = workObj
        End If

        Return workObj
    End Function
    ''' <summary>
    ''' Overides this method to modify the Work Object for your own specific differences.
    ''' For Example:  Some work objects have different settings based on the Style number
    '''               of the application.  So you can just modify the work object to represent the 
    '''               correct setting object for the Style number of your application.
    ''' </summary>
    ''' <param name="workObject">A copy of the WorkObject from the database</param>
    ''' <remarks></remarks>
    Protected Overridable Sub UpdateCustomWorkObject(ByRef workObject As ScreenObjectCollection.ScreenObjectItem)
    End Sub

    ''' <summary>
    ''' The name-only read mirrors the name-only SaveSetting: the screen object decides real-time
    ''' versus file, and numeric versus string. AppVersionList skips the lookup and is always read
    ''' from the settings file as a string.
    ''' </summary>
    Public Function GetSettingValue(ByVal settingName As String) As String Implements IApplication.GetSettingValue
        Dim settingValue As String

        If settingName <> "AppVersionList" AndAlso Dac.SettingNames.ContainsKey(settingName) Then
            Dim objectID As String = Dac.SettingNames(settingName).ObjectId
            Dim wObj As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, Me.ActiveCCData)
            Dim settingsCollectionType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.SettingsFile
            If wObj.ObjectType = ScreenObjectCollection.ScreenObjectType.ProgramRTSetting Then
                settingsCollectionType = SettingsCollection.SettingCollectionTypeEnum.RealTime
            End If

            settingValue = GetSettingValue(settingName, settingsCollectionType, wObj(vbNullString).DataType)
        Else
            settingValue = GetSettingValue(settingName, SettingsCollection.SettingCollectionTypeEnum.SettingsFile, DeviceDataType.ProgramCCData)
        End If

        Return settingValue
    End Function

    ''' <summary>
    ''' The caller picks the collection; the screen-object lookup only supplies the value type.
    ''' </summary>
    Public Function GetSettingValue(settingName As String, dataType As SettingsCollection.SettingCollectionTypeEnum) As String Implements IApplication.GetSettingValue
        Dim settingValue As String

        Dim workSettingName As SettingNameCollection.SettingName = Nothing

        If Dac.SettingNames.TryGetValue(settingName, workSettingName) Then
            Dim valueType As DeviceDataType = DeviceDataType.ProgramCCData
            ' ActiveCCData itself reads AppVersionList through this overload. Resolving a screen
            ' object for it here would call ActiveCCData again and recurse without end, so it is
            ' read as a plain string instead.
            If settingName <> "AppVersionList" Then
                Dim objectID As String = workSettingName.ObjectId
                valueType = Dac.ScreenObjects.Item(objectID, Me.ActiveCCData)(vbNullString).DataType
            End If
            settingValue = GetSettingValue(settingName, dataType, valueType)
        Else
            settingValue = GetSettingValue(settingName, dataType, DeviceDataType.ProgramCCData)
        End If

        Return settingValue
    End Function

    ''' <summary>
    ''' Goes from key to name to value. An unknown key gives an empty name, which is read through
    ''' the unknown-name branch. Exceptions are logged and re-thrown, unlike in most members here.
    ''' </summary>
    Public Function GetSettingValueByKey(settingKey As String) As String Implements IApplication.GetSettingValueByKey
        Dim settingName As String
        Dim settingValue As String

        Try
            settingName = GetSettingName(settingKey)
            settingValue = GetSettingValue(settingName)
        Catch ex As Exception
            log.Error(ex)
            Throw
        End Try

        Return settingValue
    End Function

    ''' <summary>
    ''' Returns one value per key, in the same order. An empty key array returns an empty array.
    ''' </summary>
    Public Function GetSettingValuesByKey(settingKeys() As String) As String() Implements _
        IApplication.GetSettingValuesByKey, ISetRulesMethods.GetSettingValuesByKey
        ' VB array bounds are upper indices, so Length - 1 declares exactly settingKeys.Length
        ' elements; for zero keys it declares an empty array.
        Dim settingValues(settingKeys.Length - 1) As String

        For i As Integer = 0 To settingValues.Length - 1
            Dim settingValue As String = GetSettingValueByKey(settingKeys(i))
            settingValues(i) = settingValue
        Next

        Return settingValues
    End Function

    Public Overridable Function GetRTSettingValue(rtSettingName As String) As String Implements IApplication.GetRTSettingValue
        Return GetSettingValue(rtSettingName, SettingsCollection.SettingCollectionTypeEnum.RealTime)
    End Function

    ''' <summary>
    ''' Always reads the real-time collection, whatever the screen object's type. An unknown key
    ''' reads with an empty name.
    ''' </summary>
    Public Function GetRTSettingValueByKey(ByVal settingKey As String) As String Implements IApplication.GetRTSettingValueByKey
        Dim settingName As String
        Dim settingValue As String

        settingName = GetSettingName(settingKey)
        settingValue = GetSettingValue(settingName, SettingsCollection.SettingCollectionTypeEnum.RealTime)

        Return settingValue
    End Function

    Public Overridable Function GetRTSettingValuesByKey(settingKeys() As String) As String() Implements IApplication.GetRTSettingValuesByKey
        SettingsCollection.Synchronized(_dac.RTSettings)

        Dim settingValues(settingKeys.Length - 1) As String

        For i As Integer = 0 To settingValues.Length - 1
            Dim settingValue As String = GetRTSettingValueByKey(settingKeys(i))
            settingValues(i) = settingValue
        Next

        Return settingValues
    End Function

    ''' <summary>
    ''' Same as GetRTSettingValuesByKey but takes setting names, so no key lookup happens.
    ''' </summary>
    Public Function GetRTSettingValuesByName(rtSettingNames() As String) As String()
        SettingsCollection.Synchronized(_dac.RTSettings)

        Dim settingValues(rtSettingNames.Length - 1) As String

        For i As Integer = 0 To settingValues.Length - 1
            Dim settingValue As String = GetSettingValue(rtSettingNames(i), SettingsCollection.SettingCollectionTypeEnum.RealTime)
            settingValues(i) = settingValue
        Next

        Return settingValues
    End Function

    ''' <summary>
    ''' Returns valueWhenNotFound when the control has no screen object or no valid setting item.
    ''' Otherwise InsertSettingGroupInfo fills a name and key for the current setting group, and the
    ''' filled key string is passed to GetSettingValue.
    ''' </summary>
    Public Function GetSettingValueByControl(ByVal viewName As String, ByVal controlName As String, viewNameSuffix As String, Optional ByVal valueWhenNotFound As String = "") As String Implements IApplication.GetSettingValueByControl
        Dim value As String
        Dim screenObj As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(viewName, controlName, viewNameSuffix)

        If screenObj IsNot Nothing AndAlso screenObj.HasValidSettingItem Then
            Dim tempSettingName As String = String.Empty
            Dim tempSettingKey As String = String.Empty
            screenObj.InsertSettingGroupInfo(tempSettingName, tempSettingKey, SettingGroup())
            value = GetSettingValue(tempSettingKey)
        Else
            value = valueWhenNotFound
        End If

        Return value
    End Function

    ''' <summary>
    ''' Returns an empty string for an unknown key instead of throwing. Every ByKey reader and
    ''' writer passes that empty name on.
    ''' </summary>
    Public Function GetSettingName(ByVal settingKey As String) As String Implements ILogicObjectMethods.GetSettingName, IApplication.GetSettingName
        Dim settingName As String

        If _dac.SettingKeys.ContainsKey(settingKey) Then
            settingName = _dac.SettingKeys(settingKey).SettingName
        Else
            settingName = String.Empty
        End If
        Return settingName
    End Function

    Public Function GetSettingDataType(ByVal settingKey As String) As DeviceDataType Implements _
        ILogicObjectMethods.GetSettingDataType, IApplication.GetSettingDataType
        Dim settingValue As DeviceDataType

        settingValue = _dac.GetSettingDataType(settingKey, Me.ActiveCCData)

        Return settingValue
    End Function

    ''' <summary>
    ''' Unlike GetSettingName, this indexes the dictionary directly, so an unknown name throws
    ''' instead of returning empty.
    ''' </summary>
    Public Function GetSettingKey(ByVal settingName As String) As String Implements IApplication.GetSettingKey
        Dim settingKey As String

        settingKey = _dac.SettingNames(settingName).SettingKey

        Return settingKey
    End Function

    Public Function GetSettingObjectID(ByVal settingName As String) As String Implements IApplication.GetSettingObjectID
        Dim objectID As String

        objectID = _dac.SettingNames(settingName).ObjectId

        Return objectID
    End Function

    ''' <summary>
    ''' Both access lookups are resolved by the DAC for the default collection's CC data. The
    ''' private SendDataToDevice uses the write level to decide whether a login is needed.
    ''' </summary>
    Public Function GetSettingWriteAccess(ByVal settingKey As String) As ISecurity.AccessLevels Implements _
        ILogicObjectMethods.GetSettingWriteAccess, IApplication.GetSettingWriteAccess
        Dim accessLevel As ISecurity.AccessLevels

        accessLevel = _dac.GetSettingWriteAccess(settingKey, Me.ActiveCCData)

        Return accessLevel
    End Function

    Public Function GetSettingReadAccess(ByVal settingKey As String) As ISecurity.AccessLevels Implements _
        ILogicObjectMethods.GetSettingReadAccess, IApplication.GetSettingReadAccess
        Dim accessLevel As ISecurity.AccessLevels

        accessLevel = _dac.GetSettingReadAccess(settingKey, Me.ActiveCCData)

        Return accessLevel
    End Function

    ''' <summary>
    ''' Goes from key to object ID to screen object for the current CC data; an unknown key throws.
    ''' </summary>
    Public Function GetSettingFormat(ByVal settingKey As String) As String Implements IApplication.GetSettingFormat
        Dim objectID As String = _dac.SettingKeys(settingKey).ObjectId
        Return _dac.ScreenObjects(objectID, Me.ActiveCCData)(vbNullString).NumFormat
    End Function

    Public Function GetSettingIncrement(ByVal settingKey As String) As String Implements IApplication.GetSettingIncrement
        Dim objectID As String = _dac.SettingKeys(settingKey).ObjectId
        Return _dac.ScreenObjects(objectID, Me.ActiveCCData)(vbNullString).Increment.ToString
    End Function

    ''' <summary>
    ''' Uses the default collection's CC data to resolve the screen object.
    ''' </summary>
    Public Function GetComboProgramString(settingKey As String, Optional isRTSetting As Boolean = False) As String Implements IApplication.GetComboProgramString
        Return GetComboProgramString(settingKey, Me.ActiveCCData, isRTSetting)
    End Function

    Public Function GetComboProgramString(settingKey As String, ccData As DeviceCCData, Optional isRTSetting As Boolean = False) As String Implements IApplication.GetComboProgramString
        ' Get a virgin ScreenObject that has not yet been restricted for App or StyleNumber
        Dim objectID As String = Dac.SettingKeys(settingKey).ObjectId
        ' Uses the caller's CC data, so the combo lists can come from a different CC value than
        ' the one used to read the setting value below.
        Dim workObject As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, ccData)

        ' Apply the application and StyleNumber changes and save modified WorkObject if dirty
        If Not workObject Is Nothing Then
            UpdateCustomWorkObject(workObject)
            If workObject.IsDirty Then Dac.ScreenObjects(objectID, ccData) = workObject
        End If

        ' Load the setting data based on whether the WorkObject came from a realtime setting or not.
        Dim settingValue As String = String.Empty
        If isRTSetting Then
            settingValue = GetRTSettingValueByKey(settingKey)
        Else
            settingValue = GetSettingValueByKey(settingKey)
        End If

        ' Pass the InternalWorkObject and the combo program string to the worker method that matches the combo data value and returns the appropriate combo program value.
        Return GetComboProgramString(workObject, settingValue, isRTSetting)
    End Function

    ''' <summary>
    ''' A '#' in a group setting name is replaced by the current group number. For example,
    ''' "Pickup#.Value" read in group 2 becomes "Pickup2.Value". Names without '#' are used
    ''' unchanged.
    ''' </summary>
    Public Function GetComboProgramString(workObject As ScreenObjectCollection.ScreenObjectItem, Optional ByVal isRTSetting As Boolean = False) As String Implements IApplication.GetComboProgramString
        ' Load the setting data based on whether the WorkObject came from a realtime setting or not.
        Dim settingValue As String = String.Empty
        If isRTSetting Then
            settingValue = GetRTSettingValue(workObject.SettingName.Replace("#", _settingGroup.ToString))
        Else
            settingValue = GetSettingValue(workObject.SettingName.Replace("#", _settingGroup.ToString))
        End If

        ' Pass the InternalWorkObject and the combo program string to the worker method that matches the combo data value and returns the appropriate combo program value.
        Return GetComboProgramString(workObject, settingValue, isRTSetting)
    End Function

    ''' <summary>
    ''' Walks ComboDeviceData in step with ComboProgramData: the first device value equal to
    ''' settingValue selects the program string at the same index, which is expanded through
    ''' GetDescFromSettingNameRef for the matching collection. For example, device data {"0","1"}
    ''' with program data {"Off","On"} and value "1" returns the expansion of "On". A value not in
    ''' the list returns an empty string.
    ''' </summary>
    Public Function GetComboProgramString(workObject As ScreenObjectCollection.ScreenObjectItem, settingValue As String, Optional isRTSetting As Boolean = False) As String Implements IApplication.GetComboProgramString
        Dim dataIdx As Integer = 0
        For Each dat As String In workObject.ComboDeviceData
            If dat = settingValue Then
                ' We found our data value, now lets find the corresponding program value.
                ' The program value at this same index
                Dim tempString As String = workObject.ComboProgramData(dataIdx)
                If isRTSetting Then
                    tempString = GetDescFromSettingNameRef(tempString, SettingsCollection.SettingCollectionTypeEnum.RealTime)
                Else
                    tempString = GetDescFromSettingNameRef(tempString, SettingsCollection.SettingCollectionTypeEnum.SettingsFile)
                End If

                Return tempString
            End If
            dataIdx += 1
        Next dat

        ' If we don't find a data value equals to the current setting value, we just return an empty string.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Delegates to SettingNameParser with this object, so references inside a program string are
    ''' resolved against this instance's collections.
    ''' </summary>
    Public Overridable Function GetDescFromSettingNameRef(settingNameRef As String, dataType As SettingsCollection.SettingCollectionTypeEnum) As String Implements IApplication.GetDescFromSettingNameRef
        Return SettingNameParser.GetDescFromSettingNameRef(Me, settingNameRef, dataType)
    End Function

    ''' <summary>
    ''' Builds the concrete setting name for the control, replacing '#' with the current group for
    ''' group settings, and passes it with the element attribute name to the overload below.
    ''' screenObj is used without a Nothing check, so the control must map to a screen object.
    ''' </summary>
    Public Overridable Function GetConfigurationMembership(ByVal view As BaseView, ByVal ctl As System.Windows.Forms.Control) As String Implements IApplication.GetConfigurationMembership
        Dim screenObj As ScreenObjectCollection.ScreenObjectItem = GetScreenObject(view.Name, ctl.Name, view.ViewNameSuffix)
        Dim settingName As String = String.Empty
        If screenObj.IsGroupSetting() Then
            settingName = screenObj.SettingName.Replace("#", SettingGroup.ToString())
        Else
            settingName = screenObj.SettingName
        End If
        Return GetConfigurationMembership(settingName, screenObj.ElementAttributeName)
    End Function
    ''' <summary>
    ''' This class reports no configuration membership; a plug-in overrides this.
    ''' </summary>
    Public Overridable Function GetConfigurationMembership(ByVal settingName As String, attributeName As String) As String Implements IApplication.GetConfigurationMembership
        Return String.Empty
    End Function

    Public Function IsNewFile() As Boolean
        Return _dac.SettingsFileData.SettingsFileInfo.IsNewFile
    End Function

    ''' <summary>
    ''' Reloads default settings from the database and marks the file info as a new file. It then
    ''' runs InitSettingsFileData with no data file, which asks the shell for a new file name. The
    ''' caption is refreshed only once the MDI view exists.
    ''' </summary>
    Public Sub CreateNewFile(Optional customDefaultTableName As String = "**EMPTY**") Implements IApplication.CreateNewFile
        Me._dac.ReloadDefaults(Me.DatabaseFileNamenPath, Me.IsConnected, customDefaultTableName)
        Me._dac.SettingsFileData.SettingsFileInfo.StartNewFile()
        Me.InitSettingsFileData(Nothing)
        If _isUsingMainMdiView Then Me.SetMainFormCaption()
    End Sub

    Public Overridable Function GetLanguageModuleKeyForUpload(Optional ByRef abort As Boolean = False) As String Implements IApplication.GetLanguageModuleKeyForUpload
        Return Me.CommonKeys.DefaultGraphicsModuleLoad
    End Function

    ''' <summary>
    ''' Clones the view, and returns all the controls as an arraylist.  Works for both ATSControl and standard controls.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <param name="isMetering"></param>
    ''' <returns></returns>
    ''' <remarks> This is thread-safe if the System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls flag is set to False.
    ''' This is set to false in Program.vb of IXSATRO. This is done since methods gets moved to BG Threads in IXSATRO.</remarks>
    Public Overridable Function GetControls(viewName As String, ByVal isMetering As Boolean) As System.Collections.ArrayList Implements IApplication.GetControls
        ' "NA" means no view: the method returns Nothing without creating anything.
        If viewName = "NA" Then
            Return Nothing
        End If

        'This arraylist stores references to the controls (when a control is destroyed, all references should also be destroyed, since we don't have pointers)
        Dim viewControls As System.Collections.ArrayList = New System.Collections.ArrayList()
        Dim currentView As BaseView

        ' Create the view, and create the new autogen view as well, assigning the arraylist and the viewtype.

        If isMetering Then
            currentView = CreateMeterView(viewName)
        Else
            currentView = CreateView(viewName)
        End If

        Try
            Dim autoGenView As AutoGenViewCollection.AutoGenView = Nothing
            If AutoGenViews.TryGetValue(viewName, autoGenView) Then
                Dim strViewType As String = autoGenView.ViewType

                'Generates the view based on the viewtype of the autogen view.
                ViewGeneratorFactory.Create(AutoGenViews, currentView, If(isMetering, ViewGeneratorFactory.ViewGeneratedType.MeteringView, ViewGeneratorFactory.ViewGeneratedType.SettingsView), strViewType, String.Empty)
                Dim autogenCtl As IView = DirectCast(currentView, IView)
                ' The name is set on the generated view so it matches the name the caller asked
                ' for.
                autogenCtl.Name = viewName

                'Updates the Autogen view's controltable collection.
                viewControls.AddRange(autogenCtl.ControlTable.Items)
                Return viewControls

            Else
                viewControls = ScreenUtils.GetControls(currentView)
                Return viewControls

            End If
        Catch ex As Exception
            log.Error(ex)
            viewControls = Nothing
        End Try
        ' Any failure, logged above, ends in Nothing, the same result as for "NA".
        Return Nothing
    End Function

    Public Overridable Sub InitializeController(viewNameSuffix As String, viewText As String, viewName As String, controllerName As String, controller As BaseController, viewType As TreeViewCollection.TreeViewLoadType) Implements IApplication.InitializeController
        Try
            ' Metering controllers are cast to BaseMeterController and all others to
            ' BaseSettingsController. A controller of the wrong type makes the cast throw, and
            ' that error is only logged.
            If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
                DirectCast(controller, BaseMeterController).Initialize(Me, viewNameSuffix, viewText, viewName, controllerName)
            Else
                DirectCast(controller, BaseSettingsController).Initialize(Me, viewNameSuffix, viewText, False, viewName, controllerName)
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new view.
    ''' If there is an autogen view defined in the database with the specified name and the descriptor is not ExistingView, then that will be instantiated.
    ''' Second, it will look for a view of the specified name in the app library.
    ''' Third, it will use the main library.
    ''' Fourth, it will use the base design view.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()>
    Public Overridable Function CreateView(viewName As String) As BaseView Implements IApplication.CreateView
        ' CreateInstance with an assembly name and a type name returns an ObjectHandle; Unwrap at
        ' the end yields the instance.
        Dim view As Runtime.Remoting.ObjectHandle

        Try
            Dim autoGenView As AutoGenViewCollection.AutoGenView = Nothing
            AutoGenViews.TryGetValue(viewName, autoGenView)
            If Not autoGenView Is Nothing AndAlso autoGenView.ViewType.ToLower() <> "existingview" Then
                view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.BlankView", SCREEN_LIB_NAMESPACE))
            Else
                ' Inner Try: a type missing from the application assembly falls back to the
                ' screen-library type of the same name. If that also fails, the outer Catch falls
                ' back to the blank view, so any name yields a view as long as the blank view can
                ' be created.
                Try
                    view = Activator.CreateInstance(ProgramData.AppNamespace, String.Format("{0}.{1}", ProgramData.RootNamespace, viewName))
                Catch ex As Exception
                    view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.{1}", SCREEN_LIB_NAMESPACE, viewName))
                End Try
            End If
        Catch ex As Exception
            view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.BlankView", SCREEN_LIB_NAMESPACE))
        End Try

        ' Assumes the created type derives from BaseView; the cast throws otherwise.
        Return DirectCast(view.Unwrap, BaseView)
    End Function

    ''' <summary>
    ''' Creates a new meter view.
    ''' If there is an autogen view defined in the database with the specified name and the descriptor is not ExistingView, then that will be instantiated.
    ''' Second, it will look for a view of the specified name in the app library.
    ''' Third, it will use the main library.
    ''' Fourth, it will use the base design view.
    ''' </summary>
    ''' <param name="viewName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()>
    Public Overridable Function CreateMeterView(viewName As String) As BaseMeterView Implements IApplication.CreateMeterView
        ' Same lookup order as CreateView, but the final fallback is the blank meter view.
        Dim view As Runtime.Remoting.ObjectHandle

        Try
            Dim autoGenView As AutoGenViewCollection.AutoGenView = Nothing
            AutoGenViews.TryGetValue(viewName, autoGenView)
            If Not autoGenView Is Nothing AndAlso autoGenView.ViewType.ToLower() <> "existingview" Then
                view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.BlankMeterView", SCREEN_LIB_NAMESPACE))
            Else
                Try
                    view = Activator.CreateInstance(ProgramData.AppNamespace, String.Format("{0}.{1}", ProgramData.RootNamespace, viewName))
                Catch ex As Exception
                    view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.{1}", SCREEN_LIB_NAMESPACE, viewName))
                End Try
            End If
        Catch ex As Exception
            view = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.BlankMeterView", SCREEN_LIB_NAMESPACE))
        End Try

        Return DirectCast(view.Unwrap, BaseMeterView)
    End Function

    ''' <summary>
    ''' Creates the specific controller associated with the given view.
    ''' </summary>
    ''' <param name="controllerName">The name of the controller.</param>
    ''' <param name="viewType">The viewtype of the associated view.</param>
    ''' <returns>The controller type associated with the view type specified. If the controller was not specified in the app library or the AutogenControllerCollection, then it will result in a base controller being generated of the correct type.</returns>
    ''' <remarks></remarks>
    <DebuggerStepThrough()>
    Public Overridable Function CreateController(controllerName As String, viewType As TreeViewCollection.TreeViewLoadType) As BaseController Implements IApplication.CreateController
        Dim controller As System.Runtime.Remoting.ObjectHandle

        ' Check the AutogenController collection to see if this controller was specified.
        Try
            If AutoGenControllers.Contains(controllerName) Then
                ' No need to look in the app library just use the main library
                If viewType = TreeViewCollection.TreeViewLoadType.Metering Then
                    controller = Activator.CreateInstance(MAIN_LIB_NAMESPACE, String.Format("{0}.BaseMeterController", MAIN_LIB_NAMESPACE))
                Else
                    controller = Activator.CreateInstance(MAIN_LIB_NAMESPACE, String.Format("{0}.BaseSettingsController", MAIN_LIB_NAMESPACE))
                End If
            Else
                ' Now try looking in the app library
                Try
                    ' Tries the application assembly first, then the screen library. If both fail,
                    ' the outer Catch creates the base controller for the view type.
                    controller = Activator.CreateInstance(ProgramData.AppNamespace, String.Format("{0}.{1}", ProgramData.RootNamespace, controllerName))
                Catch ex As Exception
                    ' Not in the app library, so try the screen library.
                    controller = Activator.CreateInstance(SCREEN_LIB_NAMESPACE, String.Format("{0}.{1}", SCREEN_LIB_NAMESPACE, controllerName))

                End Try

            End If
        Catch ex As Exception
            If viewType = TreeViewCollection.TreeViewLoadType.Metering Then ' Create the appropriate base controllers of the same load type.
                controller = Activator.CreateInstance(MAIN_LIB_NAMESPACE, String.Format("{0}.BaseMeterController", MAIN_LIB_NAMESPACE))
            Else
                controller = Activator.CreateInstance(MAIN_LIB_NAMESPACE, String.Format("{0}.BaseSettingsController", MAIN_LIB_NAMESPACE))
            End If
        End Try

        Return DirectCast(controller.Unwrap, BaseController)

    End Function

    ''' <summary>
    ''' Method used for reading any singular value from the device.
    ''' </summary>
    ''' <param name="keys">List of keys to be requested from the device.</param>
    ''' <param name="description">Used for logging messages.</param>
    ''' <returns>Registers corresponding to the keys list.</returns>
    ''' <remarks>Passing a console screen key with a value that is not equals to 0x00 will redirect comms to that 
    ''' screen automatecally. Do not pass a console screen key along with other keys that are not a console screen
    ''' key as this command will respond with an Error.</remarks>
    Public Overridable Function ReadDataFromDevice(keys As System.Collections.ArrayList, description As String) As Communications.SendDataEventArgs.DeviceData() Implements IApplication.ReadDataFromDevice
        ' Resolves every key's data type first; one unknown key logs and returns Nothing before
        ' anything is sent. When disconnected, nothing is requested and the result is Nothing as
        ' well.
        Try
            Dim dataTypeList As New ArrayList
            Dim dataList As New ArrayList

            For Each key As String In keys
                Try
                    dataTypeList.Add(_dac.GetSettingDataType(key, Me.ActiveCCData))
                    dataList.Add(String.Empty)
                Catch ex As Exception
                    log.ErrorFormat("ReadDataFromDevice Error: Unable to find key: {0} in SettingsKeys", key)
                    log.Error(ex)
                    Return Nothing
                End Try
            Next
            If Me.IsConnected = True Then
                ' Uses a 10000 ms wait; the list of empty strings gives each key a slot for its
                ' reply.
                Dim rp As New RequestParameters(description, keys, dataList, dataTypeList, 10000, True)
                Dim args As RequestEventArgs = _serviceManager.GetNewRequestArgs(rp, True)


                ' Returns Nothing both for a failed request and for a reply flagged as an error;
                ' otherwise the key/value pairs gathered in the request parameters are returned.
                If _serviceManager.Protocol.RequestReadKey(args, False, True) Then
                    If args.Request.ResponseHadError Then
                        Return Nothing
                    Else
                        Return rp.KVPairs
                    End If
                Else
                    Return Nothing
                End If
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' Single-key form. It builds one device data entry with the key's data type and sends it
    ''' through SendDataToDevice. Only when the send succeeds and saveToMemory is set is the value
    ''' written locally with SaveSettingByKey. Any exception gives False.
    ''' </summary>
    Public Function SaveAndSendDataToDevice(
            ByVal value As String,
            ByVal key As String,
            ByVal owner As ContainerControl,
            ByVal description As String,
            ByVal showStatusView As Boolean,
            ByVal skipIfInvalidAccess As Boolean,
            ByVal saveToMemory As Boolean,
            ByVal sendWhileNotInLiveMode As Boolean,
            ByVal requestSave As Boolean,
            ByVal displayErrorMessage As Boolean) As Boolean Implements IApplication.SaveAndSendDataToDevice

        Dim retVal As Boolean = True

        Try
            ' Success starts False, so a path that never reaches the send still counts as failed.
            Dim args As New SendDataEventArgs() With {.Success = False}
            Dim dataType As DeviceDataType = Me.GetSettingDataType(key)

            args.AddDeviceData(value, key, dataType)
            ' No send happens when neither live mode nor sendWhileNotInLiveMode applies, or when
            ' comms are invalid. Success then stays False and this method returns False.
            SendDataToDevice(args, owner, description, showStatusView, sendWhileNotInLiveMode, skipIfInvalidAccess, requestSave, displayErrorMessage)
            If args.Success Then
                If saveToMemory Then SaveSettingByKey(key, value)
            Else
                retVal = False
            End If
        Catch ex As Exception
            log.Error(ex)
            retVal = False
        End Try

        Return retVal

    End Function
    ''' <summary>
    ''' List form. Values and keys are matched by position, so values needs at least as many items
    ''' as keys. All keys go to the device in one request, and they are saved locally only after the
    ''' whole request succeeded.
    ''' </summary>
    Public Function SaveAndSendDataToDevice( _
                     ByVal values As System.Collections.ArrayList, _
                     ByVal keys As System.Collections.ArrayList, _
                     ByVal owner As ContainerControl, _
                     ByVal description As String, _
                     ByVal showStatusView As Boolean, _
                     ByVal skipIfInvalidAccess As Boolean, _
                     ByVal saveToMemory As Boolean, _
                     ByVal sendWhileNotInLiveMode As Boolean, _
                     ByVal requestSave As Boolean, _
                     ByVal displayErrorMessage As Boolean) As Boolean Implements IApplication.SaveAndSendDataToDevice
        Dim retVal As Boolean = True
        Try
            Dim args As New SendDataEventArgs()
            Dim index As Integer = 0

            For Each key As String In keys
                ' Reset inside the loop, so Success is False when the send begins.
                args.Success = False
                Dim dataType As DeviceDataType = Me.GetSettingDataType(key)
                args.AddDeviceData(values(index).ToString(), key, dataType)
                index += 1
            Next
            SendDataToDevice(args, owner, description, showStatusView, sendWhileNotInLiveMode, skipIfInvalidAccess, requestSave, displayErrorMessage)

            If args.Success Then
                If saveToMemory Then
                    Dim index2 As Integer = 0
                    For Each key As String In keys
                        SaveSettingByKey(key, values(index2).ToString)
                        index2 += 1
                    Next
                End If
            Else
                retVal = False
            End If
        Catch ex As Exception
            log.Error(ex)
            retVal = False
        End Try

        Return retVal
    End Function

    Public Overridable Sub RegisterMeteringView(controller As BaseMeterController) Implements IApplication.RegisterMeteringView
        RegisteredMeterController.RegisterMeteringView(controller)
    End Sub

    Public Overridable Sub UnRegisterMeteringView(controller As BaseMeterController) Implements IApplication.UnRegisterMeteringView
        RegisteredMeterController.UnRegisterMeteringView(controller)
    End Sub

    ''' <summary>
    ''' The timeout in this class is fixed at 5000 ms for every connection method.
    ''' </summary>
    Public Overridable Function GetRTThreadTimeoutMsec(connMethod As Communications.IConnection.ConnectionMethod) As Integer Implements IApplication.GetRTThreadTimeoutMsec
        'When overridden in the applibrary use case of connMethod values otherwise this value is always returned.
        Return 5000
    End Function

    Protected Overridable Function CreateConnection(connMethod As IConnection.ConnectionMethod, deviceParams As DeviceDirectory) As Boolean Implements IDeviceConnection.CreateConnection
        Return Me._serviceManager.CreateConnection(connMethod, deviceParams, False, Nothing, False, 5000)
    End Function

    Protected Function DestroyConnection(e As DisconnectedEventArgs) As Boolean Implements IDeviceConnection.DestroyConnection
        Return _serviceManager.DestroyConnection(e)
    End Function

    ''' <summary>
    ''' The private interface implementations forward to the public members, so connection state and
    ''' security each have a single source.
    ''' </summary>
    Private ReadOnly Property IsConnected1 As Boolean Implements ISimpleConnectMethods.IsConnected
        Get
            Return Me.IsConnected
        End Get
    End Property

    Private ReadOnly Property SimpleConnectSecurity As ISecurity Implements ISimpleConnectMethods.Security
        Get
            Return Security
        End Get
    End Property

    Public ReadOnly Property BaseProtocol As BaseBEProtocol Implements ISimpleConnectMethods.BaseProtocol
        Get
            Return _serviceManager.BaseProtocol
        End Get
    End Property

    ''' <summary>
    ''' Sends one key with a wait of waitTimeMs. Without saveArgs, a RequestSaveArgs with all four
    ''' flags False is built. Exceptions and a refused edit both return False.
    ''' </summary>
    Public Function RequestEditKey(key As String, value As String, type As DeviceDataType, Optional saveArgs As BaseBEProtocol.RequestSaveArgs = Nothing, Optional ByVal waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestEditKey
        Dim result As Boolean = True
        Try
            Dim devData As New SendDataEventArgs.DeviceData(value, key, type)
            Dim rp As New RequestParameters("BaseDomain.RequestEditKey", devData, waitTimeMs, True)
            Dim args As RequestEventArgs = _serviceManager.GetNewRequestArgs(rp, True)
            If saveArgs Is Nothing Then
                saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            End If

            If Not _serviceManager.BaseProtocol.RequestEditKey(args, saveArgs, False, True, Nothing) Then result = False
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' The caller's value is placed in the request. On success it is overwritten with the first
    ''' key/value pair of the reply; on failure it keeps what the caller passed in.
    ''' </summary>
    Public Function RequestReadKey(key As String, ByRef value As String, type As DeviceDataType, Optional ByVal waitTimeMs As Integer = 5000) As Boolean Implements ISimpleConnectMethods.RequestReadKey
        Dim result As Boolean = True
        Try
            Dim devData As New SendDataEventArgs.DeviceData(value, key, type)
            Dim rp As New RequestParameters("BaseDomain.RequestReadKey", devData, waitTimeMs, True)
            Dim args As RequestEventArgs = _serviceManager.GetNewRequestArgs(rp, True)

            If _serviceManager.BaseProtocol.RequestReadKey(args, False, True) Then
                value = args.Request.GetKVP(0).Value
            Else
                result = False
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends the bytes under the given key with a 5000 ms wait, using statusMessage for both
    ''' message arguments. sendSave and sendActivate are passed straight through.
    ''' CommCertificateRemove uses this with a one-byte array.
    ''' </summary>
    Public Function SendFile(key As String, value() As Byte, Optional view As Utilities.IStatusView = Nothing, Optional statusMessage As String = "*EMPTY*", Optional sendSave As Boolean = False, Optional sendActivate As Boolean = False) As Boolean Implements IApplication.SendFile, ISimpleConnectMethods.SendFile
        Dim result As Boolean = True
        Try
            Dim args As RequestEventArgs = _serviceManager.GetNewRequestArgs(Nothing, False)
            If Not _serviceManager.BaseProtocol.SendFile(args, key, value, False, 5000, statusMessage, statusMessage, view, Nothing, sendSave, sendActivate) Then
                result = False
            End If
        Catch ex As Exception
            log.Error(ex)
            result = False
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs the startup steps in this order. InitSettingsFileData comes last because it names or
    ''' replaces the settings data in the DAC that Initialize just built, and its handler hookup
    ''' needs those collections.
    ''' </summary>
    Public Overridable Sub BaseStartup(Optional dataFileToUse As DataFile = Nothing, Optional ByRef dataFileIsValid As Boolean = False)

        ' Initialize the Version Info using the assembly Informational Version
        InitVersionInfo()

        InitAppSpecificTests()
        ' Lets a derived class fill `_specialRTThreadDelaysMs` before Initialize initializes the
        ' service manager.
        InitSpecialRTThreadDelaysMs()

        ' register view handlers from program data or whatever here.
        Initialize()

        'Check for the upgrade files
        CheckForUpgradeFiles()

        ' initialize security
        InitSecurity()

        ' initialize rules
        InitRules()

        ' ******** Configure the Settings File Data Object ********
        ' By default this is a brand new data file
        ' if user opens an existing file this data must be loaded 
        InitSettingsFileData(dataFileToUse, dataFileIsValid)

    End Sub

    ''' <summary>
    ''' Full GUI startup: BaseStartup first, then the MDI view is initialized, hooked, optionally
    ''' parented, shown and laid out. Any exception is shown in a message box, logged and re-thrown,
    ''' so the log line below is reached only when everything worked.
    ''' </summary>
    Protected Overridable Sub MainStartup(Optional ByVal owner As Form = Nothing, Optional ByVal dataFileToUse As DataFile = Nothing)
        Dim successful As Boolean = True
        Try

            BaseStartup(dataFileToUse)

            'Initialize the MDI model.
            _isUsingMainMdiView = True

            ' Initialize the main mdi view
            MainMDIViewController.Initialize(Me, ProgramData.InBetaMode, ProgramData.DisplayBetaString)
            ' MainView_Activated re-raises MainFormActivated for the shell, and
            ' MainMDIView_Closing drives the whole shutdown sequence.
            AddHandler MainMDIViewController.MainMDIViewActivated, AddressOf MainView_Activated
            AddHandler MainMDIViewController.MainMDIViewClosing, AddressOf MainMDIView_Closing

            If owner IsNot Nothing Then
                ' When an owner form is given, the main view becomes an MDI child of it.
                MainMDIViewController.View.MdiParent = owner
            End If

            ' Show the main mdi view
            MainMDIViewController.View.Show()

            ' Open default work space
            MainMDIViewController.OpenDefaultWorkspace()

            MainMDIViewController.AppSpecificLayout()

            ' Hands the view's icon to the shell as a bitmap for its main menu.
            RaiseEvent UpdateMainShellMainMenuIcon(MainMDIViewController.View.Icon.ToBitmap)

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
            log.Error(ex)
            successful = False
            Throw
        End Try

        If successful Then
            log.Info("Initialization Successful.")
        Else
            log.Warn("Initialization ERROR!")
        End If
    End Sub

    ''' <summary>
    ''' Stores the selected device both here and on the MDI controller so the two see the same
    ''' directory.
    ''' </summary>
    Public Overridable Sub SetDeviceDirectory(directory As DeviceDirectory) Implements IApplication.SetDevice
        _selectedDevice = directory

        MainMDIViewController.DeviceDirectory = directory
    End Sub

    ''' <summary>
    ''' The device ID appears only while connected and when the real-time collection has that
    ''' setting; otherwise the caption gets an empty ID.
    ''' </summary>
    Protected Overridable Sub SetMainFormCaption()
        Dim deviceID As String = String.Empty

        If Me.IsConnected AndAlso Me.Dac.RTSettings.ContainsKey(Me.DeviceIDSettingName) Then
            deviceID = Me.Dac.RTSettings.Item(DeviceIDSettingName).Data
        End If

        MainMDIViewController.View.SetFormCaption(ProgramData.DeviceName,
                                                  Me.Dac.SettingsFileData.SettingsFileInfo.SettingsFileName,
                                                  deviceID,
                                                  ProgramData.InBetaMode,
                                                  ProgramData.DisplayBetaString)
    End Sub

    Public Overridable ReadOnly Property OwnerWindow As Form
        Get
            Return MainMDIViewController.View
        End Get
    End Property

    ''' <summary>
    ''' Accepts a string with the full path and file name of the database file to use. If you do not pass a parameter
    ''' to it, the database will be expected in the same directory and with the same name as inputed in 
    ''' MainDatabaseFile.DatabaseFileName in the application.
    ''' </summary>
    ''' <param name="testDatabaseFileNamenPath">The path and file name of the database file to load.</param>
    ''' <remarks></remarks>
    Protected Overridable Sub Initialize(Optional ByVal testDatabaseFileNamenPath As String = "") Implements IApplication.Initialize

        ' A non-empty test path replaces the cached database handler before anything reads
        ' DatabaseFileNamenPath, so the rest of initialization uses that database.
        If testDatabaseFileNamenPath <> "" Then

            _mainDatabaseHandlerFile = New MainDatabaseFileHandler(testDatabaseFileNamenPath, ProgramData.InEditMode)

        End If

        'Force windows Authentication...
        System.AppDomain.CurrentDomain.SetPrincipalPolicy(System.Security.Principal.PrincipalPolicy.WindowsPrincipal)

        ' Initialize the base DAC object
        _dac.InitializeBaseDac(DatabaseFileNamenPath, DatabaseStrings, Me, True, ProgramData.HasBinaryPoints)

        ' Hook up the SettingsCollection events
        InitializeSettingCollectionHandlers()

        'Initialize the auto generated views and controllers.
        Using db As New MainDatabase(DatabaseFileNamenPath)
            ' Views and controllers are loaded from the same open database, and Using closes it
            ' once both are read.
            _autoGenViews.LoadAutoGenViews(db, DatabaseStrings)

            _autoGenControllers.LoadAutoGenControllers(db)

        End Using

        ' Registration SetRules and Screen events for shared library SetRules.
        InitSharedEventHandlers()

        ' Store the original settings for possible use later by a warning.
        PreviousCCData = New DeviceCCData(CInt(Me.GetSettingValue("AppVersionList")))

        ' Initialize the ServiceManager.  
        ' You can pass in an IProtocol object to initialize the ServiceManager in case you want to use a different protocol 
        ' from the one inside the ServiceManager.

        _serviceManager.Initialize(Me)

    End Sub

    ''' <summary>
    ''' Announces the disconnected initial state, the factory-default flags and whether logic is
    ''' enabled before startup, so the shell starts from a known state. It then runs MainStartup.
    ''' </summary>
    Public Overridable Sub Main(ByVal owner As Form, Optional ByVal dataFileToUse As DataFile = Nothing) Implements IApplication.Main
        RaiseEvent ConnectionStateChanged(False)
        RaiseEvent FactoryDefaultChange(Me.SupportsLoadFactoryDefaults, Me.UnitHasFactoryDefaults, IsConnected)
        RaiseEvent LogicEnabledStateChanged(ProgramData.LogicIsEnabled)

        MainStartup(owner, dataFileToUse)
    End Sub

    ''' <summary>
    ''' Order matters: collection handlers are removed while `_dac` still exists, and shared
    ''' handlers while `_serviceManager` still exists, because each removal dereferences its field.
    ''' After this call the instance can no longer read or write settings.
    ''' </summary>
    Public Overridable Sub Destroy()
        RemoveSettingCollectionHandlers()
        _dac = Nothing
        RemoveSharedEventHandlers()
        _serviceManager = Nothing
        _mainDatabaseHandlerFile.Dispose()
        _suppressedMessages = Nothing

    End Sub

    ''' <summary>
    ''' With no data file, or one that fails validation, the DAC keeps its current settings data and
    ''' only the shell's new file name and the device name are recorded. A valid file replaces the
    ''' DAC's settings data, updates the settings MRU folder, sets dataFileIsValid and re-hooks the
    ''' change handlers onto the new collection.
    ''' </summary>
    Protected Overridable Sub InitSettingsFileData(dataFileToUse As DataFile, Optional ByRef dataFileIsValid As Boolean = False)
        Dim filename As String = String.Empty

        ' Check if this is a new file or opening an existing one?
        If dataFileToUse Is Nothing Then
            ' Create the new file

            ' Ask the shell for the file name to use when the new file is first saved.
            RaiseEvent GetNewFileName(filename)
            Dac.SettingsFileData.SettingsFileInfo.NewFileFileName = filename
            Dac.SettingsFileData.SettingsFileInfo.DeviceName = ProgramData.DeviceName
        Else
            ' Validated with messages shown, since silent is passed as False.
            If ValidateSettingsFile(dataFileToUse, False) Then
                ' Opening an existing file
                Dac.SettingsFileData = dataFileToUse.SettingsFileData
                Me.UpdateMRUPath(DeviceMRUList.KeyTypes.SettingFiles, dataFileToUse.SettingsFileData.SettingsFileInfo.SettingsFilePath)
                dataFileIsValid = True

                ' Hook up the SettingsCollection events
                InitializeSettingCollectionHandlers()
            Else
                RaiseEvent GetNewFileName(filename)
                Dac.SettingsFileData.SettingsFileInfo.NewFileFileName = filename
                Dac.SettingsFileData.SettingsFileInfo.DeviceName = ProgramData.DeviceName
            End If
        End If

    End Sub

    ''' <summary>
    '''  Initializes the shared library events.
    ''' </summary>
    Protected Overridable Sub InitSharedEventHandlers()
        ' Registration SetRules shell handler so the shared ShellCommands submodule can request to refresh the main screen
        AddHandler ShellCommands.RefreshMainView, AddressOf RefreshMainView

        ' Registration of the handler that saves settings received from the device
        AddHandler _serviceManager.SavingRTSetting, AddressOf SaveSetting

    End Sub

    ''' <summary>
    ''' Must mirror InitSharedEventHandlers exactly; RemoveHandler with the same AddressOf targets
    ''' finds the registered delegates.
    ''' </summary>
    Protected Overridable Sub RemoveSharedEventHandlers()
        ' Remove SetRules shell handler so the shared ShellCommands submodule can request to refresh the main screen
        RemoveHandler ShellCommands.RefreshMainView, AddressOf RefreshMainView

        ' Remove the handler that saves settings received from the device
        RemoveHandler _serviceManager.SavingRTSetting, AddressOf SaveSetting

    End Sub

    ''' <summary>
    ''' Runs only when the MDI controller's pending-change check passes. It first shows the file
    ''' properties with an OK-only dialog, then saves to a file chosen starting in the settings MRU
    ''' folder. On success the caption, MRU list and MRU folder are refreshed. Cancellation is
    ''' copied to e whether or not the save succeeded.
    ''' </summary>
    Protected Overridable Sub SaveAsCommand(ByVal e As CancelEventArgs)
        If MainMDIViewController.CheckPendingChanges Then
            FilePropertiesCommand(FilePropertiesController.ButtonsMode.OKOnly)
            Dim cancel As New CancelEventArgs
            Dim success As Boolean = ShellCommands.SaveSettingsFileAs(_dac.SettingsFileData, _
                                                                      ProgramData.DataFileVersion, _
                                                                      cancel, _
                                                                      Me.GetMRUPath(DeviceMRUList.KeyTypes.SettingFiles))
            If success Then
                SetMainFormCaption()
                RaiseEvent UpdateMRUList(_dac.SettingsFileData.SettingsFileInfo.SettingsFile)
                Me.UpdateMRUPath(DeviceMRUList.KeyTypes.SettingFiles, Path.GetDirectoryName(_dac.SettingsFileData.SettingsFileInfo.SettingsFile))
                log.Info("Successfully Saved Settings File")
            End If

            e.Cancel = cancel.Cancel
        End If
    End Sub

    ''' <summary>
    ''' A file that was never saved goes through SaveAsCommand with a throwaway CancelEventArgs, so
    ''' a cancelled Save As is not reported further.
    ''' </summary>
    Protected Overridable Sub SaveCommand()
        If MainMDIViewController.CheckPendingChanges Then
            If _dac.SettingsFileData.SettingsFileInfo.IsNewFile Then
                SaveAsCommand(New System.ComponentModel.CancelEventArgs)
            Else
                Dim success As Boolean = ShellCommands.SaveSettingsFile(_dac.SettingsFileData, ProgramData.DataFileVersion)
                If success Then
                    SetMainFormCaption()
                    RaiseEvent UpdateMRUList(_dac.SettingsFileData.SettingsFileInfo.SettingsFile)
                    Me.UpdateMRUPath(DeviceMRUList.KeyTypes.SettingFiles, Path.GetDirectoryName(_dac.SettingsFileData.SettingsFileInfo.SettingsFile))
                    log.Info("Successfully Saved Settings File")
                End If
            End If

            ' Check for empty fields
            For Each si As SettingsCollection.SettingItem In _dac.SettingsFileData.Settings.SettingItems
                If si.Data = String.Empty Then
                    log.VerboseFormat("{0}.Data is empty", si.Name)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' After a successful open, the shell is told the current comms validity, logic enabling and
    ''' number of setting groups.
    ''' </summary>
    Protected Overridable Sub FileOpenCommand()

        If OpenFile() Then
            Dim validComms As Boolean = _serviceManager.IsValidComms

            RaiseEvent MainFormActivated(validComms, ProgramData.LogicIsEnabled, NUM_SETTING_GROUPS)

            log.Info("Successfully opened settings file")
        End If

    End Sub

    Protected Overridable Sub FileCloseCommand()
        CloseMainMdiView()
    End Sub

    ''' <summary>
    ''' A file that needs a newer program version is refused at once with its own message. An update
    ''' error fails, and an updated file must pass the post-update rules. Special operations then
    ''' run, and settings that had commas removed are listed unless silent. Any other failure shows
    ''' the file's error message unless silent.
    ''' </summary>
    Protected Overridable Function ValidateSettingsFile(ByVal settingsFile As DataFile, Optional ByVal silent As Boolean = False) As Boolean
        Dim success As Boolean = True
        Try
            log.Verbose("OpenFile: ValidateSettingsFile...")
            Dim fileStautus = settingsFile.CheckSettingsFileVersion(ProgramData.DataFileVersion, Me.DatabaseFileNamenPath, True)
            log.VerboseFormat("OpenFile: DataFileStatus = {0}", fileStautus.ToString)

            If fileStautus = DataFile.DataFileStatus.NeedsNewerIXSATRO Then
                ' Needs a newer IXSATROPlus to open this file
                log.WarnFormat("Unable to Open Settings File (Newer {0} needed)", "IXSATROPlus")
                DataFile.NewIXSATROMessage(settingsFile.SettingsFileData.SettingsFileInfo.SettingsFileName, "IXSATROPlus®", ProgramData.DeviceName)
                ' Returns directly, so the generic open-error message below is not shown on top of
                ' the version message.
                Return False
            ElseIf fileStautus = DataFile.DataFileStatus.ErrorUpdating Then
                ' Error updating the file
                log.Warn("Unable to Open Settings File (Error Updating)")
                success = False
            ElseIf fileStautus = DataFile.DataFileStatus.Updated Then
                ' The file was updated - need to check if the defaults are needed here.  Probably not...
                success = HandlePostSettingsFileUpdate(settingsFile)
                If success Then
                    ' check if any data was set to defaults because of new/removed/invalid data...
                    log.Info("Settings file successfully updated.")
                Else
                    log.Warn("Unable to Open Settings File (Error Updating)")
                    success = False
                End If
            End If

            ' Check for special operations
            If success Then
                Dim changedSettingsWithComma As New List(Of String)
                ' Runs only after the version checks succeeded; a failure here also fails the
                ' whole validation.
                If settingsFile.ProcessSpecialOperations(changedSettingsWithComma, Me.DatabaseFileNamenPath) Then
                    If Not silent AndAlso changedSettingsWithComma.Count > 0 Then
                        'Show the message when at least one setting has commas.
                        CustomMessageBoxController.ShowMessage(ml_string(5035, "The following settings had commas removed from them."), _
                                                               String.Join(vbCrLf, changedSettingsWithComma.ToArray), _
                                                               ml_string(5036, "Settings Changed"), _
                                                               MessageBoxButtons.OK, _
                                                               MessageBoxIcon.Information, _
                                                               False, _
                                                               True)
                    End If
                Else
                    log.Warn("Unable to Open Settings File (Error Processing Special Operations)")
                    success = False
                End If
            End If

            If Not success AndAlso Not silent Then
                CustomMessageBoxController.ShowMessage(settingsFile.ErrorMessage, _
                                                      String.Empty, _
                                                      ml_string(330, "Unable to Open Settings File"), _
                                                      MessageBoxButtons.OK, _
                                                      MessageBoxIcon.Error, _
                                                      False, _
                                                      True)
            End If
        Catch ex As Exception
            success = False
            log.Error(ex)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' On success, the changes made by the update rules become the file's baseline: DataDirty is
    ''' cleared, so the just-updated file does not count as modified.
    ''' </summary>
    Protected Overridable Function HandlePostSettingsFileUpdate(settingsFile As DataFile) As Boolean
        Dim success As Boolean = True

        If CustomAppRules.PostSettingsFileUpdateRules(settingsFile) Then
            log.Info("Post Settings File Update Rules successful.")
            settingsFile.SettingsFileData.Settings.DataDirty = False
        Else
            log.Warn("Post Settings File Update Rules Error.")
            success = False
        End If

        Return success
    End Function

    ' Opens a settings file chosen by the user, validates it and, when connected, optionally
    ' synchronizes its settings with the device.
    Private Function OpenFile() As Boolean
        Dim filename As String = String.Empty
        Dim success As Boolean = True

        Dim openFileDialog1 As New OpenFileDialog
        With openFileDialog1
            .Filter = DataFile.SETTINGS_FILE_OPENFILTER
            .FilterIndex = 1
            .Title = String.Format(ml_string(327, "Open {0} Settings File..."), "IXSATROPlus®")
            .CheckFileExists = True

            ' Using disposes the dialog when the block ends, including through the Return on
            ' cancel.
            Using fd As OpenFileDialog = openFileDialog1
                fd.InitialDirectory = Me.GetMRUPath(DeviceMRUList.KeyTypes.SettingFiles)
                If fd.ShowDialog = DialogResult.Cancel Then Return False
                filename = fd.FileName
            End Using
        End With

        Try
            Dim file As New DataFile()
            ' Both error branches return False, but only errors other than NoError and
            ' PasswordError show a message box.
            If Not file.OpenDataFile(filename, DataFileInfo.DataFileDataType.SettingsFile, ProgramData.DeviceName, "", Nothing) Then
                If file.ErrorType <> DataFile.DataFileErrorType.NoError AndAlso _
                    file.ErrorType <> DataFile.DataFileErrorType.PasswordError Then
                    ' The error message gets set by the open function
                    log.Warn("Unable to Open Settings File (Password Error)")
                    CustomMessageBoxController.ShowMessage(file.ErrorMessage, _
                                                           String.Empty, _
                                                           ml_string(328, "File Open Error"), _
                                                           MessageBoxButtons.OK, _
                                                           MessageBoxIcon.Error, _
                                                           False, _
                                                           True)
                Else
                    log.Warn("Unable to Open Settings File (Password Error)")
                End If
                Return False
            ElseIf Not ValidateSettingsFile(file, False) Then
                Return False
            End If

            ' Check for device connection to see if this is live mode.
            ' If not in Live Mode ask if user wants to override the settings
            ' already in the device with the values from the file.
            Dim uploadSettings As Boolean = False
            Dim downloadSettings As Boolean = False
            ' When connected, there are three cases. In live mode the user can only confirm or
            ' cancel an upload followed by a download. Otherwise Yes uploads, No leaves the device
            ' as it is, and Cancel aborts. When disconnected, the real-time style number is set to
            ' the file's.
            If IsConnected Then
                If IsLiveMode Then
                    If MessageBox.Show(String.Format(ml_string(331, "{0} will now try to synchronize settings with the device. "), "IXSATROPlus®") & ml_string(332, "This will require the settings and logic from the file to be uploaded to the device. ") & ml_string(1234, "The updated settings and logic will then be downloaded"), ml_string(333, "Live Mode Synchronization"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.Cancel Then
                        Return False
                    End If
                    uploadSettings = True
                    downloadSettings = True
                Else
                    Select Case MessageBox.Show(ml_string(334, "Would you like to upload the settings and logic from the file to the device?"), ml_string(335, "Upload Settings to Device"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case DialogResult.Yes
                            uploadSettings = True
                        Case DialogResult.No
                            uploadSettings = False
                        Case DialogResult.Cancel
                            Return False
                    End Select
                End If
            Else
                If Not _dac.RTSettings Is Nothing AndAlso _dac.RTSettings.ContainsKey(STYLE_NUMBER_SETTING_NAME) Then
                    ' Keep the realtime style number in step with the settings file being opened.
                    _dac.RTSettings(STYLE_NUMBER_SETTING_NAME).Data = file.SettingsFileData.Settings(STYLE_NUMBER_SETTING_NAME).Data
                End If
            End If

            ' The file's data replaces the DAC's settings data before the handlers are re-hooked,
            ' because they attach to the collection current at that moment.
            _dac.SettingsFileData = file.SettingsFileData

            ' Hook up the SettingsCollection events
            Me.InitializeSettingCollectionHandlers()
            Me.UpdateMRUPath(DeviceMRUList.KeyTypes.SettingFiles, Path.GetDirectoryName(_dac.SettingsFileData.SettingsFileInfo.SettingsFile))

            SetMainFormCaption()

            If success Then
                If uploadSettings Then
                    ' Upload and download results are combined with AndAlso, so the result is True
                    ' only if both succeed. The download still runs after a failed upload, because
                    ' ReadAllSettings is evaluated first.
                    success = Me.ServiceManager.EditAllSettings(ProgramData.LogicIsEnabled)

                    If downloadSettings Then
                        success = Me.ServiceManager.ReadAllSettings(ProgramData.LogicIsEnabled) AndAlso success
                    End If
                End If
            End If

            ' Dirty flags are cleared, then the screen is refreshed with logicDataChanged so views
            ' and the logic diagram show the opened file.
            ResetControllerIsDirtyFlags()

            RefreshActiveSettingsScreen(True, False)

        Catch ex As Exception
            success = False
            log.Error(ex)
        End Try

        Return success
    End Function

    ''' <summary>
    ''' Any failure or exception in the export shows one generic message box here, even when
    ''' suppressMessages is True.
    ''' </summary>
    Public Overridable Function ExportToFileCommand(Optional exportFilename As String = "", Optional suppressMessages As Boolean = False) As Boolean
        Dim retVal As Boolean = False

        Try
            retVal = ExportSettingsToFile(exportFilename, suppressMessages)
        Catch ex As Exception
            log.Error(ex)
        End Try

        If Not retVal Then
            Dim msg As String = ml_string(1235, "There was a problem exporting the Settings!")
            Dim caption As String = ml_string(1236, "Settings Export Error")
            MessageBox.Show(msg, caption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Re-raises MainFormActivated after the password form closes, so the shell can refresh its
    ''' state.
    ''' </summary>
    Protected Overridable Sub SetPasswordCommand()
        _dac.SettingsFileData.SettingsFileInfo.ShowSetPasswordForm()
        Dim validComms As Boolean = _serviceManager.IsValidComms
        RaiseEvent MainFormActivated(validComms, ProgramData.LogicIsEnabled, NUM_SETTING_GROUPS)
    End Sub

    Protected Overridable Sub FileHistoryCommand()
        ' The history view is disposed when its dialog closes.
        Using history As New FileHistoryView
            history.Initialize(_dac.SettingsFileData.SettingsFileInfo.FileHistory)
            history.ShowDialog()
        End Using
    End Sub

    Protected Overridable Sub FilePropertiesCommand(ByVal buttonMode As FilePropertiesController.ButtonsMode)
        Dim fpce As New FilePropertiesController(FilePropertiesController.FormMode.FileProperties, buttonMode)
        fpce.ShowFileProperties(Me)
    End Sub

    ''' <summary>
    ''' Shows the possibility of opening a settings file as a flat text file.
    ''' </summary>
    Protected Overridable Sub OpenFileAsText()
        Dim filename As String = ""
        FileUtils.OpenTextFileAndDisplay(filename, True, Nothing, False, GetMRUPath(DeviceMRUList.KeyTypes.MiscellaneousFiles))

    End Sub

    ''' <summary>
    ''' Offers Ethernet selection with advanced connect properties turned off. A cancelled selection
    ''' returns Nothing and leaves the current device and connection untouched. The chosen device is
    ''' stored before the connection is attempted, so it stays selected even if connecting fails.
    ''' </summary>
    Protected Overridable Sub CommNewConnection()
        Dim ncs As New NewConnectionSelector(ProgramData.DeviceName)

        Try
            Dim deviceSelected As DeviceDirectory

            deviceSelected = ncs.GetSelectedDevice(Communications.IConnection.ConnectionMethod.Ethernet, AvailableDevices, New CommSettings(ProgramData.CommSettings) With {.HasAdvancedConnectProp = False}, String.Format(ml_string(340, "{0} Connection"), ProgramData.DeviceName), "*EMPTY*", True, Nothing)

            If deviceSelected Is Nothing Then Exit Try

            deviceSelected.Model = ProgramData.DeviceName

            SetDeviceDirectory(deviceSelected)

            If Not CreateConnection(ncs.ConnMethod, deviceSelected) Then

                log.Verbose("Could not create connection")
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

        ncs = Nothing
    End Sub

    'Same as the CommNewConnection method, but uses the connection list and comm settings
    'from the program data.
    Protected Overridable Sub CommNewSpecificConnection()
        ' Same flow, using the program data's own connection list and comm settings.
        Dim ncs As New NewConnectionSelector(ProgramData.DeviceName)

        Try
            Dim deviceSelected As DeviceDirectory

            deviceSelected = ncs.GetSelectedDevice(ProgramData.ConnList, AvailableDevices, ProgramData.CommSettings, String.Format(ml_string(340, "{0} Connection"), ProgramData.DeviceName), "*EMPTY*", True, Nothing)

            If deviceSelected Is Nothing Then Exit Try

            deviceSelected.Model = ProgramData.DeviceName

            SetDeviceDirectory(deviceSelected)

            If Not CreateConnection(ncs.ConnMethod, deviceSelected) Then

                log.Verbose("Could not create connection")
            End If
        Catch ex As Exception
            log.Error(ex)
        End Try

        ncs = Nothing
    End Sub

#Region "Commands added for permeance of 4.2.0"

    Protected Overridable Sub CommCloseConnectionCommand()
        _serviceManager.ForceDisconnect(ml_string(559, "User closed the connection to device."), True, False, True)
    End Sub

#End Region

    Protected Overridable Sub CommDownloadSettingsCommand()
        ' Dirty flags are cleared before all settings are read from the device; nothing happens
        ' while disconnected.
        If IsConnected Then
            ResetControllerIsDirtyFlags()

            _serviceManager.ReadAllSettings(ProgramData.LogicIsEnabled)
        End If
    End Sub

    Protected Overridable Sub CommUploadSettingsCommand(Optional settingAndLogic As Boolean = False)
        ' This shell command handler handles two menu options; upload settings, upload settings and logic.
        If Me.IsConnected Then
            _serviceManager.EditAllSettings(settingAndLogic)
        End If
    End Sub

    Protected Overridable Sub CommUploadFactoryDefaultsCommand()
        ' Builds defaults for the connected device's style. It reads the real-time style number,
        ' loads defaults through CreateNewFile with the application option for that style as the
        ' table name, and lets the plug-in adjust them. It then updates the style-number rules and
        ' stores the device's style number in the file. Finally, with DefaultSettingsState set, it
        ' uploads settings and logic and, if that worked, security.
        If Me.IsConnected Then
            Dim deviceStyleNumber As String = Me.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTime)
            Dim appOption As String = Me.ApplicationOption(deviceStyleNumber)
            ' This makes a new tmp/new file and loads it with default values.
            CreateNewFile(appOption)

            ' Modify the defaults to the values of this device
            ModifyDefaultsToMatchDeviceStyle(deviceStyleNumber)

            Dim retVal As Boolean = True
            retVal = retVal AndAlso CustomAppRules.UpdateStyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsFile)
            StyleNumber(SettingsCollection.SettingCollectionTypeEnum.SettingsFile) = deviceStyleNumber

            ' DefaultSettingsState is raised only around the two uploads and cleared after them.
            Me.ServiceManager.Comm.DeviceInfo.DefaultSettingsState = True
            If retVal AndAlso _serviceManager.EditAllSettings(True) Then
                retVal = _serviceManager.EditAllSecurity
            Else
                retVal = False
            End If

            Me.ServiceManager.Comm.DeviceInfo.DefaultSettingsState = False

        End If

    End Sub

    Protected Overridable Sub CommUploadAllWithOutAdminCommand()
        ' The default-credentials flag brackets both uploads. Security is uploaded even when the
        ' settings upload failed.
        If Me.IsConnected Then
            ' Set the flag that indicates we want to try the default usernames and passwords first in log into the device.
            _serviceManager.Comm.DeviceInfo.TryDefaultUsernamePasswordFirst = True

            _serviceManager.EditAllSettings(True)

            _serviceManager.EditAllSecurity()

            ' Unset the flag.
            _serviceManager.Comm.DeviceInfo.TryDefaultUsernamePasswordFirst = False
        End If
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Imports the certificate file that is used for TLS/SSL communications.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


    Protected Overridable Sub CommCertificateUpload()

        ' The controller does its own work from Init; nothing comes back here.
        Dim certificateUpload As New CertificateUploadController()
        certificateUpload.Init(Me)

    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'Removes the certificate file that is used for TLS/SSL communications.
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

    Protected Overridable Sub CommCertificateRemove()
        ' Proceeds only on OK. The real-time service is paused for the whole removal and restored
        ' to its prior state in Finally.
        If MessageBox.Show("Do you want to remove the Certificates from the device?", "Remove Certificate", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.OK Then
            Dim certAuthoritiesIndex As UInteger = 0
            Dim serverKeyIndex As UInteger = 0
            Dim clientKeyIndices As List(Of UInteger) = Nothing
            Dim certNotRemoved As Boolean = True
            Dim emptyCertificate() As Byte = New Byte(0) {}
            Dim certType As Communications.IConnection.CertType

            Dim priorState As Boolean = _serviceManager.PauseRealTimeService
            _serviceManager.PauseRealTimeService = True
            Try
                ' Asks the connection for the certificate key indices. Each failure path below
                ' throws, so the Catch shows one error message for all of them.
                If _serviceManager.Comm.Connection.GetSecurityKeys(certType, certAuthoritiesIndex, serverKeyIndex, clientKeyIndices) Then
                    ' Each client key is overwritten with a one-byte empty certificate. The first
                    ' failed send stops the loop and sets certNotRemoved to False, which skips the
                    ' server and authority steps.
                    For Each clientKeyIndex As UInteger In clientKeyIndices
                        ' Remove all the certificates with empty value
                        If SendFile(clientKeyIndex.ToString(), emptyCertificate) = False Then
                            certNotRemoved = False
                            Exit For
                        End If
                    Next
                    ' The server key is cleared next and the certificate authorities last. Only
                    ' that final send requests a save, plus an activate when
                    ' CommCertficateRequiresActivate says so. Success disconnects from the device.
                    If certNotRemoved And SendFile(serverKeyIndex.ToString(), emptyCertificate) Then
                        If certNotRemoved And SendFile(certAuthoritiesIndex.ToString(), emptyCertificate, , , True, CommCertficateRequiresActivate()) Then

                            MessageBox.Show("Certificate Removed Successfully. IXSATROPlus will disconnect from the device.", "Remove Certificate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            _serviceManager.ForceDisconnect("User closed the connection To device.", True, False, True)

                        Else
                            Throw New System.Exception
                        End If

                    Else
                        Throw New System.Exception
                    End If
                Else
                    Throw New System.Exception
                End If

            Catch ex As Exception
                MessageBox.Show("Error occurred.  Certificate was not removed.", "Remove Certificate", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                log.Error(ex)
            Finally
                _serviceManager.PauseRealTimeService = priorState
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Allows the application to override whether IED needs an activate for Certificate operations or not. In the IED application, the setting certificates 
    ''' cannot be saved without an activate.
    ''' </summary>
    ''' <returns>By default, it returns True.</returns>
    ''' <remarks></remarks>
    Protected Overridable Function CommCertficateRequiresActivate() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Empty hook that CommUploadFactoryDefaultsCommand calls after the defaults load, so a plug-in
    ''' can adapt them to the device's style number.
    ''' </summary>
    Protected Overridable Sub ModifyDefaultsToMatchDeviceStyle(deviceStyleNum As String)

    End Sub

    ''' <summary>
    ''' A pending logic diagram is saved first, then CheckLogicPLCCCNumber must succeed before all
    ''' logic is uploaded.
    ''' </summary>
    Protected Overridable Sub CommUploadLogicCommand(Optional settingsAndLogic As Boolean = False)
        ' This shell command handler handles two menu options; upload logic, upload settings and logic.
        If IsConnected Then

            ' Save any pending logic diagram changes before uploading.
            CheckLogicSaveStatus()

            If CheckLogicPLCCCNumber() Then
                _serviceManager.EditAllLogic()
            End If
        End If
    End Sub

    Public Overridable Sub CommDownloadSecurityCommand()
        If Me.IsConnected Then
            _serviceManager.ReadAllSecurity()
        End If
    End Sub

    Public Overridable Sub CommUploadSecurityCommand()
        If Me.IsConnected Then
            _serviceManager.EditAllSecurity()
        End If
    End Sub

    ''' <summary>
    ''' Works only when the derived class implements IEthernetApp; otherwise it just logs.
    ''' </summary>
    Protected Sub CommConfigureEthernet()

        ' First check to see if the application specific object implements the IEthernet Interface.  
        ' This would have been done in the App specific library by setting the EthernetController property to an object that implements the IEthernet interface.  

        If TypeOf Me Is IEthernetApp Then
            Dim ethernetCntrl = DirectCast(Me, IEthernetApp)

            Dim Ethernet As New EthernetController()
            Ethernet.Initialize(ethernetCntrl, Me.MainMDIViewController.View)
        Else
            log.Verbose("This plugin does not implement the IEthernet interface")
        End If

    End Sub

    ''' <summary>
    ''' Refuses while connected through a method missing from the firmware-upload connection list.
    ''' When not connected the check is skipped, and after a 500 ms delay the package controller
    ''' starts in style-upgrade mode.
    ''' </summary>
    Protected Overridable Sub CommUpgradeStyleNumberCommand()
        ' First make sure that we are connected via serial or USB connections.
        If Me.IsConnected AndAlso Array.IndexOf(BaseConnectionController.GetConnectMethodsList(ProgramData.ConnListFirmwareUpload), _
                                                _serviceManager.Comm.Connection.ConnMethod) <= -1 Then
            ' Connected via an unsupported method, show the message
            Dim connString As String = BaseConnectionController.ConvertEnumToString(_serviceManager.Comm.Connection.ConnMethod, _
                                                                                    ProgramData.CommSettings.IsUsbViaSerial)
            CustomMessageBoxController.ShowMessage(String.Format(ml_string(4663, "Device Style Upgrade not available while connected via {0}"), connString), _
                                                   String.Empty, _
                                                   ml_string(4664, "Device Style Upgrade Cancelled"), _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Exclamation, _
                                                   False, True)
            Exit Sub
        End If

        ' Allow a little delay - for some cases the firmware transfer could fail
        _serviceManager.DoDelayWithSleepOption(500, False)

        _serviceManager.FileTransferManager.LaunchPackageController(BasePackageController2.PackageModes.StyleUpgrade)

    End Sub

    ''' <summary>
    ''' Same connection check as the style upgrade, followed by a Yes/No warning. Any answer other
    ''' than No launches the package controller in firmware mode.
    ''' </summary>
    Protected Overridable Sub CommUploadDeviceFilesCommand()

        ' First make sure that we are connected via a serial or usb connections.
        If Me.IsConnected AndAlso Array.IndexOf(BaseConnectionController.GetConnectMethodsList(ProgramData.ConnListFirmwareUpload), _
                                                _serviceManager.Comm.Connection.ConnMethod) <= -1 Then
            ' Connected via an unsupported method, show the message
            Dim connString As String = BaseConnectionController.ConvertEnumToString(_serviceManager.Comm.Connection.ConnMethod, _
                                                                                    ProgramData.CommSettings.IsUsbViaSerial)
            CustomMessageBoxController.ShowMessage(String.Format(ml_string(1201, "Device File Upload not available while connected via {0}"), connString), _
                                                   String.Empty, _
                                                   ml_string(714, "Device File Upload Cancelled"), _
                                                   MessageBoxButtons.OK, _
                                                   MessageBoxIcon.Exclamation, _
                                                   False, True)

            Exit Sub
        End If

        Dim response As DialogResult = CustomMessageBoxController.ShowMessage(ml_string(1291, "Be sure you have saved a copy of the device settings before proceeding.  This process will load defaults and erase all user settings in the device.  Do you wish to continue?"),
                                               String.Empty,
                                               ml_string(1292, "Settings File Available?"),
                                               MessageBoxButtons.YesNo,
                                               MessageBoxIcon.Question,
                                               False, True)

        If response <> Windows.Forms.DialogResult.No Then

            ' Allow a little delay - for some cases the firmware transfer could fail
            _serviceManager.DoDelayWithSleepOption(500, False)

            _serviceManager.FileTransferManager.LaunchPackageController(BasePackageController2.PackageModes.Firmware)

        End If

    End Sub

    Protected Overridable Sub CopySettingsGroupCommand()
        Dim scopyController As New CopySettingsGroupController
        scopyController.Initialize(Me)
    End Sub

#Region "CI shell command handlers"

    ''' <summary>
    ''' Handler for the service manager's SavingRTSetting event. It converts the raw bytes to text
    ''' by way of hex, using the screen object's data type, and stores the result under the key. An
    ''' unknown key or a missing screen object stops the save. For real-time data these cases and
    ''' exceptions are not logged; for file data they are.
    ''' </summary>
    Protected Overridable Sub SaveSetting(ByVal address As String, ByVal value() As Byte, ByVal isRealTimeSetting As Boolean)
        Try
            ' Convert from the key to setting name
            If Not Dac.SettingKeys.ContainsKey(address) Then
                Dim msg As String = String.Format("Error Saving Setting, Invalid Key: {0}", address)
                If Not isRealTimeSetting Then log.Info(msg)
                Exit Try
            End If

            Dim objectID As String = Dac.SettingKeys(address).ObjectId
            Dim workObject As ScreenObjectCollection.ScreenObjectItem = Dac.ScreenObjects(objectID, Me.ActiveCCData)
            If (workObject Is Nothing) Then
                Dim msg As String = String.Format("Error Saving Setting, Invalid Object ID: {0}.  No workobject exists", objectID)
                If Not isRealTimeSetting Then log.Info(msg)
                Exit Try
            End If

            Dim settingName As String = workObject.SettingName
            Dim dataType As DeviceDataType = workObject.SettingDataType

            ' The bytes become a hex string first, and ConvertHexToAscii then interprets that
            ' string according to dataType.
            Dim settingValue As String = BinaryUtils.ConvertHexToAscii(BinaryUtils.ByteArrayToHex(value, False), dataType, True)

            If isRealTimeSetting Then
                Dim updateTreeViews As Boolean = False
                ' The comparison happens before saving, since afterward the old device ID would
                ' already be overwritten.
                If settingName = DeviceIDSettingName AndAlso Dac.RTSettings(settingName).Data <> settingValue Then
                    ' Unit data became stale, so flag to update the shell window after the setting is applied
                    updateTreeViews = True
                End If

                ' Lets a plug-in change the value before it is stored; this class returns it
                ' unchanged.
                settingValue = PreSaveRTSettingCheck(settingName, settingValue)

                SaveSettingByKey(address, settingValue, SettingsCollection.SettingCollectionTypeEnum.RealTime)

                ' The caption is refreshed after the save, so it shows the new device ID.
                If updateTreeViews Then SetMainFormCaption()
            Else
                SaveSettingByKey(address, settingValue, SettingsCollection.SettingCollectionTypeEnum.SettingsFile)
            End If

        Catch ex As Exception
            If Not isRealTimeSetting Then
                log.ErrorFormat("Key: {0}, Value: {1}; {2}", address, BinaryUtils.ByteArrayToHex(value, False), ex.Message)
                log.Error(ex)
            End If
        End Try
    End Sub

    Protected Overridable Function PreSaveRTSettingCheck(settingName As String, value As String) As String
        Return value
    End Function

    ''' <summary>
    ''' Reacts only to the device ID setting, from either collection, by refreshing the tree views.
    ''' The blank check keeps a plug-in without a device ID setting from matching an empty name.
    ''' </summary>
    Protected Overridable Sub SettingChanged(settingName As String, isRealTimeSetting As Boolean)
        'If the device ID changed due to a realtime or setting changed value
        If Not String.IsNullOrWhiteSpace(Me.DeviceIDSettingName) AndAlso settingName = DeviceIDSettingName Then
            Using log.VerboseCall()
                UpdateTreeViews()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Each of the three file-transfer commands sets PauseRealTimeService to False after the
    ''' transfer returns.
    ''' </summary>
    Protected Overridable Sub TestUploadFileCommand()
        ' Choose file and send a single file to the device.
        _serviceManager.FileTransferManager.TransferFile(FileTransferManager.FileTransferType.UploadUnknownFile)

        _serviceManager.PauseRealTimeService = False
    End Sub

    Protected Overridable Sub TestDownloadFileCommand()
        ' Choose file and receive a single file from the device.
        _serviceManager.FileTransferManager.TransferFile(FileTransferManager.FileTransferType.DownloadUnknownFile)

        _serviceManager.PauseRealTimeService = False
    End Sub

    Protected Overridable Sub UploadRemoteModuleFirmwareCommand()
        ' Choose file and send the file to the firmware upgrade command on the Remote Module.
        _serviceManager.FileTransferManager.TransferFile(FileTransferManager.FileTransferType.RMFirmwareUpgrade)

        _serviceManager.PauseRealTimeService = False
    End Sub

    ''' <summary>
    ''' PauseRealTimeService is cleared in Finally, so it is reset even when the comparison setup
    ''' throws.
    ''' </summary>
    Protected Overridable Sub CompareSettingsCommand()
        Try
            Dim sc As New SettingsCompareSetupController
            sc.Initialize(Me)
        Catch ex As Exception
            log.Error(ex)
        Finally
            _serviceManager.PauseRealTimeService = False
        End Try

    End Sub

#End Region

    Protected Overridable Sub InitSpecialRTThreadDelaysMs()

    End Sub

    ''' <summary>
    ''' Creates the list on first use, so TestMethods stays Nothing until a test is added.
    ''' </summary>
    Protected Sub AddAppSpecificTest(test As EventsController.AppSpecificTest)
        If _appSpecificTests Is Nothing Then _appSpecificTests = New List(Of EventsController.AppSpecificTest)
        _appSpecificTests.Add(test)
    End Sub


    Protected Sub MainView_Closing(ByVal e As System.ComponentModel.CancelEventArgs)
        RaiseEvent MainFormClosing(e)
    End Sub

    ''' <summary>
    ''' Handler for the MDI view's activation. It reports comms validity, logic enabling and the
    ''' number of setting groups to the shell.
    ''' </summary>
    Protected Sub MainView_Activated()
        RaiseEvent MainFormActivated(_serviceManager.IsValidComms, ProgramData.LogicIsEnabled, NUM_SETTING_GROUPS)
    End Sub

    ''' <summary>
    ''' Runs when the service manager asks for the real-time settings to be cleared. Under the
    ''' collection's lock, defaults are reloaded from the database. The default collection's CC data
    ''' and style number are then copied into the real-time collection so the two agree.
    ''' </summary>
    Protected Sub ClearRTSettings() Handles _serviceManager.ClearRTSettings
        ' Holding SyncRoot keeps other code that locks the same root from reading the collection
        ' halfway through the reload.
        SyncLock _dac.RTSettings.SettingItems.SyncRoot
            Using db As New MainDatabase(DatabaseFileNamenPath)
                _dac.RTSettings.LoadDefaultRealTimeSettings(db)

                ' We do not automatitally upload the settings to th device, cause the device is supposed to be in sync with the database, settingscollection rtsettings. will be updated here so that devic eis not offset with the database for reconnect cases. but in the rare cases of disconnect, the user will have to reset settings if needed. 

                ' 1- Update the CCData
                Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime) = Me.ActiveCCData

                ' 2- Update the style number
                Me.StyleNumber(SettingsCollection.SettingCollectionTypeEnum.RealTime) = Me.StyleNumber

            End Using
        End SyncLock


    End Sub

    Protected Sub CloseMainMdiView()
        MainMDIViewController.CloseMainMDIView()
    End Sub


    ''' <summary>
    ''' When an upgrade file for this device and program CC is found, its path, data-file version
    ''' and device list are stored in ProgramData; otherwise ProgramData is left as it was.
    ''' </summary>
    Protected Sub CheckForUpgradeFiles()
        Dim fileStatus As New UpgradeFileStatus

        If fileStatus.CheckForUpgradeFiles(ProgramData.DeviceName, ProgramData.ProgramCC) Then

            ProgramData.UpgradeFileExists = True
            ProgramData.UpgradeFileName = fileStatus.UpgradeFileNameAndPath
            ProgramData.UpgradeDataFileVersion = fileStatus.UpgradeDataFileVersion
            'Get the list of devices to be upgraded from file to a flatt list of devices 
            'This is used in device files uppload menu_item
            ProgramData.UpgradeFileDetails = fileStatus.GetUpgradeDeviceData(ProgramData.UpgradeFileName, ProgramData.ProgramCC.ToString)

        End If
        fileStatus = Nothing
    End Sub

    ''' <summary>
    ''' Reads DefaultRTSettings rows flagged CustomReadItem = 1 and keeps those whose CC range
    ''' includes the real-time CC data. Each kept setting's key and data type are added to the two
    ''' lists at matching positions. Any error clears both lists, so callers get either all matches
    ''' or none.
    ''' </summary>
    Protected Overridable Sub GetCustomRealTimeKeys(ByVal customReadKeys As List(Of String), ByVal customReadDataTypes As List(Of DeviceDataType)) Implements IApplication.GetCustomRealTimeKeys

        Using db As New MainDatabase(DatabaseFileNamenPath)

            With db
                Try
                    Dim columnList() As String = {"SettingName", "CustomReadCCRange"}
                    Using rs As IDataReader = .ReadData(.ReadFieldsFromTableWhereCommand(columnList, "DefaultRTSettings", "CustomReadItem = 1"))
                        While rs.Read
                            Dim settingName As String = rs("SettingName").ToString
                            Dim ccRange As String = rs("CustomReadCCRange").ToString

                            If CustomAppRules.CCIsIncludedInCCField(ccRange, Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime), "") Then
                                ' Both lookups resolve the same screen object for the real-time CC
                                ' data. An unknown setting name throws, which empties both lists.
                                Dim settingKey As String = Me.Dac.ScreenObjects.Item(Me.Dac.SettingNames.Item(settingName).ObjectId, Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime)).SettingKey
                                Dim settingDataType As DeviceDataType = Me.Dac.ScreenObjects.Item(Me.Dac.SettingNames.Item(settingName).ObjectId, Me.ActiveCCData(SettingsCollection.SettingCollectionTypeEnum.RealTime)).SettingDataType

                                customReadKeys.Add(settingKey)
                                customReadDataTypes.Add(settingDataType)
                            End If
                        End While
                    End Using

                    log.Verbose("Successfully read the Custom Real Time Keys from the database.")
                Catch ex As Exception
                    log.Error("Error reading the Custom Real Time Keys from the database.")
                    log.Error(ex)
                    customReadKeys.Clear()
                    customReadDataTypes.Clear()
                End Try

            End With

        End Using

    End Sub

    ''' <summary>
    ''' Saves the open logic diagram only when it has unsaved changes.
    ''' </summary>
    Protected Sub CheckLogicSaveStatus()
        Dim logicview As ILogicView = MainMDIViewController.View.GetOpenLogicView

        ' Check if we need to save before running logic
        If Not logicview Is Nothing AndAlso logicview.IsLogicDiagramModified Then
            ' Try to save the logic now
            logicview.SaveLogicDiagram()
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the custom app rules; a False result stops the logic upload.
    ''' </summary>
    Protected Function CheckLogicPLCCCNumber() As Boolean
        Return CustomAppRules.UpdateToLatestVersion(True, True)
    End Function

    ''' <summary>
    ''' RealTime reads the device collection by key. Every other type uses the name-based read,
    ''' which picks the collection from the screen object.
    ''' </summary>
    Protected Function GetSettingValueByKey(settingKey As String, settingType As SettingsCollection.SettingCollectionTypeEnum) As String
        Dim settingValue As String

        If settingType = SettingsCollection.SettingCollectionTypeEnum.RealTime Then
            settingValue = Me.GetRTSettingValueByKey(settingKey)
        Else
            settingValue = Me.GetSettingValueByKey(settingKey)
        End If

        Return settingValue
    End Function

#Region "Event Handlers for Specific Screens"

#Region "IServiceManager Handlers"

    ''' <summary>
    ''' Refreshes the active screen without logic or group changes, then the tree views, before
    ''' telling listeners. ConnectionStateChanged(False) is raised ahead of ConnectionDestroyed.
    ''' </summary>
    Private Sub ConnectionDestroyed_Handler(e As Communications.DisconnectedEventArgs) Handles _serviceManager.ConnectionDestroyed
        RefreshActiveSettingsScreen(False, False)

        UpdateTreeViews()
        RaiseEvent ConnectionStateChanged(False)
        RaiseEvent ConnectionDestroyed(e)
    End Sub

    Private Sub ConnectingToDevice_Handler() Handles _serviceManager.ConnectingToDevice
        RaiseEvent ConnectingToDevice()
    End Sub

    Private Sub DeviceConnected_Handler(e As Communications.ConnectedEventArgs) Handles _serviceManager.DeviceConnected
        RaiseEvent ConnectionStateChanged(True)
        RaiseEvent ConnectionCreated(e)
    End Sub

#End Region

    ''' <summary>
    ''' When a TCP/IP or USB connected unit's cable is physically disconnected, the registered metering connection 
    ''' maintains the session by immediately trying to reconnect to the unit. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _serviceManager_DeviceConnectionCreated(sender As Object, e As System.EventArgs) Handles _serviceManager.DeviceConnectionCreated
        ' Reconnects the registered metering every time the service manager reports a created
        ' connection.
        RegisteredMeterController.Connect()
    End Sub

    ''' <summary>
    ''' Shuts down the chained meter connection, when user initiates shutdown.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _serviceManager_DisconnectRequestedByUser() Handles _serviceManager.DisconnectRequestedByUser
        log.Verbose("_serviceManager_DisconnectRequestedByUser:  Reset Registered Metering")
        RegisteredMeterController.Reset()
    End Sub

    ''' <summary>
    ''' Handles the closing of the main MDI form.
    ''' </summary>
    ''' <param name="e">EventArgs for the closing form.</param>
    ''' <remarks>If the form closing is not cancelled, it performs, destroy the service manager, DAC, and mainMDI view controller</remarks>
    Private Sub MainMDIView_Closing(ByVal e As System.ComponentModel.CancelEventArgs)
        'Perform event initialized in the form controller.
        MainView_Closing(e)
        ' Shutdown continues only if no listener cancelled. The service manager and MDI controller
        ' are destroyed first, then this object's own references, and last the derived class's
        ' objects.
        If Not e.Cancel Then
            ' Remove all device events
            Me.ServiceManager.Destroy()
            MainMDIViewController.Destroy()
            log.InfoFormat("{0} closing...", ProgramData.DeviceName)
            Destroy()

            ' Destroy objects created in the lower layer objects
            DestroyObjects()
        End If
    End Sub

    ''' <summary>
    ''' Validates the box being edited (the view's most deeply nested active control) and the controls holding it up
    ''' to the view, as ContainerControl.Validate does; Mono leaves Validate undone, so their Validating and Validated
    ''' are raised through Mono's Control.FireValidating and FireValidated (elsewhere the Validate call after this does
    ''' it). Greyed and untouched boxes are not checked. False when a Validating handler refuses the value.
    ''' </summary>
    Private Shared Function ValidateActiveControl(ByVal view As ContainerControl) As Boolean
        ' Looks up non-public instance methods by name. Where Control has no such methods, the
        ' function returns True at once and the Validate call that follows does the work.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim fireValidating As Reflection.MethodInfo = GetType(Control).GetMethod("FireValidating", flags)
        Dim fireValidated As Reflection.MethodInfo = GetType(Control).GetMethod("FireValidated", flags)
        If fireValidating Is Nothing OrElse fireValidated Is Nothing Then Return True

        ' Descends through nested containers to the innermost active control, for example a text
        ' box inside an address control inside the view.
        Dim box As Control = view.ActiveControl
        While TypeOf box Is ContainerControl AndAlso DirectCast(box, ContainerControl).ActiveControl IsNot Nothing
            box = DirectCast(box, ContainerControl).ActiveControl
        End While
        ' Then walks up through each parent until the view itself, so the box and every container
        ' holding it are validated, innermost first. A control with CausesValidation off is
        ' skipped, but its parents are still checked.
        While box IsNot Nothing AndAlso box IsNot view
            If box.CausesValidation Then
                Dim args As New CancelEventArgs()
                fireValidating.Invoke(box, New Object() {args})
                ' A refusing Validating handler stops the walk at once, so Validated is not raised
                ' for that control or its parents.
                If args.Cancel Then Return False
                fireValidated.Invoke(box, Nothing)
            End If
            box = box.Parent
        End While
        Return True
    End Function

    ''' <summary>
    ''' Sets the wait cursor and forces a repaint, so the cursor appears before a long command
    ''' blocks the UI thread.
    ''' </summary>
    Private Sub StartProcessShellCommand()
        If Not Me.MainMDIViewController Is Nothing AndAlso Not Me.MainMDIViewController.View Is Nothing Then
            Me.MainMDIViewController.View.Cursor = Cursors.WaitCursor
            Me.MainMDIViewController.View.Refresh()
        End If
    End Sub

    Private Sub FinishProcessShellCommand()
        If Not Me.MainMDIViewController Is Nothing AndAlso Not Me.MainMDIViewController.View Is Nothing Then
            Me.MainMDIViewController.View.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Worker run by the WaitView. It unpacks the object array built in the status-view branch
    ''' below (send args, description, skip flag, save flag, in that order), sends with the wait
    ''' form as owner, and always closes the form through closeFormDelegate.
    ''' </summary>
    Private Sub SendDataToDevice(ByVal closeFormDelegate As WaitView.CloseFormDelegate, ByVal statusView As IStatusView, ByVal state As Object)
        Try
            Dim [paramArray]() As Object = CType(state, Object())
            Dim sendArgs As SendDataEventArgs = CType([paramArray](0), SendDataEventArgs)
            Dim description As String = CType([paramArray](1), String)
            Dim skipIfInvalidAccess As Boolean = CType([paramArray](2), Boolean)
            Dim requestSave As Boolean = CType([paramArray](3), Boolean)

            SendDataToDevice(DirectCast(statusView.ThisForm, ContainerControl), sendArgs, description, skipIfInvalidAccess, requestSave)

        Catch ex As Exception
            log.Error(ex)
        Finally
            closeFormDelegate()
        End Try
    End Sub

    Private Sub SendDataToDevice(ByVal sendArgs As SendDataEventArgs, ByVal owner As ContainerControl, ByVal description As String, ByVal showStatusView As Boolean, sendWhileNotInLiveMode As Boolean, skipIfInvalidAccess As Boolean, requestSave As Boolean, displayErrorMessage As Boolean)
        Try

            ' And does not short-circuit, so IsValidComms is read even when the first part is
            ' False; the outcome is the same as with AndAlso.
            If (sendWhileNotInLiveMode OrElse Me.IsLiveMode) And Me.ServiceManager.IsValidComms Then
                ' Try to send data in realtime on the current communications channel and settings group
                sendArgs.ErrorMessage = String.Empty

                If showStatusView Then
                    Using sv As New WaitView

                        ' The element order must match the unpacking in the worker overload above.
                        Dim params() As Object = {sendArgs, description, skipIfInvalidAccess, requestSave}
                        sv.Initialize(ml_string(311, "Sending Setting to Device, Please Wait..."), _
                                      ml_string(312, "Sending Setting to Device"), _
                                      ml_string(135, "(Please Wait...)"), _
                                      False, _
                                      100, _
                                      1, _
                                      True, _
                                      AddressOf SendDataToDevice, _
                                      params, _
                                      False)

                        ' ShowDialog blocks until the worker calls closeFormDelegate.
                        sv.ShowDialog(owner)
                    End Using
                Else
                    SendDataToDevice(owner, sendArgs, description, skipIfInvalidAccess, requestSave)
                End If

            Else
                sendArgs.Success = False ' Fail if not able to send data in realtime
            End If

        Catch ex As Exception
            log.Error(ex)
        Finally
            ' Interpret the response and display error message if needed.
            HandleResponse(owner, sendArgs, description, displayErrorMessage)
        End Try
    End Sub

    ''' <summary>
    ''' Checks access before sending: the highest write level over all keys is required. With
    ''' skipIfInvalidAccess, an insufficient user silently skips the send and Success is left as it
    ''' was. Otherwise the user is prompted until the level is met or the prompt fails.
    ''' </summary>
    Private Sub SendDataToDevice(ByVal owner As ContainerControl, ByVal sendArgs As SendDataEventArgs, ByVal description As String, ByVal skipIfInvalidAccess As Boolean, ByVal requestSave As Boolean)
        Dim access As ISecurity.AccessLevels = ISecurity.AccessLevels.None

        If sendArgs.Count > 1 Then
            ' Multiple keys were used to retrieve the data.
            ' First we need to find the highest level of access needed for each key
            ' Later we will find the highest access level needed for all keys combined
            For Each data As SendDataEventArgs.DeviceData In sendArgs.ToDeviceDataArray()
                ' Math.Max on the enum values keeps the highest level; for example, keys needing
                ' levels 1 and 3 require 3.
                access = Math.Max(GetSettingWriteAccess(data.Key), access)
            Next
        Else
            ' Only one key was used to retrieve the data
            access = Me.GetSettingWriteAccess(sendArgs.ToDeviceDataArray()(0).Key)
        End If

        If skipIfInvalidAccess Then
            ' Only send the data is the current user has enough access
            If Security.Port.ActiveAccess < access Then Exit Sub
        Else
            ' Force user to have proper access (this will prompt for login if needed).
            If Not Security.PromptUntilRequiredAccess(access, ml_string(4662, "Log in"), owner, False, Nothing, Nothing) Then
                sendArgs.Success = False
                Exit Sub
            End If
        End If

        Dim sm As IServiceManager = Me.ServiceManager
        ' All data items go in one request with a 10000 ms wait.
        Dim rp As New RequestParameters(description, sendArgs.ToDeviceDataArray(), 10000, True)
        Dim args As RequestEventArgs = sm.GetNewRequestArgs(rp, True)
        Dim saveArgs As BaseBEProtocol.RequestSaveArgs = Nothing

        ' Outside live mode requestSave is passed straight through. In live mode AutoSave saves,
        ' ActivateOnly activates, and any other LiveModeOperations value (SendOnly) only sends.
        If _isLiveMode Then
            Select Case ProgramData.LiveModeOperation()
                Case IApplication.LiveModeOperations.AutoSave
                    saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, requestSave, False)
                Case IApplication.LiveModeOperations.ActivateOnly
                    saveArgs = New BaseBEProtocol.RequestSaveArgs(False, True, False, False)
                Case Else
                    saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, False, False)
            End Select
        Else
            saveArgs = New BaseBEProtocol.RequestSaveArgs(False, False, requestSave, False)
        End If

        ' Success follows the edit result. Cancelled is copied from the request so HandleResponse
        ' can stay quiet after a user cancel.
        If sm.BaseProtocol.RequestEditKey(args, saveArgs, False, True, owner) Then
            sendArgs.Success = True
        Else
            sendArgs.Success = False
        End If
        sendArgs.Cancelled = args.Cancelled
        ' Records the time of the attempt whether or not it succeeded.
        SettingsLastSent = Now

        saveArgs = Nothing
        args = Nothing
        rp = Nothing
        sm = Nothing
    End Sub

#Region "HandleResponse"
    Private Delegate Sub HandleResponseDelegate(owner As ContainerControl, sendArgs As SendDataEventArgs, description As String, displayErrorMessage As Boolean)

    ''' <summary>
    ''' Re-enters itself on the owner's thread when the owner is a Form that needs Invoke; other
    ''' owners are handled on the calling thread.
    ''' </summary>
    Private Sub HandleResponse(owner As ContainerControl, sendArgs As SendDataEventArgs, description As String, displayErrorMessage As Boolean)
        If TypeOf owner Is System.Windows.Forms.Form Then
            Dim form As System.Windows.Forms.Form = DirectCast(owner, System.Windows.Forms.Form)
            If form.InvokeRequired Then
                form.Invoke(New HandleResponseDelegate(AddressOf HandleResponse), owner, sendArgs, description, displayErrorMessage)
                Exit Sub
            End If
        End If

        ' A message is shown only for a failure with displayErrorMessage set that was not
        ' cancelled. Successes and failures without displayErrorMessage reach the verbose log
        ' branch; a cancelled failure with displayErrorMessage set logs nothing.
        If Not sendArgs.Success AndAlso displayErrorMessage Then
            ' Save error
            If Not sendArgs.Cancelled Then
                MessageBox.Show(owner, _
                                String.Format(ml_string(315, "Error occured while saving setting {0}.  This setting was not saved in the device."), description), _
                                ml_string(316, "Save Setting Error"), _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation, _
                                MessageBoxDefaultButton.Button1)
            End If
        Else
            ' Saved Successfully
            log.VerboseFormat("HandleResponse: {0} = {1}", description, sendArgs.AllValuesToString)
        End If

    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Builds a two-column CSV of every settings-file item that maps to a device-setting screen
    ''' object. For each one it prefers custom export text, then the combo text matching the stored
    ''' data, then the raw data. The SortedList orders the rows by setting name, and they follow the
    ''' header row.
    ''' </summary>
    Private Function ExportSettingsToFile(Optional exportFileName As String = "", Optional suppressMessages As Boolean = False) As Boolean
        Dim success As Boolean = False
        Try
            Dim settingsFileData As SettingsFileData = Me._dac.SettingsFileData

            Dim sl As New SortedList()

            Dim headerRowText As String = String.Format("Name,Data{0}", vbCrLf)
            Dim sb As New StringBuilder()
            sb.Append(headerRowText)

            For Each si As SettingsCollection.SettingItem In settingsFileData.Settings.SettingItems
                Dim sn As String = si.Name
                Try
                    If _dac.SettingNames.ContainsKey(sn) Then
                        Dim sk As String = GetSettingKey(sn)
                        Dim wo As ScreenObjectCollection.ScreenObjectItem = _dac.GetWorkObject(sk, Me.ActiveCCData)
                        With wo
                            If .IsDeviceSetting Then
                                Dim exportTextStr = String.Empty

                                'Check for any custom export data string
                                exportTextStr = GetCustomSettingExportData(si, wo)

                                ' The combo lookup runs only when no custom text was given and the
                                ' combo list has a non-blank first entry. For example, data "1"
                                ' with device data {"0","1"} and program data {"Off","On"} exports
                                ' "On".
                                If String.IsNullOrWhiteSpace(exportTextStr) AndAlso .ComboDeviceData.Length > 0 AndAlso _
                                                    Not String.IsNullOrWhiteSpace(.ComboDeviceData(0)) Then

                                    For i As Integer = 0 To .ComboDeviceData.Length - 1
                                        If si.Data = .ComboDeviceData(i) Then
                                            exportTextStr = .ComboProgramData(i)
                                            Exit For
                                        End If
                                    Next
                                End If

                                'Default to just the device coded data if we could not find a match in the combo program data
                                If String.IsNullOrWhiteSpace(exportTextStr) Then
                                    exportTextStr = si.Data
                                End If

                                ' SortedList.Add throws on a duplicate name. The empty Catch below
                                ' skips that item, as it does for any failure in this loop.
                                sl.Add(sn, exportTextStr)
                            End If

                        End With
                    End If

                Catch

                End Try
            Next

            For Each key As String In sl.Keys
                ' Combo program strings may hold setting references, so each value is expanded
                ' against the settings file before it is written.
                Dim val As String = GetDescFromSettingNameRef(sl(key).ToString, SettingsCollection.SettingCollectionTypeEnum.SettingsFile)
                ' A value containing a comma is wrapped in double quotes, so 1,2 is written as
                ' "1,2" and stays one CSV field.
                If val.Contains(",") Then
                    val = String.Format("{0}{1}{0}", """", val)
                End If
                sb.Append(String.Format("{0},{1}{2}", key, val, vbCrLf))

            Next

            Dim filter As String = ml_string(1237, "Settings File Export (*.csv)")
            Dim title As String = ml_string(1238, "Export Settings To File...")
            Dim exportDefaultExtension As String = ".csv"
            ' CreateTextFile receives the caller's file name, a csv filter, the miscellaneous MRU
            ' folder and the suppress flag, and its result is this method's result. Exceptions
            ' propagate to ExportToFileCommand.
            success = FileUtils.CreateTextFile(sb.ToString, _
                                               exportFileName, _
                                               String.Format("{0}|*.csv", filter), _
                                               1, _
                                               title, _
                                               Me.GetMRUPath(DeviceMRUList.KeyTypes.MiscellaneousFiles), _
                                               suppressMessages, _
                                               exportDefaultExtension)

        Catch ex As Exception
            success = False
            Throw
        End Try
        Return success
    End Function

    Private Sub AutoExportMetering()
        Dim amController As New AutoExportMeteringController
        amController.initialize(Me, Me.MainMDIViewController.View)
    End Sub

    ''' <summary>
    ''' Single read path behind the public getters. It picks the real-time or settings-file
    ''' collection and wraps it with Synchronized. Byte and Word values use the numeric getter with
    ''' the "*EMPTY*" argument; everything else uses the string getter.
    ''' </summary>
    Private Function GetSettingValue(ByVal settingName As String, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum, ByVal valueType As DeviceDataType) As String
        Dim settingValue As String = String.Empty
        Dim sc As SettingsCollection = Nothing

        If dataType = SettingsCollection.SettingCollectionTypeEnum.RealTime Then
            sc = SettingsCollection.Synchronized(_dac.RTSettings)
        Else
            sc = SettingsCollection.Synchronized(_dac.SettingsFileData.Settings)
        End If

        Select Case valueType
            Case DeviceDataType.Byte, DeviceDataType.Word
                settingValue = sc.GetNumericSetting(settingName, "*EMPTY*")
            Case Else
                settingValue = sc.GetSetting(settingName)
        End Select

        Return settingValue
    End Function

    ''' <summary>
    ''' Single write path behind the public setters. Byte and Word go through the numeric save and
    ''' everything else through the string save. RealTime writes to the real-time collection; every
    ''' other type writes to the settings file.
    ''' </summary>
    Private Sub SaveSetting(ByVal settingName As String, ByVal newData As String, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum, ByVal valueType As DeviceDataType)
        Select Case valueType

            Case DeviceDataType.Byte, DeviceDataType.Word
                If dataType = SettingsCollection.SettingCollectionTypeEnum.RealTime Then
                    _dac.RTSettings.SaveNumericSetting(settingName, newData)
                Else
                    _dac.SettingsFileData.Settings.SaveNumericSetting(settingName, newData)
                End If

            Case Else
                If dataType = SettingsCollection.SettingCollectionTypeEnum.RealTime Then
                    _dac.RTSettings.SaveSetting(settingName, newData)
                Else
                    _dac.SettingsFileData.Settings.SaveSetting(settingName, newData)
                End If

        End Select


    End Sub

    ''' <summary>
    ''' MRU folders are kept per device name, so each device remembers its own folders.
    ''' </summary>
    Public ReadOnly Property GetMRUPath(ByVal type As DeviceMRUList.KeyTypes) As String Implements IApplication.GetMRUPath
        Get
            Return DeviceMRUList.GetMRUPath(ProgramData.DeviceName, type)
        End Get
    End Property

    Public Sub UpdateMRUPath(ByVal type As DeviceMRUList.KeyTypes, ByVal path As String) Implements IApplication.UpdateMRUPath
        DeviceMRUList.UpdateMRUPath(ProgramData.DeviceName, type, path)
    End Sub

    Public Overridable Function EnableAllMeteringControls() As Boolean Implements IApplication.EnableAllMeteringControls
        Return False
    End Function

    Public Sub RefreshAutoGenDatabase()
        Using db As New MainDatabase(DatabaseFileNamenPath)
            _autoGenViews.LoadAutoGenViews(db, DatabaseStrings)

            _autoGenControllers.LoadAutoGenControllers(db)
        End Using

    End Sub

    ''' <summary>
    ''' Re-runs the DAC initialization with the same arguments Initialize uses.
    ''' </summary>
    Public Sub RefreshBaseDAC()
        _dac.InitializeBaseDac(DatabaseFileNamenPath, DatabaseStrings, Me, True, ProgramData.HasBinaryPoints)
    End Sub

#Region "Connection Handlers"

    ''' <summary>
    ''' Handles the event that fires when the connection state changes.
    ''' Resets the title text of the main MDI view (connected/disconnected).
    ''' </summary>
    ''' <param name="connectionIsOpen">Boolean that represents whether or not a device is connected.</param>
    ''' <remarks>If the device is connected, it clears the device ID realtime setting.</remarks>
    Private Sub BaseDomain_ConnectionStateChanged(connectionIsOpen As Boolean) Handles Me.ConnectionStateChanged
        ' Runs for both states once the main view exists. While connected, the real-time device ID
        ' is blanked before the caption is rebuilt, so the caption shows no ID until the device
        ' supplies one again.
        If Not MainMDIViewController.View Is Nothing Then
            If IsConnected AndAlso _dac.RTSettings.ContainsKey(DeviceIDSettingName) Then _dac.RTSettings(DeviceIDSettingName).Data = String.Empty

            SetMainFormCaption()
        End If
    End Sub

#End Region

#Region "Settings Collection handlers"

    ''' <summary>
    ''' This subroutine will unsub from the settings collection object changed event and then resub to the settingchangedhandler handler.
    ''' </summary>
    ''' <remarks>Only one event can be unsubbed from at a time as there are two setting collections.</remarks>
    Private Sub InitializeSettingCollectionHandlers()

        ' Requires both collections to exist; otherwise nothing is hooked. Handlers are removed
        ' first, so the repeated calls from Initialize, InitSettingsFileData and OpenFile never
        ' leave a handler attached twice.
        If Not _dac.RTSettings Is Nothing AndAlso _
            Not _dac.SettingsFileData Is Nothing AndAlso _
            Not _dac.SettingsFileData.Settings Is Nothing Then

            RemoveSettingCollectionHandlers()

            AddHandler _dac.RTSettings.SettingChanged, AddressOf RTSettingChangedHandler
            AddHandler _dac.SettingsFileData.Settings.SettingChanged, AddressOf SettingChangedHandler

        End If

    End Sub

    ''' <summary>
    ''' This removes the event subscription for both of the settings collection objects.
    ''' </summary>
    ''' <remarks>Used when needing to resubscribe after destroying the collection objects.</remarks>
    Private Sub RemoveSettingCollectionHandlers()
        ' RemoveHandler for a handler that is not attached does nothing, so this causes no error
        ' before the first AddHandler.
        RemoveHandler _dac.RTSettings.SettingChanged, AddressOf RTSettingChangedHandler
        RemoveHandler _dac.SettingsFileData.Settings.SettingChanged, AddressOf SettingChangedHandler
    End Sub

    ''' <summary>
    ''' This event handler is registered with the RT SettingsCollection object.  When a setting change is made to a RT setting,
    ''' the RT SettingsCollection will fire a SettingChanged event, which will call this method for processing.
    ''' </summary>
    ''' <param name="sender">The RT settingscollection object.</param>
    ''' <param name="settingName">The name of the setting.</param>
    ''' <remarks>Will call the RT setting change virtual method</remarks>  
    Private Sub RTSettingChangedHandler(sender As Object, settingName As String)
        SettingChanged(settingName, True)
    End Sub

    ''' <summary>
    ''' This event handler is registered with the SettingsFile SettingsCollection object.  When a setting change is made to a
    ''' settingsfile setting, the settingsfile SettingsCollection will fire a SettingChanged event, which will call this method 
    ''' for processing.
    ''' </summary>
    ''' <param name="sender">The settingsfile settingscollection object.</param>
    ''' <param name="settingName">The name of the setting.</param>
    ''' <remarks>Will call the settingcollection setting change virtual method</remarks>
    Private Sub SettingChangedHandler(sender As Object, settingName As String)
        SettingChanged(settingName, False)
    End Sub

#End Region

End Class
