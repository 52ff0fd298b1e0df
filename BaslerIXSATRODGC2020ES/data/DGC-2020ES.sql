-- Device database of the DGC-2020ES plug-in (ProgramData.DATABASE_FILENAME = DGC-2020ES.dat).
-- The build runs this text through sqlite3 into bin/Data/DGC-2020ES.dat (Directory.Build.targets), which the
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

-- BaslerIXSATRODataLibrary BinaryPointCollection: the device's binary points (logic, alarms, metering LEDs; AppCommonBinaryPoints).
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');

-- BaslerIXSATROLogicLibrary2 LogicIOData / DeviceBPIData / DeviceLogicVariables: the logic designer's inputs and outputs.
CREATE TABLE LogicInputsOutputs (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    PointName TEXT NOT NULL DEFAULT '', PointType TEXT NOT NULL DEFAULT '', EmbeddedPointName TEXT NOT NULL DEFAULT '',
    GoObjectName TEXT NOT NULL DEFAULT 'NA', HasGoPort TEXT NOT NULL DEFAULT 'False', BinaryPointIndex INTEGER NOT NULL DEFAULT -1,
    IsLogicVariable TEXT NOT NULL DEFAULT 'False', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '');

-- The rest of the logic designer's tables (BaslerIXSATROLogicLibrary2 DeviceData readers, with the columns they order by), empty: no logic
-- elements are listed here.
CREATE TABLE LogicHardwareOutputs (OutputName TEXT NOT NULL, OutputType TEXT NOT NULL DEFAULT '', OutputContacts TEXT NOT NULL DEFAULT '');
CREATE TABLE LogicComponents (ID INTEGER NOT NULL DEFAULT 0, Component TEXT NOT NULL, ClassName TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicElementDefinitions (ID INTEGER NOT NULL PRIMARY KEY, ElementName TEXT NOT NULL, Version INTEGER NOT NULL DEFAULT 1, PointName TEXT NOT NULL DEFAULT '', PointDisplayName TEXT NOT NULL DEFAULT '', PointDisplayNameID INTEGER NOT NULL DEFAULT -1, PointPosition INTEGER NOT NULL DEFAULT 0, PointType INTEGER NOT NULL DEFAULT 0, EmbeddedPointName TEXT NOT NULL DEFAULT '', BinaryPointIndex INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, HasGoPort TEXT NOT NULL DEFAULT 'False', AutoLogic0 TEXT NOT NULL DEFAULT '');
CREATE TABLE LogicElements (ElementName TEXT NOT NULL, PalettePosition INTEGER NOT NULL DEFAULT 0, Version INTEGER NOT NULL DEFAULT 1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, ViewIDField TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicElementsTreeList (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '', TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ElementName TEXT NOT NULL DEFAULT '', Version INTEGER NOT NULL DEFAULT 1);
CREATE TABLE LogicSetupData (ID INTEGER NOT NULL DEFAULT 0, PropertyName TEXT NOT NULL, PropertyData TEXT NOT NULL DEFAULT '', logicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+');
CREATE TABLE LogicUserSettings (UserSettingName TEXT NOT NULL, LogicStringID INTEGER NOT NULL DEFAULT -1, IsComboBoxString TEXT NOT NULL DEFAULT 'False');
CREATE TABLE LogicViews (ViewIDNumber INTEGER NOT NULL, ViewName TEXT NOT NULL DEFAULT '', ViewNameID INTEGER NOT NULL DEFAULT -1, ViewDescription TEXT NOT NULL DEFAULT '', ViewDescriptionID INTEGER NOT NULL DEFAULT -1, ViewType TEXT NOT NULL DEFAULT '', UserChangeableName TEXT NOT NULL DEFAULT 'False', DisplayOrderID INTEGER NOT NULL DEFAULT 0);



-- ===================================================================================================
-- Rows: the DGC-2020ES
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Hertz', 'Hz', 'Hz'), ('Seconds', 's', 's'),
    ('Percent', '%', '%'), ('Amps', 'A', 'A');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('Hz', 'Hz'), ('s', 's'), ('%', '%'), ('A', 'A');
-- A setting with a fractional step names the display range of its unit (ElementAttributes.DisplayRangeAttribute):
-- shown with up to 7 significant digits and the decimals of its step, and the decimal point taken (FormatUtils "R7");
-- volts, amps, hertz and plain numbers take the metering's ranges (MeterVolts ... MeterNumber).
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Seconds', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Seconds');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('File', 'File', 'FileStream', '', '', '', '', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'None', ''),
    ('Voltage', 'Voltage', 'UINT16', '1', '64000', '1', 'Volts', ''),
    ('Ratio', 'Ratio', 'UINT16', '1', '64000', '1', 'None', ''),
    ('Power', 'Power', 'UINT32', '5', '9999', '1', 'None', ''),
    ('PF', 'PF', 'Single', '0.5', '1', '0.01', 'None', 'MeterNumber'),
    ('Rpm', 'Rpm', 'UINT16', '750', '3600', '1', 'None', ''),
    ('Delay', 'Delay', 'Single', '0', '30', '0.1', 'Seconds', 'Seconds'),
    ('InhibitVolts', 'InhibitVolts', 'UINT16', '70', '576', '1', 'Volts', ''),
    ('Percent', 'Percent', 'UINT16', '0', '100', '1', 'Percent', '');
-- The DGC-2020ES is 50/60 Hz only (ElementAttributesHelper: the frequency groups are always 50Hz:60Hz).
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('FrequencyPU', 'FrequencyPU5060', 'Single', '50Hz:60Hz', '45', '66', '0.1', 'Hertz', 'MeterHz');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '3', '1.03.00'),
    ('AppVersionListTestMode', 0, '', '3', '1.03.00.00.3'),
    ('OnOffList', 0, '', '0', 'Disabled'), ('OnOffList', 1, '', '1', 'Enabled'),
    ('AlarmConfigList', 0, '', '0', 'None'), ('AlarmConfigList', 1, '', '1', 'Alarm'), ('AlarmConfigList', 2, '', '2', 'Pre-Alarm'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('BatteryVoltageList', 0, '', '0', '12 V'), ('BatteryVoltageList', 1, '', '1', '24 V'),
    ('RatedFrequencyList', 0, '', '0', '50 Hz'), ('RatedFrequencyList', 1, '', '1', '60 Hz'),
    ('GenConnectionList', 0, '', '8', 'Wye'), ('GenConnectionList', 1, '', '7', 'Delta'),
    ('GenConnectionList', 2, '', '0', '1 Phase AB'), ('GenConnectionList', 3, '', '2', '1 Phase AC'),
    ('BusConnectionList', 0, '', '1', '3 Phase'), ('BusConnectionList', 1, '', '0', '1 Phase AB'), ('BusConnectionList', 2, '', '2', '1 Phase AC'),
    ('SpeedSourceList', 0, '', '0', 'MPU'), ('SpeedSourceList', 1, '', '1', 'Gen Freq'), ('SpeedSourceList', 2, '', '2', 'MPU Gen Freq'),
    ('NfpaLevelList', 0, '', '0', 'Off'), ('NfpaLevelList', 1, '', '1', 'Level 1'), ('NfpaLevelList', 2, '', '2', 'Level 2'),
    ('PressureUnitsList', 0, '', '0', 'Bar'), ('PressureUnitsList', 1, '', '1', 'kPa'),
    ('FuelLevelFunctionList', 0, '', '0', 'Disable'), ('FuelLevelFunctionList', 1, '', '1', 'Fuel Level'),
    ('FuelLevelFunctionList', 2, '', '2', 'Natural Gas'), ('FuelLevelFunctionList', 3, '', '3', 'Liquid Propane'),
    ('InputList', 0, '', '0', 'None'), ('InputList', 1, '', '1', 'Input 1'), ('InputList', 2, '', '2', 'Input 2'),
    ('InputList', 3, '', '3', 'Input 3'), ('InputList', 4, '', '4', 'Input 4'), ('InputList', 5, '', '5', 'Input 5'),
    ('InputList', 6, '', '6', 'Input 6'), ('InputList', 7, '', '7', 'Input 7'), ('InputList', 8, '', '8', 'Input 8'),
    ('CemOutputsList', 0, '', '0', '18 Outputs'), ('CemOutputsList', 1, '', '1', '24 Outputs'),
    -- Style-number options (StyleNumberControllerHelper.DeviceStyle; Abbreviation = the character in the style number,
    -- EnumValue = what Domain.CT / EngineSensing / MainsFailure read back)
    ('StyleNumber.CT', 0, '5', '5', '5A CTs'), ('StyleNumber.CT', 1, '1', '1', '1A CTs'),
    ('StyleNumber.EngineSensing', 0, 'A', 'A', 'Engine Sensing A'), ('StyleNumber.EngineSensing', 1, 'C', 'C', 'Engine Sensing C'),
    ('StyleNumber.EngineSensing', 2, 'B', 'B', 'Engine Sensing B'),
    ('StyleNumber.MainsFailure', 0, '1', '1', 'Mains Failure 1'), ('StyleNumber.MainsFailure', 1, '2', '2', 'Mains Failure 2'),
    ('StyleNumber.CustomerCode', 0, '001', '001', '001'), ('StyleNumber.CustomerCode', 1, '002', '002', '002');

-- "DGC-2020ES-" + CT, engine sensing and mains failure characters + a three-character customer code
-- (IDGC2020ES.StyleNumberPart: the index of each character; Domain.StyleNumberLengthWithCustomerCode = 17).
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'CT', 'Current Sensing Input', 11, 1, 'StyleNumber.CT'),
    (2, 'EngineSensing', 'Engine Sensing', 12, 1, 'StyleNumber.EngineSensing'),
    (3, 'MainsFailure', 'Mains Failure', 13, 1, 'StyleNumber.MainsFailure'),
    (4, 'CustomerCode', 'Customer Code', 14, 3, 'StyleNumber.CustomerCode');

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
    -- CEM device info (AppRules.InitializeCEMStructure)
    ('cemGroup.appVersion', 2, 'cemGroup.appVersion', '13369361', 'Text', 'CEM Application Version', 1, 0, '', 1),
    ('cemGroup.bootVersion', 2, 'cemGroup.bootVersion', '13369362', 'Text', 'CEM Boot Code Version', 1, 0, '', 1),
    ('cemGroup.partNum', 2, 'cemGroup.partNum', '13369363', 'Text', 'CEM Part Number', 1, 0, '', 1),
    ('cemGroup.buildDate', 2, 'cemGroup.buildDate', '13369364', 'Text', 'CEM Build Date', 1, 0, '', 1),
    ('cemGroup.serialNum', 2, 'cemGroup.serialNum', '13369365', 'Text', 'CEM Serial Number', 1, 0, '', 1),
    ('cemGroup.modelNum', 2, 'cemGroup.modelNum', '13369366', 'Text', 'CEM Model Number', 1, 0, '', 1),
    ('StyleNum', 2, 'StyleNum', '13369382', 'Text', 'Style Number', 1, 0, '', 0),
    -- Style number: the whole number and its parts (file, with the StyleChart lists; Domain.UpdateStyleParts)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.CT;0+', 1, 'StyleNumber.CT', '', 'List', 'Current Sensing Input', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.EngineSensing', 1, 'StyleNumber.EngineSensing', '', 'List', 'Engine Sensing', 1, 1, 'StyleNumber.EngineSensing', 0),
    ('StyleNumber.MainsFailure', 1, 'StyleNumber.MainsFailure', '', 'List', 'Mains Failure', 1, 1, 'StyleNumber.MainsFailure', 0),
    ('StyleNumber.CustomerCode', 1, 'StyleNumber.CustomerCode', '', 'Text', 'Customer Code', 1, 1, 'StyleNumber.CustomerCode', 0),
    -- The settings Domain reads by key or name
    ('systemActionGroup.unitNameData', 2, 'systemActionGroup.unitNameData', '458880', 'Text', 'Device ID', 1, 6, '', 1),
    ('SystemSettingsV:SystemUnits', 2, 'systemGroup.systemUnits', '458755', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemSettingsV:BattVolt', 2, 'systemGroup.batteryVoltage', '458756', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettingsV:PressureUnits', 2, 'systemGroup.pressureUnits', '458836', 'List', 'Metric Pressure Units', 1, 6, 'PressureUnitsList', 1),
    ('SystemSettingsV:NfpaLevel', 2, 'systemGroup.nfpaLevel', '458791', 'List', 'NFPA Level', 1, 6, 'NfpaLevelList', 1),
    ('SystemSettingsV:Panel2FuelLevelFunction', 2, 'systemGroup.fuelLevelFunction', '458788', 'List', 'Fuel Level Function', 1, 6, 'FuelLevelFunctionList', 1),
    ('SystemSettingsV:Panel2SpeedSignalSource', 2, 'systemGroup.speedSignalSource', '458790', 'List', 'Speed Signal Source', 1, 6, 'SpeedSourceList', 1),
    ('SystemSettingsV:AutoConfigMode', 2, 'systemGroup.autoConfigDetection', '458822', 'OnOff', 'Auto Config Detection', 1, 6, 'OnOffList', 1),
    ('PrealarmSetting:EcuComsFail', 2, 'prealarmGroup.ecuComsFail', '720934', 'OnOff', 'ECU Coms Fail Pre-Alarm', 1, 6, 'OnOffList', 1),
    ('EcuSetupView___:EcuType', 2, 'ecuConfigGroup.J1939startStopConfig2', '917516', 'List', 'ECU Type', 1, 6, 'EcuTypeList', 1),
    ('CanbusSettingsV:Can1IfaceEnableECU', 2, 'ecuConfigGroup.ecuSupport', '589841', 'OnOff', 'ECU Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1IfaceEnableDTC', 2, 'ecuConfigGroup.dtcSupport', '589842', 'OnOff', 'DTC Support', 1, 6, 'OnOffList', 1),
    ('RatedDataView__:VoltsRated', 2, 'ratedGroup.ratedVolts', '458753', 'Voltage', 'Rated Volts', 1, 6, '', 1),
    ('RatedDataView__:VtPrimary', 2, 'ratedGroup.genVtPrimary', '458771', 'Voltage', 'Gen VT Primary', 1, 6, '', 1),
    ('RatedDataView__:VtSecondary', 2, 'ratedGroup.genVtSecondary', '458772', 'Voltage', 'Gen VT Secondary', 1, 6, '', 1),
    ('RatedDataView__:CtPrimary', 2, 'ratedGroup.genCtPrimary', '458773', 'Ratio', 'Gen CT Primary', 1, 6, '', 1),
    ('RatedDataView__:GenConnection', 2, 'ratedGroup.genConnection', '458782', 'List', 'Generator Connection', 1, 6, 'GenConnectionList', 1),
    ('RatedDataView__:FreqRated', 2, 'ratedGroup.ratedFrequency', '458783', 'List', 'Rated Frequency', 1, 6, 'RatedFrequencyList', 1),
    ('RatedDataView__:KwRated', 2, 'ratedGroup.ratedKw', '458784', 'Power', 'Rated kW', 1, 6, '', 1),
    ('RatedDataView__:RpmRated', 2, 'ratedGroup.ratedRpm', '458785', 'Rpm', 'Rated RPM', 1, 6, '', 1),
    ('RatedDataView__:PfRated', 2, 'ratedGroup.ratedPf', '458816', 'PF', 'Rated PF', 1, 6, '', 1),
    ('RatedDataView__:BusConnection', 2, 'ratedGroup.busConnection', '458844', 'List', 'Bus Connection', 1, 6, 'BusConnectionList', 1),
    ('modbusMetering2Group.genConnectionForMeteringData', 5, 'modbusMetering2Group.genConnectionForMeteringData', '721000', 'List', 'Generator Connection (Metering)', 1, 0, 'GenConnectionList', 0),
    ('modbusMetering2Group.busConnectionForMeteringData', 5, 'modbusMetering2Group.busConnectionForMeteringData', '721001', 'List', 'Bus Connection (Metering)', 1, 0, 'BusConnectionList', 0),
    ('BreakerHardware:GenBkrConfigured', 2, 'breakerGroup.genBreakerConfigured', '65537', 'OnOff', 'Generator Breaker', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBkrConfigured', 2, 'breakerGroup.mainsBreakerConfigured', '65543', 'OnOff', 'Mains Breaker', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:CemEnable', 2, 'CEMEnabled', '589854', 'OnOff', 'Contact Expansion Module', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:CemOutputs', 2, 'communicationConfigGroup.cem1OutputsData', '589855', 'List', 'CEM Outputs', 1, 6, 'CemOutputsList', 1),
    ('cemGroup.meterAlarms', 5, 'cemGroup.meterAlarms', '983084', 'Count', 'CEM Alarms', 1, 0, '', 0),
    -- Input functions (Domain input properties: the programmable input a function is assigned to)
    ('InputFunctions_:ATS', 2, 'inputFunctionGroup.ats', '393297', 'List', 'ATS', 1, 6, 'InputList', 1),
    ('InputFunctions_:SinglePhase', 2, 'inputFunctionGroup.singlePhase', '393299', 'List', 'Single Phase Override', 1, 6, 'InputList', 1),
    ('InputFunctions_:SingleAC', 2, 'inputFunctionGroup.singleAC', '393301', 'List', 'Single Phase AC Override', 1, 6, 'InputList', 1),
    ('InputFunctions_:LowLine', 2, 'inputFunctionGroup.lowLine', '393303', 'List', 'Low Line Override', 1, 6, 'InputList', 1),
    ('InputFunctions_:Battle', 2, 'inputFunctionGroup.battle', '393305', 'List', 'Battle Override', 1, 6, 'InputList', 1),
    ('InputFunctions_:GroundedDelta', 2, 'inputFunctionGroup.groundedDelta', '393307', 'List', 'Grounded Delta Override', 1, 6, 'InputList', 1),
    ('InputFunctions_:LowCoolant', 2, 'inputFunctionGroup.lowCoolantLevel', '393317', 'List', 'Low Coolant Level', 1, 6, 'InputList', 1),
    ('InputFunctions_:BattChargerFail', 2, 'inputFunctionGroup.batteryChargerFail', '393320', 'List', 'Battery Charger Fail', 1, 6, 'InputList', 1),
    ('InputFunctions_:FuelLeak', 2, 'inputFunctionGroup.fuelLeakDetect', '393323', 'List', 'Fuel Leak Detect', 1, 6, 'InputList', 1),
    ('InputFunctions_:LowFuel', 2, 'inputFunctionGroup.lowFuelLevel', '393355', 'List', 'Low Fuel Level', 1, 6, 'InputList', 1),
    -- 81 frequency (ProtectionFreqView, ProtectFreqViewController)
    ('ProtectionFreqV:uiPickup81U', 2, '_81Group.underPickup', '262400', 'FrequencyPU', 'Underfrequency Pickup', 1, 6, '', 1),
    ('ProtectionFreqV:uiTime81U', 2, '_81Group.underDelay', '262401', 'Delay', 'Underfrequency Time Delay', 1, 6, '', 1),
    ('ProtectionFreqV:uiAlarmConfig81U', 2, '_81Group.underAlarmConfig', '262402', 'List', 'Underfrequency Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('ProtectionFreqV:uiHysteresis81U', 2, '_81Group.underHysteresis', '262403', 'Percent', 'Underfrequency Hysteresis', 1, 6, '', 1),
    ('ProtectionFreqV:uiPickup81O', 2, '_81Group.overPickup', '262404', 'FrequencyPU', 'Overfrequency Pickup', 1, 6, '', 1),
    ('ProtectionFreqV:uiTime81O', 2, '_81Group.overDelay', '262405', 'Delay', 'Overfrequency Time Delay', 1, 6, '', 1),
    ('ProtectionFreqV:uiAlarmConfig81O', 2, '_81Group.overAlarmConfig', '262406', 'List', 'Overfrequency Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('ProtectionFreqV:uiHysteresis81O', 2, '_81Group.overHysteresis', '262407', 'Percent', 'Overfrequency Hysteresis', 1, 6, '', 1),
    ('ProtectionFreqV:uiInhibit81', 2, '_81Group.inhibitVolts', '262408', 'InhibitVolts', 'Inhibit Volts', 1, 6, '', 1),
    ('ProtectionFreqV:uiAltFreqScaleFactor', 2, '_81Group.altFreqScaleFactor', '262409', 'Percent', 'Alternate Frequency Scale Factor', 1, 6, '', 1),
    -- Run statistics commissioning date (AppCommonKeys.CommissionDate*)
    ('runStatsGroup.commissionMonth', 2, 'runStatsGroup.commissionMonth', '786484', 'Count', 'Commission Month', 1, 6, '', 0),
    ('runStatsGroup.commissionDay', 2, 'runStatsGroup.commissionDay', '786485', 'Count', 'Commission Day', 1, 6, '', 0),
    ('runStatsGroup.commissionYear', 2, 'runStatsGroup.commissionYear', '786486', 'Count', 'Commission Year', 1, 6, '', 0),
    -- Run statistics (MeterRunStatisticsEditorController uploads them; live values)
    ('runStatsGroup.numberOfStarts', 5, 'runStatsGroup.numberOfStarts', '786494', 'RunCount', 'Number of Starts', 1, 6, '', 0),
    ('runStatsGroup.hrsTilMaintenance', 5, 'runStatsGroup.hrsTilMaintenance', '786475', 'RunCount', 'Hours Until Maintenance', 1, 6, '', 0),
    ('runStatsGroup.totalKwh', 5, 'runStatsGroup.totalKwh', '786482', 'RunCount', 'Total kWh', 1, 6, '', 0),
    ('runStatsGroup.kwMinSum', 5, 'runStatsGroup.kwMinSum', '786483', 'RunCount', 'kW Minute Sum', 1, 6, '', 0),
    ('runStatsGroup.totalMins', 5, 'runStatsGroup.totalMins', '786526', 'RunMinutes', 'Total Run Minutes', 1, 6, '', 0),
    ('runStatsGroup.loadedMins', 5, 'runStatsGroup.loadedMins', '786527', 'RunMinutes', 'Loaded Run Minutes', 1, 6, '', 0),
    ('runStatsGroup.unloadedMins', 5, 'runStatsGroup.unloadedMins', '786528', 'RunMinutes', 'Unloaded Run Minutes', 1, 6, '', 0),
    -- Security (AppSecurity keys from AppCommonKeys)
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

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '3'),
    ('AppVersionInfo', '1.03.00.00.3'), ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9400200105'),
    ('AppBuildInfo', '2026-01-15'), ('SerialNum', 'H00000001'), ('ModelNum', 'DGC-2020ES'),
    ('LanguageModuleVersion', 'N/A'), ('LanguageModulePartNum', 'N/A'), ('StyleNum', 'DGC-2020ES-5A1001'),
    ('cemGroup.appVersion', '-.--.--'), ('cemGroup.bootVersion', '-.--.--'), ('cemGroup.partNum', '----------'),
    ('cemGroup.buildDate', 'YYYY-MM-DD'), ('cemGroup.serialNum', '---------'), ('cemGroup.modelNum', '-------'),
    ('StyleNumber.StyleNumber', 'DGC-2020ES-5A1001'), ('StyleNumber.CT', '5'), ('StyleNumber.EngineSensing', 'A'),
    ('StyleNumber.MainsFailure', '1'), ('StyleNumber.CustomerCode', '001'),
    ('systemActionGroup.unitNameData', 'GENSET'), ('systemGroup.systemUnits', '0'), ('systemGroup.batteryVoltage', '1'),
    ('systemGroup.pressureUnits', '1'), ('systemGroup.nfpaLevel', '0'), ('systemGroup.fuelLevelFunction', '1'),
    ('systemGroup.speedSignalSource', '0'), ('systemGroup.autoConfigDetection', '0'), ('prealarmGroup.ecuComsFail', '0'), ('ecuConfigGroup.J1939startStopConfig2', '0'),
    ('ecuConfigGroup.ecuSupport', '0'), ('ecuConfigGroup.dtcSupport', '0'),
    ('ratedGroup.ratedVolts', '480'), ('ratedGroup.genVtPrimary', '480'), ('ratedGroup.genVtSecondary', '480'),
    ('ratedGroup.genCtPrimary', '500'), ('ratedGroup.genConnection', '8'), ('ratedGroup.ratedFrequency', '1'),
    ('ratedGroup.ratedKw', '400'), ('ratedGroup.ratedRpm', '1800'), ('ratedGroup.ratedPf', '0.8'), ('ratedGroup.busConnection', '1'),
    ('breakerGroup.genBreakerConfigured', '1'), ('breakerGroup.mainsBreakerConfigured', '0'),
    ('CEMEnabled', '0'), ('communicationConfigGroup.cem1OutputsData', '0'),
    ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.singleAC', '0'),
    ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.groundedDelta', '0'),
    ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.fuelLeakDetect', '0'),
    ('inputFunctionGroup.lowFuelLevel', '0'),
    ('_81Group.underPickup', '58'), ('_81Group.underDelay', '10'), ('_81Group.underAlarmConfig', '0'), ('_81Group.underHysteresis', '1'),
    ('_81Group.overPickup', '62'), ('_81Group.overDelay', '10'), ('_81Group.overAlarmConfig', '0'), ('_81Group.overHysteresis', '1'),
    ('_81Group.inhibitVolts', '70'), ('_81Group.altFreqScaleFactor', '100'),
    ('runStatsGroup.commissionMonth', '1'), ('runStatsGroup.commissionDay', '1'), ('runStatsGroup.commissionYear', '2026'),
    ('EngineerPassword', 'ENG'), ('OEMPassword', 'OEM'), ('SettingsPassword', 'SET'), ('OperatorPassword', 'OP'),
    ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54');

-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('AppVersionInfo', '', 1, '0+'),
    ('BootVersionInfo', '', 1, '0+'), ('AppBuildInfo', '', 1, '0+'), ('SerialNum', '', 1, '0+'), ('AppPartNum', '', 1, '0+'),
    ('LanguageModuleVersion', '', 1, '0+'), ('LanguageModulePartNum', '', 1, '0+');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
-- Also the values Domain reads from the live collection (input functions, metering connections, CEM alarms).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '3'),
    ('StyleNumber.StyleNumber', 'DGC-2020ES-5A1001'), ('cemGroup.meterAlarms', '0'), ('breakerGroup.genBreakerConfigured', '1'), ('breakerGroup.mainsBreakerConfigured', '0'),
    ('modbusMetering2Group.genConnectionForMeteringData', '8'), ('modbusMetering2Group.busConnectionForMeteringData', '1'),
    ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.singleAC', '0'),
    ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.groundedDelta', '0'),
    ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.fuelLeakDetect', '0'),
    ('inputFunctionGroup.lowFuelLevel', '0'),
    ('runStatsGroup.numberOfStarts', '0'), ('runStatsGroup.hrsTilMaintenance', '500'), ('runStatsGroup.totalKwh', '0'),
    ('runStatsGroup.kwMinSum', '0'), ('runStatsGroup.totalMins', '0'), ('runStatsGroup.loadedMins', '0'), ('runStatsGroup.unloadedMins', '0');

-- A new file's logic: an empty diagram, as the logic designer stores it and LogicDataCollection.GetPicFiles reads it
-- (zlib-compressed XML: <LogicGraph Device="DGC-2020ES Logic" Version="VER=02" PLCVerification="NA" LastPartID="-1"
-- LastOutputID="0" />).
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 3,
    X'789C25C9410A80201040D1AB0CB397CC7506A111815414B417B19A4D8559E72F6CF9DF2FCCB1926B823D37D0FE21E725EA4631C105AF27481761F6E1A2639738D7A3E4026130EA335AC8D998465721187BC5C186D86A892CFFBBBFE37927E10859F902A319223F');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- Generated screens (DeviceInfoController works on the generated view's ControlTable)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('DeviceInfoView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'Main', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('DeviceInfoView', 'Main.MainAppVersionList', 'ComboBox', 1, 'Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainAppVersion', 'ReadOnlyTextBox', 2, 'Application Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainBuildDate', 'ReadOnlyTextBox', 3, 'Application Build', -1, 'M'),
    ('DeviceInfoView', 'Main.MainBootVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainPartNum', 'ReadOnlyTextBox', 5, 'Part Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainModelNum', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainSerialNum', 'ReadOnlyTextBox', 7, 'Serial Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainLanguageVersion', 'ReadOnlyTextBox', 8, 'Language Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainLanguagePartNum', 'ReadOnlyTextBox', 9, 'Language Part Number', -1, 'M');

-- Logic: the elements and variables DeviceLogicRules sets to Never by relay function, breaker, speed-demand switch
-- and CEM (inputs 8-17 and outputs 5-28 are the CEM's).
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
INSERT INTO LogicElements (ElementName, PalettePosition, Version, Description) VALUES
    ('PRESTARTOUT', 1, 1, 'Pre-Start Output'), ('STARTOUTPUT', 2, 1, 'Start Output'), ('RUNOUTPUT', 3, 1, 'Run Output'),
    ('GENBRK', 4, 1, 'Generator Breaker'), ('MAINSBRK', 5, 1, 'Mains Breaker'), ('MTUSPDDMDSW', 6, 1, 'Speed Demand Switch');
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('1.1', 'Input 1', 'Input 1', 'IN1', 'IN1', 'PhysicalInput', 1, 'True'),
    ('1.2', 'Input 2', 'Input 2', 'IN2', 'IN2', 'PhysicalInput', 2, 'True'),
    ('1.3', 'Input 3', 'Input 3', 'IN3', 'IN3', 'PhysicalInput', 3, 'True'),
    ('1.4', 'Input 4', 'Input 4', 'IN4', 'IN4', 'PhysicalInput', 4, 'True'),
    ('1.5', 'Input 5', 'Input 5', 'IN5', 'IN5', 'PhysicalInput', 5, 'True'),
    ('1.6', 'Input 6', 'Input 6', 'IN6', 'IN6', 'PhysicalInput', 6, 'True'),
    ('1.7', 'Input 7', 'Input 7', 'IN7', 'IN7', 'PhysicalInput', 7, 'True'),
    ('1.8', 'Input 8', 'Input 8', 'IN8', 'IN8', 'PhysicalInput', 8, 'True'),
    ('1.9', 'Input 9', 'Input 9', 'IN9', 'IN9', 'PhysicalInput', 9, 'True'),
    ('1.10', 'Input 10', 'Input 10', 'IN10', 'IN10', 'PhysicalInput', 10, 'True'),
    ('1.11', 'Input 11', 'Input 11', 'IN11', 'IN11', 'PhysicalInput', 11, 'True'),
    ('1.12', 'Input 12', 'Input 12', 'IN12', 'IN12', 'PhysicalInput', 12, 'True'),
    ('1.13', 'Input 13', 'Input 13', 'IN13', 'IN13', 'PhysicalInput', 13, 'True'),
    ('1.14', 'Input 14', 'Input 14', 'IN14', 'IN14', 'PhysicalInput', 14, 'True'),
    ('1.15', 'Input 15', 'Input 15', 'IN15', 'IN15', 'PhysicalInput', 15, 'True'),
    ('1.16', 'Input 16', 'Input 16', 'IN16', 'IN16', 'PhysicalInput', 16, 'True'),
    ('1.17', 'Input 17', 'Input 17', 'IN17', 'IN17', 'PhysicalInput', 17, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.1', 'Output 1', 'Output 1', 'OUT1', 'OUT1', 'PhysicalOutput', 101, 'True'),
    ('2.2', 'Output 2', 'Output 2', 'OUT2', 'OUT2', 'PhysicalOutput', 102, 'True'),
    ('2.3', 'Output 3', 'Output 3', 'OUT3', 'OUT3', 'PhysicalOutput', 103, 'True'),
    ('2.4', 'Output 4', 'Output 4', 'OUT4', 'OUT4', 'PhysicalOutput', 104, 'True'),
    ('2.5', 'Output 5', 'Output 5', 'OUT5', 'OUT5', 'PhysicalOutput', 105, 'True'),
    ('2.6', 'Output 6', 'Output 6', 'OUT6', 'OUT6', 'PhysicalOutput', 106, 'True'),
    ('2.7', 'Output 7', 'Output 7', 'OUT7', 'OUT7', 'PhysicalOutput', 107, 'True'),
    ('2.8', 'Output 8', 'Output 8', 'OUT8', 'OUT8', 'PhysicalOutput', 108, 'True'),
    ('2.9', 'Output 9', 'Output 9', 'OUT9', 'OUT9', 'PhysicalOutput', 109, 'True'),
    ('2.10', 'Output 10', 'Output 10', 'OUT10', 'OUT10', 'PhysicalOutput', 110, 'True'),
    ('2.11', 'Output 11', 'Output 11', 'OUT11', 'OUT11', 'PhysicalOutput', 111, 'True'),
    ('2.12', 'Output 12', 'Output 12', 'OUT12', 'OUT12', 'PhysicalOutput', 112, 'True'),
    ('2.13', 'Output 13', 'Output 13', 'OUT13', 'OUT13', 'PhysicalOutput', 113, 'True'),
    ('2.14', 'Output 14', 'Output 14', 'OUT14', 'OUT14', 'PhysicalOutput', 114, 'True'),
    ('2.15', 'Output 15', 'Output 15', 'OUT15', 'OUT15', 'PhysicalOutput', 115, 'True'),
    ('2.16', 'Output 16', 'Output 16', 'OUT16', 'OUT16', 'PhysicalOutput', 116, 'True'),
    ('2.17', 'Output 17', 'Output 17', 'OUT17', 'OUT17', 'PhysicalOutput', 117, 'True'),
    ('2.18', 'Output 18', 'Output 18', 'OUT18', 'OUT18', 'PhysicalOutput', 118, 'True'),
    ('2.19', 'Output 19', 'Output 19', 'OUT19', 'OUT19', 'PhysicalOutput', 119, 'True'),
    ('2.20', 'Output 20', 'Output 20', 'OUT20', 'OUT20', 'PhysicalOutput', 120, 'True'),
    ('2.21', 'Output 21', 'Output 21', 'OUT21', 'OUT21', 'PhysicalOutput', 121, 'True'),
    ('2.22', 'Output 22', 'Output 22', 'OUT22', 'OUT22', 'PhysicalOutput', 122, 'True'),
    ('2.23', 'Output 23', 'Output 23', 'OUT23', 'OUT23', 'PhysicalOutput', 123, 'True'),
    ('2.24', 'Output 24', 'Output 24', 'OUT24', 'OUT24', 'PhysicalOutput', 124, 'True'),
    ('2.25', 'Output 25', 'Output 25', 'OUT25', 'OUT25', 'PhysicalOutput', 125, 'True'),
    ('2.26', 'Output 26', 'Output 26', 'OUT26', 'OUT26', 'PhysicalOutput', 126, 'True'),
    ('2.27', 'Output 27', 'Output 27', 'OUT27', 'OUT27', 'PhysicalOutput', 127, 'True'),
    ('2.28', 'Output 28', 'Output 28', 'OUT28', 'OUT28', 'PhysicalOutput', 128, 'True'),
    ('3', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False'),
    ('3.1', 'Gen Breaker Status', 'Gen Breaker Status', 'GENBRKSTA', 'GENBRKSTA', 'PhysicalInput', 201, 'True'),
    ('3.2', 'Mains Breaker Status', 'Mains Breaker Status', 'MAINSBRKSTA', 'MAINSBRKSTA', 'PhysicalInput', 202, 'True');
-- The relay functions of the pre-start, start and run outputs (0 = no function: DeviceLogicRules disables the element).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('systemConfigGroup.prestartRelayControlData', 2, 'systemConfigGroup.prestartRelayControlData', '458850', 'List', 'Pre-Start Relay Control', 1, 6, '', 1),
    ('systemConfigGroup.startRelayControlData', 2, 'systemConfigGroup.startRelayControlData', '458851', 'List', 'Start Relay Control', 1, 6, '', 1),
    ('systemConfigGroup.runRelayControlData', 2, 'systemConfigGroup.runRelayControlData', '458852', 'List', 'Run Relay Control', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('systemConfigGroup.prestartRelayControlData', '1'),
    ('systemConfigGroup.startRelayControlData', '1'), ('systemConfigGroup.runRelayControlData', '1');

-- Live metering on the Run Statistics screen: the session's kWh (a metering punt value; BaslerMeterValue needs a
-- display range).
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('KilowattHours', 'kWh', 'kWh');
INSERT INTO Strings (Name, English) VALUES ('kWh', 'kWh');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MeterKwh', 'R7', '0', 1, '4294967295', 1, 0, 'R7', 'R7', 'KilowattHours');
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit) VALUES
    ('MeterKwh', 'MeterKwh', 'Single', 'MeterKwh', 'KilowattHours');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('RunCount', 'R7', '0', 1, '999999', 1, 0, 'R7', 'R7', ''),
    ('RunMinutes', 'R7', '0', 1, '5999940', 1, 0, 'R7', 'R7', '');
-- Run statistics: counts, and run times in minutes (the editor's hour boxes take Maximum \ 60).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, DisplayRangeAttribute) VALUES
    ('RunCount', 'RunCount', 'UINT32', '0', '999999', '1', 'RunCount'),
    ('RunMinutes', 'RunMinutes', 'UINT32', '0', '5999940', '1', 'RunMinutes');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRunStatist:uiSessionKwHrs', 5, 'runStatsGroup.sessionKwh', '786530', 'MeterKwh', 'Session kWh', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('runStatsGroup.sessionKwh', '0');

-- ===================================================================================================
-- Settings explorer: a node for each screen with a view (the plug-in's own, or BaslerIXSATROScreenLibrary's)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'General Settings', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', 'StyleNumberController'),
    ('2', 'Generator Protection', '', ''),
    ('2.1', 'Frequency (81O/U)', 'ProtectionFreqView', 'ProtectFreqViewController'),
    ('9', 'Programmable Logic', 'LogicView2', 'LogicController2');

-- Metering explorer (the plug-in's own meter views; MainMDIViewController opens "8" at start)
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7', 'Run Statistics', 'MeterRunStatistics', 'MeterRunStatisticsController'),
    ('8', 'Control', 'ControlView', 'ControlViewController');

-- ===================================================================================================
-- Generator protection 27, 47, 50, 59 (generated views; _27/_47/_50/_59Controller show the pickups in per unit of
-- the rated data and enable the low-line scale factor only when low line is on: Domain.IsLowLineEnabled)
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PickupVolts', 'PickupVolts', 'UINT16', '70', '576', '1', 'Volts', ''),
    ('PickupPhaseImbalance', 'PickupPhaseImbalance', 'UINT16', '5', '100', '1', 'Volts', ''),
    ('PickupAmps', 'PickupAmps', 'Single', '0.18', '7.75', '0.01', 'Amps', 'MeterAmps'),
    ('InhibitFreq', 'InhibitFreq', 'UINT16', '20', '400', '1', 'Hertz', ''),
    ('ScaleFactor', 'ScaleFactor', 'Single', '0', '3', '0.001', 'None', 'MeterNumber');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('_27View', '', 1, 1, 0), ('_47View', '', 1, 1, 0), ('_50View', '', 1, 1, 0), ('_59View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_27View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhasePickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseInhibitFreq', 'NumericTextBox', 3, 'Inhibit Frequency', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseAlarmConfig', 'ComboBox', 4, 'Alarm Configuration', -1, 'M', ''),
    ('_27View', 'SinglePhase', 'GroupBox', 5, 'Single Phase', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhasePickup', 'NumericTextBox', 6, 'Pickup', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseInhibitFreq', 'NumericTextBox', 8, 'Inhibit Frequency', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseAlarmConfig', 'ComboBox', 9, 'Alarm Configuration', -1, 'M', ''),
    ('_27View', 'ScaleFactorScaleFactor', 'NumericTextBox', 10, 'Low Line Scale Factor', -1, 'M', ''),
    ('_47View', 'Pickup', 'NumericTextBox', 0, 'Pickup', -1, 'M', ''),
    ('_47View', 'Delay', 'NumericTextBox', 1, 'Time Delay', -1, 'M', ''),
    ('_47View', 'AlarmConfig', 'ComboBox', 2, 'Alarm Configuration', -1, 'M', ''),
    ('_47View', 'ScaleFactor', 'NumericTextBox', 3, 'Low Line Scale Factor', -1, 'M', ''),
    ('_50View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_50View', 'ThreePhase.ThreePhasePickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_50View', 'ThreePhase.ThreePhaseDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_50View', 'ThreePhase.ThreePhaseAlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', ''),
    ('_50View', 'SinglePhase', 'GroupBox', 4, 'Single Phase', -1, 'M', ''),
    ('_50View', 'SinglePhase.SinglePhasePickup', 'NumericTextBox', 5, 'Pickup', -1, 'M', ''),
    ('_50View', 'SinglePhase.SinglePhaseDelay', 'NumericTextBox', 6, 'Time Delay', -1, 'M', ''),
    ('_50View', 'SinglePhase.SinglePhaseAlarmConfig', 'ComboBox', 7, 'Alarm Configuration', -1, 'M', ''),
    ('_50View', 'ScaleFactor', 'NumericTextBox', 8, 'Low Line Scale Factor', -1, 'M', ''),
    ('_59View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhasePickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhaseDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhaseAlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', ''),
    ('_59View', 'SinglePhase', 'GroupBox', 4, 'Single Phase', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhasePickup', 'NumericTextBox', 5, 'Pickup', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhaseDelay', 'NumericTextBox', 6, 'Time Delay', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhaseAlarmConfig', 'ComboBox', 7, 'Alarm Configuration', -1, 'M', ''),
    ('_59View', 'ScaleFactorScaleFactor', 'NumericTextBox', 8, 'Low Line Scale Factor', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________:ThreePhasePickup', 2, '_27Group.ThreePhasePickup', '262912', 'PickupVolts', '27 3 Phase Pickup', 1, 6, '', 1),
    ('_27View________:ThreePhaseDelay', 2, '_27Group.ThreePhaseDelay', '262913', 'Delay', '27 3 Phase Time Delay', 1, 6, '', 1),
    ('_27View________:ThreePhaseInhibitFreq', 2, '_27Group.ThreePhaseInhibitFreq', '262914', 'InhibitFreq', '27 3 Phase Inhibit Frequency', 1, 6, '', 1),
    ('_27View________:ThreePhaseAlarmConfig', 2, '_27Group.ThreePhaseAlarmConfig', '262915', 'List', '27 3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:SinglePhasePickup', 2, '_27Group.SinglePhasePickup', '262916', 'PickupVolts', '27 Single Phase Pickup', 1, 6, '', 1),
    ('_27View________:SinglePhaseDelay', 2, '_27Group.SinglePhaseDelay', '262917', 'Delay', '27 Single Phase Time Delay', 1, 6, '', 1),
    ('_27View________:SinglePhaseInhibitFreq', 2, '_27Group.SinglePhaseInhibitFreq', '262918', 'InhibitFreq', '27 Single Phase Inhibit Frequency', 1, 6, '', 1),
    ('_27View________:SinglePhaseAlarmConfig', 2, '_27Group.SinglePhaseAlarmConfig', '262919', 'List', '27 Single Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:ScaleFactorScaleFactor', 2, '_27Group.ScaleFactor', '262920', 'ScaleFactor', '27 Low Line Scale Factor', 1, 6, '', 1),
    ('_47View________:Pickup', 2, '_47Group.Pickup', '263168', 'PickupPhaseImbalance', '47 Pickup', 1, 6, '', 1),
    ('_47View________:Delay', 2, '_47Group.Delay', '263169', 'Delay', '47 Time Delay', 1, 6, '', 1),
    ('_47View________:AlarmConfig', 2, '_47Group.AlarmConfig', '263170', 'List', '47 Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_47View________:ScaleFactor', 2, '_47Group.ScaleFactor', '263171', 'ScaleFactor', '47 Low Line Scale Factor', 1, 6, '', 1),
    ('_50View________:ThreePhasePickup', 2, '_50Group.ThreePhasePickup', '263424', 'PickupAmps', '50 3 Phase Pickup', 1, 6, '', 1),
    ('_50View________:ThreePhaseDelay', 2, '_50Group.ThreePhaseDelay', '263425', 'Delay', '50 3 Phase Time Delay', 1, 6, '', 1),
    ('_50View________:ThreePhaseAlarmConfig', 2, '_50Group.ThreePhaseAlarmConfig', '263426', 'List', '50 3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_50View________:SinglePhasePickup', 2, '_50Group.SinglePhasePickup', '263427', 'PickupAmps', '50 Single Phase Pickup', 1, 6, '', 1),
    ('_50View________:SinglePhaseDelay', 2, '_50Group.SinglePhaseDelay', '263428', 'Delay', '50 Single Phase Time Delay', 1, 6, '', 1),
    ('_50View________:SinglePhaseAlarmConfig', 2, '_50Group.SinglePhaseAlarmConfig', '263429', 'List', '50 Single Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_50View________:ScaleFactor', 2, '_50Group.ScaleFactor', '263430', 'ScaleFactor', '50 Low Line Scale Factor', 1, 6, '', 1),
    ('_59View________:ThreePhasePickup', 2, '_59Group.ThreePhasePickup', '262656', 'PickupVolts', '59 3 Phase Pickup', 1, 6, '', 1),
    ('_59View________:ThreePhaseDelay', 2, '_59Group.ThreePhaseDelay', '262657', 'Delay', '59 3 Phase Time Delay', 1, 6, '', 1),
    ('_59View________:ThreePhaseAlarmConfig', 2, '_59Group.ThreePhaseAlarmConfig', '262658', 'List', '59 3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:SinglePhasePickup', 2, '_59Group.SinglePhasePickup', '262659', 'PickupVolts', '59 Single Phase Pickup', 1, 6, '', 1),
    ('_59View________:SinglePhaseDelay', 2, '_59Group.SinglePhaseDelay', '262660', 'Delay', '59 Single Phase Time Delay', 1, 6, '', 1),
    ('_59View________:SinglePhaseAlarmConfig', 2, '_59Group.SinglePhaseAlarmConfig', '262661', 'List', '59 Single Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:ScaleFactorScaleFactor', 2, '_59Group.ScaleFactor', '262662', 'ScaleFactor', '59 Low Line Scale Factor', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_27Group.ThreePhasePickup', '408'), ('_27Group.ThreePhaseDelay', '10'), ('_27Group.ThreePhaseInhibitFreq', '20'),
    ('_27Group.ThreePhaseAlarmConfig', '0'), ('_27Group.SinglePhasePickup', '408'), ('_27Group.SinglePhaseDelay', '10'),
    ('_27Group.SinglePhaseInhibitFreq', '20'), ('_27Group.SinglePhaseAlarmConfig', '0'), ('_27Group.ScaleFactor', '1'),
    ('_47Group.Pickup', '24'), ('_47Group.Delay', '10'), ('_47Group.AlarmConfig', '0'), ('_47Group.ScaleFactor', '1'),
    ('_50Group.ThreePhasePickup', '7.5'), ('_50Group.ThreePhaseDelay', '1'), ('_50Group.ThreePhaseAlarmConfig', '0'),
    ('_50Group.SinglePhasePickup', '7.5'), ('_50Group.SinglePhaseDelay', '1'), ('_50Group.SinglePhaseAlarmConfig', '0'),
    ('_50Group.ScaleFactor', '1'),
    ('_59Group.ThreePhasePickup', '528'), ('_59Group.ThreePhaseDelay', '2'), ('_59Group.ThreePhaseAlarmConfig', '0'),
    ('_59Group.SinglePhasePickup', '528'), ('_59Group.SinglePhaseDelay', '2'), ('_59Group.SinglePhaseAlarmConfig', '0'),
    ('_59Group.ScaleFactor', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.2', 'Undervoltage (27)', '_27View', '_27Controller'),
    ('2.3', 'Phase Imbalance (47)', '_47View', '_47Controller'),
    ('2.4', 'Overcurrent (50)', '_50View', '_50Controller'),
    ('2.5', 'Overvoltage (59)', '_59View', '_59Controller');

-- ===================================================================================================
-- Rated data (RatedDataController, a BaslerIXSATROMainLibrary BaseRelationController): the generator's ratings, its transformers and
-- CT style (StyleNumber.CT, answered through ObjectCompatibility, whose object IDs end in ';' and their CC field), and
-- the values worked out from them.
-- ===================================================================================================
CREATE TABLE ControlRelations (ControlRelationName TEXT NOT NULL PRIMARY KEY, ControlDependencies TEXT NOT NULL DEFAULT '');
CREATE TABLE ControlSettingRelations (ControlSettingRelationID INTEGER NOT NULL PRIMARY KEY, ControlRelationName TEXT NOT NULL,
    AffectedSetting TEXT NOT NULL DEFAULT '', SettingDependency TEXT NOT NULL DEFAULT '', SettingDependencyValues TEXT NOT NULL DEFAULT '');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RatedDataView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RatedDataView', 'MainPanel', 'Panel', 0, '', -1, 'M', ''),
    ('RatedDataView', 'MainPanel.Gen', 'GroupBox', 1, 'Generator', -1, 'M', ''),
    ('RatedDataView', 'Gen.VoltsRated', 'NumericTextBox', 2, 'Rated Volts', -1, 'M', ''),
    ('RatedDataView', 'Gen.GenConnection', 'ComboBox', 3, 'Generator Connection', -1, 'M', ''),
    ('RatedDataView', 'Gen.KwRated', 'NumericTextBox', 4, 'Rated kW', -1, 'M', ''),
    ('RatedDataView', 'Gen.PfRated', 'NumericTextBox', 5, 'Rated Power Factor', -1, 'M', ''),
    ('RatedDataView', 'Gen.RpmRated', 'NumericTextBox', 6, 'Rated Engine RPM', -1, 'M', ''),
    ('RatedDataView', 'Gen.FreqRated', 'ComboBox', 7, 'Rated Frequency', -1, 'M', ''),
    ('RatedDataView', 'Gen.BusConnection', 'ComboBox', 8, 'Bus Connection', -1, 'M', ''),
    ('RatedDataView', 'MainPanel.Sensing', 'GroupBox', 9, 'Sensing Transformers', -1, 'M', ''),
    ('RatedDataView', 'Sensing.VtPrimary', 'NumericTextBox', 10, 'Gen VT Primary', -1, 'M', ''),
    ('RatedDataView', 'Sensing.VtSecondary', 'NumericTextBox', 11, 'Gen VT Secondary', -1, 'M', ''),
    ('RatedDataView', 'Sensing.CtPrimary', 'NumericTextBox', 12, 'Gen CT Primary', -1, 'M', ''),
    ('RatedDataView', 'Sensing.STGenCtType', 'ComboBox', 13, 'CT Secondary', -1, 'M', ''),
    ('RatedDataView', 'MainPanel.Calc', 'GroupBox', 14, 'Calculated', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedPhaseAmps', 'NumericTextBox', 15, 'Rated Phase Amps', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedKva', 'NumericTextBox', 16, 'Rated kVA', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedKvar', 'NumericTextBox', 17, 'Rated kvar', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedSecondaryPhaseAmps', 'NumericTextBox', 18, 'Rated Secondary Phase Amps', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedSecondaryVolts', 'NumericTextBox', 19, 'Rated Secondary Volts', -1, 'M', '');
INSERT INTO ObjectCompatibility (ControlID, ObjectID) VALUES ('RatedDataView__:STGenCtType', 'StyleNumber.CT;0+');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.3', 'Rated Data', 'RatedDataView', 'RatedDataController');

-- ===================================================================================================
-- Generator, mains, power and engine metering (generated views; values from the metering punts, live program
-- settings). MeterGeneratorController / MeterPowerController disable the phases a single-phase connection lacks,
-- MeterEngineController the ECU values without ECU support, MeterMainsController shows the screen only with the
-- mains fail transfer on (key 65561).
-- ===================================================================================================
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Kilowatts', 'kW', 'kW'), ('KilovoltAmps', 'kVA', 'kVA'),
    ('Kilovars', 'kvar', 'kvar'), ('Rpm', 'rpm', 'rpm'), ('None', '', '');
INSERT INTO Strings (Name, English) VALUES ('kW', 'kW'), ('kVA', 'kVA'), ('kvar', 'kvar'), ('rpm', 'rpm');
WITH g(Name, Unit) AS (VALUES ('MeterVolts', 'Volts'), ('MeterAmps', 'Amps'), ('MeterHz', 'Hertz'), ('MeterKw', 'Kilowatts'),
                              ('MeterKva', 'KilovoltAmps'), ('MeterKvar', 'Kilovars'), ('MeterPercent', 'Percent'),
                              ('MeterRpm', 'Rpm'), ('MeterNumber', 'None'))
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit)
    SELECT Name, 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', Unit FROM g;
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit)
    SELECT "Group", "Group", 'Single', "Group", Unit FROM DisplayRangeAttributes WHERE "Group" LIKE 'Meter%' AND "Group" <> 'MeterKwh';
CREATE TEMP TABLE m (ViewName TEXT, Container TEXT, Control TEXT, Caption TEXT, Setting TEXT, Attr TEXT, Ord INTEGER);
INSERT INTO m (ViewName, Container, Control, Caption, Setting, Attr, Ord) VALUES
    ('MeterGenerator', 'GenVolts', 'Vab', 'Vab', 'genMeterGroup.vab', 'MeterVolts', 1),
    ('MeterGenerator', 'GenVolts', 'Vbc', 'Vbc', 'genMeterGroup.vbc', 'MeterVolts', 2),
    ('MeterGenerator', 'GenVolts', 'Vca', 'Vca', 'genMeterGroup.vca', 'MeterVolts', 3),
    ('MeterGenerator', 'GenVolts', 'Va', 'Va', 'genMeterGroup.va', 'MeterVolts', 4),
    ('MeterGenerator', 'GenVolts', 'Vb', 'Vb', 'genMeterGroup.vb', 'MeterVolts', 5),
    ('MeterGenerator', 'GenVolts', 'Vc', 'Vc', 'genMeterGroup.vc', 'MeterVolts', 6),
    ('MeterGenerator', 'GenCurrent', 'Ia', 'Ia', 'genMeterGroup.ia', 'MeterAmps', 8),
    ('MeterGenerator', 'GenCurrent', 'Ib', 'Ib', 'genMeterGroup.ib', 'MeterAmps', 9),
    ('MeterGenerator', 'GenCurrent', 'Ic', 'Ic', 'genMeterGroup.ic', 'MeterAmps', 10),
    ('MeterGenerator', 'GenCurrent', 'GenFreq', 'Frequency', 'genMeterGroup.frequency', 'MeterHz', 11),
    ('MeterGenerator', 'BusVolts', 'VbusAB', 'Bus Vab', 'genMeterGroup.busVab', 'MeterVolts', 13),
    ('MeterGenerator', 'BusVolts', 'VbusBC', 'Bus Vbc', 'genMeterGroup.busVbc', 'MeterVolts', 14),
    ('MeterGenerator', 'BusVolts', 'VbusCA', 'Bus Vca', 'genMeterGroup.busVca', 'MeterVolts', 15),
    ('MeterMains', 'Mains', 'MainsVab', 'Mains Vab', 'mainsMeterGroup.vab', 'MeterVolts', 1),
    ('MeterMains', 'Mains', 'MainsVbc', 'Mains Vbc', 'mainsMeterGroup.vbc', 'MeterVolts', 2),
    ('MeterMains', 'Mains', 'MainsVca', 'Mains Vca', 'mainsMeterGroup.vca', 'MeterVolts', 3),
    ('MeterMains', 'Mains', 'MainsFreq', 'Mains Frequency', 'mainsMeterGroup.frequency', 'MeterHz', 4),
    ('MeterPower', 'Kw', 'GenKwA', 'kW A', 'powerMeterGroup.kwA', 'MeterKw', 1),
    ('MeterPower', 'Kw', 'GenKwB', 'kW B', 'powerMeterGroup.kwB', 'MeterKw', 2),
    ('MeterPower', 'Kw', 'GenKwC', 'kW C', 'powerMeterGroup.kwC', 'MeterKw', 3),
    ('MeterPower', 'Kw', 'GenKwTotal', 'kW Total', 'powerMeterGroup.kwTotal', 'MeterKw', 4),
    ('MeterPower', 'Kva', 'GenKvaA', 'kVA A', 'powerMeterGroup.kvaA', 'MeterKva', 6),
    ('MeterPower', 'Kva', 'GenKvaB', 'kVA B', 'powerMeterGroup.kvaB', 'MeterKva', 7),
    ('MeterPower', 'Kva', 'GenKvaC', 'kVA C', 'powerMeterGroup.kvaC', 'MeterKva', 8),
    ('MeterPower', 'Kvar', 'GenkVarA', 'kvar A', 'powerMeterGroup.kvarA', 'MeterKvar', 10),
    ('MeterPower', 'Kvar', 'GenkVarB', 'kvar B', 'powerMeterGroup.kvarB', 'MeterKvar', 11),
    ('MeterPower', 'Kvar', 'GenkVarC', 'kvar C', 'powerMeterGroup.kvarC', 'MeterKvar', 12),
    ('MeterEngine', 'Engine', 'EngOilPressure', 'Oil Pressure', 'engineMeterGroup.oilPressure', 'MeterNumber', 1),
    ('MeterEngine', 'Engine', 'EngCoolantTemp', 'Coolant Temperature', 'engineMeterGroup.coolantTemp', 'MeterNumber', 2),
    ('MeterEngine', 'Engine', 'EngRpm', 'Engine Speed', 'engineMeterGroup.rpm', 'MeterRpm', 3),
    ('MeterEngine', 'Engine', 'EngBattVolts', 'Battery Voltage', 'engineMeterGroup.batteryVolts', 'MeterVolts', 4),
    ('MeterEngine', 'Engine', 'EngFuelLevel', 'Fuel Level', 'engineMeterGroup.fuelLevel', 'MeterPercent', 5),
    ('MeterEngine', 'Ecu', 'EcuCoolantLevel', 'Coolant Level', 'engineMeterGroup.ecuCoolantLevel', 'MeterPercent', 7),
    ('MeterEngine', 'Ecu', 'DefTank1Level', 'DEF Tank 1 Level', 'engineMeterGroup.defTank1Level', 'MeterPercent', 8),
    ('MeterEngine', 'Ecu', 'DefTank2Level', 'DEF Tank 2 Level', 'engineMeterGroup.defTank2Level', 'MeterPercent', 9);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterGenerator', '', 1, 1, 0), ('MeterMains', '', 1, 1, 0), ('MeterPower', '', 1, 1, 0), ('MeterEngine', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT ViewName, Container, 'GroupBox', MIN(Ord) - 1, Container FROM m GROUP BY ViewName, Container
    UNION ALL SELECT ViewName, Container || '.' || Control, 'MeterValue', Ord, Caption FROM m;
UPDATE AutoGenControls SET ControlText = CASE ControlText WHEN 'GenVolts' THEN 'Generator Voltage' WHEN 'GenCurrent' THEN 'Generator Current'
    WHEN 'BusVolts' THEN 'Bus Voltage' WHEN 'Kw' THEN 'Real Power' WHEN 'Kva' THEN 'Apparent Power' WHEN 'Kvar' THEN 'Reactive Power'
    WHEN 'Ecu' THEN 'ECU' ELSE ControlText END WHERE ControlType = 'GroupBox' AND ViewName LIKE 'Meter%';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT substr(ViewName || '_______________', 1, 15) || ':' || Control, 5, Setting, CAST(851968 + ROWID AS TEXT), Attr, Caption, 1, 0, 0 FROM m;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT Setting, '0' FROM m;
DROP TABLE m;
-- The mains fail transfer (AppCommonKeys.MainsFailTransfer) and the ECU support the engine screen reads live.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('mainsFailGroup.mainsFailTransfer', 5, 'mainsFailGroup.mainsFailTransfer', '65561', 'OnOff', 'Mains Fail Transfer', 1, 0, 'OnOffList', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('mainsFailGroup.mainsFailTransfer', '0');
-- The device's ECU support is read live with the metering (a custom read item).
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('ecuConfigGroup.ecuSupport', '0', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2', 'Generator', 'MeterGenerator', 'MeterGeneratorController'),
    ('3', 'Power', 'MeterPower', 'MeterPowerController'),
    ('4', 'Engine', 'MeterEngine', 'MeterEngineController'),
    ('5', 'Mains', 'MeterMains', 'MeterMainsController');

-- Control view breaker lights: each breaker group (a BaslerIXSATROCustomControls BaslerLedAndLabelContainer) reads its status bits from a
-- live binary value (hex text; the generator breaker's LED is bit 8, the mains breaker's bit 7). ControlViewController
-- keeps the light of a breaker that is not configured in its disabled state.
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType) VALUES ('BreakerStatus', 'BreakerStatus', 'ByteArray');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlView____:uiGenBrkrGroup', 5, 'controlGroup.genBreakerStatus', '852100', 'BreakerStatus', 'Generator Breaker Status', 1, 0, 0),
    ('ControlView____:uiMainsBrkrGroup', 5, 'controlGroup.mainsBreakerStatus', '852101', 'BreakerStatus', 'Mains Breaker Status', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.genBreakerStatus', '0000'), ('controlGroup.mainsBreakerStatus', '0000');
-- The mode and emergency stop lights (each its own live on/off value, which the device meters) and the command buttons
-- (BaslerIXSATROMainLibrary BaseController SendButton writes the button's key; the device acts on it and its lights follow).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ControlView____:uiOffModeLed', 5, 'controlGroup.offModeStatus', '852120', 'OnOff', 'Off Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiRunModeLed', 5, 'controlGroup.runModeStatus', '852121', 'OnOff', 'Run Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiAutoModeLed', 5, 'controlGroup.autoModeStatus', '852122', 'OnOff', 'Auto Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiEmergencyStopLed', 5, 'controlGroup.emergencyStopStatus', '852123', 'OnOff', 'Emergency Stop', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiOffModeButton', 0, 'controlGroup.offMode', '852124', 'Command', 'Off Mode', 0, 6, '', 0),
    ('ControlView____:uiRunModeButton', 0, 'controlGroup.runMode', '852125', 'Command', 'Run Mode', 0, 6, '', 0),
    ('ControlView____:uiAutoModeButton', 0, 'controlGroup.autoMode', '852126', 'Command', 'Auto Mode', 0, 6, '', 0),
    ('ControlView____:uiEmergencyStopButton', 0, 'controlGroup.emergencyStop', '852127', 'Command', 'Emergency Stop', 0, 6, '', 0),
    ('ControlView____:uiRemoteStart', 0, 'controlGroup.remoteStart', '852128', 'Command', 'Remote Start', 0, 6, '', 0),
    ('ControlView____:uiRemoteStop', 0, 'controlGroup.remoteStop', '852129', 'Command', 'Remote Stop', 0, 6, '', 0),
    ('ControlView____:uiGenBrkrOpnBtn', 0, 'controlGroup.genBreakerOpen', '852130', 'Command', 'Gen Brkr Opn', 0, 6, '', 0),
    ('ControlView____:uiGenBrkrClsBtn', 0, 'controlGroup.genBreakerClose', '852131', 'Command', 'Gen Brkr Cls', 0, 6, '', 0),
    ('ControlView____:uiMainsBrkrOpnBtn', 0, 'controlGroup.mainsBreakerOpen', '852132', 'Command', 'Mains Brkr Opn', 0, 6, '', 0),
    ('ControlView____:uiMainsBrkrClsBtn', 0, 'controlGroup.mainsBreakerClose', '852133', 'Command', 'Mains Brkr Cls', 0, 6, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.offModeStatus', '1'),
    ('controlGroup.runModeStatus', '0'), ('controlGroup.autoModeStatus', '0'), ('controlGroup.emergencyStopStatus', '0');
-- Its Gen Status box: the generator status the device meters (text).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlView____:uiGenStatus', 5, 'controlGroup.genStatus', '852102', 'MeterText', 'Gen Status', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.genStatus', '');

-- ===================================================================================================
-- Bus status detection (BusStatusDetectionSettingsController: thresholds in per unit of the rated volts and frequency,
-- the scale factors only with low line on)
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES ('FreqHz', 'FreqHz', 'Single', '40', '70', '0.05', 'Hertz', 'MeterHz');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BusStatusDetectionView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BusStatusDetectionView', 'GenCondition', 'GroupBox', 0, 'Generator Condition Settings', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenCondition.GenConditionDeadThreshold', 'NumericTextBox', 1, 'Dead Threshold', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable', 'GroupBox', 2, 'Generator Stable', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableOverVoltPickup', 'NumericTextBox', 3, 'OverVoltPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableOverVoltDropout', 'NumericTextBox', 4, 'OverVoltDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableUnderVoltPickup', 'NumericTextBox', 5, 'UnderVoltPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableUnderVoltDropout', 'NumericTextBox', 6, 'UnderVoltDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableOverFreqPickup', 'NumericTextBox', 7, 'OverFreqPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableOverFreqDropout', 'NumericTextBox', 8, 'OverFreqDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableUnderFreqPickup', 'NumericTextBox', 9, 'UnderFreqPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableUnderFreqDropout', 'NumericTextBox', 10, 'UnderFreqDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStable.GenStableScaleFreqPanel', 'Panel', 11, '', -1, 'M', ''),
    ('BusStatusDetectionView', 'GenStableScaleFreqPanel.GenStableScaleFreqPanelScaleFactor', 'NumericTextBox', 12, 'Low Line Scale Factor', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusCondition', 'GroupBox', 13, 'Bus Condition Settings', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusCondition.BusConditionDeadThreshold', 'NumericTextBox', 14, 'Dead Threshold', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable', 'GroupBox', 15, 'Bus Stable', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableOverVoltPickup', 'NumericTextBox', 16, 'OverVoltPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableOverVoltDropout', 'NumericTextBox', 17, 'OverVoltDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableUnderVoltPickup', 'NumericTextBox', 18, 'UnderVoltPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableUnderVoltDropout', 'NumericTextBox', 19, 'UnderVoltDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableOverFreqPickup', 'NumericTextBox', 20, 'OverFreqPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableOverFreqDropout', 'NumericTextBox', 21, 'OverFreqDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableUnderFreqPickup', 'NumericTextBox', 22, 'UnderFreqPickup', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableUnderFreqDropout', 'NumericTextBox', 23, 'UnderFreqDropout', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStable.BusStableScaleFreqPanel', 'Panel', 24, '', -1, 'M', ''),
    ('BusStatusDetectionView', 'BusStableScaleFreqPanel.BusStableScaleFreqPanelScaleFactor', 'NumericTextBox', 25, 'Low Line Scale Factor', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BusStatusDetect:GenConditionDeadThreshold', 2, 'busStatusGroup.GenConditionDeadThreshold', '458900', 'Voltage', 'Gen Dead Threshold', 1, 6, '', 1),
    ('BusStatusDetect:GenStableOverVoltPickup', 2, 'busStatusGroup.GenStableOverVoltPickup', '458901', 'Voltage', 'GenStableOverVoltPickup', 1, 6, '', 1),
    ('BusStatusDetect:GenStableOverVoltDropout', 2, 'busStatusGroup.GenStableOverVoltDropout', '458902', 'Voltage', 'GenStableOverVoltDropout', 1, 6, '', 1),
    ('BusStatusDetect:GenStableUnderVoltPickup', 2, 'busStatusGroup.GenStableUnderVoltPickup', '458903', 'Voltage', 'GenStableUnderVoltPickup', 1, 6, '', 1),
    ('BusStatusDetect:GenStableUnderVoltDropout', 2, 'busStatusGroup.GenStableUnderVoltDropout', '458904', 'Voltage', 'GenStableUnderVoltDropout', 1, 6, '', 1),
    ('BusStatusDetect:GenStableOverFreqPickup', 2, 'busStatusGroup.GenStableOverFreqPickup', '458905', 'FreqHz', 'GenStableOverFreqPickup', 1, 6, '', 1),
    ('BusStatusDetect:GenStableOverFreqDropout', 2, 'busStatusGroup.GenStableOverFreqDropout', '458906', 'FreqHz', 'GenStableOverFreqDropout', 1, 6, '', 1),
    ('BusStatusDetect:GenStableUnderFreqPickup', 2, 'busStatusGroup.GenStableUnderFreqPickup', '458907', 'FreqHz', 'GenStableUnderFreqPickup', 1, 6, '', 1),
    ('BusStatusDetect:GenStableUnderFreqDropout', 2, 'busStatusGroup.GenStableUnderFreqDropout', '458908', 'FreqHz', 'GenStableUnderFreqDropout', 1, 6, '', 1),
    ('BusStatusDetect:GenStableScaleFreqPanelScaleFactor', 2, 'busStatusGroup.GenStableScaleFactor', '458909', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1),
    ('BusStatusDetect:BusConditionDeadThreshold', 2, 'busStatusGroup.BusConditionDeadThreshold', '458910', 'Voltage', 'Bus Dead Threshold', 1, 6, '', 1),
    ('BusStatusDetect:BusStableOverVoltPickup', 2, 'busStatusGroup.BusStableOverVoltPickup', '458911', 'Voltage', 'BusStableOverVoltPickup', 1, 6, '', 1),
    ('BusStatusDetect:BusStableOverVoltDropout', 2, 'busStatusGroup.BusStableOverVoltDropout', '458912', 'Voltage', 'BusStableOverVoltDropout', 1, 6, '', 1),
    ('BusStatusDetect:BusStableUnderVoltPickup', 2, 'busStatusGroup.BusStableUnderVoltPickup', '458913', 'Voltage', 'BusStableUnderVoltPickup', 1, 6, '', 1),
    ('BusStatusDetect:BusStableUnderVoltDropout', 2, 'busStatusGroup.BusStableUnderVoltDropout', '458914', 'Voltage', 'BusStableUnderVoltDropout', 1, 6, '', 1),
    ('BusStatusDetect:BusStableOverFreqPickup', 2, 'busStatusGroup.BusStableOverFreqPickup', '458915', 'FreqHz', 'BusStableOverFreqPickup', 1, 6, '', 1),
    ('BusStatusDetect:BusStableOverFreqDropout', 2, 'busStatusGroup.BusStableOverFreqDropout', '458916', 'FreqHz', 'BusStableOverFreqDropout', 1, 6, '', 1),
    ('BusStatusDetect:BusStableUnderFreqPickup', 2, 'busStatusGroup.BusStableUnderFreqPickup', '458917', 'FreqHz', 'BusStableUnderFreqPickup', 1, 6, '', 1),
    ('BusStatusDetect:BusStableUnderFreqDropout', 2, 'busStatusGroup.BusStableUnderFreqDropout', '458918', 'FreqHz', 'BusStableUnderFreqDropout', 1, 6, '', 1),
    ('BusStatusDetect:BusStableScaleFreqPanelScaleFactor', 2, 'busStatusGroup.BusStableScaleFactor', '458919', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('busStatusGroup.GenConditionDeadThreshold', '50'), ('busStatusGroup.GenStableOverVoltPickup', '500'), ('busStatusGroup.GenStableOverVoltDropout', '490'), ('busStatusGroup.GenStableUnderVoltPickup', '400'), ('busStatusGroup.GenStableUnderVoltDropout', '410'), ('busStatusGroup.GenStableOverFreqPickup', '62'), ('busStatusGroup.GenStableOverFreqDropout', '61.5'), ('busStatusGroup.GenStableUnderFreqPickup', '58'), ('busStatusGroup.GenStableUnderFreqDropout', '58.5'), ('busStatusGroup.GenStableScaleFactor', '1'), ('busStatusGroup.BusConditionDeadThreshold', '50'), ('busStatusGroup.BusStableOverVoltPickup', '500'), ('busStatusGroup.BusStableOverVoltDropout', '490'), ('busStatusGroup.BusStableUnderVoltPickup', '400'), ('busStatusGroup.BusStableUnderVoltDropout', '410'), ('busStatusGroup.BusStableOverFreqPickup', '62'), ('busStatusGroup.BusStableOverFreqDropout', '61.5'), ('busStatusGroup.BusStableUnderFreqPickup', '58'), ('busStatusGroup.BusStableUnderFreqDropout', '58.5'), ('busStatusGroup.BusStableScaleFactor', '1');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('3.2', 'Bus Status Detection', 'BusStatusDetectionView', 'BusStatusDetectionSettingsController');

-- ===================================================================================================
-- Breaker management (BrkrMngmtConfigSettingsController): a breaker's settings only when it is configured, its pulse
-- times only for a continuous contact; the mains fail settings only with the mains failure style "Detect".
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('BreakerContactList', 0, '0', 'Pulse'), ('BreakerContactList', 1, '1', 'Continuous');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PulseTime', 'PulseTime', 'Single', '0.01', '0.8', '0.01', 'Seconds', 'Seconds'),
    ('TransferDelay', 'TransferDelay', 'Single', '0', '300', '0.1', 'Seconds', 'Seconds');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BreakerHardwareView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BreakerHardwareView', 'GenBreaker', 'GroupBox', 0, 'Generator Breaker', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBreaker.GenBkrConfigured', 'GroupBox', 1, 'Configured', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrConfigured.GenBkrConfiguredNotConfigured', 'RadioControl', 2, 'Not Configured', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'GenBkrConfigured.GenBkrConfiguredConfigured', 'RadioControl', 3, 'Configured', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'GenBreaker.GenBkrContactType', 'GroupBox', 4, 'Contact Type', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrContactType.GenBkrContactTypePulse', 'RadioControl', 5, 'Pulse', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'GenBkrContactType.GenBkrContactTypeContinuous', 'RadioControl', 6, 'Continuous', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'GenBreaker.GenBkrPanel', 'Panel', 7, '', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrPanel.GenBkrPanelOpenPulseTime', 'NumericTextBox', 8, 'Open Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrPanel.GenBkrPanelClosePulseTime', 'NumericTextBox', 9, 'Close Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBreaker.GenBkrDeadGen', 'CheckBox', 10, 'Dead Generator Close Enable', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBreaker', 'GroupBox', 11, 'Mains Breaker', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBreaker.MainsBkrConfigured', 'GroupBox', 12, 'Configured', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrConfigured.MainsBkrConfiguredNotConfigured', 'RadioControl', 13, 'Not Configured', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'MainsBkrConfigured.MainsBkrConfiguredConfigured', 'RadioControl', 14, 'Configured', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'MainsBreaker.MainsBkrContactType', 'GroupBox', 15, 'Contact Type', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrContactType.MainsBkrContactTypePulse', 'RadioControl', 16, 'Pulse', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'MainsBkrContactType.MainsBkrContactTypeContinuous', 'RadioControl', 17, 'Continuous', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'MainsBreaker.MainsBkrPanel', 'Panel', 18, '', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrPanel.MainsBkrPanelOpenPulseTime', 'NumericTextBox', 19, 'Open Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrPanel.MainsBkrPanelClosePulseTime', 'NumericTextBox', 20, 'Close Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsFail', 'GroupBox', 21, 'Mains Fail', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsFail.MainsFailTransferDelay', 'NumericTextBox', 22, 'Transfer Delay', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsFail.MainsFailReturnDelay', 'NumericTextBox', 23, 'Return Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BreakerHardware:GenBkrContactType', 2, 'breakerGroup.genBreakerContactType', '65538', 'List', 'Generator Breaker Contact Type', 1, 6, 'BreakerContactList', 1),
    ('BreakerHardware:GenBkrPanelOpenPulseTime', 2, 'breakerGroup.genBreakerOpenPulseTime', '65539', 'PulseTime', 'Generator Breaker Open Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:GenBkrPanelClosePulseTime', 2, 'breakerGroup.genBreakerClosePulseTime', '65540', 'PulseTime', 'Generator Breaker Close Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:GenBkrDeadGen', 2, 'breakerGroup.genBreakerDeadGenClose', '65541', 'OnOff', 'Dead Generator Close Enable', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBkrContactType', 2, 'breakerGroup.mainsBreakerContactType', '65544', 'List', 'Mains Breaker Contact Type', 1, 6, 'BreakerContactList', 1),
    ('BreakerHardware:MainsBkrPanelOpenPulseTime', 2, 'breakerGroup.mainsBreakerOpenPulseTime', '65545', 'PulseTime', 'Mains Breaker Open Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:MainsBkrPanelClosePulseTime', 2, 'breakerGroup.mainsBreakerClosePulseTime', '65546', 'PulseTime', 'Mains Breaker Close Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:MainsFailTransferDelay', 2, 'mainsFailGroup.transferDelay', '65562', 'TransferDelay', 'Mains Fail Transfer Delay', 1, 6, '', 1),
    ('BreakerHardware:MainsFailReturnDelay', 2, 'mainsFailGroup.returnDelay', '65563', 'TransferDelay', 'Mains Fail Return Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('breakerGroup.genBreakerContactType', '0'),
    ('breakerGroup.genBreakerOpenPulseTime', '0.1'), ('breakerGroup.genBreakerClosePulseTime', '0.1'), ('breakerGroup.genBreakerDeadGenClose', '0'),
    ('breakerGroup.mainsBreakerContactType', '0'), ('breakerGroup.mainsBreakerOpenPulseTime', '0.1'), ('breakerGroup.mainsBreakerClosePulseTime', '0.1'),
    ('mainsFailGroup.transferDelay', '3'), ('mainsFailGroup.returnDelay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('3', 'Breaker Management', '', ''),
    ('3.1', 'Breaker Hardware', 'BreakerHardwareView', 'BrkrMngmtConfigSettingsController');

-- ===================================================================================================
-- CEM (RemoteSetupController: its J1939 address and outputs only while the CEM is enabled) and crank settings
-- (CrankSettingsController on BaslerIXSATROScreenLibrary's BaseCrankSettingsController: an NFPA level locks the cranking style's times)
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Address', 'Address', 'Byte', '0', '253', '1', 'None'),
    ('LongDelay', 'LongDelay', 'UINT16', '0', '1800', '1', 'Seconds');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteSetupView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemoteSetupView', 'CemGroup', 'GroupBox', 0, 'Contact Expansion Module', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.CemEnable', 'CheckBox', 1, 'CEM Enabled', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.CemJ1939Addr', 'NumericTextBox', 2, 'J1939 Address', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.CemOutputs', 'ComboBox', 3, 'Outputs', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteSetupView:CemJ1939Addr', 2, 'communicationConfigGroup.cem1J1939Address', '589856', 'Address', 'CEM J1939 Address', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('communicationConfigGroup.cem1J1939Address', '236');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CrankSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('CrankSettingsView', 'Crank', 'GroupBox', 0, 'Crank Settings', -1, 'M', ''),
    ('CrankSettingsView', 'Crank.CrankStyle', 'GroupBox', 1, 'Cranking Style', -1, 'M', ''),
    ('CrankSettingsView', 'CrankStyle.CrankStyleCycle', 'RadioControl', 2, 'Cycle', -1, 'M', 'Index=0'),
    ('CrankSettingsView', 'CrankStyle.CrankStyleContinuous', 'RadioControl', 3, 'Continuous', -1, 'M', 'Index=1'),
    ('CrankSettingsView', 'Crank.Cycle', 'GroupBox', 4, 'Cycle Cranking', -1, 'M', ''),
    ('CrankSettingsView', 'Cycle.CycleCrankTime', 'NumericTextBox', 5, 'Crank Time', -1, 'M', ''),
    ('CrankSettingsView', 'Cycle.CycleRestTime', 'NumericTextBox', 6, 'Rest Time', -1, 'M', ''),
    ('CrankSettingsView', 'Crank.Continuous', 'GroupBox', 7, 'Continuous Cranking', -1, 'M', ''),
    ('CrankSettingsView', 'Continuous.ContinuousCrankTime', 'NumericTextBox', 8, 'Crank Time', -1, 'M', ''),
    ('CrankSettingsView', 'Crank.OilPresCrankDisc', 'GroupBox', 9, 'Oil Pressure Crank Disconnect', -1, 'M', ''),
    ('CrankSettingsView', 'OilPresCrankDisc.OilPresCrankDiscDisable', 'RadioControl', 10, 'Disabled', -1, 'M', 'Index=0'),
    ('CrankSettingsView', 'OilPresCrankDisc.OilPresCrankDiscEnable', 'RadioControl', 11, 'Enabled', -1, 'M', 'Index=1'),
    ('CrankSettingsView', 'Crank.OilPresCrankDiscPressure', 'NumericTextBox', 12, 'Disconnect Pressure', -1, 'M', ''),
    ('CrankSettingsView', 'Crank.CoolDownOffModeCoolEnable', 'CheckBox', 13, 'Cool Down in Off Mode', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('CrankSettingsVi:CrankStyle', 2, 'crankGroup.CrankStyle', '266256', 'List', 'Cranking Style', 1, 6, 'CrankStyleList', 1),
    ('CrankSettingsVi:CycleCrankTime', 2, 'crankGroup.CycleCrankTime', '266257', 'Delay', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:CycleRestTime', 2, 'crankGroup.CycleRestTime', '266258', 'Delay', 'Rest Time', 1, 6, '', 1),
    ('CrankSettingsVi:ContinuousCrankTime', 2, 'crankGroup.ContinuousCrankTime', '266259', 'LongDelay', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:OilPresCrankDisc', 2, 'crankGroup.OilPresCrankDisc', '266260', 'List', 'Oil Pressure Crank Disconnect', 1, 6, 'OnOffList', 1),
    ('CrankSettingsVi:OilPresCrankDiscPressure', 2, 'crankGroup.OilPresCrankDiscPressure', '266261', 'CrankSettingsDisconnectPres', 'Disconnect Pressure', 1, 6, '', 1),
    ('CrankSettingsVi:CoolDownOffModeCoolEnable', 2, 'crankGroup.CoolDownOffModeCoolEnable', '266262', 'OnOff', 'Cool Down in Off Mode', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('crankGroup.CrankStyle', '0'), ('crankGroup.CycleCrankTime', '10'), ('crankGroup.CycleRestTime', '10'), ('crankGroup.ContinuousCrankTime', '60'), ('crankGroup.OilPresCrankDisc', '0'), ('crankGroup.OilPresCrankDiscPressure', '1'), ('crankGroup.CoolDownOffModeCoolEnable', '0');

INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES ('CrankSettingsDisconnectPres', 'CrankDiscPresBar', 'Single', 'ConfigProtectBar', '0.1', '10', '0.1', 'None', 'MeterNumber');
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit) VALUES ('CrankSettingsDisconnectPres', 'CrankDiscPreskPa', 'Single', 'ConfigProtectkPa', '10', '1000', '1', 'None');
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit) VALUES ('CrankSettingsDisconnectPres', 'CrankDiscPresPSI', 'Single', 'ConfigProtectPSI', '1', '150', '1', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('CrankStyleList', 0, '0', 'Cycle'), ('CrankStyleList', 1, '1', 'Continuous');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.4', 'Remote Module Setup', 'RemoteSetupView', 'RemoteSetupController'),
    ('5', 'Engine', '', ''),
    ('5.1', 'Crank Settings', 'CrankSettingsView', 'CrankSettingsController');

-- ===================================================================================================
-- Coolant temperature sender curve (BaslerIXSATROScreenLibrary SenderCurveView; CoolantTempCurveController): eleven points, X and Y keys
-- interleaved (AppCommonKeys.CoolantTempSendersDegrees/Ohms); the first point's screen object gives the lowest
-- temperature. Sender failure alarms (BaslerIXSATROScreenLibrary SenderFailSettingsView; AppSenderFailSettingsController: the coolant and
-- oil pressure senders only with engine sensing A or B, the fuel level sender only for the fuel level function).
-- ===================================================================================================
CREATE TABLE DefaultSenderCurves (CurveType TEXT NOT NULL, CurveName TEXT NOT NULL, XValues TEXT NOT NULL,
    YValues TEXT NOT NULL, IsSlopePositive bit NOT NULL DEFAULT 0);
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Coolant', 'Default', '300,280,260,240,220,200,180,160,140,120,100', '40,50,60,75,95,120,160,210,290,400,560', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SenderDegrees', 'SenderDegrees', 'UINT16', '32', '400', '1', 'None'), ('SenderOhms', 'SenderOhms', 'UINT16', '10', '2750', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT CASE WHEN i = 0 THEN 'SenderCurveViewCT:senderCoolantValueIdx0' ELSE 'senderGroup.coolantDegrees' || (i + 1) END, 2,
           'senderGroup.coolantDegrees' || (i + 1), CAST(13500417 + 2 * i AS TEXT), 'SenderDegrees', 'Coolant Point ' || (i + 1) || ' Temperature', 1, 6, 1 FROM n
    UNION ALL SELECT 'senderGroup.coolantOhms' || (i + 1), 2, 'senderGroup.coolantOhms' || (i + 1), CAST(13500418 + 2 * i AS TEXT), 'SenderOhms', 'Coolant Point ' || (i + 1) || ' Resistance', 1, 6, 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'senderGroup.coolantDegrees' || (i + 1), CAST(300 - 20 * i AS TEXT) FROM n
    UNION ALL SELECT 'senderGroup.coolantOhms' || (i + 1), CAST(40 + i * i * 5 + i * 5 AS TEXT) FROM n;
WITH s(name, text, ord) AS (VALUES ('CoolTemp', 'Coolant Temperature Sender', 0), ('OilPres', 'Oil Pressure Sender', 1),
        ('FuelLvl', 'Fuel Level Sender', 2), ('Speed', 'Speed Sender', 3))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'SenderFailSetti:ui' || name || 'AlmConfig', 2, 'senderFailGroup.' || name || 'AlarmConfig', CAST(721100 + 2 * ord AS TEXT), 'List', text || ' Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1 FROM s WHERE name <> 'Speed'
    UNION ALL SELECT 'SenderFailSetti:ui' || name || 'SndrFailAlmActDly', 2, 'senderFailGroup.' || name || 'Delay', CAST(721101 + 2 * ord AS TEXT), 'Delay', text || ' Fail Activation Delay', 1, 6, '', 1 FROM s;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SenderFailSetti:uiVoltSenseAlmConfig', 2, 'senderFailGroup.VoltSenseAlarmConfig', '721108', 'List', 'Voltage Sensing Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('SenderFailSetti:uiVoltSenseFailAlmActDly', 2, 'senderFailGroup.VoltSenseDelay', '721109', 'Delay', 'Voltage Sensing Fail Activation Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('senderFailGroup.CoolTempAlarmConfig', '1'),
    ('senderFailGroup.OilPresAlarmConfig', '1'), ('senderFailGroup.FuelLvlAlarmConfig', '1'), ('senderFailGroup.VoltSenseAlarmConfig', '1'),
    ('senderFailGroup.CoolTempDelay', '10'), ('senderFailGroup.OilPresDelay', '10'), ('senderFailGroup.FuelLvlDelay', '10'),
    ('senderFailGroup.VoltSenseDelay', '10'), ('senderFailGroup.SpeedDelay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.2', 'Coolant Temperature Sender', 'SenderCurveView', 'CoolantTempCurveController'),
    ('5.3', 'Sender Fail', 'SenderFailSettingsView', 'AppSenderFailSettingsController');

-- ===================================================================================================
-- CEM contacts (RemoteContactInputsController, RemoteContactOutputsController): the CEM's inputs 8-17 and outputs
-- 5-28 by their labels (AppCommonKeys.RemoteInputLabels/RemoteOutputLabels), editable only with the CEM enabled;
-- an 18-output CEM has no outputs 23-28.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('RemoteContactInputsView', '', 1, 1, 0), ('RemoteContactOutputsView', '', 2, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 8 UNION ALL SELECT i + 1 FROM n WHERE i < 17)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'RemoteContactInputsView', 'Input' || i, 'TextBox', i, 'Input ' || i || ' Label' FROM n;
WITH RECURSIVE n(i) AS (SELECT 5 UNION ALL SELECT i + 1 FROM n WHERE i < 28)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'RemoteContactOutputsView', 'Output' || i, 'TextBox', i, 'Output ' || i || ' Label' FROM n;
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 9)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'RemoteContactIn:Input' || (i + 8), 2, 'remoteInputGroup.input' || (i + 8) || 'Label', CAST(13631493 + 5 * i AS TEXT), 'Text', 'Input ' || (i + 8) || ' Label', 1, 6, 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 23)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'RemoteContactOu:Output' || (i + 5), 2, 'remoteOutputGroup.output' || (i + 5) || 'Label', CAST(13697025 + i AS TEXT), 'Text', 'Output ' || (i + 5) || ' Label', 1, 6, 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 8 UNION ALL SELECT i + 1 FROM n WHERE i < 17)
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'remoteInputGroup.input' || i || 'Label', 'INPUT ' || i FROM n;
WITH RECURSIVE n(i) AS (SELECT 5 UNION ALL SELECT i + 1 FROM n WHERE i < 28)
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'remoteOutputGroup.output' || i || 'Label', 'OUTPUT ' || i FROM n;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.5', 'CEM Contact Inputs', 'RemoteContactInputsView', 'RemoteContactInputsController'),
    ('1.6', 'CEM Contact Outputs', 'RemoteContactOutputsView', 'RemoteContactOutputsController');

-- ===================================================================================================
-- Pre-alarms (PrealarmSettingsController): battery thresholds per unit of the battery voltage; the ECU pre-alarms
-- only with ECU support, active DTC with DTC support, fuel levels for the fuel level function, low coolant
-- temperature without an NFPA level, CEM coms fail with the CEM; breaker fail times only when enabled.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BattVolts', 'BattVolts', 'Single', '6', '32', '0.1', 'Volts', 'MeterVolts'),
    ('CoolTemp', 'CoolTemp', 'UINT16', '35', '150', '1', 'None', '');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PrealarmSettingsView', '', 1, 1, 0);
WITH p(name, text, ord, attr) AS (VALUES
        ('LoBattVoltThreshold', 'Low Battery Voltage', 0, 'BattVolts'), ('WeakBattVoltThreshold', 'Weak Battery Voltage', 1, 'BattVolts'),
        ('BattOverVoltThreshold', 'Battery Overvoltage', 2, 'BattVolts'), ('LoCoolTemp', 'Low Coolant Temperature', 3, 'CoolTemp'),
        ('HiFuelLvl', 'High Fuel Level', 4, 'Percent'), ('LoFuelLvl', 'Low Fuel Level', 5, 'Percent'),
        ('LoCoolLvl', 'Low Coolant Level', 6, 'OnOff'), ('ActiveDTC', 'Active DTC', 7, 'OnOff'), ('CemComsFail', 'CEM Coms Fail', 8, 'OnOff'),
        ('BreakerCloseFail', 'Breaker Close Fail', 9, 'OnOff'), ('BreakerCloseFailMonitor', 'Breaker Close Fail Time', 10, 'Delay'),
        ('BreakerOpenFail', 'Breaker Open Fail', 11, 'OnOff'), ('BreakerOpenFailMonitor', 'Breaker Open Fail Time', 12, 'Delay'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'PrealarmSetting:' || name, 2, 'prealarmGroup.' || name, CAST(720940 + ord AS TEXT), attr, text, 1, 6,
           CASE WHEN attr = 'OnOff' THEN 'OnOffList' ELSE '' END, 1 FROM p;
WITH p(name, def) AS (VALUES ('LoBattVoltThreshold', '22'), ('WeakBattVoltThreshold', '20'), ('BattOverVoltThreshold', '30'), ('LoCoolTemp', '50'),
        ('HiFuelLvl', '95'), ('LoFuelLvl', '25'), ('LoCoolLvl', '0'), ('ActiveDTC', '0'), ('CemComsFail', '0'),
        ('BreakerCloseFail', '0'), ('BreakerCloseFailMonitor', '1'), ('BreakerOpenFail', '0'), ('BreakerOpenFailMonitor', '1'))
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'prealarmGroup.' || name, def FROM p;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('PrealarmSettingsView', 'Battery', 'GroupBox', 0, 'Battery', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.LoBattVoltThreshold', 'NumericTextBox', 1, 'Low Battery Voltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.WeakBattVoltThreshold', 'NumericTextBox', 2, 'Weak Battery Voltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.BattOverVoltThreshold', 'NumericTextBox', 3, 'Battery Overvoltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine', 'GroupBox', 4, 'Engine', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoCoolTemp', 'NumericTextBox', 5, 'Low Coolant Temperature', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.HiFuelLvl', 'NumericTextBox', 6, 'High Fuel Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoFuelLvl', 'NumericTextBox', 7, 'Low Fuel Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.EcuComsFail', 'CheckBox', 8, 'ECU Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoCoolLvl', 'CheckBox', 9, 'Low Coolant Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.ActiveDTC', 'CheckBox', 10, 'Active DTC', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.CemComsFail', 'CheckBox', 11, 'CEM Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerCloseFail', 'GroupBox', 12, 'Breaker Close Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailDisable', 'RadioControl', 13, 'Disabled', -1, 'M', 'Index=0'),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailEnable', 'RadioControl', 14, 'Enabled', -1, 'M', 'Index=1'),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailMonitor', 'NumericTextBox', 15, 'Time', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerOpenFail', 'GroupBox', 16, 'Breaker Open Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailDisable', 'RadioControl', 17, 'Disabled', -1, 'M', 'Index=0'),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailEnable', 'RadioControl', 18, 'Enabled', -1, 'M', 'Index=1'),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailMonitor', 'NumericTextBox', 19, 'Time', -1, 'M', '');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.4', 'Pre-Alarms', 'PrealarmSettingsView', 'PrealarmSettingsController');

-- ===================================================================================================
-- Sensing transformers (SensingTransformersController: the generator and bus VTs and the generator CT, and a
-- Rated Data button that opens the rated data dialog) and the CANbus interface (CanbusSettingsController: the
-- whole screen disabled by engine sensing "A"; DTC support, addresses, contact output and pulsing only with ECU
-- support, the SPN conversion method only with DTC support too).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('SensingTransformersView', '', 1, 1, 0), ('CanbusSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('SensingTransformersView', 'GenVt', 'GroupBox', 0, 'Generator VT', -1, 'M', ''),
    ('SensingTransformersView', 'GenVt.VtPrimary', 'NumericTextBox', 1, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'GenVt.VtSecondary', 'NumericTextBox', 2, 'Secondary', -1, 'M', ''),
    ('SensingTransformersView', 'BusVt', 'GroupBox', 3, 'Bus VT', -1, 'M', ''),
    ('SensingTransformersView', 'BusVt.BusVtPrimary', 'NumericTextBox', 4, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'BusVt.BusVtSecondary', 'NumericTextBox', 5, 'Secondary', -1, 'M', ''),
    ('SensingTransformersView', 'GenCt', 'GroupBox', 6, 'Generator CT', -1, 'M', ''),
    ('SensingTransformersView', 'GenCt.CtPrimary', 'NumericTextBox', 7, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'RatedData', 'Button', 8, 'Rated Data', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1', 'GroupBox', 0, 'CANbus Interface', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEnableECU', 'CheckBox', 1, 'ECU Support', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEnableDTC', 'CheckBox', 2, 'DTC Support', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceSPN', 'ComboBox', 3, 'SPN Conversion Method', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceAddress', 'NumericTextBox', 4, 'DGC-2020ES Address', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEngineECUAddress', 'NumericTextBox', 5, 'Engine ECU Address', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuContactOutputSelect', 'ComboBox', 6, 'ECU Contact Output', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuContactPulsing', 'CheckBox', 7, 'ECU Pulsing', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuTime', 'NumericTextBox', 8, 'ECU Pulse Cycle Time', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SensingTransfor:VtPrimary', 2, 'ratedGroup.genVtPrimary', '458771', 'Voltage', 'Gen VT Primary', 1, 6, '', 1),
    ('SensingTransfor:VtSecondary', 2, 'ratedGroup.genVtSecondary', '458772', 'Voltage', 'Gen VT Secondary', 1, 6, '', 1),
    ('SensingTransfor:BusVtPrimary', 2, 'ratedGroup.busVtPrimary', '458774', 'Voltage', 'Bus VT Primary', 1, 6, '', 1),
    ('SensingTransfor:BusVtSecondary', 2, 'ratedGroup.busVtSecondary', '458775', 'Voltage', 'Bus VT Secondary', 1, 6, '', 1),
    ('SensingTransfor:CtPrimary', 2, 'ratedGroup.genCtPrimary', '458773', 'Ratio', 'Gen CT Primary', 1, 6, '', 1),
    ('CanbusSettingsV:Can1IfaceSPN', 2, 'ecuConfigGroup.spnConversion', '589844', 'List', 'SPN Conversion Method', 1, 6, 'SpnConversionList', 1),
    ('CanbusSettingsV:Can1IfaceAddress', 2, 'ecuConfigGroup.canbusAddress', '917507', 'Address', 'CANbus Address', 1, 6, '', 1),
    ('CanbusSettingsV:Can1IfaceEngineECUAddress', 2, 'ecuConfigGroup.engineEcuAddress', '589843', 'Address', 'Engine ECU Address', 1, 6, '', 1),
    ('CanbusSettingsV:Can1EcuContactOutputSelect', 2, 'ecuConfigGroup.ecuContactOutput', '589845', 'List', 'ECU Contact Output', 1, 6, 'EcuContactOutputList', 1),
    ('CanbusSettingsV:Can1EcuContactPulsing', 2, 'ecuConfigGroup.ecuPulsing', '589846', 'OnOff', 'ECU Pulsing', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1EcuTime', 2, 'ecuConfigGroup.ecuPulseCycleTime', '589847', 'LongDelay', 'ECU Pulse Cycle Time', 1, 6, '', 1);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('SpnConversionList', 0, '0', 'Method 1'), ('SpnConversionList', 1, '1', 'Method 2'), ('SpnConversionList', 2, '2', 'Method 3'),
    ('SpnConversionList', 3, '3', 'Method 4'), ('EcuContactOutputList', 0, '0', 'Fuel Relay'), ('EcuContactOutputList', 1, '1', 'Pre-Start Relay');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ratedGroup.busVtPrimary', '480'), ('ratedGroup.busVtSecondary', '480'),
    ('ecuConfigGroup.spnConversion', '0'), ('ecuConfigGroup.canbusAddress', '234'), ('ecuConfigGroup.engineEcuAddress', '0'),
    ('ecuConfigGroup.ecuContactOutput', '0'), ('ecuConfigGroup.ecuPulsing', '0'), ('ecuConfigGroup.ecuPulseCycleTime', '60');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.7', 'Sensing Transformers', 'SensingTransformersView', 'SensingTransformersController'),
    ('5.5', 'CANbus Setup', 'CanbusSettingsView', 'CanbusSettingsController');

-- ===================================================================================================
-- J1939 ECU (AppCanbusEcuController on BaslerIXSATROScreenLibrary's CanbusEcuController: disabled by engine sensing "A"; the ECU type, its
-- list order the controller's EcuType enum, enables the Volvo, diesel and MTU settings; the MTU module types pick
-- the MTU functions). The ECU type is the setting Domain.IsDraleriaSpeedDemandSwitchEnabled reads.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EcuSetupView', '', 1, 1, 0);
CREATE TEMP TABLE e (Name TEXT, Caption TEXT, Type TEXT, Ord INTEGER, List TEXT);
INSERT INTO e (Name, Caption, Type, Ord, List) VALUES
    ('DraleriaGroupMdecModuleType', 'MDEC Module Type', 'ComboBox', 1, 'MdecModuleList'),
    ('DraleriaGroupECU7ModuleDataType', 'ECU7 Module Data Type', 'ComboBox', 2, 'Ecu7ModuleList'),
    ('DraleriaGroupmtuAliveRepeat', 'Alive Repeat', 'CheckBox', 3, ''),
    ('DraleriaGroupSpeedDemandSwitch', 'Speed Demand Switch', 'ComboBox', 4, 'SpeedDemandList'),
    ('DraleriaGroupSpeedOverspeedTest', 'Overspeed Test', 'CheckBox', 5, ''),
    ('DraleriaGroupSpeedUp', 'Speed Up', 'Button', 6, ''),
    ('DraleriaGroupSpeedDown', 'Speed Down', 'Button', 7, ''),
    ('DraleriaGroupEcuInterOilPrime', 'Intermittent Oil Prime', 'CheckBox', 8, ''),
    ('DraleriaGroupSpeedIncreaseIdle', 'Increased Idle', 'CheckBox', 9, ''),
    ('DraleriaGroupEcuModeSwitch', 'Mode Switch', 'CheckBox', 10, ''),
    ('DraleriaGroupEcuEngineStartPrime', 'Engine Start Prime', 'CheckBox', 11, ''),
    ('DraleriaGroupEcuFanOverride', 'Fan Override', 'CheckBox', 12, ''),
    ('DraleriaGroupEcuGovParamSetSelect', 'Governor Parameter Set Select', 'CheckBox', 13, ''),
    ('DraleriaGroupEcuCanRatingSwitch1', 'CAN Rating Switch 1', 'CheckBox', 14, ''),
    ('DraleriaGroupEcuCanRatingSwitch2', 'CAN Rating Switch 2', 'CheckBox', 15, ''),
    ('DraleriaGroupEcuCylinderCutoutDisable1', 'Cylinder Cutout 1 Disable', 'CheckBox', 16, ''),
    ('DraleriaGroupSpeedDemandLimit', 'Speed Demand Limit', 'CheckBox', 17, ''),
    ('DraleriaGroupEcuCylinderCutoutDisable2', 'Cylinder Cutout 2 Disable', 'CheckBox', 18, ''),
    ('DraleriaGroupEcuGovParamSwitch', 'Governor Parameter Switch', 'CheckBox', 19, ''),
    ('DraleriaGroupEcuEngOperatingMode', 'Engine Operating Mode', 'CheckBox', 20, '');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('EcuSetupView', 'EcuType', 'ComboBox', 0, 'ECU Type', -1, 'M', ''),
    ('EcuSetupView', 'VolvoGroup', 'GroupBox', 30, 'Volvo Penta', -1, 'M', ''),
    ('EcuSetupView', 'VolvoGroup.VolvoGroupSpeedSelect', 'CheckBox', 31, 'Secondary Speed Select', -1, 'M', ''),
    ('EcuSetupView', 'DieselGroup', 'GroupBox', 32, 'Diesel', -1, 'M', ''),
    ('EcuSetupView', 'DieselGroup.DieselGroupIdleRequest', 'CheckBox', 33, 'Idle Request', -1, 'M', ''),
    ('EcuSetupView', 'DraleriaGroup', 'GroupBox', 40, 'MTU', -1, 'M', '');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'EcuSetupView', 'DraleriaGroup.' || Name, Type, 40 + Ord, Caption, -1, 'M', '' FROM e;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'EcuSetupView___:' || Name, 2, 'ecuConfigGroup.' || Name, CAST(917760 + Ord AS TEXT), CASE WHEN Type = 'ComboBox' THEN 'List' ELSE 'OnOff' END,
           'MTU ' || Caption, 1, 6, CASE WHEN Type = 'ComboBox' THEN List ELSE 'OnOffList' END, 1 FROM e WHERE Type <> 'Button'
    UNION ALL SELECT 'EcuSetupView___:VolvoGroupSpeedSelect', 2, 'ecuConfigGroup.VolvoGroupSpeedSelect', '917790', 'OnOff', 'Volvo Secondary Speed Select', 1, 6, 'OnOffList', 1
    UNION ALL SELECT 'EcuSetupView___:DieselGroupIdleRequest', 2, 'ecuConfigGroup.DieselGroupIdleRequest', '917791', 'OnOff', 'Diesel Idle Request', 1, 6, 'OnOffList', 1;
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'ecuConfigGroup.' || Name, '0' FROM e WHERE Type <> 'Button'
    UNION ALL VALUES ('ecuConfigGroup.VolvoGroupSpeedSelect', '0'), ('ecuConfigGroup.DieselGroupIdleRequest', '0');
DROP TABLE e;
WITH t(i, name) AS (VALUES (0, 'Standard'), (1, 'Volvo Penta'), (2, 'MTU MDEC'), (3, 'MTU ADEC'), (4, 'MTU ECU7'), (5, 'GM'),
        (6, 'Cummins'), (7, 'MTU Smart Connect'), (8, 'Scania'), (9, 'John Deere'), (10, 'Isuzu'), (11, 'Daimler CPC4'), (12, 'Yanmar'))
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) SELECT 'EcuTypeList', i, CAST(i AS TEXT), name FROM t;
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('MdecModuleList', 0, '0', 'Module 201'), ('MdecModuleList', 1, '1', 'Module 302'), ('MdecModuleList', 2, '2', 'Module 303'),
    ('MdecModuleList', 3, '3', 'Module 304'), ('Ecu7ModuleList', 0, '0', 'Type 501'), ('Ecu7ModuleList', 1, '1', 'Type 502'),
    ('SpeedDemandList', 0, '0', 'Analog'), ('SpeedDemandList', 1, '1', 'Up/Down'), ('SpeedDemandList', 2, '2', 'CAN');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.6', 'ECU Setup', 'EcuSetupView', 'AppCanbusEcuController');

-- ===================================================================================================
-- System settings (SystemSettingsController: an NFPA level above 0 warns and sets the crank cycles and times, the
-- low coolant temperature pre-alarm and the horn (AppCommonKeys keys); the metric pressure units only with metric
-- units; the low-line scale factor only with low line on). The crank screen's times and the low coolant temperature
-- pre-alarm are those keys.
-- ===================================================================================================
UPDATE ObjectDefinitions SET SettingKey = '458778' WHERE SettingName = 'crankGroup.CycleCrankTime';
UPDATE ObjectDefinitions SET SettingKey = '458845' WHERE SettingName = 'crankGroup.CycleRestTime';
UPDATE ObjectDefinitions SET SettingKey = '458779' WHERE SettingName = 'crankGroup.ContinuousCrankTime';
UPDATE ObjectDefinitions SET SettingKey = '720915' WHERE SettingName = 'prealarmGroup.LoCoolTemp';
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('CrankCycles', 'CrankCycles', 'Byte', '1', '7', '1', 'None'), ('FlyWheelTeeth', 'FlyWheelTeeth', 'UINT16', '1', '50', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SystemSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('SystemSettingsView', 'SystemUnits', 'GroupBox', 0, 'System Units', -1, 'M', ''),
    ('SystemSettingsView', 'SystemUnits.English', 'RadioControl', 1, 'English', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'SystemUnits.Metric', 'RadioControl', 2, 'Metric', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'PressureUnits', 'GroupBox', 3, 'Metric Pressure Units', -1, 'M', ''),
    ('SystemSettingsView', 'PressureUnits.Bar', 'RadioControl', 4, 'Bar', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'PressureUnits.kPa', 'RadioControl', 5, 'kPa', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'NfpaLevel', 'GroupBox', 6, 'NFPA Level', -1, 'M', ''),
    ('SystemSettingsView', 'NfpaLevel.Nfpa0', 'RadioControl', 7, '0', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'NfpaLevel.Nfpa1', 'RadioControl', 8, '1', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'NfpaLevel.Nfpa2', 'RadioControl', 9, '2', -1, 'M', 'Index=2'),
    ('SystemSettingsView', 'BattVolt', 'ComboBox', 10, 'Battery Voltage', -1, 'M', ''),
    ('SystemSettingsView', 'AutoConfigMode', 'CheckBox', 11, 'Auto Config Detection', -1, 'M', ''),
    ('SystemSettingsView', 'EpsScaleFactor', 'NumericTextBox', 12, 'Low Line Scale Factor', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2', 'Panel', 13, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2NumFlyWheelTeethx10', 'NumericTextBox', 14, 'Number of Flywheel Teeth (x10)', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2SpeedSignalSource', 'ComboBox', 15, 'Speed Signal Source', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2PowerUpDelay', 'NumericTextBox', 16, 'Power Up Delay', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2FuelLevelFunction', 'ComboBox', 17, 'Fuel Level Function', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SystemSettingsV:EpsScaleFactor', 2, 'systemGroup.epsScaleFactor', '458823', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1),
    ('SystemSettingsV:Panel2NumFlyWheelTeethx10', 2, 'systemGroup.numFlyWheelTeeth', '458789', 'FlyWheelTeeth', 'Number of Flywheel Teeth (x10)', 1, 6, '', 1),
    ('SystemSettingsV:Panel2PowerUpDelay', 2, 'systemGroup.powerUpDelay', '458787', 'Delay', 'Power Up Delay', 1, 6, '', 1),
    ('crankGroup.NumCrankCycles', 2, 'crankGroup.NumCrankCycles', '458777', 'CrankCycles', 'Number of Crank Cycles', 1, 6, '', 1),
    ('prealarmGroup.LoCoolTempEnable', 2, 'prealarmGroup.LoCoolTempEnable', '720914', 'OnOff', 'Low Coolant Temperature Pre-Alarm', 1, 6, 'OnOffList', 1),
    ('systemGroup.notInAutoHorn', 2, 'systemGroup.notInAutoHorn', '458831', 'OnOff', 'Not In Auto Horn', 1, 6, 'OnOffList', 1),
    ('systemGroup.hornEnable', 2, 'systemGroup.hornEnable', '458792', 'OnOff', 'Horn', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('systemGroup.epsScaleFactor', '1'), ('systemGroup.numFlyWheelTeeth', '12'),
    ('systemGroup.powerUpDelay', '0'), ('crankGroup.NumCrankCycles', '3'), ('prealarmGroup.LoCoolTempEnable', '0'),
    ('systemGroup.notInAutoHorn', '0'), ('systemGroup.hornEnable', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.8', 'System Settings', 'SystemSettingsView', 'SystemSettingsController');

-- ===================================================================================================
-- Horn and front panel (generated HornConfigurationView, FrontPanelSettingsView; HornConfigurationController, editable
-- only at NFPA level 0, and FrontPanelSettingsController, the language selection clearing the language module's
-- version and part number offline, reading them from the device live), as the DGC-2020's. The horn settings are the
-- system settings' keys above, now on their screen; the language selection a free key of the system range.
-- ===================================================================================================
UPDATE ObjectDefinitions SET ObjectID = 'HornConfigurati:HornEnable' WHERE SettingName = 'systemGroup.hornEnable';
UPDATE ObjectDefinitions SET ObjectID = 'HornConfigurati:NotInAutoHorn' WHERE SettingName = 'systemGroup.notInAutoHorn';
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('LanguageList', 0, '', '0', 'English'), ('LanguageList', 1, '', '1', 'Spanish'), ('LanguageList', 2, '', '2', 'French'),
    ('LanguageList', 3, '', '3', 'German'), ('LanguageList', 4, '', '4', 'Chinese');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FrontPanelSetti:PanelLangSelection', 2, 'frontPanelGroup.languageSelection', '458870', 'List', 'Language Selection', 1, 6, 'LanguageList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('frontPanelGroup.languageSelection', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('HornConfigurationView', '', 1, 1, 0), ('FrontPanelSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('HornConfigurationView', 'Horn', 'GroupBox', 0, 'Horn', -1, 'M', ''),
    ('HornConfigurationView', 'Horn.HornEnable', 'CheckBox', 1, 'Horn', -1, 'M', ''),
    ('HornConfigurationView', 'Horn.NotInAutoHorn', 'CheckBox', 2, 'Not In Auto Horn', -1, 'M', ''),
    ('FrontPanelSettingsView', 'Panel', 'GroupBox', 0, 'Front Panel', -1, 'M', ''),
    ('FrontPanelSettingsView', 'Panel.PanelLangSelection', 'ComboBox', 1, 'Language Selection', -1, 'M', '');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.12', 'Horn Configuration', 'HornConfigurationView', 'HornConfigurationController'),
    ('1.13', 'Front Panel', 'FrontPanelSettingsView', 'FrontPanelSettingsController');

-- ===================================================================================================
-- ECU data metering (MeterEcuDataController): the J1939 lamps (0 off, 1 on, 2 slow blink, 3 fast blink), read live
-- from the device as custom read items (read-only device values, so the device stand-in starts them from
-- DefaultSettings), and the ECU's oil pressure from the metering punts.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('LampStatus', 'LampStatus', 'Byte', '0', '3', '1', '');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterEcuData', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('MeterEcuData', 'EcuLamps', 'GroupBox', 0, 'ECU Lamps', -1, 'M', ''),
    ('MeterEcuData', 'EcuLamps.EcuLmpStatusProtect', 'LED', 1, 'Protect', -1, 'M', ''),
    ('MeterEcuData', 'EcuLamps.EcuLmpStatusWarning', 'LED', 2, 'Amber Warning', -1, 'M', ''),
    ('MeterEcuData', 'EcuLamps.EcuLmpStatusStop', 'LED', 3, 'Red Stop', -1, 'M', ''),
    ('MeterEcuData', 'EcuLamps.EcuLmpStatusMalfunction', 'LED', 4, 'Malfunction', -1, 'M', ''),
    ('MeterEcuData', 'EcuData', 'GroupBox', 5, 'ECU Data', -1, 'M', ''),
    ('MeterEcuData', 'EcuData.EcuDataOilPres', 'MeterValue', 6, 'Oil Pressure', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('modbusECUMetering2Group.j1939ecuProtectLampStatusData', 2, 'modbusECUMetering2Group.j1939ecuProtectLampStatusData', '852110', 'LampStatus', 'ECU Protect Lamp', 1, 0, 0),
    ('modbusECUMetering2Group.j1939ecuWarningLampStatusData', 2, 'modbusECUMetering2Group.j1939ecuWarningLampStatusData', '852111', 'LampStatus', 'ECU Amber Warning Lamp', 1, 0, 0),
    ('modbusECUMetering2Group.j1939ecuRedStopLampStatusData', 2, 'modbusECUMetering2Group.j1939ecuRedStopLampStatusData', '852112', 'LampStatus', 'ECU Red Stop Lamp', 1, 0, 0),
    ('modbusECUMetering2Group.j1939ecuMalfunctionStatusData', 2, 'modbusECUMetering2Group.j1939ecuMalfunctionStatusData', '852113', 'LampStatus', 'ECU Malfunction Lamp', 1, 0, 0),
    ('MeterEcuData___:EcuDataOilPres', 5, 'ecuMeterGroup.oilPressure', '852114', 'MeterNumber', 'ECU Oil Pressure', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('modbusECUMetering2Group.j1939ecuProtectLampStatusData', '0', 1, '0+'), ('modbusECUMetering2Group.j1939ecuWarningLampStatusData', '0', 1, '0+'),
    ('modbusECUMetering2Group.j1939ecuRedStopLampStatusData', '0', 1, '0+'), ('modbusECUMetering2Group.j1939ecuMalfunctionStatusData', '0', 1, '0+'),
    ('ecuMeterGroup.oilPressure', '0', 0, '');
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('modbusECUMetering2Group.j1939ecuProtectLampStatusData', '0'), ('modbusECUMetering2Group.j1939ecuWarningLampStatusData', '0'),
    ('modbusECUMetering2Group.j1939ecuRedStopLampStatusData', '0'), ('modbusECUMetering2Group.j1939ecuMalfunctionStatusData', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('6', 'ECU Data', 'MeterEcuData', 'MeterEcuDataController');

-- ===================================================================================================
-- Alarms (AlarmSettingsController: the low fuel level alarm only for the fuel level function, the low coolant level
-- alarm only with ECU support)
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('AlarmTemp', 'AlarmTemp', 'UINT16', '100', '280', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AlarmSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('AlarmSettingsView', 'HighCoolTemp', 'GroupBox', 0, 'High Coolant Temperature', -1, 'M', ''),
    ('AlarmSettingsView', 'HighCoolTemp.HighCoolTempEnable', 'CheckBox', 1, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'HighCoolTemp.HighCoolTempThreshold', 'NumericTextBox', 2, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl', 'GroupBox', 3, 'Low Fuel Level', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl.LowFuelLvlEnable', 'CheckBox', 4, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl.LowFuelLvlThreshold', 'NumericTextBox', 5, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl', 'GroupBox', 6, 'Low Coolant Level', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl.LowCoolLvlEnable', 'CheckBox', 7, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl.LowCoolLvlThreshold', 'NumericTextBox', 8, 'Threshold', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AlarmSettingsVi:HighCoolTempEnable', 2, 'alarmGroup.HighCoolTempEnable', '720970', 'OnOff', 'High Coolant Temperature Alarm', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:HighCoolTempThreshold', 2, 'alarmGroup.HighCoolTempThreshold', '720971', 'AlarmTemp', 'High Coolant Temperature Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:LowFuelLvlEnable', 2, 'alarmGroup.LowFuelLvlEnable', '720972', 'OnOff', 'Low Fuel Level Alarm', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:LowFuelLvlThreshold', 2, 'alarmGroup.LowFuelLvlThreshold', '720973', 'Percent', 'Low Fuel Level Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:LowCoolLvlEnable', 2, 'alarmGroup.LowCoolLvlEnable', '720974', 'OnOff', 'Low Coolant Level Alarm', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:LowCoolLvlThreshold', 2, 'alarmGroup.LowCoolLvlThreshold', '720975', 'Percent', 'Low Coolant Level Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('alarmGroup.HighCoolTempEnable', '1'), ('alarmGroup.HighCoolTempThreshold', '230'),
    ('alarmGroup.LowFuelLvlEnable', '1'), ('alarmGroup.LowFuelLvlThreshold', '10'), ('alarmGroup.LowCoolLvlEnable', '0'), ('alarmGroup.LowCoolLvlThreshold', '50');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('5.7', 'Alarms', 'AlarmSettingsView', 'AlarmSettingsController');

-- ===================================================================================================
-- Status metering (MeterStatusController: an override or alarm light only when its programmable input function is
-- assigned, read live (Domain input properties read the live collection); the breaker lights only for a configured
-- breaker, the CEM light with the CEM, the rotation lights not for a single-phase connection). Each light is a live
-- on/off value from the metering punts.
-- ===================================================================================================
CREATE TEMP TABLE s (Container TEXT, Control TEXT, Caption TEXT, Ord INTEGER);
INSERT INTO s (Container, Control, Caption, Ord) VALUES
    ('Overrides', 'AutoTransferSwitch', 'Auto Transfer Switch', 1), ('Overrides', 'BatlOvride', 'Battle Override', 2),
    ('Overrides', 'LoLineOvride', 'Low Line Override', 3), ('Overrides', 'GrndDeltaOvride', 'Grounded Delta Override', 4),
    ('Overrides', 'SnglPhseOvride', 'Single Phase Override', 5),
    ('Alarms', 'LoCoolLvl', 'Low Coolant Level', 7), ('Alarms', 'LoFuelLvl', 'Low Fuel Level', 8),
    ('Alarms', 'BattChargerFail', 'Battery Charger Fail', 9), ('Alarms', 'FuelLeakDetect', 'Fuel Leak Detect', 10),
    ('Breakers', 'GenBrkrClsd', 'Generator Breaker Closed', 12), ('Breakers', 'MainsBrkrClsd', 'Mains Breaker Closed', 13),
    ('Breakers', 'CEMConnected', 'CEM Connected', 14),
    ('Rotation', 'GenForwardRotation', 'Generator Forward Rotation', 16), ('Rotation', 'GenReverseRotation', 'Generator Reverse Rotation', 17),
    ('Rotation', 'BusForwardRotation', 'Bus Forward Rotation', 18), ('Rotation', 'BusReverseRotation', 'Bus Reverse Rotation', 19);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterStatus', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterStatus', Container, 'GroupBox', MIN(Ord) - 1, Container FROM s GROUP BY Container
    UNION ALL SELECT 'MeterStatus', Container || '.' || Control, 'LED', Ord, Caption FROM s;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'MeterStatus____:' || Control, 5, 'statusGroup.' || Control, CAST(852200 + Ord AS TEXT), 'OnOff', Caption, 1, 0, 0 FROM s;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT 'statusGroup.' || Control, '0' FROM s;
DROP TABLE s;

-- Read live from the device: the input functions, the metered connections and the breakers' configuration (the control
-- panel's breaker groups, ControlViewController).
UPDATE DefaultRTSettings SET CustomReadItem = 1, CustomReadCCRange = '0+' WHERE SettingName LIKE 'inputFunctionGroup.%'
    OR SettingName IN ('modbusMetering2Group.genConnectionForMeteringData', 'modbusMetering2Group.busConnectionForMeteringData',
        'breakerGroup.genBreakerConfigured', 'breakerGroup.mainsBreakerConfigured');
-- The metered connections are read-only device values: the device stand-in starts them from DefaultSettings.
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('modbusMetering2Group.genConnectionForMeteringData', '8'),
    ('modbusMetering2Group.busConnectionForMeteringData', '1');
-- The CEM and the auto config detection (Domain.CemEnabled, IsLowLineEnabled beside the low line input) read live.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('systemGroup.autoConfigDetection', '0', 1, '0+'),
    ('CEMEnabled', '0', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('1', 'Status', 'MeterStatus', 'MeterStatusController');

-- ===================================================================================================
-- Summary metering (MeterSummaryController: the phases a single-phase generator or bus connection lacks are disabled,
-- the line-to-neutral volts of a delta generator only with the grounded delta input assigned; the power factor shown
-- as received)
-- ===================================================================================================
CREATE TEMP TABLE m (Container TEXT, Control TEXT, Caption TEXT, Attr TEXT, Ord INTEGER);
INSERT INTO m (Container, Control, Caption, Attr, Ord) VALUES
    ('Generator', 'GenVoltsAb', 'Vab', 'MeterVolts', 1), ('Generator', 'GenVoltsBc', 'Vbc', 'MeterVolts', 2),
    ('Generator', 'GenVoltsCa', 'Vca', 'MeterVolts', 3), ('Generator', 'GenVoltsAn', 'Van', 'MeterVolts', 4),
    ('Generator', 'GenVoltsBn', 'Vbn', 'MeterVolts', 5), ('Generator', 'GenVoltsCn', 'Vcn', 'MeterVolts', 6),
    ('Generator', 'GenAmpsA', 'Ia', 'MeterAmps', 7), ('Generator', 'GenAmpsB', 'Ib', 'MeterAmps', 8), ('Generator', 'GenAmpsC', 'Ic', 'MeterAmps', 9),
    ('Generator', 'GenPf', 'Power Factor', 'MeterNumber', 10),
    ('Power', 'GenKwA', 'kW A', 'MeterKw', 12), ('Power', 'GenKwB', 'kW B', 'MeterKw', 13), ('Power', 'GenKwC', 'kW C', 'MeterKw', 14),
    ('Power', 'GenKvaA', 'kVA A', 'MeterKva', 15), ('Power', 'GenKvaB', 'kVA B', 'MeterKva', 16), ('Power', 'GenKvaC', 'kVA C', 'MeterKva', 17),
    ('Power', 'GenkVarA', 'kvar A', 'MeterKvar', 18), ('Power', 'GenkVarB', 'kvar B', 'MeterKvar', 19), ('Power', 'GenkVarC', 'kvar C', 'MeterKvar', 20),
    ('Bus', 'BusVoltsAb', 'Bus Vab', 'MeterVolts', 22), ('Bus', 'BusVoltsBc', 'Bus Vbc', 'MeterVolts', 23), ('Bus', 'BusVoltsCa', 'Bus Vca', 'MeterVolts', 24),
    ('Engine', 'EngOilPressure', 'Oil Pressure', 'MeterNumber', 26);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterSummary', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterSummary', Container, 'GroupBox', MIN(Ord) - 1, Container FROM m GROUP BY Container
    UNION ALL SELECT 'MeterSummary', Container || '.' || Control, 'MeterValue', Ord, Caption FROM m;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'MeterSummary___:' || Control, 5, 'summaryGroup.' || Control, CAST(852300 + Ord AS TEXT), Attr, Caption, 1, 0, 0 FROM m;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT 'summaryGroup.' || Control, '0' FROM m;
DROP TABLE m;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('9', 'Summary', 'MeterSummary', 'MeterSummaryController');

-- ===================================================================================================
-- Clock setup (BaslerIXSATROScreenLibrary ClockView; the plug-in's ClockController shows one UTC offset box, the DST setup and clock-not-set,
-- no display setup, NTP or time update priority): the UTC offset in minutes (signed), the DST rule (None, Floating,
-- Fixed) with its start and end and its bias; the time reference and clock-not-set radio groups (index of the button).
-- ===================================================================================================
INSERT INTO Types (Name, EnumValue) VALUES ('INT16', 3);
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Hours', 'h', 'h'), ('Minutes', 'min', 'min');
INSERT INTO Strings (Name, English) VALUES ('h', 'h'), ('min', 'min');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('UtcOffset', 'UtcOffset', 'INT16', '-720', '840', '1', 'Minutes'),
    ('ClockHour', 'ClockHour', 'Byte', '0', '23', '1', 'Hours'),
    ('ClockMinute', 'ClockMinute', 'Byte', '0', '59', '1', 'Minutes');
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
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'clockGroup.' || substr(name, 3), CASE name WHEN 'uiStartMonth' THEN '2' WHEN 'uiFinishMonth' THEN '10' WHEN 'uiBiasHour' THEN '1' ELSE '0' END
    FROM (SELECT substr(ObjectID, 17) AS name FROM ObjectDefinitions WHERE ObjectID LIKE 'ClockView______:%');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('TimeReferenceList', 0, '', '0', 'Local'), ('TimeReferenceList', 1, '', '1', 'UTC'),
    ('ClockNotSetList', 0, '', '0', 'Disable'), ('ClockNotSetList', 1, '', '1', 'Enable');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ClockView______:uiTimeReferenceGroup', 2, 'clockGroup.TimeReference', '589899', 'List', 'Time Reference', 1, 6, 'TimeReferenceList', 1),
    ('ClockView______:uiClockNotSetGroup', 2, 'clockGroup.ClockNotSet', '589900', 'List', 'Clock Not Set', 1, 6, 'ClockNotSetList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('clockGroup.TimeReference', '0'), ('clockGroup.ClockNotSet', '0');

-- Device security setup (BaslerIXSATROScreenLibrary SecurityViewGen1; SecurityController gives it the four password keys of AppCommonKeys).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.9', 'Device Security Setup', 'SecurityViewGen1', 'SecurityController'),
    ('1.10', 'Clock Setup', 'ClockView', 'ClockController');

-- ===================================================================================================
-- Device info metering (MeterDeviceInfoController: the style number of the file, the device ID read live, the versions
-- cut to three parts out of test mode; the CEM group only with the CEM enabled)
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Unit) VALUES ('MeterText', 'MeterText', 'String', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfo', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDeviceInfo', 'Device', 'GroupBox', 0, 'Device Info'),
    ('MeterDeviceInfo', 'Device.StyleNumber', 'MeterValue', 1, 'Style Number'),
    ('MeterDeviceInfo', 'Device.DeviceID', 'DataLabel', 2, 'Device ID'),
    ('MeterDeviceInfo', 'Device.AppVersion', 'MeterValue', 3, 'Application Version'),
    ('MeterDeviceInfo', 'Device.BootCodeVersion', 'MeterValue', 4, 'Boot Code Version'),
    ('MeterDeviceInfo', 'Device.LangModuleVersion', 'MeterValue', 5, 'Language Module Version'),
    ('MeterDeviceInfo', 'Device.FontModuleVersion', 'MeterValue', 6, 'Font Module Version'),
    ('MeterDeviceInfo', 'CEMGroup', 'GroupBox', 7, 'CEM'),
    ('MeterDeviceInfo', 'CEMGroup.CemAppVersion', 'MeterValue', 8, 'CEM Application Version'),
    ('MeterDeviceInfo', 'CEMGroup.CemBootVersion', 'MeterValue', 9, 'CEM Boot Code Version');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterDeviceInfo:StyleNumber', 5, 'deviceInfoGroup.styleNumber', '852401', 'MeterText', 'Style Number', 1, 0, 0),
    ('MeterDeviceInfo:AppVersion', 5, 'deviceInfoGroup.appVersion', '852402', 'MeterText', 'Application Version', 1, 0, 0),
    ('MeterDeviceInfo:BootCodeVersion', 5, 'deviceInfoGroup.bootVersion', '852403', 'MeterText', 'Boot Code Version', 1, 0, 0),
    ('MeterDeviceInfo:LangModuleVersion', 5, 'deviceInfoGroup.langModuleVersion', '852404', 'MeterText', 'Language Module Version', 1, 0, 0),
    ('MeterDeviceInfo:FontModuleVersion', 5, 'deviceInfoGroup.fontModuleVersion', '852405', 'MeterText', 'Font Module Version', 1, 0, 0),
    ('MeterDeviceInfo:CemAppVersion', 5, 'deviceInfoGroup.cemAppVersion', '852406', 'MeterText', 'CEM Application Version', 1, 0, 0),
    ('MeterDeviceInfo:CemBootVersion', 5, 'deviceInfoGroup.cemBootVersion', '852407', 'MeterText', 'CEM Boot Code Version', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('deviceInfoGroup.styleNumber', ''), ('deviceInfoGroup.appVersion', ''),
    ('deviceInfoGroup.bootVersion', ''), ('deviceInfoGroup.langModuleVersion', ''), ('deviceInfoGroup.fontModuleVersion', ''),
    ('deviceInfoGroup.cemAppVersion', ''), ('deviceInfoGroup.cemBootVersion', '');
-- The device ID (Device Info screen setting) read live.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('systemActionGroup.unitNameData', '', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('10', 'Device Info', 'MeterDeviceInfo', 'MeterDeviceInfoController');

-- Programmable functions (ProgrammableFunctionsController): the programmable input each function is assigned to (the
-- input function settings above; the status screen's override and alarm lights follow them).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('InputFunctions', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'InputFunctions', 'Functions', 'GroupBox', 0, 'Input Functions', -1, 'M', ''
    UNION ALL SELECT 'InputFunctions', 'Functions.' || substr(ObjectID, 17), 'ComboBox', ROWID, Description, -1, 'M', ''
    FROM ObjectDefinitions WHERE ObjectID LIKE 'InputFunctions_:%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.11', 'Programmable Functions', 'InputFunctions', 'ProgrammableFunctionsController');

-- ===================================================================================================
-- Contact inputs and outputs metering (generated views MeterInputs, MeterOutputs; MeterInputsController,
-- MeterOutputsController over BaslerIXSATROScreenLibrary BaseMeterInputsGenController / BaseMeterOutputsGenController): one LED per input
-- (IIoGenApp.NumInputs 7) in each of the status, alarm and pre-alarm words, one per output (NumOutputs 4) in the output
-- word (each word an LED container, input or output n bit n-1), each under its label read live (AppCommonKeys.InputLabels,
-- OutputLabels); the alarm and pre-alarm LEDs light red.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterInputs', '', 1, 1, 0), ('MeterOutputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 7),
    g(name, text, ord) AS (VALUES ('Status', 'Input Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterInputs', name, 'LEDcontainer', 10 * ord, text FROM g
    UNION ALL SELECT 'MeterInputs', name || '.' || name || 'Input' || i, 'LED', 10 * ord + i, 'Input ' || i FROM g, n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterOutputs', 'Outputs', 'LEDcontainer', 0, 'Output Status'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.StatusOutput' || i, 'LED', i, 'Output ' || i FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterInputs____:Status', 5, 'inputMeterGroup.status', '852501', 'Count', 'Input Status', 1, 0, '', 0),
    ('MeterInputs____:Alarm', 5, 'inputMeterGroup.alarm', '852502', 'Count', 'Input Alarms', 1, 0, '', 0),
    ('MeterInputs____:PreAlarm', 5, 'inputMeterGroup.preAlarm', '852503', 'Count', 'Input Pre-Alarms', 1, 0, '', 0),
    ('MeterOutputs___:Outputs', 5, 'outputMeterGroup.status', '852504', 'Count', 'Output Status', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('inputMeterGroup.status', '0'), ('inputMeterGroup.alarm', '0'),
    ('inputMeterGroup.preAlarm', '0'), ('outputMeterGroup.status', '0');
-- The labels: device settings no screen of this file shows, read live with the metering.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'inputLabelGroup.label' || i, 2, 'inputLabelGroup.label' || i, CAST(393220 + 4 * (i - 1) AS TEXT), 'Text', 'Input ' || i || ' Label', 1, 6, '', 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'outputLabelGroup.label' || i, 2, 'outputLabelGroup.label' || i, CAST(13565952 + i AS TEXT), 'Text', 'Output ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, 'IN' || SUBSTR(SettingName, 22) FROM ObjectDefinitions WHERE SettingName LIKE 'inputLabelGroup.label%'
    UNION ALL SELECT SettingName, 'OUT' || SUBSTR(SettingName, 23) FROM ObjectDefinitions WHERE SettingName LIKE 'outputLabelGroup.label%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'inputLabelGroup.label%' OR SettingName LIKE 'outputLabelGroup.label%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('11', 'Inputs', 'MeterInputs', 'MeterInputsController'), ('12', 'Outputs', 'MeterOutputs', 'MeterOutputsController');

-- ===================================================================================================
-- CEM contact inputs and outputs metering (generated views MeterRemoteInputs, MeterRemoteOutputs;
-- MeterRemoteInputsController, MeterRemoteOutputsController over BaslerIXSATROScreenLibrary's bases): the CEM's ten inputs numbered after
-- the seven local ones (inputs 8-17) in status, alarm and pre-alarm words, its 24 outputs after the four local ones
-- (outputs 5-28) in one word, under the CEM's labels (the CEM contact screens' settings, read live); all greyed with
-- the CEM off, outputs 23-28 with the 18-output CEM (cem1OutputsData 0, read live).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRemoteInputs', '', 1, 1, 0), ('MeterRemoteOutputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 8 UNION ALL SELECT i + 1 FROM n WHERE i < 17),
    g(name, text, ord) AS (VALUES ('Status', 'CEM Input Status', 0), ('Alarm', 'CEM Alarm', 1), ('PreAlarm', 'CEM Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterRemoteInputs', name, 'LEDcontainer', 20 * ord, text FROM g
    UNION ALL SELECT 'MeterRemoteInputs', name || '.' || name || 'Input' || i, 'LED', 20 * ord + i - 7, 'Input ' || i FROM g, n;
WITH RECURSIVE n(i) AS (SELECT 5 UNION ALL SELECT i + 1 FROM n WHERE i < 28)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterRemoteOutputs', 'Outputs', 'LEDcontainer', 0, 'CEM Output Status'
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs.StatusOutput' || i, 'LED', i - 4, 'Output ' || i FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRemoteInpu:Status', 5, 'cemInputMeterGroup.status', '852505', 'Count', 'CEM Input Status', 1, 0, '', 0),
    ('MeterRemoteInpu:Alarm', 5, 'cemInputMeterGroup.alarm', '852506', 'Count', 'CEM Input Alarms', 1, 0, '', 0),
    ('MeterRemoteInpu:PreAlarm', 5, 'cemInputMeterGroup.preAlarm', '852507', 'Count', 'CEM Input Pre-Alarms', 1, 0, '', 0),
    ('MeterRemoteOutp:Outputs', 5, 'cemOutputMeterGroup.status', '852508', 'Count', 'CEM Output Status', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('cemInputMeterGroup.status', '0'), ('cemInputMeterGroup.alarm', '0'),
    ('cemInputMeterGroup.preAlarm', '0'), ('cemOutputMeterGroup.status', '0');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'remoteInputGroup.input%Label' OR SettingName LIKE 'remoteOutputGroup.output%Label'
    UNION ALL VALUES ('communicationConfigGroup.cem1OutputsData', '0', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('13', 'CEM Inputs', 'MeterRemoteInputs', 'MeterRemoteInputsController'), ('14', 'CEM Outputs', 'MeterRemoteOutputs', 'MeterRemoteOutputsController');

-- ===================================================================================================
-- Configurable elements metering (generated view MeterConfigElements, MeterConfigElementsController over BaslerIXSATROScreenLibrary
-- BaseMeterConfigElementsController): one LED per element (eight) in each of the status, alarm and pre-alarm words
-- (LED containers, element n bit n-1) under the element's label read live (AppCommonKeys.ConfigurableElementLabels);
-- the alarm and pre-alarm LEDs light red.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterConfigElements', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    g(name, text, ord) AS (VALUES ('Status', 'Element Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterConfigElements', name, 'LEDcontainer', 10 * ord, text FROM g
    UNION ALL SELECT 'MeterConfigElements', name || '.' || name || 'Element' || i, 'LED', 10 * ord + i, 'Element ' || i FROM g, n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterConfigElem:Status', 5, 'configElementMeterGroup.status', '852509', 'Count', 'Configurable Element Status', 1, 0, '', 0),
    ('MeterConfigElem:Alarm', 5, 'configElementMeterGroup.alarm', '852510', 'Count', 'Configurable Element Alarms', 1, 0, '', 0),
    ('MeterConfigElem:PreAlarm', 5, 'configElementMeterGroup.preAlarm', '852511', 'Count', 'Configurable Element Pre-Alarms', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('configElementMeterGroup.status', '0'), ('configElementMeterGroup.alarm', '0'),
    ('configElementMeterGroup.preAlarm', '0');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'configElementGroup' || i || '.label', 2, 'configElementGroup' || i || '.label', CAST(13565963 + 4 * i AS TEXT), 'Text', 'Configurable Element ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CONFIG ELEMENT ' || SUBSTR(SettingName, 19, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'configElementGroup%.label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'configElementGroup%.label';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('15', 'Configurable Elements', 'MeterConfigElements', 'MeterConfigElementsController');

-- ===================================================================================================
-- MTU status (generated view MeterDraleriaStatus, MeterDraleriaStatusController): the oil pressure limit the MTU ECU
-- reports, a text with "." as its decimal separator (a number would already be formatted for the user's culture),
-- shown with the regional separator.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDraleriaStatus', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDraleriaStatus', 'Limits', 'GroupBox', 0, 'Limits'), ('MeterDraleriaStatus', 'Limits.LimitsOilPressure', 'MeterValue', 1, 'Oil Pressure');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterDraleriaSt:LimitsOilPressure', 5, 'draleriaStatusGroup.limitsOilPressure', '852512', 'MeterText', 'MTU Oil Pressure Limit', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('draleriaStatusGroup.limitsOilPressure', '');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('16', 'MTU Status', 'MeterDraleriaStatus', 'MeterDraleriaStatusController');

-- ===================================================================================================
-- Reports (BaslerIXSATROScreenLibrary ReportView, ReportController by suffix): each report's read key is a file the device sends (CSV rows),
-- its reset keys commands; the DTC reports need the device's DTC support (read live).
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('reportGroup.dtcActive', 0, 'reportGroup.dtcActive', '14745603', 'File', 'Active DTC', 1, 0, '', 0),
    ('reportGroup.dtcPrevious', 0, 'reportGroup.dtcPrevious', '14745604', 'File', 'Previous DTC', 1, 0, '', 0),
    ('reportGroup.mdec', 0, 'reportGroup.mdec', '14745602', 'File', 'MDEC Fault Codes', 1, 0, '', 0),
    ('SoeReadAll', 0, 'SoeReadAll', '14745601', 'File', 'Event Log', 1, 0, '', 0),
    ('reportGroup.dtcActiveReset', 0, 'reportGroup.dtcActiveReset', '34078784', 'Command', 'Reset Active DTC', 0, 6, '', 0),
    ('reportGroup.dtcPreviousReset', 0, 'reportGroup.dtcPreviousReset', '34078785', 'Command', 'Reset Previous DTC', 0, 6, '', 0),
    ('reportGroup.eventLogReset', 0, 'reportGroup.eventLogReset', '36175872', 'Command', 'Reset Event Log', 0, 6, '', 0),
    ('reportGroup.eventLogResetSelected', 0, 'reportGroup.eventLogResetSelected', '37486596', 'Command', 'Reset Selected Events', 0, 6, '', 0);
-- The device's event log, as the Event Log screen reads it (the device stand-in answers with it; a file key holds the hex
-- of its text): a header row, then one row an event, comma-separated (ReportController.UpdateListViewDisplay), the
-- event's number first (Clear Selected sends the numbers of the rows chosen).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('SoeReadAll', hex('NUM,DATE,TIME,EVENT' || char(13, 10) || '1,01/15/26,08:00:00,ENGINE START' || char(13, 10) ||
        '2,01/15/26,08:30:00,LOW FUEL ALARM' || char(13, 10) || '3,01/15/26,09:00:00,ENGINE STOP' || char(13, 10)));
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('ecuConfigGroup.dtcSupport', '0', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('17', 'Reports', '', '', ''),
    ('17.1', 'Active DTC', 'ReportView', 'DTA', 'ReportController'),
    ('17.2', 'Previous DTC', 'ReportView', 'DTP', 'ReportController'),
    ('17.3', 'MDEC Fault Codes', 'ReportView', 'MDC', 'ReportController'),
    ('17.4', 'Event Log', 'ReportView', 'EVL', 'ReportController');
