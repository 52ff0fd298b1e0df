''' <summary>
''' Support class for Common Keys. This class should be in the MainLibrary and populates the Basler.DeviceLibrary.ICommonKeys interface in the DeviceLibrary.
''' While Older point-product controllers may have implemented their own properties and logic to meet a common interface, the newer controllers protocol and logic will complay with this interface
''' and do not have software dependencies around the structure. Therefore, the Protocol object is aware of the Keys, but does not populate it.
''' </summary>
''' <remarks>
''' WHY IMPLEMENT COMMON KEYS:
''' +) Avoid repeating the same logic and properties and instead do it once!!!
''' +) make the Protocols and controllers easier to read so everything you may need to find will be right there
''' HOW TO USE
''' +) In the BaseProtocol that needs to use your common key, add a new BaseDac object as a private member and add the common key property and reference it in the base protocol
''' +) Declare your property as
''' Public ReadOnly Property KeyName() as String Implements ICommonKeys.KeyName
''' End Property
''' where the property name is the same as the one declared in ICommonKeys and use the _dac object to pull the value from the DAC file: This is the only place it will be specified
''' </remarks>
Public Class CommonKeys
    Implements Basler.DeviceLibrary.ICommonKeys

#Region "CTORS"
    ''' <summary>
    ''' Holds the object whose SettingNames collection backs every property below. Each getter
    ''' indexes it by a fixed name and returns that entry's SettingKey, so the class keeps no key
    ''' strings of its own apart from the sentinel text.
    ''' </summary>
    Private _dac As BaseDac
    ''' <summary>
    ''' Only stores the reference. No setting name is looked up here, so a DAC that lacks a name is
    ''' noticed only when the matching property is first read, not at construction. Passing Nothing
    ''' makes every getter throw on its first use, because each one dereferences _dac.
    ''' </summary>
    Public Sub New(ByVal dac As BaseDac)
        ' Nothing else in the class assigns _dac, so an instance stays bound to this one DAC for
        ' its whole lifetime.
        _dac = dac
    End Sub
#End Region

#Region "CLOCK KEYS"
    ''' <summary>
    ''' One of four getters here that test for the name before indexing, together with
    ''' FontModulePartNum, FontModuleVersion and UnitDefaultedSetting. All the other getters index
    ''' SettingNames directly.
    ''' </summary>
    Public ReadOnly Property SettingsFileName() As String Implements Basler.DeviceLibrary.ICommonKeys.SettingsFileName
        Get
            'Workaround for NTAC controllers to support setting options page w/o a SettingsFileName
            If _dac.SettingNames.ContainsKey("SettingsFileName") Then
                ' The lookup runs again on every read and nothing is cached. If SettingNames
                ' changes after construction, the next read returns what it holds at that moment.
                Return _dac.SettingNames("SettingsFileName").SettingKey
            Else
                ' Sentinel text returned in place of a key. A caller must compare against this
                ' exact literal to detect the missing entry. The same string comes back from the
                ' three other guarded getters when their names are absent.
                Return "**NOTSUPPORTED**"
            End If
        End Get
    End Property

    ''' <summary>
    ''' From here on, most getters have no ContainsKey test, so none of them can return the
    ''' sentinel. What a missing name yields is decided by the SettingNames indexer alone.
    ''' </summary>
    Public ReadOnly Property StyleNum() As String Implements Basler.DeviceLibrary.ICommonKeys.StyleNum
        Get
            ' The string literal is the only link between this property and the DAC entry. The
            ' compiler does not check it, so a misspelled name shows up only at run time, when the
            ' property is read.
            Return _dac.SettingNames("StyleNum").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Returns the DAC's key for the serial-number entry, not a serial number. Reading the actual
    ''' value needs a separate lookup with this key elsewhere.
    ''' </summary>
    Public ReadOnly Property SerialNum() As String Implements Basler.DeviceLibrary.ICommonKeys.SerialNum
        Get
            Return _dac.SettingNames("SerialNum").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' ClockDate and ClockTime are separate entries from the Year, Month, Day, Hour, Minute and
    ''' Second keys that follow. Each returns its own SettingKey, and nothing in this class relates
    ''' one group to the other.
    ''' </summary>
    Public ReadOnly Property ClockDate() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockDate
        Get
            Return _dac.SettingNames("ClockDate").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockTime() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockTime
        Get
            Return _dac.SettingNames("ClockTime").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Year through Second are six independent lookups. Reading all six costs six indexer calls on
    ''' SettingNames, one per property read.
    ''' </summary>
    Public ReadOnly Property ClockYear() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockYear
        Get
            Return _dac.SettingNames("ClockYear").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockMonth() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockMonth
        Get
            Return _dac.SettingNames("ClockMonth").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockDay() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockDay
        Get
            Return _dac.SettingNames("ClockDay").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockHour() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockHour
        Get
            Return _dac.SettingNames("ClockHour").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockMinute() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockMinute
        Get
            Return _dac.SettingNames("ClockMinute").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockSecond() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockSecond
        Get
            Return _dac.SettingNames("ClockSecond").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Gives the key of the daylight-savings enable entry only. The class holds no daylight-savings
    ''' state and does not interpret the setting's value.
    ''' </summary>
    Public ReadOnly Property ClockDaylightSavingsEnable() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockDaylightSavingsEnable
        Get
            Return _dac.SettingNames("ClockDaylightSavingsEnable").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Hour offset and minute offset are two distinct keys, and this class does not combine them. A
    ''' time zone of, say, five hours thirty minutes needs both keys read and written separately.
    ''' </summary>
    Public ReadOnly Property ClockTimeZoneHourOffset() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockTimeZoneHourOffset
        Get
            Return _dac.SettingNames("ClockTimeZoneHourOffset").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockTimeZoneMinuteOffset() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockTimeZoneMinuteOffset
        Get
            Return _dac.SettingNames("ClockTimeZoneMinuteOffset").SettingKey
        End Get
    End Property


    ''' <summary>
    ''' Index-based time zone key, kept apart from the two offset keys above. Which of them a device
    ''' uses depends on which names its DAC defines, since all three are unguarded.
    ''' </summary>
    Public ReadOnly Property ClockTimeZoneIndex() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockTimeZoneIndex
        Get
            Return _dac.SettingNames("ClockTimeZoneIndex").SettingKey
        End Get
    End Property


    ''' <summary>
    ''' First of four priority keys, one per time source: RTC, NTP, IRIG-B and DNP. Each is looked
    ''' up under its own name, so a DAC must define all four for every one of these getters to
    ''' return a key.
    ''' </summary>
    Public ReadOnly Property ClockRtcPriority() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockRtcPriority
        Get
            Return _dac.SettingNames("ClockRtcPriority").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockNtpPriority() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockNtpPriority
        Get
            Return _dac.SettingNames("ClockNtpPriority").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockIrigBPriority() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockIrigBPriority
        Get
            Return _dac.SettingNames("ClockIrigBPriority").SettingKey
        End Get
    End Property

    Public ReadOnly Property ClockDnpPriority() As String Implements Basler.DeviceLibrary.ICommonKeys.ClockDnpPriority
        Get
            Return _dac.SettingNames("ClockDnpPriority").SettingKey
        End Get
    End Property

#End Region

#Region "COMMON SETTING NAMES AND KEYS"
    ''' <summary>
    ''' LogicSettings and LogicSettingsPic are separate entries. Each name resolves to its own
    ''' SettingKey with no fallback between them.
    ''' </summary>
    Public ReadOnly Property LogicSettings() As String Implements Basler.DeviceLibrary.ICommonKeys.LogicSettings
        Get
            Return _dac.SettingNames("LogicSettings").SettingKey
        End Get
    End Property


    Public ReadOnly Property LogicSettingsPic() As String Implements Basler.DeviceLibrary.ICommonKeys.LogicSettingsPic
        Get
            Return _dac.SettingNames("LogicSettingsPic").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The graphics-module group that follows has one active-module key, plus description, version
    ''' and load keys for the default module and description and version keys for the alternate one.
    ''' The alternate module has no load key here.
    ''' </summary>
    Public ReadOnly Property ActiveGraphicsModule() As String Implements Basler.DeviceLibrary.ICommonKeys.ActiveGraphicsModule
        Get
            Return _dac.SettingNames("ActiveGraphicsModule").SettingKey
        End Get
    End Property

    Public ReadOnly Property DefaultGraphicsModuleDesc() As String Implements Basler.DeviceLibrary.ICommonKeys.DefaultGraphicsModuleDesc
        Get
            Return _dac.SettingNames("DefaultGraphicsModuleDesc").SettingKey
        End Get
    End Property

    Public ReadOnly Property DefaultGraphicsModuleVer() As String Implements Basler.DeviceLibrary.ICommonKeys.DefaultGraphicsModuleVer
        Get
            Return _dac.SettingNames("DefaultGraphicsModuleVer").SettingKey
        End Get
    End Property

    Public ReadOnly Property DefaultGraphicsModuleLoad() As String Implements Basler.DeviceLibrary.ICommonKeys.DefaultGraphicsModuleLoad
        Get
            Return _dac.SettingNames("DefaultGraphicsModuleLoad").SettingKey
        End Get
    End Property

    Public ReadOnly Property AlternateGraphicsModuleDesc() As String Implements Basler.DeviceLibrary.ICommonKeys.AlternateGraphicsModuleDesc
        Get
            Return _dac.SettingNames("AlternateGraphicsModuleDesc").SettingKey
        End Get
    End Property

    Public ReadOnly Property AlternateGraphicsModuleVer() As String Implements Basler.DeviceLibrary.ICommonKeys.AlternateGraphicsModuleVer
        Get
            Return _dac.SettingNames("AlternateGraphicsModuleVer").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Only one numbered language key is exposed. Any further language entries in the DAC are not
    ''' reachable through this class.
    ''' </summary>
    Public ReadOnly Property Language1() As String Implements Basler.DeviceLibrary.ICommonKeys.Language1
        Get
            Return _dac.SettingNames("Language1").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' AppVersionInfo, AppBuildInfo and BootVersionInfo are three separate lookups. Each returns a
    ''' key, and no version text is parsed or compared here.
    ''' </summary>
    Public ReadOnly Property AppVersionInfo() As String Implements Basler.DeviceLibrary.ICommonKeys.AppVersionInfo
        Get
            Return _dac.SettingNames("AppVersionInfo").SettingKey
        End Get
    End Property

    Public ReadOnly Property AppBuildInfo() As String Implements Basler.DeviceLibrary.ICommonKeys.AppBuildInfo
        Get
            Return _dac.SettingNames("AppBuildInfo").SettingKey
        End Get
    End Property

    Public ReadOnly Property BootVersionInfo() As String Implements Basler.DeviceLibrary.ICommonKeys.BootVersionInfo
        Get
            Return _dac.SettingNames("BootVersionInfo").SettingKey
        End Get
    End Property

    Public ReadOnly Property AppPartNum() As String Implements Basler.DeviceLibrary.ICommonKeys.AppPartNum
        Get
            Return _dac.SettingNames("AppPartNum").SettingKey
        End Get
    End Property

    Public ReadOnly Property ModelNum() As String Implements Basler.DeviceLibrary.ICommonKeys.ModelNum
        Get
            Return _dac.SettingNames("ModelNum").SettingKey
        End Get
    End Property

    Public ReadOnly Property PCDataVersionInfo() As String Implements Basler.DeviceLibrary.ICommonKeys.PCDataVersionInfo
        Get
            Return _dac.SettingNames("PCDataVersionInfo").SettingKey
        End Get
    End Property

    Public ReadOnly Property LanguageModulePartNum() As String Implements Basler.DeviceLibrary.ICommonKeys.LanguageModulePartNum
        Get
            Return _dac.SettingNames("LanguageModulePartNum").SettingKey
        End Get
    End Property

    Public ReadOnly Property LanguageModuleVersion() As String Implements Basler.DeviceLibrary.ICommonKeys.LanguageModuleVersion
        Get
            Return _dac.SettingNames("LanguageModuleVersion").SettingKey
        End Get
    End Property

    Public ReadOnly Property LanguageCompatibilityVer() As String Implements Basler.DeviceLibrary.ICommonKeys.LanguageCompatibilityVer
        Get
            Return _dac.SettingNames("LanguageCompatibilityVer").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Guarded like SettingsFileName. A DAC without a font-module part-number entry yields the
    ''' sentinel string instead of going through the indexer.
    ''' </summary>
    Public ReadOnly Property FontModulePartNum() As String Implements Basler.DeviceLibrary.ICommonKeys.FontModulePartNum
        Get
            If _dac.SettingNames.ContainsKey("FontModulePartNum") Then
                Return _dac.SettingNames("FontModulePartNum").SettingKey
            Else
                Return "**NOTSUPPORTED**"
            End If
        End Get
    End Property


    ''' <summary>
    ''' Same guarded pattern for the font-module version. The part number and version are checked
    ''' independently, so a DAC can support one and report the other as unsupported.
    ''' </summary>
    Public ReadOnly Property FontModuleVersion() As String Implements Basler.DeviceLibrary.ICommonKeys.FontModuleVersion
        Get
            If _dac.SettingNames.ContainsKey("FontModuleVersion") Then
                Return _dac.SettingNames("FontModuleVersion").SettingKey
            Else
                Return "**NOTSUPPORTED**"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Login and Logout return keys only. Sending the command they name is left to whatever code
    ''' receives the key.
    ''' </summary>
    Public ReadOnly Property Login() As String Implements Basler.DeviceLibrary.ICommonKeys.Login
        Get
            Return _dac.SettingNames("Login").SettingKey
        End Get
    End Property

    Public ReadOnly Property Logout() As String Implements Basler.DeviceLibrary.ICommonKeys.Logout
        Get
            Return _dac.SettingNames("Logout").SettingKey
        End Get
    End Property

    Public ReadOnly Property PortAccess() As String Implements Basler.DeviceLibrary.ICommonKeys.PortAccess
        Get
            Return _dac.SettingNames("PortAccess").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Save is a read-only property that returns a key string. Reading it performs no save of any
    ''' kind, and the same holds for Restore and Activate below.
    ''' </summary>
    Public ReadOnly Property Save() As String Implements Basler.DeviceLibrary.ICommonKeys.Save
        Get
            Return _dac.SettingNames("Save").SettingKey
        End Get
    End Property

    Public ReadOnly Property Restore() As String Implements Basler.DeviceLibrary.ICommonKeys.Restore
        Get
            Return _dac.SettingNames("Restore").SettingKey
        End Get
    End Property

    Public ReadOnly Property Activate() As String Implements Basler.DeviceLibrary.ICommonKeys.Activate
        Get
            Return _dac.SettingNames("Activate").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' UploadFirmware and FirmwareFlashStatus are independent lookups. The class does not order or
    ''' pair them.
    ''' </summary>
    Public ReadOnly Property UploadFirmware() As String Implements Basler.DeviceLibrary.ICommonKeys.UploadFirmware
        Get
            Return _dac.SettingNames("UploadFirmware").SettingKey
        End Get
    End Property

    Public ReadOnly Property FirmwareFlashStatus() As String Implements Basler.DeviceLibrary.ICommonKeys.FirmwareFlashStatus
        Get
            Return _dac.SettingNames("FirmwareFlashStatus").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The remote-module group is seven unguarded lookups: address select, serial number table,
    ''' address table, status, activate, firmware byte count and software version. A DAC needs each
    ''' of these names for the matching getter to return a key.
    ''' </summary>
    Public ReadOnly Property RemoteModuleAddressSelect() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleAddressSelect
        Get
            Return _dac.SettingNames("RemoteModuleAddressSelect").SettingKey
        End Get
    End Property

    Public ReadOnly Property RemoteModuleSerialNumberTable() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleSerialNumberTable
        Get
            Return _dac.SettingNames("RemoteModuleSerialNumberTable").SettingKey
        End Get
    End Property

    Public ReadOnly Property RemoteModuleAddressTable() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleAddressTable
        Get
            Return _dac.SettingNames("RemoteModuleAddressTable").SettingKey
        End Get
    End Property

    Public ReadOnly Property RemoteModuleStatus() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleStatus
        Get
            Return _dac.SettingNames("RemoteModuleStatus").SettingKey
        End Get
    End Property

    Public ReadOnly Property RemoteModuleActivate() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleActivate
        Get
            Return _dac.SettingNames("RemoteModuleActivate").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Uses an "RM" prefix instead of "RemoteModule". The lookup string matches the property name
    ''' exactly, so the DAC entry must also carry the short form.
    ''' </summary>
    Public ReadOnly Property RMFirmwareByteCount() As String Implements Basler.DeviceLibrary.ICommonKeys.RMFirmwareByteCount
        Get
            Return _dac.SettingNames("RMFirmwareByteCount").SettingKey
        End Get
    End Property

    Public ReadOnly Property RemoteModuleSoftwareVersion() As String Implements Basler.DeviceLibrary.ICommonKeys.RemoteModuleSoftwareVersion
        Get
            Return _dac.SettingNames("RemoteModuleSoftwareVersion").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The four SOE getters for read all, read new, read fault and reset, plus SoeEventNumber, are
    ''' plain lookups. Any read or reset sequence among them is up to the caller.
    ''' </summary>
    Public ReadOnly Property SoeReadAll() As String Implements Basler.DeviceLibrary.ICommonKeys.SoeReadAll
        Get
            Return _dac.SettingNames("SoeReadAll").SettingKey
        End Get
    End Property

    Public ReadOnly Property SoeReadNew() As String Implements Basler.DeviceLibrary.ICommonKeys.SoeReadNew
        Get
            Return _dac.SettingNames("SoeReadNew").SettingKey
        End Get
    End Property

    Public ReadOnly Property SoeReadFault() As String Implements Basler.DeviceLibrary.ICommonKeys.SoeReadFault
        Get
            Return _dac.SettingNames("SoeReadFault").SettingKey
        End Get
    End Property

    Public ReadOnly Property SoeReset() As String Implements Basler.DeviceLibrary.ICommonKeys.SoeReset
        Get
            Return _dac.SettingNames("SoeReset").SettingKey
        End Get
    End Property

    Public ReadOnly Property SoeEventNumber() As String Implements Basler.DeviceLibrary.ICommonKeys.SoeEventNumber
        Get
            Return _dac.SettingNames("SoeEventNumber").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The fault-report group covers selection, three read variants, the latest-fault-ID read,
    ''' reset and trigger. Each is its own DAC entry with no shared prefix handling.
    ''' </summary>
    Public ReadOnly Property FaultReportSelection() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportSelection
        Get
            Return _dac.SettingNames("FaultReportSelection").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportReadAll() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportReadAll
        Get
            Return _dac.SettingNames("FaultReportReadAll").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportReadNew() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportReadNew
        Get
            Return _dac.SettingNames("FaultReportReadNew").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportReadSelected() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportReadSelected
        Get
            Return _dac.SettingNames("FaultReportReadSelected").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportReadLatestFaultID() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportReadLatestFaultID
        Get
            Return _dac.SettingNames("FaultReportReadLatestFaultID").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportReset() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportReset
        Get
            Return _dac.SettingNames("FaultReportReset").SettingKey
        End Get
    End Property

    Public ReadOnly Property FaultReportTrigger() As String Implements Basler.DeviceLibrary.ICommonKeys.FaultReportTrigger
        Get
            Return _dac.SettingNames("FaultReportTrigger").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The oscillography group has one selection key and separate header, config and data read
    ''' keys. Those reads are distinct entries, not parts of one key.
    ''' </summary>
    Public ReadOnly Property OscReportSelection() As String Implements Basler.DeviceLibrary.ICommonKeys.OscReportSelection
        Get
            Return _dac.SettingNames("OscReportSelection").SettingKey
        End Get
    End Property

    Public ReadOnly Property OscReportReadHeader() As String Implements Basler.DeviceLibrary.ICommonKeys.OscReportReadHeader
        Get
            Return _dac.SettingNames("OscReportReadHeader").SettingKey
        End Get
    End Property

    Public ReadOnly Property OscReportReadConfig() As String Implements Basler.DeviceLibrary.ICommonKeys.OscReportReadConfig
        Get
            Return _dac.SettingNames("OscReportReadConfig").SettingKey
        End Get
    End Property

    Public ReadOnly Property OscReportReadData() As String Implements Basler.DeviceLibrary.ICommonKeys.OscReportReadData
        Get
            Return _dac.SettingNames("OscReportReadData").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The motor-report names mirror the fault-report names, but they are looked up under their own
    ''' "Motor" names. Changing a fault-report entry does not affect these.
    ''' </summary>
    Public ReadOnly Property MotorReportSelection() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportSelection
        Get
            Return _dac.SettingNames("MotorReportSelection").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorReportReadAll() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportReadAll
        Get
            Return _dac.SettingNames("MotorReportReadAll").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorReportReadNew() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportReadNew
        Get
            Return _dac.SettingNames("MotorReportReadNew").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorReportReadSelected() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportReadSelected
        Get
            Return _dac.SettingNames("MotorReportReadSelected").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The name "MotorReportReadLatestFaultID" is looked up literally, with "Fault" in it, so the
    ''' DAC entry must be spelled the same way.
    ''' </summary>
    Public ReadOnly Property MotorReportReadLatestFaultID() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportReadLatestFaultID
        Get
            Return _dac.SettingNames("MotorReportReadLatestFaultID").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorReportReset() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorReportReset
        Get
            Return _dac.SettingNames("MotorReportReset").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorDataReadConfig() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorDataReadConfig
        Get
            Return _dac.SettingNames("MotorDataReadConfig").SettingKey
        End Get
    End Property

    Public ReadOnly Property MotorDataReadData() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorDataReadData
        Get
            Return _dac.SettingNames("MotorDataReadData").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' Reads "MotorReportSelection", so it returns the same key as MotorReportSelection. Renaming
    ''' either entry affects both.
    ''' </summary>
    Public ReadOnly Property MotorDataSelection() As String Implements Basler.DeviceLibrary.ICommonKeys.MotorDataSelection
        Get
            ' This is the only getter whose lookup string differs from its own property name.
            ' Searching the DAC for "MotorDataSelection" finds nothing used by this class.
            Return _dac.SettingNames("MotorReportSelection").SettingKey
        End Get
    End Property


    ''' <summary>
    ''' Only a read-all key exists for the data log. No read-new or reset variant is offered by this
    ''' class.
    ''' </summary>
    Public ReadOnly Property DataLogReadAll() As String Implements Basler.DeviceLibrary.ICommonKeys.DataLogReadAll
        Get
            Return _dac.SettingNames("DataLogReadAll").SettingKey
        End Get
    End Property


    ''' <summary>
    ''' PortConnection is an unguarded lookup like the port-access key above. Both must be present
    ''' in the DAC to be read.
    ''' </summary>
    Public ReadOnly Property PortConnection() As String Implements Basler.DeviceLibrary.ICommonKeys.PortConnection
        Get
            Return _dac.SettingNames("PortConnection").SettingKey
        End Get
    End Property

    ''' <summary>
    ''' The Setting Name "System_Configure.UnitDefaulted" is not yet supported by all protocols
    ''' </summary>
    Public ReadOnly Property UnitDefaultedSetting() As String Implements Basler.DeviceLibrary.ICommonKeys.UnitDefaultedSetting
        Get
            'Devices with structure conforming 2 or higher MUST support 
            If _dac.SettingNames.ContainsKey("System_Configure.UnitDefaulted") Then
                ' The dotted name is an ordinary string key. It is passed whole to ContainsKey and
                ' to the indexer, with no splitting into parts.
                Return _dac.SettingNames("System_Configure.UnitDefaulted").SettingKey
            Else
                ' Returned when the DAC lacks the entry. A caller that uses every result as a real
                ' key without checking for this literal would pass the sentinel text on unchanged.
                Return "**NOTSUPPORTED**"
            End If
        End Get
    End Property


#End Region

End Class
