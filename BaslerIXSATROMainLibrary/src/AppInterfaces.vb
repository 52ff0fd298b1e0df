Imports Basler.DeviceLibrary
Imports Basler.IXSATRO.Communications
Imports Basler.IXSATRO.DataLibrary
Imports Basler.Utilities

''' <summary>Opening and closing the device connection of an application.</summary>
Public Interface IDeviceConnection
    ReadOnly Property ServiceManager As IServiceManager
    Function CreateConnection(connMethod As IConnection.ConnectionMethod, deviceParams As DeviceDirectory) As Boolean
    Function DestroyConnection(e As DisconnectedEventArgs) As Boolean
End Interface

''' <summary>What the shared setting rules ask of the application.</summary>
Public Interface ISetRulesMethods
    ReadOnly Property ApplicationOption(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = 0) As String
    ReadOnly Property ApplicationOption(styleNumber As String) As String
    ReadOnly Property CheckBootCCOnFirmwareUpload As Boolean
    Function AllowMultipleFirmwareFileSelection(ByRef fileFilter As String()) As Boolean
    Function GetSettingValuesByKey(settingKeys() As String) As String()
End Interface

''' <summary>Setting look-ups the logic objects make through the application.</summary>
Public Interface ILogicObjectMethods
    Function GetSettingName(ByVal settingKey As String) As String
    Function GetSettingDataType(ByVal settingKey As String) As DeviceDataType
    Function GetSettingWriteAccess(ByVal settingKey As String) As ISecurity.AccessLevels
    Function GetSettingReadAccess(ByVal settingKey As String) As ISecurity.AccessLevels
End Interface

''' <summary>An application whose device has an Ethernet port the Configure Ethernet dialog sets up.</summary>
Public Interface IEthernetApp
    Inherits IApplication
    ReadOnly Property IPAddrKey As String
    ReadOnly Property GatewayKey As String
    ReadOnly Property SubnetKey As String
    ReadOnly Property UseDhcpKey As String
    ''' <summary>The DNS server keys, or Nothing when the device has none.</summary>
    ReadOnly Property GetDNSkeys As String()
    ReadOnly Property SaveKey As String
    ReadOnly Property Activate_RebootKey As String
End Interface

''' <summary>An application with DNP point mapping.</summary>
Public Interface IDnpApp
    ReadOnly Property DnpEnableByStyleNumber As Boolean
    ReadOnly Property DnpEnableByStyleNumber(ByVal styleNumber As String) As Boolean
    Function GetCustomBinaryPointLabel(ByVal settings As SettingsCollection, ByVal bpi As Integer, ByRef label As String) As Boolean
    ReadOnly Property Rules As DnpRules
End Interface

''' <summary>An application with Modbus register mapping.</summary>
Public Interface IModbusMappingApp
    ReadOnly Property ModbusRules As ModbusMappingRules
    ReadOnly Property ModEnableByStyleNumber(ByVal styleNumber As String) As Boolean
End Interface

''' <summary>An application whose style number can disable functions.</summary>
Public Interface IFunctionDisabledApp
    ReadOnly Property IsFunctionDisabledbyStyle(ByVal [function] As FunctionListEnum, Optional ByVal elementName As String = "", Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As Boolean
    ''' <summary>The device name with its application option, shown in the function-disabled message.</summary>
    ReadOnly Property DeviceNameWithApplication(Optional ByVal dataType As SettingsCollection.SettingCollectionTypeEnum = SettingsCollection.SettingCollectionTypeEnum.Settings) As String
End Interface

''' <summary>
''' An application whose device supports registered (fast) metering: the keys that register,
''' remove and read the metering and binary points sent in the periodic punts.
''' </summary>
Public Interface IRegisteredMetering
    ReadOnly Property SupportsRegisteredMetering As Boolean
    ReadOnly Property SupportsRegisteredBinaryPoints As Boolean
    Sub InitializeRegisteredMetering()
    ReadOnly Property AddFastMeteringKey As String
    ReadOnly Property AddFastMeteringHighKey As String
    ReadOnly Property AddFastMeteringLowKey As String
    ReadOnly Property AddFastMeteringMedKey As String
    ReadOnly Property ClearFastMeteringKey As String
    ReadOnly Property RemoveFastMeteringKey As String
    ReadOnly Property RemoveFastMeteringHighKey As String
    ReadOnly Property RemoveFastMeteringLowKey As String
    ReadOnly Property RemoveFastMeteringMedKey As String
    ReadOnly Property ResetFastMeteringKey As String
    ReadOnly Property AllBinaryPointsKey As String
    ReadOnly Property ClearBinaryPointMapKey As String
    ReadOnly Property ReadBinaryPointsKey As String
    ReadOnly Property RegisterBinaryPointsKey As String
End Interface

''' <summary>The controller of the logic designer screen.</summary>
Public Interface ILogicController
    Sub RefreshLogicDiagram(ByVal logicDataChanged As Boolean, ByVal settingsGroupChanged As Boolean)
End Interface

''' <summary>The logic designer screen.</summary>
Public Interface ILogicView
    ReadOnly Property IsLogicDiagramModified As Boolean
    Function ValidateLogicSaveStatus() As Boolean
    Sub SaveLogicDiagram()
End Interface

''' <summary>An application with a configurable alarm list (DynamicAlarms settings).</summary>
Public Interface IAlarmListApp
    ReadOnly Property AlarmRules As GridSettingsRules
    Sub InitializeAlarmRules(Optional ByVal currentCCData As DeviceCCData = Nothing)
End Interface

''' <summary>An application with a configurable target list (DynamicTargets settings).</summary>
Public Interface ITargetListApp
    ReadOnly Property TargetRules As GridSettingsRules
End Interface
