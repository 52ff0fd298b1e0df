-- Device database of the IEM-2020 plug-in (ProgramData.DATABASE_FILENAME = IEM-2020.dat).
-- The build runs this text through sqlite3 into bin/Data/IEM-2020.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. Pattern, table by table: the BaslerIXSATROLoadShareModule plug-in's data/LoadShareModule.sql.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- The metering explorer (same columns as SettingsTreeView).
CREATE TABLE MeteringTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);
-- BaslerIXSATROScreenLibrary BaseStyleNumberController: the style-number parts; SettingAndListMapping names both the setting and
-- the ListMapping list of its options (Abbreviation = the option's character).
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL);

-- ===================================================================================================
-- Rows: the IEM-2020
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Seconds', 's', 's'), ('Percent', '%', '%'),
    ('Rpm', 'RPM', 'RPM'), ('Hours', 'h', 'h'), ('Minutes', 'min', 'min'), ('None', '', '');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('s', 's'), ('%', '%'), ('RPM', 'RPM'), ('h', 'h'), ('min', 'min');

-- Display of the numeric settings: a range group per unit (ElementAttributes.DisplayRangeAttribute), shown in
-- that unit with up to 7 significant digits (FormatUtils "R7"). Every numeric attribute and range names a Units
-- row (BaslerIXSATROCustomControls NumericTextBoxAndLabel reads the unit's multiplier and abbreviation); 'None' is the unitless one.
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit)
    SELECT Name, 'R7', '-10000000000', 1, '10000000000', 1, 0, 'R7', 'R7', Name FROM Units;

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute). Battery thresholds are in
-- tenths of a volt (BatteryVoltageClicked: 12 V overvoltage at least 120, 24 V at most 320).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('File', 'File', 'FileStream', '', '', '', '', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'None', 'None'),
    ('Word', 'Word', 'UINT16', '0', '65535', '1', 'None', 'None'),
    ('BattVolts', 'BattVolts', 'UINT16', '60', '320', '1', 'Volts', 'Volts'),
    ('Seconds', 'Seconds', 'UINT16', '0', '3600', '1', 'Seconds', 'Seconds'),
    ('Percent', 'Percent', 'UINT16', '0', '100', '1', 'Percent', 'Percent'),
    ('Rpm', 'Rpm', 'UINT16', '0', '4000', '1', 'Rpm', 'Rpm'),
    ('Teeth', 'Teeth', 'UINT16', '1', '500', '1', 'None', 'None'),
    ('ConfigProtectValue', 'ConfigProtectValue', 'UINT32', '0', '99999', '1', 'None', 'None');
-- The logic timers: the device counts in hundredths of a second (LogicRules.LogicTimerSecondsScaleFactor).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute, DeviceScalingFactor) VALUES
    ('LogicTimerSeconds', 'LogicTimerSeconds', 'UINT32', '0', '250', '0.01', 'Seconds', 'Seconds', 100);
-- The total run time: minutes, up to 99999 hours (the run statistics editor shows it as hours and minutes).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RunMinutes', 'RunMinutes', 'UINT32', '0', '5999940', '1', 'Minutes', 'Minutes');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version. Lists of the combo boxes, radio groups and style parts.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '4', '1.04.00'),
    ('AppVersionListTestMode', 0, '', '4', '1.04.00.00.4'),
    ('OnOffList', 0, '', '0', 'Disabled'), ('OnOffList', 1, '', '1', 'Enabled'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('BatteryVoltageList', 0, '', '0', '12 V'), ('BatteryVoltageList', 1, '', '1', '24 V'),
    ('PressureUnitsList', 0, '', '0', 'Bar'), ('PressureUnitsList', 1, '', '1', 'kPa'),
    ('FuelLevelFunctionList', 0, '', '0', 'Disabled'), ('FuelLevelFunctionList', 1, '', '1', 'Fuel Level'),
    ('CrankStyleList', 0, '', '0', 'Cycle'), ('CrankStyleList', 1, '', '1', 'Continuous'),
    ('InputSetupModeList', 0, '', '0', '4-20 mA'), ('InputSetupModeList', 1, '', '1', '0-5 V'),
    ('LanguageList', 0, '', '0', 'English'), ('LanguageList', 1, '', '1', 'Chinese'), ('LanguageList', 2, '', '2', 'Spanish'),
    ('CemOutputsList', 0, '', '0', '18 Outputs'), ('CemOutputsList', 1, '', '1', '24 Outputs'),
    ('BiasOutputTypeList', 0, '', '0', 'Analog'), ('BiasOutputTypeList', 1, '', '1', 'Pulse'),
    ('ConfigParameterList', 0, '', '0', 'Oil Pressure'), ('ConfigParameterList', 1, '', '1', 'Coolant Temperature'),
    ('ConfigParameterList', 2, '', '2', 'Battery Volts'), ('ConfigParameterList', 3, '', '3', 'Engine RPM'),
    ('ConfigParameterList', 4, '', '4', 'Fuel Level'),
    -- Dial-out conditions (BaseModemSettingsController: EnumValue = the bit of the condition in its mask). Highest
    -- bit first: the settings export (Domain.GetCustomSettingExportData) pairs the last label with bit 0.
    ('DialoutConditions1', 0, '', '3', 'Overcrank'), ('DialoutConditions1', 1, '', '2', 'Overspeed'),
    ('DialoutConditions1', 2, '', '1', 'High Coolant Temp'), ('DialoutConditions1', 3, '', '0', 'Low Oil Pressure'),
    ('DialoutConditions2', 0, '', '2', 'Battery Charger Fail'), ('DialoutConditions2', 1, '', '1', 'Low Battery Voltage'),
    ('DialoutConditions2', 2, '', '0', 'Low Fuel Level'),
    ('DialoutConditions3', 0, '', '1', 'Active DTC'), ('DialoutConditions3', 1, '', '0', 'ECU Coms Fail'),
    ('DialoutConditions4', 0, '', '1', 'AEM Coms Fail'), ('DialoutConditions4', 1, '', '0', 'CEM Coms Fail'),
    ('InputList', 0, '', '0', 'None'), ('InputList', 1, '', '1', 'Input 1'), ('InputList', 2, '', '2', 'Input 2'),
    ('InputList', 3, '', '3', 'Input 3'), ('InputList', 4, '', '4', 'Input 4'),
    -- Style-number options (StyleNumberControllerHelper; Abbreviation = the character in the style number,
    -- EnumValue = what Domain reads back, the numeric value of the IIEM2020 / IRS485App / IModem enum)
    ('StyleNumber.AnalogInputs', 0, 'N', '0', 'No Analog Inputs'), ('StyleNumber.AnalogInputs', 1, 'A', '1', 'Analog Inputs A'),
    ('StyleNumber.AnalogInputs', 2, 'B', '2', 'Analog Inputs B'),
    ('StyleNumber.RelayOutputs', 0, 'A', '0', 'Relay Outputs A'), ('StyleNumber.RelayOutputs', 1, 'B', '1', 'Relay Outputs B'),
    ('StyleNumber.RS485', 0, 'N', '0', 'No RS485 Port'), ('StyleNumber.RS485', 1, 'R', '1', 'RS485 Port'),
    ('StyleNumber.BatteryBackup', 0, 'N', '0', 'No Battery Backup'), ('StyleNumber.BatteryBackup', 1, 'B', '1', 'Battery Backup'),
    ('StyleNumber.Modem', 0, 'N', '0', 'No Modem'), ('StyleNumber.Modem', 1, 'M', '1', 'Dial-Out Modem');

-- "IEM-2020-" + analog inputs, a fixed character, relay outputs, RS485, battery backup and modem
-- (IIEM2020.StyleNumberPart: character 9, 11, 12, 13, 14; StyleIndex counts from StyleNumberFirstIndex = 9).
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'AnalogInputs', 'Analog Inputs', 0, 1, 'StyleNumber.AnalogInputs'),
    (2, 'RelayOutputs', 'Relay Outputs', 2, 1, 'StyleNumber.RelayOutputs'),
    (3, 'RS485', 'Internal RS485 Port', 3, 1, 'StyleNumber.RS485'),
    (4, 'BatteryBackup', 'Battery Backup', 4, 1, 'StyleNumber.BatteryBackup'),
    (5, 'Modem', 'Internal Dial-Out Modem Port', 5, 1, 'StyleNumber.Modem');

-- BaslerIXSATROScreenLibrary BaseSenderCurveController "Load" menu: the curves a sender screen can start from.
CREATE TABLE DefaultSenderCurves (CurveType TEXT NOT NULL, CurveName TEXT NOT NULL, XValues TEXT NOT NULL,
    YValues TEXT NOT NULL, IsSlopePositive bit NOT NULL DEFAULT 0);
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Coolant', 'Standard', '300,280,260,240,220,200,180,160,140,120,100', '40,50,60,75,95,120,160,210,290,400,560', 0),
    ('Oil Pressure', 'Standard', '100,90,80,70,60,50,40,30,20,10,0', '184,167,151,134,117,100,83,67,50,33,10', 1),
    ('Percent Fuel Level', 'Standard', '100,90,80,70,60,50,40,30,20,10,0', '180,162,144,126,108,90,72,54,36,18,3', 1);

INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    -- Device Info (DeviceInfoController): read from the device, never written
    ('DeviceInfoView_:MainAppVersion', 2, 'AppVersionInfo', '13369345', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainBootVersion', 2, 'BootVersionInfo', '13369346', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainPartNum', 2, 'AppPartNum', '13369347', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainBuildDate', 2, 'AppBuildInfo', '13369348', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:MainSerialNum', 2, 'SerialNum', '13369349', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainModelNum', 2, 'ModelNum', '13369350', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainLanguageVersion', 2, 'LanguageModuleVersion', '13369351', 'Text', 'Language Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainLanguagePartNum', 2, 'LanguageModulePartNum', '13369352', 'Text', 'Language Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainAppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('StyleNum', 2, 'StyleNum', '13369382', 'Text', 'Style Number', 1, 0, '', 0),
    -- Reports (ReportController): read keys are files, resets commands
    ('reportGroup.dtcActive', 0, 'reportGroup.dtcActive', '14745603', 'File', 'Active DTC', 1, 0, '', 0),
    ('reportGroup.dtcPrevious', 0, 'reportGroup.dtcPrevious', '14745604', 'File', 'Previous DTC', 1, 0, '', 0),
    ('reportGroup.mdec', 0, 'reportGroup.mdec', '14745602', 'File', 'MDEC Fault Codes', 1, 0, '', 0),
    ('SoeReadAll', 0, 'SoeReadAll', '14745601', 'File', 'Event Log', 1, 0, '', 0),
    ('reportGroup.dtcActiveReset', 0, 'reportGroup.dtcActiveReset', '34078784', 'Command', 'Reset Active DTC', 0, 6, '', 0),
    ('reportGroup.dtcPreviousReset', 0, 'reportGroup.dtcPreviousReset', '34078785', 'Command', 'Reset Previous DTC', 0, 6, '', 0),
    ('reportGroup.eventLogReset', 0, 'reportGroup.eventLogReset', '36175872', 'Command', 'Reset Event Log', 0, 6, '', 0),
    ('reportGroup.eventLogResetSelected', 0, 'reportGroup.eventLogResetSelected', '37486596', 'Command', 'Reset Selected Events', 0, 6, '', 0),
    -- Language module keys (BaslerIXSATROMainLibrary FirmwareManagerKeys, the plug-in having device languages)
    ('Language1', 0, 'Language1', '13369353', 'File', 'Language File', 1, 6, '', 0),
    ('DefaultGraphicsModuleLoad', 0, 'DefaultGraphicsModuleLoad', '13369354', 'Command', 'Load Default Language', 0, 6, '', 0),
    ('LanguageCompatibilityVer', 2, 'LanguageCompatibilityVer', '13369355', 'Text', 'Language Compatibility Version', 1, 0, '', 0),
    -- Remote module info (AppRules.DownloadDeviceInfo: read from an enabled module, else placeholders)
    ('DeviceInfoView_:LsmAppVersion', 2, 'lsmInfo.AppVersion', '2147549220', 'Text', 'LSM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:LsmBootVersion', 2, 'lsmInfo.BootVersion', '2147549221', 'Text', 'LSM Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:LsmBuildDate', 2, 'lsmInfo.BuildDate', '2147549218', 'Text', 'LSM Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:LsmSerialNum', 2, 'lsmInfo.SerialNum', '2147549222', 'Text', 'LSM Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:LsmPartNum', 2, 'lsmInfo.PartNum', '2147549219', 'Text', 'LSM Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:LsmModelNum', 2, 'lsmInfo.ModelNum', '2147549216', 'Text', 'LSM Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:CemAppVersion', 2, 'cemInfo.AppVersion', '13369361', 'Text', 'CEM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:CemBootVersion', 2, 'cemInfo.BootVersion', '13369362', 'Text', 'CEM Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:CemBuildDate', 2, 'cemInfo.BuildDate', '13369364', 'Text', 'CEM Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:CemSerialNum', 2, 'cemInfo.SerialNum', '13369365', 'Text', 'CEM Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:CemPartNum', 2, 'cemInfo.PartNum', '13369363', 'Text', 'CEM Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:CemModelNum', 2, 'cemInfo.ModelNum', '13369366', 'Text', 'CEM Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:AemAppVersion', 2, 'aemInfo.AppVersion', '13369369', 'Text', 'AEM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:AemBootVersion', 2, 'aemInfo.BootVersion', '13369370', 'Text', 'AEM Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:AemBuildDate', 2, 'aemInfo.BuildDate', '13369372', 'Text', 'AEM Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:AemSerialNum', 2, 'aemInfo.SerialNum', '13369373', 'Text', 'AEM Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:AemPartNum', 2, 'aemInfo.PartNum', '13369371', 'Text', 'AEM Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:AemModelNum', 2, 'aemInfo.ModelNum', '13369374', 'Text', 'AEM Model Number', 1, 0, '', 1),
    -- Style number: the whole number and its parts (file, with the StyleChart lists)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.AnalogInputs', 1, 'StyleNumber.AnalogInputs', '', 'List', 'Analog Inputs', 1, 1, 'StyleNumber.AnalogInputs', 0),
    ('StyleNumber.RelayOutputs', 1, 'StyleNumber.RelayOutputs', '', 'List', 'Relay Outputs', 1, 1, 'StyleNumber.RelayOutputs', 0),
    ('StyleNumber.RS485', 1, 'StyleNumber.RS485', '', 'List', 'Internal RS485 Port', 1, 1, 'StyleNumber.RS485', 0),
    ('StyleNumber.BatteryBackup', 1, 'StyleNumber.BatteryBackup', '', 'List', 'Battery Backup', 1, 1, 'StyleNumber.BatteryBackup', 0),
    ('StyleNumber.Modem', 1, 'StyleNumber.Modem', '', 'List', 'Internal Dial-Out Modem Port', 1, 1, 'StyleNumber.Modem', 0),
    -- System settings (SystemSettingsController; the radio groups hold the setting, their buttons its values)
    ('systemActionGroup.unitNameData', 2, 'systemActionGroup.unitNameData', '458880', 'Text', 'Device ID', 1, 6, '', 1),
    ('SystemSettingsV:SystemUnits', 2, 'systemGroup.systemUnits', '458754', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemSettingsV:BatteryVoltage', 2, 'systemGroup.batteryVoltage', '458755', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettingsV:PressureUnits', 2, 'systemGroup.pressureUnits', '458815', 'List', 'Metric Pressure Units', 1, 6, 'PressureUnitsList', 1),
    ('SystemSettingsV:FuelLevelFunction', 2, 'systemGroup.fuelLevelFunction', '458778', 'List', 'Fuel Level Function', 1, 6, 'FuelLevelFunctionList', 1),
    ('SystemSettingsV:NoLoadCoolTime', 2, 'systemGroup.noLoadCoolTime', '458790', 'Seconds', 'No Load Cool Down Time', 1, 6, '', 1),
    ('SystemSettingsV:NumFlyWheelTeeth', 2, 'systemGroup.numFlyWheelTeeth', '458791', 'Teeth', 'Flywheel Teeth', 1, 6, '', 1),
    ('SystemSettingsV:NumFlyWheelTeethx10', 2, 'systemGroup.numFlyWheelTeethx10', '458792', 'Teeth', 'Flywheel Teeth (x10)', 1, 6, '', 1),
    ('SystemSettingsV:TableSetup', 0, 'systemGroup.systemTableSetup', '8585217', 'Command', 'System Table Setup', 0, 1, '', 0),
    ('systemGroup.systemTableRead', 0, 'systemGroup.systemTableRead', '14745606', 'File', 'System Table', 1, 0, '', 0),
    -- Pre-alarms (PrealarmSettingsController; battery thresholds in tenths of a volt)
    ('PrealarmSetting:LoBattVoltThreshold', 2, 'prealarmGroup.lowBattVoltThreshold', '720923', 'BattVolts', 'Low Battery Voltage', 1, 6, '', 1),
    ('PrealarmSetting:WeakBattVoltThreshold', 2, 'prealarmGroup.weakBattVoltThreshold', '720926', 'BattVolts', 'Weak Battery Voltage', 1, 6, '', 1),
    ('PrealarmSetting:BattOverVoltThreshold', 2, 'prealarmGroup.battOverVoltThreshold', '720941', 'BattVolts', 'Battery Overvoltage', 1, 6, '', 1),
    ('PrealarmSetting:PreAlarmEcuComsFail', 2, 'prealarmGroup.ecuComsFail', '720932', 'OnOff', 'ECU Coms Fail', 1, 6, '', 1),
    ('PrealarmSetting:PreAlarmActiveDTC', 2, 'prealarmGroup.activeDtc', '720933', 'OnOff', 'Active DTC', 1, 6, '', 1),
    ('PrealarmSetting:HiFuelLvl', 2, 'prealarmGroup.hiFuelLevel', '720934', 'Percent', 'High Fuel Level', 1, 6, '', 1),
    ('PrealarmSetting:LoFuelLvl', 2, 'prealarmGroup.loFuelLevel', '720935', 'Percent', 'Low Fuel Level', 1, 6, '', 1),
    ('PrealarmSetting:CemComsFail', 2, 'prealarmGroup.cemComsFail', '720936', 'OnOff', 'CEM Coms Fail', 1, 6, '', 1),
    ('PrealarmSetting:AemComsFail', 2, 'prealarmGroup.aemComsFail', '720937', 'OnOff', 'AEM Coms Fail', 1, 6, '', 1),
    -- ECU and remote modules (Domain reads them by key)
    ('CanbusSettings_:EcuSupport', 2, 'ecuConfigGroup.ecuSupport', '589841', 'OnOff', 'ECU Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettings_:DtcSupport', 2, 'ecuConfigGroup.dtcSupport', '589842', 'OnOff', 'DTC Support', 1, 6, 'OnOffList', 1),
    ('ecuConfigGroup.ecuConfigMode', 2, 'ecuConfigGroup.ecuConfigMode', '917515', 'List', 'ECU Configuration', 1, 6, '', 1),
    ('RemoteSetupView:LsmEnable', 2, 'remoteGroup.lsmEnabled', '589849', 'OnOff', 'Load Share Module', 1, 6, '', 1),
    ('RemoteSetupView:LsmJ1939Addr', 2, 'remoteGroup.lsmJ1939Address', '589850', 'Word', 'LSM J1939 Address', 1, 6, '', 1),
    ('RemoteSetupView:CemEnable', 2, 'CEMEnabled', '589854', 'OnOff', 'Contact Expansion Module', 1, 6, '', 1),
    ('RemoteSetupView:CemJ1939Addr', 2, 'remoteGroup.cemJ1939Address', '589855', 'Word', 'CEM J1939 Address', 1, 6, '', 1),
    ('RemoteSetupView:CemOutputs', 2, 'communicationConfigGroup.cem1OutputsData', '589857', 'List', 'CEM Outputs', 1, 6, 'CemOutputsList', 1),
    ('RemoteSetupView:AemEnable', 2, 'remoteGroup.aemEnabled', '589856', 'OnOff', 'Analog Expansion Module', 1, 6, '', 1),
    ('RemoteSetupView:AemJ1939Addr', 2, 'remoteGroup.aemJ1939Address', '589859', 'Word', 'AEM J1939 Address', 1, 6, '', 1),
    ('remoteGroup.lsmInputType', 5, 'remoteGroup.lsmInputType', '8716288', 'List', 'LSM Input Type', 1, 0, '', 0),
    ('remoteGroup.rmConnected', 5, 'remoteGroup.rmConnected', '983079', 'Count', 'Remote Modules Connected', 1, 0, '', 0),
    -- Input functions (Domain input accessors)
    ('ProgrammableFun:BattleInput', 2, 'inputFunctionGroup.battle', '393305', 'List', 'Battle Override', 1, 6, 'InputList', 1),
    ('ProgrammableFun:BattChargeInput', 2, 'inputFunctionGroup.batteryChargerFail', '393320', 'List', 'Battery Charger Fail', 1, 6, 'InputList', 1),
    ('ProgrammableFun:LoCoolInput', 2, 'inputFunctionGroup.lowCoolantLevel', '393317', 'List', 'Low Coolant Level', 1, 6, 'InputList', 1),
    ('ProgrammableFun:FuelLeakInput', 2, 'inputFunctionGroup.fuelLeakDetect', '393323', 'List', 'Fuel Leak Detect', 1, 6, 'InputList', 1),
    ('ProgrammableFun:AutoStartInput', 2, 'inputFunctionGroup.autoStart', '393297', 'List', 'Auto Start', 1, 6, 'InputList', 1),
    -- Crank settings (BaslerIXSATROScreenLibrary BaseCrankSettingsController)
    ('CrankSettingsVi:CrankStyle', 2, 'crankGroup.crankStyle', '458800', 'List', 'Cranking Style', 1, 6, 'CrankStyleList', 1),
    ('CrankSettingsVi:Cycle', 2, 'crankGroup.cycleCrankTime', '458801', 'Seconds', 'Cycle Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:Continuous', 2, 'crankGroup.continuousCrankTime', '458802', 'Seconds', 'Continuous Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:OilPresCrankDisc', 2, 'crankGroup.oilPressureCrankDisconnect', '458803', 'List', 'Oil Pressure Crank Disconnect', 1, 6, 'OnOffList', 1),
    ('CrankSettingsVi:OilPresCrankDiscPressure', 2, 'crankGroup.oilPressureCrankDisconnectPressure', '458804', 'Percent', 'Crank Disconnect Pressure', 1, 6, '', 1),
    -- Alarms (AlarmSettingsController on the generated AlarmSettings screen)
    ('AlarmSettings__:HiCoolTempThresh', 2, 'alarmGroup.hiCoolantTempThreshold', '720960', 'Word', 'High Coolant Temp Threshold', 1, 6, '', 1),
    ('AlarmSettings__:LoOilPresThresh', 2, 'alarmGroup.loOilPressureThreshold', '720961', 'Word', 'Low Oil Pressure Threshold', 1, 6, '', 1),
    ('AlarmSettings__:OverspeedThresh', 2, 'alarmGroup.overspeedThreshold', '720962', 'Rpm', 'Overspeed Threshold', 1, 6, '', 1),
    ('AlarmSettings__:LoFuelLvlThresh', 2, 'alarmGroup.loFuelLevelThreshold', '720963', 'Percent', 'Low Fuel Level Threshold', 1, 6, '', 1),
    ('AlarmSettings__:LoCoolLvlThresh', 2, 'alarmGroup.loCoolantLevelThreshold', '720964', 'Percent', 'Low Coolant Level Threshold', 1, 6, '', 1),
    -- Dial-out modem (ModemSettingsController; AppCommonKeys.ModemDialoutConditions, Domain.ModemDialOutConditionIds):
    -- each condition mask a bit field, its list naming the bits
    ('ModemSettingsVi:modemDialoutConditions1', 2, 'modemGroup.dialoutConditions1', '589837', 'Count', 'Dial-Out Conditions 1', 1, 6, 'DialoutConditions1', 1),
    ('ModemSettingsVi:modemDialoutConditions2', 2, 'modemGroup.dialoutConditions2', '589838', 'Count', 'Dial-Out Conditions 2', 1, 6, 'DialoutConditions2', 1),
    ('ModemSettingsVi:modemDialoutConditions3', 2, 'modemGroup.dialoutConditions3', '589848', 'Count', 'Dial-Out Conditions 3', 1, 6, 'DialoutConditions3', 1),
    ('ModemSettingsVi:modemDialoutConditions4', 2, 'modemGroup.dialoutConditions4', '589858', 'Count', 'Dial-Out Conditions 4', 1, 6, 'DialoutConditions4', 1),
    -- Horn (HornConfigurationController)
    ('HornConfigurati:HornEnable', 2, 'hornGroup.hornEnabled', '458810', 'OnOff', 'Horn', 1, 6, '', 1),
    ('HornConfigurati:NotInAutoHorn', 2, 'hornGroup.notInAutoHorn', '458811', 'OnOff', 'Not In Auto Horn', 1, 6, '', 1),
    -- Governor bias (GovernorBiasController)
    ('GovernorBiasVie:OutputType', 2, 'biasControlGroup.govBiasControlOutputTypeData', '458820', 'List', 'Output Type', 1, 6, 'BiasOutputTypeList', 1),
    ('GovernorBiasVie:ContactType', 2, 'pulseOutputsGroup.governorPulseModeData', '458821', 'OnOff', 'Pulse Mode', 1, 6, '', 1),
    ('GovernorBiasVie:PulseInterval', 2, 'pulseOutputsGroup.pulseInterval', '458822', 'Seconds', 'Pulse Interval', 1, 6, '', 1),
    ('GovernorBiasVie:PulseWidth', 2, 'pulseOutputsGroup.pulseWidth', '458823', 'Seconds', 'Pulse Width', 1, 6, '', 1),
    ('GovernorBiasVie:RpmPulseBandwidth', 2, 'pulseOutputsGroup.rpmPulseBandwidth', '458824', 'Rpm', 'RPM Pulse Bandwidth', 1, 6, '', 1),
    ('GovernorBiasVie:LoopKi', 2, 'biasControlGroup.loopKi', '458825', 'Word', 'Ki', 1, 6, '', 1),
    ('GovernorBiasVie:LoopKd', 2, 'biasControlGroup.loopKd', '458826', 'Word', 'Kd', 1, 6, '', 1),
    ('GovernorBiasVie:LoopTd', 2, 'biasControlGroup.loopTd', '458827', 'Word', 'Td', 1, 6, '', 1),
    ('GovernorBiasVie:LoopKg', 2, 'biasControlGroup.loopKg', '458828', 'Word', 'Kg', 1, 6, '', 1),
    ('GovernorBiasVie:RpmBandwidth', 2, 'biasControlGroup.rpmBandwidth', '458829', 'Rpm', 'RPM Bandwidth', 1, 6, '', 1),
    ('GovernorBiasVie:RpmDeadband', 2, 'biasControlGroup.rpmDeadband', '458830', 'Rpm', 'RPM Deadband', 1, 6, '', 1),
    -- Demand start/stop (DemandStartStopController, IEM2020Enums.ScriptControl2)
    ('DemandStartStop:Enable', 2, 'demandStartStopGroup.enable', '458840', 'OnOff', 'Demand Start/Stop', 1, 6, '', 1),
    ('DemandStartStop:Start1', 2, 'demandStartStopGroup.start1', '458841', 'Percent', 'Start 1 Level', 1, 6, '', 1),
    ('DemandStartStop:Start2', 2, 'demandStartStopGroup.start2', '458842', 'Percent', 'Start 2 Level', 1, 6, '', 1),
    ('DemandStartStop:Stop', 2, 'demandStartStopGroup.stop', '458843', 'Percent', 'Stop Level', 1, 6, '', 1),
    -- Identification (IdentificationController)
    ('IdentificationV:UnitId', 2, 'identificationGroup.unitId', '458850', 'Word', 'Unit ID', 1, 6, '', 1),
    -- RPM profile (RpmProfileController)
    ('RpmProfileView_:IdleRpm', 2, 'rpmProfileGroup.idleRpm', '458860', 'Rpm', 'Idle RPM', 1, 6, '', 1),
    ('RpmProfileView_:RatedRpm', 2, 'rpmProfileGroup.ratedRpm', '458861', 'Rpm', 'Rated RPM', 1, 6, '', 1),
    -- Front panel (FrontPanelSettingsController: the language list and the active graphics module)
    ('FrontPanelSetti:PanelLangSelection', 2, 'ActiveGraphicsModule', '458870', 'List', 'Language', 1, 6, 'LanguageList', 1),
    -- Local and remote analog inputs
    ('LocalAnalogInpu:InputRangeMin', 2, 'localAnalogGroup.inputRangeMin', '40960010', 'Word', 'Input Range Min', 1, 6, '', 1),
    ('LocalAnalogInpu:InputRangeMax', 2, 'localAnalogGroup.inputRangeMax', '40960011', 'Word', 'Input Range Max', 1, 6, '', 1),
    ('RemoteAnalogInp:InputSetupMode', 2, 'aemInputGroup.inputSetupMode', '9043990', 'List', 'Input Mode', 1, 6, 'InputSetupModeList', 1),
    ('RemoteAnalogInp:InputRangeCurrMin', 2, 'aemInputGroup.inputRangeCurrMin', '9043991', 'Word', 'Current Min', 1, 6, '', 1),
    ('RemoteAnalogInp:InputRangeCurrMax', 2, 'aemInputGroup.inputRangeCurrMax', '9043992', 'Word', 'Current Max', 1, 6, '', 1),
    ('RemoteAnalogInp:InputRangeVoltMin', 2, 'aemInputGroup.inputRangeVoltMin', '9043993', 'Word', 'Voltage Min', 1, 6, '', 1),
    ('RemoteAnalogInp:InputRangeVoltMax', 2, 'aemInputGroup.inputRangeVoltMax', '9043994', 'Word', 'Voltage Max', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1Mode', 2, 'lsmInputGroup.inputSetupMode', '8716290', 'List', 'LSM Input Mode', 1, 6, 'InputSetupModeList', 1),
    ('RemoteLsmInputs:Input1CurrMin', 2, 'lsmInputGroup.inputRangeCurrMin', '8716291', 'Word', 'Current Min', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1CurrMax', 2, 'lsmInputGroup.inputRangeCurrMax', '8716292', 'Word', 'Current Max', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1VoltMin', 2, 'lsmInputGroup.inputRangeVoltMin', '8716293', 'Word', 'Voltage Min', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1VoltMax', 2, 'lsmInputGroup.inputRangeVoltMax', '8716294', 'Word', 'Voltage Max', 1, 6, '', 1),
    -- Run statistics and commissioning date (AppCommonKeys; the statistics are live values)
    ('runStatsGroup.commissionMonth', 2, 'runStatsGroup.commissionMonth', '786450', 'Count', 'Commission Month', 1, 6, '', 0),
    ('runStatsGroup.commissionDay', 2, 'runStatsGroup.commissionDay', '786451', 'Count', 'Commission Day', 1, 6, '', 0),
    ('runStatsGroup.commissionYear', 2, 'runStatsGroup.commissionYear', '786452', 'Count', 'Commission Year', 1, 6, '', 0),
    ('runStatsGroup.numberOfStarts', 5, 'runStatsGroup.numberOfStarts', '786455', 'Count', 'Number of Starts', 1, 6, '', 0),
    ('runStatsGroup.hrsTilMaintenance', 5, 'runStatsGroup.hrsTilMaintenance', '786447', 'Count', 'Hours Until Maintenance', 1, 6, '', 0),
    ('runStatsGroup.totalMins', 5, 'runStatsGroup.totalMins', '786486', 'RunMinutes', 'Total Run Minutes', 1, 6, '', 0),
    -- Security (AppSecurity / SecurityController keys from AppCommonKeys)
    ('EngineerPassword', 4, 'EngineerPassword', '39321602', 'Password', 'Engineer Password', 7, 7, '', 0),
    ('OEMPassword', 4, 'OEMPassword', '39321603', 'Password', 'OEM Password', 6, 6, '', 0),
    ('SettingsPassword', 4, 'SettingsPassword', '39321604', 'Password', 'Settings Password', 6, 6, '', 0),
    ('OperatorPassword', 4, 'OperatorPassword', '39321605', 'Password', 'Operator Password', 6, 6, '', 0),
    -- Logic (PLC code and picture as file keys)
    ('LogicSettings', 2, 'LogicSettings', '34603009', 'File', 'Logic', 1, 6, '', 0),
    ('LogicSettingsPic', 2, 'LogicSettingsPic', '34603010', 'File', 'Logic Picture', 1, 6, '', 0),
    -- Command keys (BaslerIXSATROMainLibrary CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0);
-- The device's event log, as the Event Log screen reads it (the device stand-in answers with it; a file key holds the hex
-- of its text): a header row, then one row an event, comma-separated (ReportController.UpdateListViewDisplay), the
-- event's number first (Clear Selected sends the numbers of the rows chosen).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('SoeReadAll', hex('NUM,DATE,TIME,EVENT' || char(13, 10) || '1,01/15/26,08:00:00,ENGINE START' || char(13, 10) ||
        '2,01/15/26,08:30:00,LOW OIL PRESSURE ALARM' || char(13, 10) ||
        '3,01/15/26,09:00:00,ENGINE STOP' || char(13, 10)));

-- Check boxes take their unchecked and checked values from the on/off list.
UPDATE ObjectDefinitions SET ListMapping = 'OnOffList' WHERE ElementAttribute = 'OnOff' AND ListMapping = '';

-- Logic timers (LogicTimersView): ten names and ten delays in seconds, the device counting hundredths.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess)
    SELECT 'LogicTimersView:LogicTimersPanelTimer' || i || 'Name', 1, 'logicTimerGroup.timer' || i || 'Name', '', 'Text', 'Timer ' || i || ' Name', 1, 1 FROM n
    UNION ALL
    SELECT 'LogicTimersView:LogicTimersPanelTimer' || i || 'Time', 2, 'logicTimerGroup.timer' || i || '_Seconds', CAST(19660800 + i AS TEXT), 'LogicTimerSeconds', 'Timer ' || i || ' Delay', 1, 6 FROM n;

-- Sender curves (CoolantTempCurveController, OilPressureController, PercentFuelController): eleven points each,
-- X and Y keys interleaved (AppCommonKeys).
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'senderGroup.coolantDegrees' || (i + 1), 2, 'senderGroup.coolantDegrees' || (i + 1), CAST(13500417 + 2 * i AS TEXT), 'Word', 'Coolant Point ' || (i + 1) || ' Temperature', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.coolantOhms' || (i + 1), 2, 'senderGroup.coolantOhms' || (i + 1), CAST(13500418 + 2 * i AS TEXT), 'Word', 'Coolant Point ' || (i + 1) || ' Resistance', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.oilPressure' || (i + 1), 2, 'senderGroup.oilPressure' || (i + 1), CAST(13500439 + 2 * i AS TEXT), 'Word', 'Oil Point ' || (i + 1) || ' Pressure', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.oilOhms' || (i + 1), 2, 'senderGroup.oilOhms' || (i + 1), CAST(13500440 + 2 * i AS TEXT), 'Word', 'Oil Point ' || (i + 1) || ' Resistance', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.fuelPercent' || (i + 1), 2, 'senderGroup.fuelPercent' || (i + 1), CAST(13500461 + 2 * i AS TEXT), 'Word', 'Fuel Point ' || (i + 1) || ' Level', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.fuelOhms' || (i + 1), 2, 'senderGroup.fuelOhms' || (i + 1), CAST(13500462 + 2 * i AS TEXT), 'Word', 'Fuel Point ' || (i + 1) || ' Resistance', 1, 6, 1 FROM n;

-- Configurable protection 1-8 (screen "ConfigProtectionView" with suffix 1-8; AppCommonKeys.ConfigProtect1-8:
-- parameter, then the four thresholds) and their labels (live values Domain reads).
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ConfigProtectio' || (i + 1) || ':ElementSetupParameter', 2, 'configProtectGroup' || (i + 1) || '.parameter', CAST(9633792 + 13 * i AS TEXT), 'List', 'Parameter', 1, 6, 'ConfigParameterList', 1 FROM n
    UNION ALL SELECT 'ConfigProtectio' || (i + 1) || ':ElementThreshold1UnderThreshold', 2, 'configProtectGroup' || (i + 1) || '.threshold1Under', CAST(9633797 + 13 * i AS TEXT), 'ConfigProtectValue', 'Threshold', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'ConfigProtectio' || (i + 1) || ':ElementThreshold2UnderThreshold', 2, 'configProtectGroup' || (i + 1) || '.threshold2Under', CAST(9633798 + 13 * i AS TEXT), 'ConfigProtectValue', 'Threshold', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'ConfigProtectio' || (i + 1) || ':ElementThreshold1OverThreshold', 2, 'configProtectGroup' || (i + 1) || '.threshold1Over', CAST(9633799 + 13 * i AS TEXT), 'ConfigProtectValue', 'Threshold', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'ConfigProtectio' || (i + 1) || ':ElementThreshold2OverThreshold', 2, 'configProtectGroup' || (i + 1) || '.threshold2Over', CAST(9633800 + 13 * i AS TEXT), 'ConfigProtectValue', 'Threshold', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'configProtectGroup' || (i + 1) || '.label', 5, 'configProtectGroup' || (i + 1) || '.label', CAST(9699328 + i AS TEXT), 'Text', 'Label', 1, 0, '', 0 FROM n;

-- A new file's settings: the values below, and 0 (text: empty) for every other setting of the file. The device
-- stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '4'),
    ('AppVersionInfo', '1.04.00.00.4'), ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9400100104'),
    ('AppBuildInfo', '2026-01-15'), ('SerialNum', 'E00000001'), ('ModelNum', 'IEM-2020'),
    ('LanguageModuleVersion', 'N/A'), ('LanguageModulePartNum', 'N/A'), ('StyleNum', 'IEM-2020-A0ARNM'),
    ('StyleNumber.StyleNumber', 'IEM-2020-A0ARNM'), ('StyleNumber.AnalogInputs', '1'), ('StyleNumber.RelayOutputs', '0'),
    ('StyleNumber.RS485', '1'), ('StyleNumber.BatteryBackup', '0'), ('StyleNumber.Modem', '1'),
    ('systemActionGroup.unitNameData', 'ENGINE'), ('systemGroup.batteryVoltage', '1'), ('systemGroup.pressureUnits', '1'),
    ('systemGroup.fuelLevelFunction', '1'), ('systemGroup.noLoadCoolTime', '300'), ('systemGroup.numFlyWheelTeeth', '118'),
    ('systemGroup.numFlyWheelTeethx10', '12'),
    ('prealarmGroup.lowBattVoltThreshold', '220'), ('prealarmGroup.weakBattVoltThreshold', '160'),
    ('prealarmGroup.battOverVoltThreshold', '300'), ('prealarmGroup.hiFuelLevel', '95'), ('prealarmGroup.loFuelLevel', '25'),
    ('remoteGroup.lsmJ1939Address', '240'), ('remoteGroup.cemJ1939Address', '241'), ('remoteGroup.aemJ1939Address', '242'),
    ('crankGroup.cycleCrankTime', '10'), ('crankGroup.continuousCrankTime', '30'), ('crankGroup.oilPressureCrankDisconnectPressure', '10'),
    ('hornGroup.hornEnabled', '1'),
    ('biasControlGroup.loopKi', '10'), ('biasControlGroup.loopKg', '1'), ('biasControlGroup.rpmBandwidth', '50'),
    ('demandStartStopGroup.start1', '80'), ('demandStartStopGroup.start2', '90'), ('demandStartStopGroup.stop', '30'),
    ('identificationGroup.unitId', '1'), ('rpmProfileGroup.idleRpm', '800'), ('rpmProfileGroup.ratedRpm', '1800'),
    ('alarmGroup.hiCoolantTempThreshold', '230'), ('alarmGroup.loOilPressureThreshold', '15'),
    ('alarmGroup.overspeedThreshold', '2070'), ('alarmGroup.loFuelLevelThreshold', '10'), ('alarmGroup.loCoolantLevelThreshold', '20'),
    ('localAnalogGroup.inputRangeMax', '20'), ('aemInputGroup.inputRangeCurrMax', '20'), ('aemInputGroup.inputRangeVoltMax', '5'),
    ('lsmInputGroup.inputRangeCurrMax', '20'), ('lsmInputGroup.inputRangeVoltMax', '5'),
    ('runStatsGroup.commissionMonth', '1'), ('runStatsGroup.commissionDay', '1'), ('runStatsGroup.commissionYear', '2026'),
    ('runStatsGroup.hrsTilMaintenance', '500'), ('LogicSettingsPic', '44454641554C54'), ('EngineerPassword', 'ENG'), ('OEMPassword', 'OEM'), ('SettingsPassword', 'SET'), ('OperatorPassword', 'OP');
-- Sender curves: the standard curves of DefaultSenderCurves.
WITH RECURSIVE n(i, t, c, o, p, f, fo) AS (
    SELECT 0, 300, 40, 100, 184, 100, 180
    UNION ALL SELECT i + 1, t - 20, 0, o - 10, 0, f - 10, 0 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'senderGroup.coolantDegrees' || (i + 1), CAST(t AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.coolantOhms' || (i + 1), CAST(40 + i * i * 5 + i * 5 AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.oilPressure' || (i + 1), CAST(o AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.oilOhms' || (i + 1), CAST(184 - 17 * i AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.fuelPercent' || (i + 1), CAST(f AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.fuelOhms' || (i + 1), CAST(180 - 18 * i AS TEXT) FROM n;
-- Dial-out modem (BaslerIXSATROScreenLibrary ModemSettingsView), RS485 port (BaslerIXSATROScreenLibrary RS485) and sender failure alarms (BaslerIXSATROScreenLibrary
-- SenderFailSettingsView; the fuel level group only for the fuel level function, no voltage sensing): their boxes.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('LongDelay', 'LongDelay', 'UINT16', '0', '1800', '1', 'Seconds', 'Seconds'),
    ('Rings', 'Rings', 'Byte', '1', '9', '1', 'None', 'None'),
    ('Rs485Address', 'Rs485Address', 'Byte', '1', '247', '1', 'None', 'None');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('DialoutDelayList', 0, '', '0', '5 s'), ('DialoutDelayList', 1, '', '1', '30 s'), ('DialoutDelayList', 2, '', '2', '60 s'),
    ('PagerBufferList', 0, '', '0', '80 Characters'), ('PagerBufferList', 1, '', '1', '160 Characters'),
    ('PagerFormatList', 0, '', '0', '7 Data Bits, Even Parity'), ('PagerFormatList', 1, '', '1', '8 Data Bits, No Parity'),
    ('BaudRateList', 0, '', '0', '1200'), ('BaudRateList', 1, '', '1', '2400'), ('BaudRateList', 2, '', '2', '4800'), ('BaudRateList', 3, '', '3', '9600'),
    ('ParityList', 0, '', '0', 'None'), ('ParityList', 1, '', '1', 'Odd'), ('ParityList', 2, '', '2', 'Even'),
    ('AlarmConfigList', 0, '', '0', 'None'), ('AlarmConfigList', 1, '', '1', 'Alarm'), ('AlarmConfigList', 2, '', '2', 'Pre-Alarm');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ModemSettingsVi:uiRingsToAnswer', 2, 'modemGroup.ringsToAnswer', '589839', 'Rings', 'Rings to Answer', 1, 6, '', 1),
    ('ModemSettingsVi:uiModemOfflnDly', 2, 'modemGroup.offlineDelay', '589840', 'LongDelay', 'Modem Offline Delay', 1, 6, '', 1),
    ('ModemSettingsVi:uiDialoutTmDly', 2, 'modemGroup.dialoutDelay', '589843', 'List', 'Dial-Out Time Delay', 1, 6, 'DialoutDelayList', 1),
    ('ModemSettingsVi:uiPagerBfrLmt', 2, 'modemGroup.pagerBufferLimit', '589844', 'List', 'Pager Buffer Limit', 1, 6, 'PagerBufferList', 1),
    ('ModemSettingsVi:uiPagerComDataFmt', 2, 'modemGroup.pagerDataFormat', '589845', 'List', 'Pager Data Format', 1, 6, 'PagerFormatList', 1),
    ('RS485__________:uiBaud', 2, 'rs485Group.baudRate', '589872', 'List', 'RS485 Baud Rate', 1, 6, 'BaudRateList', 1),
    ('RS485__________:uiParity', 2, 'rs485Group.parity', '589873', 'List', 'RS485 Parity', 1, 6, 'ParityList', 1),
    ('RS485__________:uiAddress', 2, 'rs485Group.address', '589874', 'Rs485Address', 'RS485 Modbus Address', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ModemSettingsVi:uiPhoneNum' || i, 2, 'modemGroup.phoneNumber' || i, CAST(589860 + i AS TEXT), 'Text', 'Phone Number ' || i, 1, 6, '', 1 FROM n
    UNION ALL SELECT 'ModemSettingsVi:uiPagerId' || i, 2, 'modemGroup.pagerId' || i, CAST(589864 + i AS TEXT), 'Text', 'Pager ID ' || i, 1, 6, '', 1 FROM n;
WITH s(name, text, ord) AS (VALUES ('CoolTemp', 'Coolant Temperature Sender', 0), ('OilPres', 'Oil Pressure Sender', 1),
        ('FuelLvl', 'Fuel Level Sender', 2), ('Speed', 'Speed Sender', 3))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'SenderFailSetti:ui' || name || 'AlmConfig', 2, 'senderFailGroup.' || name || 'AlarmConfig', CAST(721100 + 2 * ord AS TEXT), 'List', text || ' Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1 FROM s WHERE name <> 'Speed'
    UNION ALL SELECT 'SenderFailSetti:ui' || name || 'SndrFailAlmActDly', 2, 'senderFailGroup.' || name || 'Delay', CAST(721101 + 2 * ord AS TEXT), 'Seconds', text || ' Fail Activation Delay', 1, 6, '', 1 FROM s;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('modemGroup.ringsToAnswer', '1'), ('modemGroup.offlineDelay', '5'),
    ('rs485Group.baudRate', '3'), ('rs485Group.address', '1'), ('senderFailGroup.CoolTempAlarmConfig', '1'),
    ('senderFailGroup.OilPresAlarmConfig', '1'), ('senderFailGroup.FuelLvlAlarmConfig', '1'),
    ('senderFailGroup.CoolTempDelay', '10'), ('senderFailGroup.OilPresDelay', '10'), ('senderFailGroup.FuelLvlDelay', '10'), ('senderFailGroup.SpeedDelay', '10');

-- Clock setup (BaslerIXSATROScreenLibrary ClockView; the plug-in's ClockController shows one UTC offset box, the DST setup and clock-not-set):
-- the UTC offset in minutes (signed), the DST rule (None, Floating, Fixed) with its start and end and its bias.
INSERT INTO Types (Name, EnumValue) VALUES ('INT16', 3);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('UtcOffset', 'UtcOffset', 'INT16', '-720', '840', '1', 'Minutes', 'Minutes'),
    ('ClockHour', 'ClockHour', 'Byte', '0', '23', '1', 'Hours', 'Hours'),
    ('ClockMinute', 'ClockMinute', 'Byte', '0', '59', '1', 'Minutes', 'Minutes');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 30)
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description)
    SELECT 'DstConfigList', i, '', CAST(i AS TEXT), CASE i WHEN 0 THEN 'Disabled' WHEN 1 THEN 'Floating Dates' ELSE 'Fixed Dates' END FROM n WHERE i < 3
    UNION ALL SELECT 'MonthList', i, '', CAST(i AS TEXT), CASE i WHEN 0 THEN 'January' WHEN 1 THEN 'February' WHEN 2 THEN 'March' WHEN 3 THEN 'April'
        WHEN 4 THEN 'May' WHEN 5 THEN 'June' WHEN 6 THEN 'July' WHEN 7 THEN 'August' WHEN 8 THEN 'September' WHEN 9 THEN 'October'
        WHEN 10 THEN 'November' ELSE 'December' END FROM n WHERE i < 12
    UNION ALL SELECT 'WeekList', i, '', CAST(i AS TEXT), CASE i WHEN 0 THEN 'First' WHEN 1 THEN 'Second' WHEN 2 THEN 'Third' WHEN 3 THEN 'Fourth' ELSE 'Last' END FROM n WHERE i < 5
    UNION ALL SELECT 'WeekdayList', i, '', CAST(i AS TEXT), CASE i WHEN 0 THEN 'Sunday' WHEN 1 THEN 'Monday' WHEN 2 THEN 'Tuesday' WHEN 3 THEN 'Wednesday'
        WHEN 4 THEN 'Thursday' WHEN 5 THEN 'Friday' ELSE 'Saturday' END FROM n WHERE i < 7
    UNION ALL SELECT 'DayOfMonthList', i, '', CAST(i AS TEXT), CAST(i + 1 AS TEXT) FROM n;
WITH c(name, attr, list, text, ord) AS (VALUES ('uiUtcOffsetTotalMinute', 'UtcOffset', '', 'UTC Offset', 0),
        ('uiDstConfig', 'List', 'DstConfigList', 'DST Configuration', 1),
        ('uiStartMonth', 'List', 'MonthList', 'DST Start Month', 2), ('uiFloatStartWeek', 'List', 'WeekList', 'DST Start Week', 3),
        ('uiFloatStartDay', 'List', 'WeekdayList', 'DST Start Weekday', 4), ('uiFixedStartDay', 'List', 'DayOfMonthList', 'DST Start Day', 5),
        ('uiStartHour', 'ClockHour', '', 'DST Start Hour', 6), ('uiStartMin', 'ClockMinute', '', 'DST Start Minute', 7),
        ('uiFinishMonth', 'List', 'MonthList', 'DST End Month', 8), ('uiFloatFinishWeek', 'List', 'WeekList', 'DST End Week', 9),
        ('uiFloatFinishDay', 'List', 'WeekdayList', 'DST End Weekday', 10), ('uiFixedFinishDay', 'List', 'DayOfMonthList', 'DST End Day', 11),
        ('uiFinishHour', 'ClockHour', '', 'DST End Hour', 12), ('uiFinishMin', 'ClockMinute', '', 'DST End Minute', 13),
        ('uiBiasHour', 'ClockHour', '', 'DST Bias Hours', 14), ('uiBiasMinute', 'ClockMinute', '', 'DST Bias Minutes', 15))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ClockView______:' || name, 2, 'clockGroup.' || substr(name, 3), CAST(589880 + ord AS TEXT), attr, text, 1, 6, list, 1 FROM c;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('clockGroup.StartMonth', '2'), ('clockGroup.FinishMonth', '10'), ('clockGroup.BiasHour', '1');
-- The two radio groups of the screen: the value is the index of the checked button (BaseController radio containers).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('TimeReferenceList', 0, '', '0', 'Local'), ('TimeReferenceList', 1, '', '1', 'UTC'),
    ('ClockNotSetList', 0, '', '0', 'Disable'), ('ClockNotSetList', 1, '', '1', 'Enable');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ClockView______:uiTimeReferenceGroup', 2, 'clockGroup.TimeReference', '589899', 'List', 'Time Reference', 1, 6, 'TimeReferenceList', 1),
    ('ClockView______:uiClockNotSetGroup', 2, 'clockGroup.ClockNotSet', '589900', 'List', 'Clock Not Set', 1, 6, 'ClockNotSetList', 1);

-- The relay functions of the pre-start, start and run outputs (0 = none: the logic rules set their elements to NA).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('systemConfigGroup.prestartRelayControlData', 2, 'systemConfigGroup.prestartRelayControlData', '589896', 'List', 'Pre-Start Relay Function', 1, 6, '', 1),
    ('systemConfigGroup.startRelayControlData', 2, 'systemConfigGroup.startRelayControlData', '589897', 'List', 'Start Relay Function', 1, 6, '', 1),
    ('systemConfigGroup.runRelayControlData', 2, 'systemConfigGroup.runRelayControlData', '589898', 'List', 'Run Relay Function', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('systemConfigGroup.prestartRelayControlData', '1'),
    ('systemConfigGroup.startRelayControlData', '1'), ('systemConfigGroup.runRelayControlData', '1');

-- Live metering on the Engine and Summary screens: battery volts and engine speed, metering punt values (Single) shown
-- by their BaslerMeterValue boxes.
INSERT INTO ElementAttributes ("Group", Name, DataType, Unit, DisplayRangeAttribute) VALUES
    ('MeterVolts', 'MeterVolts', 'Single', 'Volts', 'Volts'), ('MeterRpm', 'MeterRpm', 'Single', 'Rpm', 'Rpm');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterEngine____:uiBatteryVolts', 5, 'engineMeterGroup.batteryVolts', '983100', 'MeterVolts', 'Battery Volts', 1, 0, 0),
    ('MeterEngine____:uiEngSpeed', 5, 'engineMeterGroup.engineSpeed', '983101', 'MeterRpm', 'Engine Speed', 1, 0, 0),
    ('MeterSummary___:uiBatteryVolts', 5, 'engineMeterGroup.batteryVolts', '983100', 'MeterVolts', 'Battery Volts', 1, 0, 0),
    ('MeterSummary___:uiEngSpeed', 5, 'engineMeterGroup.engineSpeed', '983101', 'MeterRpm', 'Engine Speed', 1, 0, 0);
-- ECU metering (the ECU Data screen): the ECU's readings arrive as text with their unit ("185 F", "45.5"), read on
-- each metering pass (CustomReadItem); AppMeterController shows " F"/" C" as degrees.
INSERT INTO ElementAttributes ("Group", Name, DataType, Unit) VALUES ('MeterText', 'MeterText', 'String', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterEcuData___:uiEcuCoolantTemp', 5, 'ecuMeterGroup.coolantTemp', '983104', 'MeterText', 'ECU Coolant Temperature', 1, 0, 0),
    ('MeterEcuData___:uiEcuOilPres', 5, 'ecuMeterGroup.oilPressure', '983105', 'MeterText', 'ECU Oil Pressure', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('ecuMeterGroup.coolantTemp', '', 1, '0+'), ('ecuMeterGroup.oilPressure', '', 1, '0+');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ecuMeterGroup.coolantTemp', ''), ('ecuMeterGroup.oilPressure', '');
-- The metering device info (MeterDeviceInfoController): the device's and the modules' versions, live, as the
-- settings screen's device info reads them.
WITH m(control, source) AS (VALUES ('AppVersion', 'MainAppVersion'), ('BootCodeVersion', 'MainBootVersion'),
        ('LangModuleVersion', 'MainLanguageVersion'), ('LsmAppVersion', 'LsmAppVersion'), ('LsmBootVersion', 'LsmBootVersion'),
        ('CemAppVersion', 'CemAppVersion'), ('CemBootVersion', 'CemBootVersion'), ('AemAppVersion', 'AemAppVersion'), ('AemBootVersion', 'AemBootVersion'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'MeterDeviceInfo:' || m.control, 5, o.SettingName, o.SettingKey, 'MeterText', o.Description, 1, 0, 0
    FROM m JOIN ObjectDefinitions o ON o.ObjectID = 'DeviceInfoView_:' || m.source;
-- Load share module status (MeterLSM): its LEDs are bits 0-12 of the module's alarm word (AppCommonKeys.MeterLSMAlarms).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterLSM_______:uiLSMContainer', 5, 'lsmMeterGroup.alarms', '786488', 'Word', 'LSM Alarms', 1, 0, 0);
-- The configurable elements' labels (MeterConfigElementsController; AppCommonKeys.ConfigurableElementLabels), live.
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'configElementGroup' || (i + 1) || '.label', 5, 'configElementGroup' || (i + 1) || '.label', CAST(13565967 + 4 * i AS TEXT), 'Text', 'Element Label', 1, 0, 0 FROM n;
-- The contact inputs' and outputs' labels (MeterInputsController, MeterOutputsController; AppCommonKeys.InputLabels, OutputLabels).
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 15)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'inputGroup' || (i + 1) || '.label', 5, 'inputGroup' || (i + 1) || '.label', CAST(393220 + 4 * i AS TEXT), 'Text', 'Input Label', 1, 0, 0 FROM n
    UNION ALL SELECT 'outputGroup' || (i + 1) || '.label', 5, 'outputGroup' || (i + 1) || '.label', CAST(13565953 + i AS TEXT), 'Text', 'Output Label', 1, 0, 0 FROM n WHERE i < 12;
-- The local (AppCommonKeys.LocalAnalogInputLabels) and AEM (AEMInputLabels) analog inputs' labels.
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'localAnalogGroup' || (i + 1) || '.label', 5, 'localAnalogGroup' || (i + 1) || '.label', CAST(40960006 + i AS TEXT), 'Text', 'Local Analog Input Label', 1, 0, 0 FROM n WHERE i < 2
    UNION ALL SELECT 'aemInputGroup' || (i + 1) || '.label', 5, 'aemInputGroup' || (i + 1) || '.label', CAST(9502720 + i AS TEXT), 'Text', 'Remote Analog Input Label', 1, 0, 0 FROM n
    UNION ALL SELECT 'aemRtdGroup' || (i + 1) || '.label', 5, 'aemRtdGroup' || (i + 1) || '.label', CAST(9502728 + i AS TEXT), 'Text', 'RTD Input Label', 1, 0, 0 FROM n
    UNION ALL SELECT 'aemThermoGroup' || (i + 1) || '.label', 5, 'aemThermoGroup' || (i + 1) || '.label', CAST(9502736 + i AS TEXT), 'Text', 'Thermocouple Input Label', 1, 0, 0 FROM n WHERE i < 2;
-- The AEM's analog outputs are named by the parameter each puts out (AppCommonKeys.AEMOutputParameters; the
-- configurable protection's parameter list).
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 3)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'aemOutputGroup' || (i + 1) || '.parameter', 2, 'aemOutputGroup' || (i + 1) || '.parameter', CAST(9371654 + 9 * i AS TEXT), 'List', 'Analog Output Parameter', 1, 6, 'ConfigParameterList', 0 FROM n;
-- The CEM's inputs' and outputs' labels (AppCommonKeys.RemoteInputLabels, RemoteOutputLabels).
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 23)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'cemInputGroup' || (i + 1) || '.label', 5, 'cemInputGroup' || (i + 1) || '.label', CAST(13631493 + 5 * i AS TEXT), 'Text', 'CEM Input Label', 1, 0, 0 FROM n WHERE i < 10
    UNION ALL SELECT 'cemOutputGroup' || (i + 1) || '.label', 5, 'cemOutputGroup' || (i + 1) || '.label', CAST(13697025 + i AS TEXT), 'Text', 'CEM Output Label', 1, 0, 0 FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'logicTimerGroup.timer' || i || 'Name', 'TIMER' || i FROM n;
-- The live values (ObjectType 5) are here too: the device stand-in starts every key it answers from this table.
INSERT OR IGNORE INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN ElementAttribute IN ('Text', 'Password', 'File') THEN '' ELSE '0' END
    FROM ObjectDefinitions WHERE ObjectType IN (1, 2, 4, 5);

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData),
-- and the values Domain and the screens read live (labels, input type, statistics).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '4'), ('StyleNumber.StyleNumber', 'IEM-2020-A0ARNM'),
    ('runStatsGroup.numberOfStarts', '0'), ('runStatsGroup.hrsTilMaintenance', '500'), ('runStatsGroup.totalMins', '0');
INSERT OR IGNORE INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN ElementAttribute IN ('Text', 'Password', 'File') THEN '' ELSE '0' END
    FROM ObjectDefinitions WHERE ObjectType IN (2, 5);
-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
UPDATE DefaultRTSettings SET CustomReadItem = 1, CustomReadCCRange = '0+' WHERE SettingName IN ('AppVersionInfo', 'BootVersionInfo',
    'AppBuildInfo', 'SerialNum', 'AppPartNum', 'LanguageModuleVersion', 'LanguageModulePartNum');

-- The default logic: empty PLC code and an empty diagram as the logic designer stores it (zlib-compressed XML:
-- <LogicGraph Device="IEM-2020 Logic" Version="VER=01" PLCVerification="NA" LastPartID="-1" LastOutputID="0" />).
-- A device answers its logic picture key with "DEFAULT" when it holds this default (BEProtocol.SaveLogicValue).
-- Its logic version is the one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (4 -> 2), else the
-- designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 2,
    X'78DAB3F1C94FCF4C762F4A2CC85070492DCB4C4EB555F274F5D5353230325000CB292984A5161567E6E7D92A85B906D91A182A2904F83803C532D33293134BC0127E8E4A0A3E89C525018945259E2EB64ABA8610BE7F6949412958C4404941DF0E00650621B3');

-- The logic designer's tables (BaslerIXSATROLogicLibrary2 DeviceData readers; columns as they read them).
CREATE TABLE IF NOT EXISTS LogicInputsOutputs (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    PointName TEXT NOT NULL DEFAULT '', PointType TEXT NOT NULL DEFAULT '', EmbeddedPointName TEXT NOT NULL DEFAULT '',
    GoObjectName TEXT NOT NULL DEFAULT 'NA', HasGoPort TEXT NOT NULL DEFAULT 'False', BinaryPointIndex INTEGER NOT NULL DEFAULT -1,
    IsLogicVariable TEXT NOT NULL DEFAULT 'False', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS LogicHardwareOutputs (OutputName TEXT NOT NULL, OutputType TEXT NOT NULL DEFAULT '', OutputContacts TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS LogicComponents (ID INTEGER NOT NULL DEFAULT 0, Component TEXT NOT NULL, ClassName TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE IF NOT EXISTS LogicElementDefinitions (ID INTEGER NOT NULL PRIMARY KEY, ElementName TEXT NOT NULL, Version INTEGER NOT NULL DEFAULT 1, PointName TEXT NOT NULL DEFAULT '', PointDisplayName TEXT NOT NULL DEFAULT '', PointDisplayNameID INTEGER NOT NULL DEFAULT -1, PointPosition INTEGER NOT NULL DEFAULT 0, PointType INTEGER NOT NULL DEFAULT 0, EmbeddedPointName TEXT NOT NULL DEFAULT '', BinaryPointIndex INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, HasGoPort TEXT NOT NULL DEFAULT 'False', AutoLogic0 TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS LogicElements (ElementName TEXT NOT NULL, PalettePosition INTEGER NOT NULL DEFAULT 0, Version INTEGER NOT NULL DEFAULT 1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, ViewIDField TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE IF NOT EXISTS LogicElementsTreeList (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '', TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ElementName TEXT NOT NULL DEFAULT '', Version INTEGER NOT NULL DEFAULT 1);
CREATE TABLE IF NOT EXISTS LogicSetupData (ID INTEGER NOT NULL DEFAULT 0, PropertyName TEXT NOT NULL, PropertyData TEXT NOT NULL DEFAULT '', logicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE IF NOT EXISTS LogicUserSettings (UserSettingName TEXT NOT NULL, LogicStringID INTEGER NOT NULL DEFAULT -1, IsComboBoxString TEXT NOT NULL DEFAULT 'False');
CREATE TABLE IF NOT EXISTS LogicViews (ViewIDNumber INTEGER NOT NULL, ViewName TEXT NOT NULL DEFAULT '', ViewNameID INTEGER NOT NULL DEFAULT -1, ViewDescription TEXT NOT NULL DEFAULT '', ViewDescriptionID INTEGER NOT NULL DEFAULT -1, ViewType TEXT NOT NULL DEFAULT '', UserChangeableName TEXT NOT NULL DEFAULT 'False', DisplayOrderID INTEGER NOT NULL DEFAULT 0);

INSERT INTO LogicViews (ViewIDNumber, ViewName, ViewDescription, ViewType, UserChangeableName, DisplayOrderID) VALUES
    (0, 'Main Logic', 'Main Logic View', '0', 'True', 1), (1, 'Physical Output Logic', 'Physical Output Logic', '1', 'False', 2);
-- The compiler's limits (BaslerIXSATROLogicLibrary2 LogicConstraints).
INSERT INTO LogicSetupData (ID, PropertyName, PropertyData) VALUES
    (1, 'FeedbackStartingBPI', '900'), (2, 'LogicCountersAvailable', '0'), (3, 'LogicLatchesAvailable', '8'),
    (4, 'LogicTimersAvailable', '10'), (5, 'MaxFeedbackAllowed', '16'), (6, 'MaxGatesAllowedPerDiagram', '100'),
    (7, 'MaxGatesAllowedPerPLLevel', '50'), (8, 'MaxPointsAllowedPerPLLevel', '100'), (9, 'MaxPLLevelAllowed', '8'),
    (10, 'MultiPortGateMaxInputLimit', '4'), (11, 'OffPageIOEnabled', 'True'), (12, 'OverallNodeCountLimit', '200'),
    (13, 'ToggleLatchesAvailable', '0');
INSERT INTO LogicComponents (ID, Component, ClassName) VALUES
    (1, 'AND Gate', 'AndGate'), (2, 'OR Gate', 'OrGate'), (3, 'NOT Gate', 'NotGate'), (4, 'XOR Gate', 'XOrGate'),
    (5, 'NAND Gate', 'NAndGate'), (6, 'NOR Gate', 'NOrGate'), (7, 'XNOR Gate', 'XNorGate'),
    (8, 'Set Priority Latch', 'SetPriorityLatch'), (9, 'Reset Priority Latch', 'ResetPriorityLatch'),
    (10, 'Rising Edge', 'RisingEdge'), (11, 'Falling Edge', 'FallingEdge'), (12, 'Pick Up Timer', 'PickUpTimer'),
    (13, 'Drop Out Timer', 'DropOutTimer');
-- Inputs and outputs (DeviceLogicRules marks OUT5-OUT12 by relay outputs and the CEM's IN17-IN26, OUT13-OUT36 by CEMEnabled).
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 36)
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable)
    SELECT printf('1.%02d', i), 'IN' || i, 'Input ' || i, 'IN' || i, 'IN' || i, 'PhysicalInput', i, 'True' FROM n WHERE i <= 26
    UNION ALL SELECT printf('2.%02d', i), 'OUT' || i, 'Output ' || i, 'OUT' || i, 'OUT' || i, 'PhysicalOutput', 100 + i, 'True' FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 36)
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) SELECT 'OUT' || i, '0', '1' FROM n;
-- The modem and the pre-start, start and run outputs DeviceLogicRules sets by the modem and relay settings.
INSERT INTO LogicElements (ElementName, PalettePosition, Version, Description, ViewIDField) VALUES
    ('PRESTARTOUT', 1, 1, 'Pre-Start Output', '0'), ('STARTOUTPUT', 2, 1, 'Start Output', '0'), ('RUNOUTPUT', 3, 1, 'Run Output', '0'),
    ('MODEM', 4, 1, 'Modem Dial-Out', '0');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- ===================================================================================================
-- Generated screens: the controls each controller works on ("Container.Control"; a radio group is a
-- GroupBox whose buttons take the values of its setting's list in order).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES
    ('DeviceInfoView', 2, 2), ('SystemSettingsView', 1, 1), ('PrealarmSettingsView', 1, 1), ('AlarmSettings', 1, 1),
    ('CrankSettingsView', 1, 1), ('HornConfigurationView', 1, 1), ('GovernorBiasView', 1, 1), ('DemandStartStopView', 1, 1),
    ('IdentificationView', 1, 1), ('RemoteSetupView', 1, 1), ('RpmProfileView', 1, 1), ('FrontPanelSettingsView', 1, 1),
    ('LocalAnalogInputsView', 1, 1), ('RemoteAnalogInputsView', 1, 1), ('RemoteLsmInputsView', 1, 1),
    ('ProgrammableFunctionsView', 3, 2), ('ConfigProtectionView', 1, 1), ('LogicTimersView', 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('DeviceInfoView', 'Main', 'GroupBox', 0, 'Device Info'),
    ('DeviceInfoView', 'Main.MainAppVersionList', 'ComboBox', 1, 'Version'),
    ('DeviceInfoView', 'Main.MainAppVersion', 'ReadOnlyTextBox', 2, 'Application Version'),
    ('DeviceInfoView', 'Main.MainBuildDate', 'ReadOnlyTextBox', 3, 'Application Build'),
    ('DeviceInfoView', 'Main.MainBootVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version'),
    ('DeviceInfoView', 'Main.MainPartNum', 'ReadOnlyTextBox', 5, 'Part Number'),
    ('DeviceInfoView', 'Main.MainModelNum', 'ReadOnlyTextBox', 6, 'Model Number'),
    ('DeviceInfoView', 'Main.MainSerialNum', 'ReadOnlyTextBox', 7, 'Serial Number'),
    ('DeviceInfoView', 'Main.MainLanguageVersion', 'ReadOnlyTextBox', 8, 'Language Version'),
    ('DeviceInfoView', 'Main.MainLanguagePartNum', 'ReadOnlyTextBox', 9, 'Language Part Number'),
    ('DeviceInfoView', 'Lsm', 'GroupBox', 10, 'LSM Device Info'),
    ('DeviceInfoView', 'Lsm.LsmAppVersion', 'ReadOnlyTextBox', 11, 'Application Version'),
    ('DeviceInfoView', 'Lsm.LsmBootVersion', 'ReadOnlyTextBox', 12, 'Boot Code Version'),
    ('DeviceInfoView', 'Lsm.LsmBuildDate', 'ReadOnlyTextBox', 13, 'Build Date'),
    ('DeviceInfoView', 'Lsm.LsmSerialNum', 'ReadOnlyTextBox', 14, 'Serial Number'),
    ('DeviceInfoView', 'Lsm.LsmPartNum', 'ReadOnlyTextBox', 15, 'Part Number'),
    ('DeviceInfoView', 'Lsm.LsmModelNum', 'ReadOnlyTextBox', 16, 'Model Number'),
    ('DeviceInfoView', 'Cem', 'GroupBox', 17, 'CEM Device Info'),
    ('DeviceInfoView', 'Cem.CemAppVersion', 'ReadOnlyTextBox', 18, 'Application Version'),
    ('DeviceInfoView', 'Cem.CemBootVersion', 'ReadOnlyTextBox', 19, 'Boot Code Version'),
    ('DeviceInfoView', 'Cem.CemBuildDate', 'ReadOnlyTextBox', 20, 'Build Date'),
    ('DeviceInfoView', 'Cem.CemSerialNum', 'ReadOnlyTextBox', 21, 'Serial Number'),
    ('DeviceInfoView', 'Cem.CemPartNum', 'ReadOnlyTextBox', 22, 'Part Number'),
    ('DeviceInfoView', 'Cem.CemModelNum', 'ReadOnlyTextBox', 23, 'Model Number'),
    ('DeviceInfoView', 'Aem', 'GroupBox', 24, 'AEM Device Info'),
    ('DeviceInfoView', 'Aem.AemAppVersion', 'ReadOnlyTextBox', 25, 'Application Version'),
    ('DeviceInfoView', 'Aem.AemBootVersion', 'ReadOnlyTextBox', 26, 'Boot Code Version'),
    ('DeviceInfoView', 'Aem.AemBuildDate', 'ReadOnlyTextBox', 27, 'Build Date'),
    ('DeviceInfoView', 'Aem.AemSerialNum', 'ReadOnlyTextBox', 28, 'Serial Number'),
    ('DeviceInfoView', 'Aem.AemPartNum', 'ReadOnlyTextBox', 29, 'Part Number'),
    ('DeviceInfoView', 'Aem.AemModelNum', 'ReadOnlyTextBox', 30, 'Model Number'),
    ('SystemSettingsView', 'System', 'GroupBox', 0, 'System Settings'),
    ('SystemSettingsView', 'System.SystemUnits', 'GroupBox', 1, 'System Units'),
    ('SystemSettingsView', 'SystemUnits.English', 'RadioControl', 2, 'English'),
    ('SystemSettingsView', 'SystemUnits.Metric', 'RadioControl', 3, 'Metric'),
    ('SystemSettingsView', 'System.BatteryVoltage', 'GroupBox', 4, 'Battery Voltage'),
    ('SystemSettingsView', 'BatteryVoltage._12Volts', 'RadioControl', 5, '12 V'),
    ('SystemSettingsView', 'BatteryVoltage._24Volts', 'RadioControl', 6, '24 V'),
    ('SystemSettingsView', 'System.PressureUnits', 'GroupBox', 7, 'Metric Pressure Units'),
    ('SystemSettingsView', 'PressureUnits.Bar', 'RadioControl', 8, 'Bar'),
    ('SystemSettingsView', 'PressureUnits.kPa', 'RadioControl', 9, 'kPa'),
    ('SystemSettingsView', 'System.FuelLevelFunction', 'ComboBox', 10, 'Fuel Level Function'),
    ('SystemSettingsView', 'System.NoLoadCoolTime', 'NumericTextBox', 11, 'No Load Cool Down Time'),
    ('SystemSettingsView', 'System.NumFlyWheelTeeth', 'NumericTextBox', 12, 'Flywheel Teeth'),
    ('SystemSettingsView', 'System.NumFlyWheelTeethx10', 'NumericTextBox', 13, 'Flywheel Teeth (x10)'),
    ('PrealarmSettingsView', 'Prealarm', 'GroupBox', 0, 'Pre-Alarms'),
    ('PrealarmSettingsView', 'Prealarm.LoBattVoltThreshold', 'NumericTextBox', 1, 'Low Battery Voltage'),
    ('PrealarmSettingsView', 'Prealarm.WeakBattVoltThreshold', 'NumericTextBox', 2, 'Weak Battery Voltage'),
    ('PrealarmSettingsView', 'Prealarm.BattOverVoltThreshold', 'NumericTextBox', 3, 'Battery Overvoltage'),
    ('PrealarmSettingsView', 'Prealarm.PreAlarmEcuComsFail', 'CheckBox', 4, 'ECU Coms Fail'),
    ('PrealarmSettingsView', 'Prealarm.PreAlarm2LoCoolLvl', 'CheckBox', 5, 'Low Coolant Level'),
    ('PrealarmSettingsView', 'Prealarm.PreAlarmActiveDTC', 'CheckBox', 6, 'Active DTC'),
    ('PrealarmSettingsView', 'Prealarm.HiFuelLvl', 'NumericTextBox', 7, 'High Fuel Level'),
    ('PrealarmSettingsView', 'Prealarm.LoFuelLvl', 'NumericTextBox', 8, 'Low Fuel Level'),
    ('PrealarmSettingsView', 'Prealarm.PreAlarm3', 'CheckBox', 9, 'Load Share Module Fail'),
    ('PrealarmSettingsView', 'Prealarm.CemComsFail', 'CheckBox', 10, 'CEM Coms Fail'),
    ('PrealarmSettingsView', 'Prealarm.AemComsFail', 'CheckBox', 11, 'AEM Coms Fail'),
    ('AlarmSettings', 'Alarms', 'GroupBox', 0, 'Alarms'),
    ('AlarmSettings', 'Alarms.HiCoolTempThresh', 'NumericTextBox', 1, 'High Coolant Temp'),
    ('AlarmSettings', 'Alarms.LoOilPresThresh', 'NumericTextBox', 2, 'Low Oil Pressure'),
    ('AlarmSettings', 'Alarms.OverspeedThresh', 'NumericTextBox', 3, 'Overspeed'),
    ('AlarmSettings', 'Alarms.LowFuelLvl', 'GroupBox', 4, 'Low Fuel Level'),
    ('AlarmSettings', 'LowFuelLvl.LoFuelLvlThresh', 'NumericTextBox', 5, 'Threshold'),
    ('AlarmSettings', 'Alarms.LowCoolLvl', 'GroupBox', 6, 'Low Coolant Level'),
    ('AlarmSettings', 'LowCoolLvl.LoCoolLvlThresh', 'NumericTextBox', 7, 'Threshold'),
    ('CrankSettingsView', 'Crank', 'GroupBox', 0, 'Crank Settings'),
    ('CrankSettingsView', 'Crank.CrankStyle', 'GroupBox', 1, 'Cranking Style'),
    ('CrankSettingsView', 'CrankStyle.CrankStyleCycle', 'RadioControl', 2, 'Cycle'),
    ('CrankSettingsView', 'CrankStyle.CrankStyleContinuous', 'RadioControl', 3, 'Continuous'),
    ('CrankSettingsView', 'Crank.Cycle', 'NumericTextBox', 4, 'Cycle Crank Time'),
    ('CrankSettingsView', 'Crank.Continuous', 'NumericTextBox', 5, 'Continuous Crank Time'),
    ('CrankSettingsView', 'Crank.OilPresCrankDisc', 'GroupBox', 6, 'Oil Pressure Crank Disconnect'),
    ('CrankSettingsView', 'OilPresCrankDisc.OilPresCrankDiscDisable', 'RadioControl', 7, 'Disabled'),
    ('CrankSettingsView', 'OilPresCrankDisc.OilPresCrankDiscEnable', 'RadioControl', 8, 'Enabled'),
    ('CrankSettingsView', 'Crank.OilPresCrankDiscPressure', 'NumericTextBox', 9, 'Pressure'),
    ('HornConfigurationView', 'Horn', 'GroupBox', 0, 'Horn'),
    ('HornConfigurationView', 'Horn.HornEnable', 'CheckBox', 1, 'Horn'),
    ('HornConfigurationView', 'Horn.NotInAutoHorn', 'CheckBox', 2, 'Not In Auto Horn'),
    ('GovernorBiasView', 'Bias', 'GroupBox', 0, 'Governor Bias Control'),
    ('GovernorBiasView', 'Bias.OutputType', 'ComboBox', 1, 'Output Type'),
    ('GovernorBiasView', 'Bias.ContactType', 'CheckBox', 2, 'Pulse Mode'),
    ('GovernorBiasView', 'Bias.PulseInterval', 'NumericTextBox', 3, 'Pulse Interval'),
    ('GovernorBiasView', 'Bias.PulseWidth', 'NumericTextBox', 4, 'Pulse Width'),
    ('GovernorBiasView', 'Bias.RpmPulseBandwidth', 'NumericTextBox', 5, 'RPM Pulse Bandwidth'),
    ('GovernorBiasView', 'Bias.LoopKi', 'NumericTextBox', 6, 'Ki'),
    ('GovernorBiasView', 'Bias.LoopKd', 'NumericTextBox', 7, 'Kd'),
    ('GovernorBiasView', 'Bias.LoopTd', 'NumericTextBox', 8, 'Td'),
    ('GovernorBiasView', 'Bias.LoopKg', 'NumericTextBox', 9, 'Kg'),
    ('GovernorBiasView', 'Bias.RpmBandwidth', 'NumericTextBox', 10, 'RPM Bandwidth'),
    ('GovernorBiasView', 'Bias.RpmDeadband', 'NumericTextBox', 11, 'RPM Deadband'),
    ('DemandStartStopView', 'Demand', 'GroupBox', 0, 'Demand Start/Stop'),
    ('DemandStartStopView', 'Demand.Enable', 'ComboBox', 1, 'Enable'),
    ('DemandStartStopView', 'Demand.Start1', 'NumericTextBox', 2, 'Start 1 Level'),
    ('DemandStartStopView', 'Demand.Start2', 'NumericTextBox', 3, 'Start 2 Level'),
    ('DemandStartStopView', 'Demand.Stop', 'NumericTextBox', 4, 'Stop Level'),
    ('IdentificationView', 'Identification', 'GroupBox', 0, 'Identification'),
    ('IdentificationView', 'Identification.UnitId', 'NumericTextBox', 1, 'Unit ID'),
    ('RemoteSetupView', 'Remote', 'GroupBox', 0, 'Remote Module Setup'),
    ('RemoteSetupView', 'Remote.LsmEnable', 'CheckBox', 1, 'Load Share Module'),
    ('RemoteSetupView', 'Remote.LsmJ1939Addr', 'NumericTextBox', 2, 'LSM J1939 Address'),
    ('RemoteSetupView', 'Remote.CemEnable', 'CheckBox', 3, 'Contact Expansion Module'),
    ('RemoteSetupView', 'Remote.CemJ1939Addr', 'NumericTextBox', 4, 'CEM J1939 Address'),
    ('RemoteSetupView', 'Remote.CemOutputs', 'ComboBox', 5, 'CEM Outputs'),
    ('RemoteSetupView', 'Remote.AemEnable', 'CheckBox', 6, 'Analog Expansion Module'),
    ('RemoteSetupView', 'Remote.AemJ1939Addr', 'NumericTextBox', 7, 'AEM J1939 Address'),
    ('RpmProfileView', 'Rpm', 'GroupBox', 0, 'RPM Profile'),
    ('RpmProfileView', 'Rpm.IdleRpm', 'NumericTextBox', 1, 'Idle RPM'),
    ('RpmProfileView', 'Rpm.RatedRpm', 'NumericTextBox', 2, 'Rated RPM'),
    ('RpmProfileView', 'Rpm.ShowDiagram', 'Button', 3, 'Show Diagram'),
    ('FrontPanelSettingsView', 'Panel', 'GroupBox', 0, 'Front Panel'),
    ('FrontPanelSettingsView', 'Panel.PanelLangSelection', 'ComboBox', 1, 'Language'),
    ('LocalAnalogInputsView', 'Analog', 'GroupBox', 0, 'Local Analog Input'),
    ('LocalAnalogInputsView', 'Analog.InputRangeMin', 'NumericTextBox', 1, 'Input Range Min'),
    ('LocalAnalogInputsView', 'Analog.InputRangeMax', 'NumericTextBox', 2, 'Input Range Max'),
    ('RemoteAnalogInputsView', 'Analog', 'GroupBox', 0, 'Remote Analog Input'),
    ('RemoteAnalogInputsView', 'Analog.InputSetupMode', 'ComboBox', 1, 'Input Mode'),
    ('RemoteAnalogInputsView', 'Analog.InputRangeCurrMin', 'NumericTextBox', 2, 'Current Min'),
    ('RemoteAnalogInputsView', 'Analog.InputRangeCurrMax', 'NumericTextBox', 3, 'Current Max'),
    ('RemoteAnalogInputsView', 'Analog.InputRangeVoltMin', 'NumericTextBox', 4, 'Voltage Min'),
    ('RemoteAnalogInputsView', 'Analog.InputRangeVoltMax', 'NumericTextBox', 5, 'Voltage Max'),
    ('RemoteLsmInputsView', 'Lsm', 'GroupBox', 0, 'LSM Input'),
    ('RemoteLsmInputsView', 'Lsm.Input1Mode', 'ComboBox', 1, 'Input Mode'),
    ('RemoteLsmInputsView', 'Lsm.Input1CurrMin', 'NumericTextBox', 2, 'Current Min'),
    ('RemoteLsmInputsView', 'Lsm.Input1CurrMax', 'NumericTextBox', 3, 'Current Max'),
    ('RemoteLsmInputsView', 'Lsm.Input1VoltMin', 'NumericTextBox', 4, 'Voltage Min'),
    ('RemoteLsmInputsView', 'Lsm.Input1VoltMax', 'NumericTextBox', 5, 'Voltage Max'),
    ('ProgrammableFunctionsView', 'AutoStart', 'GroupBox', 0, 'Auto Start'),
    ('ProgrammableFunctionsView', 'AutoStart.AutoStartInput', 'ComboBox', 1, 'Input'),
    ('ProgrammableFunctionsView', 'BO', 'GroupBox', 2, 'Battle Override'),
    ('ProgrammableFunctionsView', 'BO.BattleInput', 'ComboBox', 3, 'Input'),
    ('ProgrammableFunctionsView', 'BattCharge', 'GroupBox', 4, 'Battery Charger Fail'),
    ('ProgrammableFunctionsView', 'BattCharge.BattChargeInput', 'ComboBox', 5, 'Input'),
    ('ProgrammableFunctionsView', 'LoCool', 'GroupBox', 6, 'Low Coolant Level'),
    ('ProgrammableFunctionsView', 'LoCool.LoCoolInput', 'ComboBox', 7, 'Input'),
    ('ProgrammableFunctionsView', 'FuelLeak', 'GroupBox', 8, 'Fuel Leak Detect'),
    ('ProgrammableFunctionsView', 'FuelLeak.FuelLeakInput', 'ComboBox', 9, 'Input'),
    ('ConfigProtectionView', 'Element', 'GroupBox', 0, 'Configurable Protection'),
    ('ConfigProtectionView', 'Element.ElementSetupParameter', 'ComboBox', 1, 'Parameter'),
    ('ConfigProtectionView', 'Element.ElementThreshold1UnderThreshold', 'NumericTextBox', 2, 'Threshold'),
    ('ConfigProtectionView', 'Element.ElementThreshold2UnderThreshold', 'NumericTextBox', 3, 'Threshold'),
    ('ConfigProtectionView', 'Element.ElementThreshold1OverThreshold', 'NumericTextBox', 4, 'Threshold'),
    ('ConfigProtectionView', 'Element.ElementThreshold2OverThreshold', 'NumericTextBox', 5, 'Threshold'),
    ('LogicTimersView', 'LogicTimersPanel', 'GroupBox', 0, 'Logic Timers'),
    ('LogicTimersView', 'NoteLabel1', 'Label', 21, ''),
    ('LogicTimersView', 'NoteLabel2', 'Label', 22, '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'LogicTimersView', 'LogicTimersPanel.LogicTimersPanelTimer' || i || 'Name', 'TextBox', 2 * i - 1, 'Timer ' || i || ' Name' FROM n
    UNION ALL SELECT 'LogicTimersView', 'LogicTimersPanel.LogicTimersPanelTimer' || i || 'Time', 'NumericTextBox', 2 * i, 'Timer ' || i || ' Delay' FROM n;

-- ===================================================================================================
-- Settings explorer: a node for each screen (the plug-in's views, BaslerIXSATROScreenLibrary's, or the generated ones above)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1', 'General Settings', '', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', '', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', '', 'StyleNumberController'),
    ('1.3', 'Device Security Setup', 'SecurityViewGen1', '', 'SecurityController'),
    ('1.4', 'Clock Setup', 'ClockView', '', 'ClockController'),
    ('1.5', 'Front Panel', 'FrontPanelSettingsView', '', 'FrontPanelSettingsController'),
    ('2', 'Communications', '', '', ''),
    ('2.1', 'Dial-Out Modem', 'ModemSettingsView', '', 'ModemSettingsController'),
    ('2.2', 'RS485 Setup', 'RS485', '', 'RS485Controller2020'),
    ('3', 'System Parameters', '', '', ''),
    ('3.1', 'System Settings', 'SystemSettingsView', '', 'SystemSettingsController'),
    ('3.2', 'Crank Settings', 'CrankSettingsView', '', 'CrankSettingsController'),
    ('3.3', 'Horn Configuration', 'HornConfigurationView', '', 'HornConfigurationController'),
    ('3.4', 'Remote Module Setup', 'RemoteSetupView', '', 'RemoteSetupController'),
    ('3.5', 'Sender Fail', 'SenderFailSettingsView', '', 'SenderFailSettingsController'),
    ('3.6', 'Governor Bias Control', 'GovernorBiasView', '', 'GovernorBiasController'),
    ('3.7', 'Demand Start/Stop', 'DemandStartStopView', '', 'DemandStartStopController'),
    ('3.8', 'RPM Profile', 'RpmProfileView', '', 'RpmProfileController'),
    ('3.9', 'Identification', 'IdentificationView', '', 'IdentificationController'),
    ('4', 'Sender Curves', '', '', ''),
    ('4.1', 'Coolant Temperature', 'SenderCurveView', '', 'CoolantTempCurveController'),
    ('4.2', 'Oil Pressure', 'SenderCurveView', '', 'OilPressureController'),
    ('4.3', 'Fuel Level', 'SenderCurveView', '', 'PercentFuelController'),
    ('5', 'Programmable Inputs', '', '', ''),
    ('5.1', 'Programmable Functions', 'ProgrammableFunctionsView', '', 'ProgrammableFunctionsController'),
    ('5.2', 'Local Analog Inputs', 'LocalAnalogInputsView', '', 'LocalAnalogInputsController'),
    ('5.3', 'Remote Analog Inputs', 'RemoteAnalogInputsView', '', 'RemoteAnalogInputsController'),
    ('5.4', 'LSM Inputs', 'RemoteLsmInputsView', '', 'RemoteLsmInputsController'),
    ('6', 'Alarm Configuration', '', '', ''),
    ('6.1', 'Pre-Alarms', 'PrealarmSettingsView', '', 'PrealarmSettingsController'),
    ('6.2', 'Alarms', 'AlarmSettings', '', 'AlarmSettingsController'),
    ('6.3', 'Configurable Protection', '', '', ''),
    ('7', 'Programmable Logic', '', '', ''),
    ('7.1', 'Logic Timers', 'LogicTimersView', '', 'LogicTimersController'),
    ('7.2', 'Logic Diagram', 'LogicView2', '', 'LogicController2');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName)
    SELECT '6.3.' || i, 'Configurable Protection #' || i, 'ConfigProtectionView', CAST(i AS TEXT), 'ConfigProtectionController' FROM n;
-- Not in the settings report: the security screen asks for a log-on and its passwords are not printed.
UPDATE SettingsTreeView SET PrintScreen = 0 WHERE TreeAddress = '1.3';

-- ===================================================================================================
-- Metering explorer: the plug-in's meter views and the device reports (BaslerIXSATROScreenLibrary ReportView, ReportController by suffix);
-- the Control screen at 00.12, which MainMDIViewController.AppSpecificLayout opens docked right at start
-- ===================================================================================================
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1', 'Summary', 'MeterSummary', '', 'MeterSummaryController'),
    ('2', 'Engine', 'MeterEngine', '', 'MeterEngineController'),
    ('3', 'ECU Data', 'MeterEcuData', '', 'MeterEcuDataController'),
    ('4', 'Alarms', 'MeterAlarms', '', 'MeterAlarmsController'),
    ('5', 'Status', 'MeterStatus', '', 'MeterStatusController'),
    ('6', 'Run Statistics', 'MeterRunStatistics', '', 'MeterRunStatisticsController'),
    ('7', 'Engine Configuration', 'MeterEngineConfig', '', 'MeterEngineConfigController'),
    ('85', 'LCR Status', 'MeterLCR', '', 'MeterLCRController'),
    ('9', 'Reports', '', '', ''),
    ('9.1', 'Active DTC', 'ReportView', 'DTA', 'ReportController'),
    ('9.2', 'Previous DTC', 'ReportView', 'DTP', 'ReportController'),
    ('9.3', 'MDEC Fault Codes', 'ReportView', 'MDC', 'ReportController'),
    ('9.4', 'Event Log', 'ReportView', 'EVL', 'ReportController'),
    ('9.5', 'System Table', 'ReportView', 'ST', 'ReportController');
-- The Control screen's CC field '-1' includes no CC: the explorer leaves it out (TreeItemEnabled), the start opens it by address.
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, CCField) VALUES ('00.12', 'Control', 'ControlView', 'ControlViewController', '-1');
-- The control view's lights (each its own live on/off value, which the device meters) and command buttons (BaslerIXSATROMainLibrary
-- BaseController SendButton writes the button's key; the device acts on it and its lights follow).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ControlView____:uiOffModeLed', 5, 'controlGroup.offModeStatus', '983120', 'OnOff', 'Off Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiRunModeLed', 5, 'controlGroup.runModeStatus', '983121', 'OnOff', 'Run Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiAutoModeLed', 5, 'controlGroup.autoModeStatus', '983122', 'OnOff', 'Auto Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiEmergencyStopLed', 5, 'controlGroup.emergencyStopStatus', '983123', 'OnOff', 'Emergency Stop', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch1StatusLed', 5, 'controlGroup.switch1Status', '983124', 'OnOff', 'Switch 1', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch2StatusLed', 5, 'controlGroup.switch2Status', '983125', 'OnOff', 'Switch 2', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch3StatusLed', 5, 'controlGroup.switch3Status', '983126', 'OnOff', 'Switch 3', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch4StatusLed', 5, 'controlGroup.switch4Status', '983127', 'OnOff', 'Switch 4', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiOffModeButton', 0, 'controlGroup.offMode', '983130', 'Command', 'Off Mode', 0, 6, '', 0),
    ('ControlView____:uiRunModeButton', 0, 'controlGroup.runMode', '983131', 'Command', 'Run Mode', 0, 6, '', 0),
    ('ControlView____:uiAutoModeButton', 0, 'controlGroup.autoMode', '983132', 'Command', 'Auto Mode', 0, 6, '', 0),
    ('ControlView____:uiEmergencyStopButton', 0, 'controlGroup.emergencyStop', '983133', 'Command', 'Emergency Stop', 0, 6, '', 0),
    ('ControlView____:uiRemoteStart', 0, 'controlGroup.remoteStart', '983134', 'Command', 'Remote Start', 0, 6, '', 0),
    ('ControlView____:uiRemoteStop', 0, 'controlGroup.remoteStop', '983135', 'Command', 'Remote Stop', 0, 6, '', 0),
    ('ControlView____:uiSwitch1Open', 0, 'controlGroup.switch1Open', '983136', 'Command', 'Switch 1 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch1Closed', 0, 'controlGroup.switch1Close', '983137', 'Command', 'Switch 1 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch2Open', 0, 'controlGroup.switch2Open', '983138', 'Command', 'Switch 2 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch2Closed', 0, 'controlGroup.switch2Close', '983139', 'Command', 'Switch 2 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch3Open', 0, 'controlGroup.switch3Open', '983140', 'Command', 'Switch 3 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch3Closed', 0, 'controlGroup.switch3Close', '983141', 'Command', 'Switch 3 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch4Open', 0, 'controlGroup.switch4Open', '983142', 'Command', 'Switch 4 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch4Closed', 0, 'controlGroup.switch4Close', '983143', 'Command', 'Switch 4 Closed', 0, 6, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('controlGroup.offModeStatus', '1'), ('controlGroup.runModeStatus', '0'), ('controlGroup.autoModeStatus', '0'),
    ('controlGroup.emergencyStopStatus', '0'), ('controlGroup.switch1Status', '0'), ('controlGroup.switch2Status', '0'),
    ('controlGroup.switch3Status', '0'), ('controlGroup.switch4Status', '0');
-- Its Gen Status box: the generator status the device meters (text).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlView____:uiGenStatus', 5, 'controlGroup.genStatus', '983128', 'MeterText', 'Gen Status', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.genStatus', '');
-- The meters the plug-in's own controllers drive: generated views (the LSM status is the plug-in's form MeterLSM),
-- control names as the controllers and their BaslerIXSATROScreenLibrary bases look them up.
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES
    ('MeterConfigElements', 3, 1), ('MeterConfigProtection', 2, 4), ('MeterLsmInputs', 1, 1), ('MeterInputs', 3, 1), ('MeterOutputs', 1, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16), g(name, text, pos) AS (VALUES ('Status', 'Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterInputs', name || 'Inputs', 'GroupBox', pos * 100, text FROM g
    UNION ALL SELECT 'MeterInputs', name || 'Inputs.' || name || 'Input' || i, 'LED', pos * 100 + i, 'Input ' || i FROM g, n
    UNION ALL SELECT 'MeterOutputs', 'Outputs', 'GroupBox', 0, 'Outputs'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.StatusOutput' || i, 'LED', i, 'Output ' || i FROM n WHERE i <= 12;
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES ('MeterDeviceInfo', 2, 2);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDeviceInfo', 'Main', 'GroupBox', 0, 'Device Info'),
    ('MeterDeviceInfo', 'Main.DeviceID', 'DataLabel', 1, ''),
    ('MeterDeviceInfo', 'Main.StyleNumber', 'MeterValue', 2, 'Style Number'),
    ('MeterDeviceInfo', 'Main.AppVersion', 'MeterValue', 3, 'Application Version'),
    ('MeterDeviceInfo', 'Main.BootCodeVersion', 'MeterValue', 4, 'Boot Code Version'),
    ('MeterDeviceInfo', 'Main.LangModuleVersion', 'MeterValue', 5, 'Language Module Version'),
    ('MeterDeviceInfo', 'LSMGroup', 'GroupBox', 10, 'Load Share Module'),
    ('MeterDeviceInfo', 'LSMGroup.LsmAppVersion', 'MeterValue', 11, 'Application Version'),
    ('MeterDeviceInfo', 'LSMGroup.LsmBootVersion', 'MeterValue', 12, 'Boot Code Version'),
    ('MeterDeviceInfo', 'CEMGroup', 'GroupBox', 20, 'Contact Expansion Module'),
    ('MeterDeviceInfo', 'CEMGroup.CemAppVersion', 'MeterValue', 21, 'Application Version'),
    ('MeterDeviceInfo', 'CEMGroup.CemBootVersion', 'MeterValue', 22, 'Boot Code Version'),
    ('MeterDeviceInfo', 'AEMGroup', 'GroupBox', 30, 'Analog Expansion Module'),
    ('MeterDeviceInfo', 'AEMGroup.AemAppVersion', 'MeterValue', 31, 'Application Version'),
    ('MeterDeviceInfo', 'AEMGroup.AemBootVersion', 'MeterValue', 32, 'Boot Code Version');
-- Analog inputs (BaslerIXSATROScreenLibrary BaseMeterAnalogController): per input its label group with the value and a status, pre-alarm and
-- alarm container of out-of-range, over and under LEDs.
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES ('MeterLocalAnalogInputs', 2, 1), ('MeterAnalogInputs', 2, 4),
    ('MeterRTDInputs', 2, 4), ('MeterThermoInputs', 2, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    v(view, count) AS (VALUES ('MeterLocalAnalogInputs', 2), ('MeterAnalogInputs', 8), ('MeterRTDInputs', 8), ('MeterThermoInputs', 2)),
    g(name, text, pos) AS (VALUES ('Status', 'Status', 0), ('PreAlarm', 'Pre-Alarm', 1), ('Alarm', 'Alarm', 2)),
    b(name, text, pos) AS (VALUES ('OutOfRange', 'Out of Range', 0), ('Over1', 'Over 1', 1), ('Over2', 'Over 2', 2), ('Under1', 'Under 1', 3), ('Under2', 'Under 2', 4))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT view, 'Input' || i, 'GroupBox', i * 100, 'Analog Input ' || i FROM v, n WHERE i <= count
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || 'Value', 'MeterValue', i * 100 + 1, 'Value' FROM v, n WHERE i <= count
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || g.name, 'LEDcontainer', i * 100 + (g.pos + 1) * 10, g.text FROM v, n, g WHERE i <= count
    UNION ALL SELECT view, 'Input' || i || g.name || '.Input' || i || g.name || b.name, 'LED', i * 100 + (g.pos + 1) * 10 + b.pos + 1, b.text FROM v, n, g, b
        WHERE i <= count AND NOT (view = 'MeterThermoInputs' AND b.name = 'OutOfRange');
-- The AEM's four analog outputs (MeterAnalogOutputsController): value, raw value and out-of-range LEDs.
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES ('MeterAnalogOutputs', 2, 2);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4),
    c(name, type, text, pos) AS (VALUES ('AnalogOutput', 'MeterValue', 'Value', 1), ('AnalogRawOutput', 'MeterValue', 'Raw Value', 2),
        ('OutOfRangeStatusOutput', 'LED', 'Out of Range', 3), ('OutOfRangePreAlarmOutput', 'LED', 'Out of Range Pre-Alarm', 4),
        ('OutOfRangeAlarmOutput', 'LED', 'Out of Range Alarm', 5))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterAnalogOutputs', 'Output' || i, 'GroupBox', i * 10, 'Analog Output ' || i FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.' || name || i, type, i * 10 + pos, text FROM n, c;
-- The CEM's inputs 17-26 and outputs 13-36 (numbered after the unit's own 16 inputs and 12 outputs).
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES ('MeterRemoteInputs', 3, 1), ('MeterRemoteOutputs', 1, 1);
WITH RECURSIVE n(i) AS (SELECT 13 UNION ALL SELECT i + 1 FROM n WHERE i < 36), g(name, text, pos) AS (VALUES ('Status', 'Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterRemoteInputs', name || 'Inputs', 'GroupBox', pos * 100, text FROM g
    UNION ALL SELECT 'MeterRemoteInputs', name || 'Inputs.' || name || 'Input' || i, 'LED', pos * 100 + i, 'Input ' || i FROM g, n WHERE i BETWEEN 17 AND 26
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs', 'GroupBox', 0, 'CEM Outputs'
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs.StatusOutput' || i, 'LED', i, 'Output ' || i FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8), g(name, text, pos) AS (VALUES ('Status', 'Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterConfigElements', name || 'Elements', 'GroupBox', pos * 10, text FROM g
    UNION ALL SELECT 'MeterConfigElements', name || 'Elements.' || name || 'Element' || i, 'LED', pos * 10 + i, 'Element ' || i FROM g, n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    g(name, text, pos) AS (VALUES ('Status', 'Status', 0), ('PreAlarm', 'Pre-Alarm', 1), ('Alarm', 'Alarm', 2)),
    b(name, text, pos) AS (VALUES ('Over1', 'Over 1', 0), ('Over2', 'Over 2', 1), ('Under1', 'Under 1', 2), ('Under2', 'Under 2', 3))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterConfigProtection', 'Element' || i, 'GroupBox', i * 100, 'Configurable Protection #' || i FROM n
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || '.Element' || i || g.name, 'LEDcontainer', i * 100 + (g.pos + 1) * 10, g.text FROM n, g
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || g.name || '.Element' || i || g.name || b.name, 'LED', i * 100 + (g.pos + 1) * 10 + b.pos + 1, b.text FROM n, g, b;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterLsmInputs', 'Input1', 'GroupBox', 0, 'LSM Analog Input 1'),
    ('MeterLsmInputs', 'Input1.VoltageInput', 'MeterValue', 1, 'Voltage Input'),
    ('MeterLsmInputs', 'Input1.CurrentInput', 'MeterValue', 2, 'Current Input');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('10', 'Configurable Elements', 'MeterConfigElements', '', 'MeterConfigElementsController'),
    ('11', 'Configurable Protection', 'MeterConfigProtection', '', 'MeterConfigProtectionController'),
    ('12', 'LSM Status', 'MeterLSM', '', 'BaseMeterController'),
    ('13', 'LSM Inputs', 'MeterLsmInputs', '', 'MeterLsmInputsController'),
    ('14', 'Inputs', 'MeterInputs', '', 'MeterInputsController'),
    ('15', 'Outputs', 'MeterOutputs', '', 'MeterOutputsController'),
    ('16', 'Local Analog Inputs', 'MeterLocalAnalogInputs', '', 'MeterLocalAnalogInputsController'),
    ('17', 'Remote Analog Inputs', 'MeterAnalogInputs', '', 'MeterAnalogInputsController'),
    ('18', 'Device Info', 'MeterDeviceInfo', '', 'MeterDeviceInfoController'),
    ('19', 'RTD Inputs', 'MeterRTDInputs', '', 'MeterRTDInputsController'),
    ('20', 'Thermocouple Inputs', 'MeterThermoInputs', '', 'MeterThermoInputsController'),
    ('21', 'CEM Inputs', 'MeterRemoteInputs', '', 'MeterRemoteInputsController'),
    ('22', 'CEM Outputs', 'MeterRemoteOutputs', '', 'MeterRemoteOutputsController'),
    ('23', 'Remote Analog Outputs', 'MeterAnalogOutputs', '', 'MeterAnalogOutputsController');
-- DRALERIA status screens (generated views; MeterDraleriaStatusController, MeterDraleriaEngStatusController): the oil
-- pressure limit and the engine's oil pressure as the ECU reports them, text with "." as its decimal separator (a
-- number would already be formatted for the user's culture), shown with the regional separator. The engine status
-- reading is the ECU's oil pressure of the ECU Data screen.
INSERT INTO AutoGenViews (ViewName, X_Max, Y_Max) VALUES ('MeterDraleriaStatus', 1, 1), ('MeterDraleriaEngStatus', 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDraleriaStatus', 'Limits', 'GroupBox', 0, 'Limits'),
    ('MeterDraleriaStatus', 'Limits.LimitsOilPressure', 'MeterValue', 1, 'Oil Pressure'),
    ('MeterDraleriaEngStatus', 'EngineStatus', 'GroupBox', 0, 'Engine Status'),
    ('MeterDraleriaEngStatus', 'EngineStatus.EngineStatusOilPressure', 'MeterValue', 1, 'Oil Pressure');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterDraleriaSt:LimitsOilPressure', 5, 'draleriaStatusGroup.limitsOilPressure', '983110', 'MeterText', 'DRALERIA Oil Pressure Limit', 1, 0, 0),
    ('MeterDraleriaEn:EngineStatusOilPressure', 5, 'ecuMeterGroup.oilPressure', '983105', 'MeterText', 'ECU Oil Pressure', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('draleriaStatusGroup.limitsOilPressure', '', 1, '0+');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('draleriaStatusGroup.limitsOilPressure', '');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('24', 'DRALERIA Status', 'MeterDraleriaStatus', '', 'MeterDraleriaStatusController'),
    ('25', 'DRALERIA Engine Status', 'MeterDraleriaEngStatus', '', 'MeterDraleriaEngStatusController');
