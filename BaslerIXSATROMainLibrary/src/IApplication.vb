' Declares what a device application offers its screens, controllers and services: read-only
' descriptors (program data, security, rules, database strings, limits), setting lookup by name,
' key, control or screen object, saving and sending values to the device, creating and registering
' views and controllers, and events for connection, view and setting-group changes. Several
' members take a SettingCollectionTypeEnum to choose between settings-file and real-time data.
' TreeReportBuilder uses it in a fixed order: CreateController, then InitializeController with the
' same controller and load type, then SettingGroup(False) per group, restoring the old group
' afterwards.
Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.AutoGenLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities
Imports Basler.IXSATRO.LogicLibrary2
Imports System.Text

''' <summary>
''' A device application (the plug-in's domain, a BaseDomain) as its screens, controllers and
''' services use it.
''' </summary>
Public Interface IApplication

    ''' <summary>
    ''' English is 0 and Metric is 1. Imperial, US, EnglishUnits, Standard and F are aliases of 0,
    ''' so each compares equal to English, and Primary shares None's -1. Because several names share
    ''' a value, ToString or the debugger may show any one of the aliases.
    ''' </summary>
    Enum SystemUnitModes
        English
        Metric
        ' Names the plug-ins use for the same two modes.
        Imperial = English
        US = English
        EnglishUnits = English
        Standard = English
        F = English
        ' No unit system (before one is known).
        None = -1
        Primary = None
    End Enum

    ''' <summary>How a setting sent in live mode is committed on the device.</summary>
    Enum LiveModeOperations
        ''' <summary>Each sent setting is saved (no activate).</summary>
        AutoSave
        ''' <summary>Each sent setting is activated; the save is left to the user.</summary>
        ActivateOnly
        ''' <summary>Settings are only sent.</summary>
        SendOnly
        ''' <summary>The plug-ins' other modes: like SendOnly, each sent setting is neither saved nor activated.</summary>
        NoLiveMode
        ''' <summary>
        ''' These members take 4 to 9 in declaration order after NoLiveMode (AutoSave 0,
        ''' ActivateOnly 1, SendOnly 2, NoLiveMode 3), so inserting a member above them changes
        ''' every value held as an integer.
        ''' </summary>
        Emulation
        Live
        ScopeMode
        Normal
        ViewOnly
        ByPassEditMode
        ''' <summary>
        ''' Alias of NoLiveMode (value 3), so uNoLiveMode = NoLiveMode is True.
        ''' </summary>
        uNoLiveMode = NoLiveMode
    End Enum

    ReadOnly Property ProgramData As IProgramData
    ReadOnly Property Security As ISecurity
    ''' <summary>
    ''' TreeReportBuilder calls ApplicationOptionCheck and CCIsIncludedInCCField on these rules to
    ''' decide whether a screen is printed.
    ''' </summary>
    ReadOnly Property CustomAppRules As ICustomAppRules
    ReadOnly Property DatabaseStrings As IDatabaseStrings
    ReadOnly Property DeviceIDSettingName As String
    ''' <summary>
    ''' A screen that uses setting groups is reported once per group, 0 to NUM_SETTING_GROUPS - 1,
    ''' only when this is above 1; at 1 it gets a single page.
    ''' </summary>
    ReadOnly Property NUM_SETTING_GROUPS As Integer
    ReadOnly Property MaxTxPacketSize As Integer
    ReadOnly Property Version As VersionUtils.BaslerVersion
    ''' <summary>
    ''' The argument defaults to Settings, so SystemUnits with no argument gives the unit mode of
    ''' the settings file.
    ''' </summary>
    ReadOnly Property SystemUnits(Optional settingType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As SystemUnitModes

    Event ConnectingToDevice()
    Event ConnectionCreated(e As ConnectedEventArgs)
    Event ConnectionDestroyed(e As DisconnectedEventArgs)
    Event ActiveViewChanged()
    Event SettingGroupChanged()
    Event StyleNumberChanged(dataType As SettingsCollection.SettingCollectionTypeEnum)
    ''' <summary>
    ''' Takes the same SettingInfo type that NotifySettingControlHasFocus receives, as
    ''' AllSettingsDownloadComplete takes the same success flag as
    ''' NotifyAllSettingsDownloadComplete.
    ''' </summary>
    Event SettingControlHasFocus(info As SettingInfoController.SettingInfo)
    Event AllSettingsDownloadComplete(success As Boolean)
    Property ApplyDPIFixes As Boolean
    ReadOnly Property RegisteredMeterController As RegisteredMeteringController
    ReadOnly Property MaxBpiBulkTransferSize As Integer
    ReadOnly Property BinaryPointsBitmapName As String
    ''' <summary>
    ''' Holds the SettingsTreeView and MeteringTreeView the report builder walks, and the RTSettings
    ''' and SettingsFileData.Settings from which TreeViewCollection fills {name} tokens.
    ''' </summary>
    ReadOnly Property Dac As BaseDac
    Property DefaultDatabasePath As String
    ReadOnly Property DatabaseFileNamenPath As String
    ReadOnly Property MainDatabaseFileHandler As MainDatabaseFileHandler
    ReadOnly Property ServiceManager As IServiceManager
    ''' <summary>
    ''' UpdateTreeNodeNames fills metering node names from Dac.RTSettings only while this is True;
    ''' otherwise it uses the settings file.
    ''' </summary>
    ReadOnly Property IsConnected As Boolean
    ReadOnly Property CommonKeys As ICommonKeys
    Property AvailableDevices As AvailableDevices
    ''' <summary>
    ''' Indexed by refreshScreen, which defaults to True. The setter SettingGroup(False) = n changes
    ''' the group without a refresh; TreeReportBuilder does this as it steps through groups.
    ''' </summary>
    Property SettingGroup(Optional refreshScreen As Boolean = True) As Integer
    Property SettingsLastSent As Date
    Property ShowInformationPrompts As Boolean
    Property ShowVersionChangePrompt As Boolean
    Property ShowStyleNumberWarning As Boolean
    Property ActiveView As BaseView
    Property LogicController As ILogicController
    ''' <summary>
    ''' dataType here and on ActiveCCData and ApplicationOption defaults to the
    ''' SettingCollectionTypeEnum member whose value is 0, written as a literal rather than a name.
    ''' </summary>
    Property StyleNumber(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As String
    ''' <summary>
    ''' TreeReportBuilder passes RealTime for metering screens and Settings for settings screens to
    ''' get the CC data for its CC-field check.
    ''' </summary>
    Property ActiveCCData(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As DeviceCCData
    Property PreviousCCData As DeviceCCData
    ReadOnly Property ApplicationOption(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As String
    ''' <summary>
    ''' Overloaded on the argument type: a String picks this style-number form, while an enum
    ''' argument or no argument picks the collection-type form above.
    ''' </summary>
    ReadOnly Property ApplicationOption(styleNumber As String) As String
    Property TransactionInProgressLock As Object
    ReadOnly Property SelectedDevice As DeviceDirectory
    ReadOnly Property SimpleConnectMethods As ISimpleConnectMethods
    ReadOnly Property AutoGenViews As AutoGenViewCollection
    ReadOnly Property AutoGenControllers As AutoGenControllerCollection
    ReadOnly Property MeterControllers As BaseControllerCollection
    ReadOnly Property SettingControllers As BaseControllerCollection
    Property IsLiveMode As Boolean
    ReadOnly Property LogicPLCCodeCCValue As Integer
    ReadOnly Property TestMethods As List(Of EventsController.AppSpecificTest)
    ReadOnly Property MainView As MainMDIView
    ReadOnly Property SpecialRTThreadDelaysMs As System.Collections.Generic.Dictionary(Of Communications.IConnection.ConnectionMethod, Integer)
    Sub RefreshMainView()
    Sub UpdateTreeViews()
    Function GetCustomSettingExportData(ByVal setting As SettingsCollection.SettingItem, ByVal screenObj As ScreenObjectCollection.ScreenObjectItem) As String
    ''' <summary>
    ''' Finds the entry by a live view and control; the overload further down finds it by view name,
    ''' control name and view-name suffix.
    ''' </summary>
    Function GetScreenObject(ByVal thisView As BaseView, ByVal thisObject As Control, Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As ScreenObjectCollection.ScreenObjectItem
    Function GetSettingValue(ByVal settingName As String) As String
    Function GetSettingValue(settingName As String, dataType As SettingsCollection.SettingCollectionTypeEnum) As String
    Function GetSettingValuesByKey(settingKeys() As String) As String()
    Function GetRTSettingValue(rtSettingName As String) As String
    Function GetRTSettingValuesByKey(settingKeys() As String) As String()
    Function GetSettingName(ByVal settingKey As String) As String
    Function GetSettingDataType(ByVal settingKey As String) As DeviceDataType
    Function GetSettingKey(ByVal settingName As String) As String
    Function GetSettingObjectID(ByVal settingName As String) As String
    Function GetSettingWriteAccess(ByVal settingKey As String) As ISecurity.AccessLevels
    Function GetSettingReadAccess(ByVal settingKey As String) As ISecurity.AccessLevels
    Function GetSettingFormat(ByVal settingKey As String) As String
    Function GetSettingIncrement(ByVal settingKey As String) As String
    Function GetConfigurationMembership(ByVal view As BaseView, ByVal ctl As System.Windows.Forms.Control) As String
    ''' <summary>
    ''' abort is ByRef, so the implementation can hand a value back through it; a caller that omits
    ''' the argument never sees that value.
    ''' </summary>
    Function GetLanguageModuleKeyForUpload(Optional ByRef abort As Boolean = False) As String
    Function GetControls(viewName As String, ByVal isMetering As Boolean) As System.Collections.ArrayList
    ''' <summary>
    ''' TreeReportBuilder passes the controller returned by CreateController, with the screen's
    ''' suffix, node name, view name and controller name, and sets controller.View.Text right after
    ''' this call.
    ''' </summary>
    Sub InitializeController(viewNameSuffix As String, viewText As String, viewName As String, controllerName As String, controller As BaseController, viewType As TreeViewCollection.TreeViewLoadType)
    Function CreateController(controllerName As String, viewType As TreeViewCollection.TreeViewLoadType) As BaseController
    Sub AddExceptionToEventQueue(ex As Exception, addStackTrace As Boolean)
    Sub AddEventToEventQueue(message As String)
    Function ReadDataFromDevice(keys As System.Collections.ArrayList, description As String) As Communications.SendDataEventArgs.DeviceData()
    ''' <summary>
    ''' The six trailing Booleans are positional and share one type, so swapping two still compiles.
    ''' Keep the order showStatusView, skipIfInvalidAccess, saveToMemory, sendWhileNotInLiveMode,
    ''' requestSave, displayErrorMessage, which the ArrayList overload further down shares.
    ''' </summary>
    Function SaveAndSendDataToDevice( ByVal value As String, ByVal key As String, ByVal owner As ContainerControl, ByVal description As String, ByVal showStatusView As Boolean, ByVal skipIfInvalidAccess As Boolean, ByVal saveToMemory As Boolean, ByVal sendWhileNotInLiveMode As Boolean, ByVal requestSave As Boolean, ByVal displayErrorMessage As Boolean) As Boolean
    Sub RegisterMeteringView(controller As BaseMeterController)
    Sub UnRegisterMeteringView(controller As BaseMeterController)
    ''' <summary>
    ''' statusMessage defaults to the marker "*EMPTY*", with one asterisk on each side, unlike
    ''' CreateNewFile's "**EMPTY**" with two. sendSave and sendActivate stay off unless passed.
    ''' </summary>
    Function SendFile(key As String, value() As Byte, Optional view As Utilities.IStatusView = Nothing, Optional statusMessage As String = "*EMPTY*", Optional sendSave As Boolean = False, Optional sendActivate As Boolean = False) As Boolean
    Sub SetDevice(directory As DeviceDirectory)
    Sub Initialize(Optional ByVal testDatabaseFileNamenPath As String = "")
    Sub Main(ByVal owner As Form, Optional ByVal dataFileToUse As DataFile = Nothing)
    Sub GetCustomRealTimeKeys(ByVal customReadKeys As List(Of String), ByVal customReadDataTypes As List(Of DeviceDataType))
    ''' <summary>
    ''' A read-only property with a parameter, read as GetMRUPath(type). UpdateMRUPath writes the
    ''' path for the same key type. The metering export reads it with MiscellaneousFiles.
    ''' </summary>
    ReadOnly Property GetMRUPath(ByVal type As DeviceMRUList.KeyTypes) As String
    Sub UpdateMRUPath(ByVal type As DeviceMRUList.KeyTypes, ByVal path As String)
    Function GetScreenObject(thisViewName As String, thisObjectName As String, viewNameSuffix As String) As ScreenObjectCollection.ScreenObjectItem
    Function GetConfigurationMembership(ByVal settingName As String, attributeName As String) As String
    Function SaveAndSendDataToDevice(ByVal values As System.Collections.ArrayList, ByVal keys As System.Collections.ArrayList, ByVal owner As ContainerControl, ByVal description As String, ByVal showStatusView As Boolean, ByVal skipIfInvalidAccess As Boolean, ByVal saveToMemory As Boolean, ByVal sendWhileNotInLiveMode As Boolean, ByVal requestSave As Boolean, ByVal displayErrorMessage As Boolean) As Boolean

    ReadOnly Property UseLanguageInfo(Optional forceRead As Boolean = False) As Boolean
    ReadOnly Property UseFontInfo(Optional forceRead As Boolean = False) As Boolean
    Function GetRealTimeCCData() As DeviceCCData
    ReadOnly Property CheckBootCCOnFirmwareUpload As Boolean
    ReadOnly Property MainShellVersion As String
    ReadOnly Property StationIDSettingName As String
    ReadOnly Property UserIDSettingName As String
    ReadOnly Property PrintInLandscape As Boolean
    ReadOnly Property SuppressedMessages As StringBuilder
    Sub RefreshActiveSettingsScreen(ByVal logicDataChanged As Boolean, ByVal settingGroupChanged As Boolean)
    ''' <summary>
    ''' e is optional and defaults to Nothing, so code reading it must allow for a call without
    ''' CancelEventArgs.
    ''' </summary>
    Sub ProcessShellCommand(command As ShellCommands.Command, Optional e As CancelEventArgs = Nothing)
    Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean
    ''' <summary>
    ''' SaveRTSetting addresses a real-time setting by name. SaveSetting and SaveSettingByKey
    ''' address a setting by name or by key, and each has an overload that adds the collection type.
    ''' </summary>
    Sub SaveRTSetting(settingName As String, newData As String)
    Sub SaveSetting(settingName As String, newData As String)
    Sub SaveSetting(ByVal settingName As String, ByVal newData As String, ByVal dataType As SettingsCollection.SettingCollectionTypeEnum)
    Sub SaveSettingByKey(settingKey As String, newData As String)
    Sub SaveSettingByKey(settingKey As String, newData As String, dataType As SettingsCollection.SettingCollectionTypeEnum)
    Sub NotifySettingControlHasFocus(info As SettingInfoController.SettingInfo)
    Sub CheckCommonKeys()
    Sub NotifyAllSettingsDownloadComplete(success As Boolean)
    Function GetDeviceLogicRules() As IDeviceLogicRules
    ReadOnly Property LogicRules As BaseLogicRules
    Function GetSettingValueByKey(settingKey As String) As String
    Function GetRTSettingValueByKey(ByVal settingKey As String) As String
    Function GetSettingValueByControl(ByVal viewName As String, ByVal controlName As String, viewNameSuffix As String, Optional ByVal valueWhenNotFound As String = "") As String
    ''' <summary>
    ''' Four overloads: by setting key, by key with explicit CC data, by screen object, and by
    ''' screen object with a given value. isRTSetting defaults to False on each.
    ''' </summary>
    Function GetComboProgramString(settingKey As String, Optional isRTSetting As Boolean = False) As String
    Function GetComboProgramString(settingKey As String, ccData As DeviceCCData, Optional isRTSetting As Boolean = False) As String
    Function GetComboProgramString(workObject As ScreenObjectCollection.ScreenObjectItem, Optional ByVal isRTSetting As Boolean = False) As String
    Function GetComboProgramString(workObject As ScreenObjectCollection.ScreenObjectItem, settingValue As String, Optional isRTSetting As Boolean = False) As String
    Function GetDescFromSettingNameRef(settingNameRef As String, dataType As SettingsCollection.SettingCollectionTypeEnum) As String
    Sub CreateNewFile(Optional customDefaultTableName As String = "**EMPTY**")
    Function CreateView(viewName As String) As BaseView
    Function CreateMeterView(viewName As String) As BaseMeterView
    Function GetRTThreadTimeoutMsec(connMethod As Communications.IConnection.ConnectionMethod) As Integer
    Function EnableAllMeteringControls() As Boolean
    Sub TriggerFactoryDefaultChange()
End Interface
