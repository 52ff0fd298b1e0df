-- Device database of the DGC-2020ES plug-in (ProgramData.DATABASE_FILENAME = DGC-2020ES.dat).
-- The build runs this text through sqlite3 into bin/Data/DGC-2020ES.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. Pattern, table by table: the 031 plug-in's data/LoadShareModule.sql.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in 010_BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- The metering explorer (same columns as SettingsTreeView).
CREATE TABLE MeteringTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);
-- 017 BaseStyleNumberController: the style-number parts; SettingAndListMapping names both the setting and
-- the ListMapping list of its options (Abbreviation = the option's character).
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL);

-- 007 BinaryPointCollection: the device's binary points (logic, alarms, metering LEDs; AppCommonBinaryPoints).
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');

-- 024 LogicIOData / DeviceBPIData / DeviceLogicVariables: the logic designer's inputs and outputs (none listed here).
CREATE TABLE LogicInputsOutputs (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    PointName TEXT NOT NULL DEFAULT '', PointType TEXT NOT NULL DEFAULT '', EmbeddedPointName TEXT NOT NULL DEFAULT '',
    GoObjectName TEXT NOT NULL DEFAULT 'NA', HasGoPort TEXT NOT NULL DEFAULT 'False', BinaryPointIndex INTEGER NOT NULL DEFAULT -1,
    IsLogicVariable TEXT NOT NULL DEFAULT 'False', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '');

-- The rest of the logic designer's tables (024 DeviceData readers, with the columns they order by), empty: no logic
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

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Text', 'Text', 'String', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', ''),
    ('List', 'List', 'Byte', '0', '255', '1', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', ''),
    ('File', 'File', 'FileStream', '', '', '', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', ''),
    ('Voltage', 'Voltage', 'UINT16', '1', '64000', '1', 'V'),
    ('Ratio', 'Ratio', 'UINT16', '1', '64000', '1', ''),
    ('Power', 'Power', 'UINT32', '5', '9999', '1', ''),
    ('PF', 'PF', 'Single', '0.5', '1', '0.01', ''),
    ('Rpm', 'Rpm', 'UINT16', '750', '3600', '1', ''),
    ('Delay', 'Delay', 'Single', '0', '30', '0.1', 's'),
    ('InhibitVolts', 'InhibitVolts', 'UINT16', '70', '576', '1', 'V'),
    ('Percent', 'Percent', 'UINT16', '0', '100', '1', '%');
-- The DGC-2020ES is 50/60 Hz only (ElementAttributesHelper: the frequency groups are always 50Hz:60Hz).
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit) VALUES
    ('FrequencyPU', 'FrequencyPU5060', 'Single', '50Hz:60Hz', '45', '66', '0.1', 'Hertz');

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
    ('StyleNumber.CT', 1, 'StyleNumber.CT', '', 'List', 'Current Sensing Input', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.EngineSensing', 1, 'StyleNumber.EngineSensing', '', 'List', 'Engine Sensing', 1, 1, 'StyleNumber.EngineSensing', 0),
    ('StyleNumber.MainsFailure', 1, 'StyleNumber.MainsFailure', '', 'List', 'Mains Failure', 1, 1, 'StyleNumber.MainsFailure', 0),
    ('StyleNumber.CustomerCode', 1, 'StyleNumber.CustomerCode', '', 'Text', 'Customer Code', 1, 1, 'StyleNumber.CustomerCode', 0),
    -- The settings Domain reads by key or name
    ('systemActionGroup.unitNameData', 2, 'systemActionGroup.unitNameData', '458880', 'Text', 'Device ID', 1, 6, '', 1),
    ('SystemSettingsVi:SystemUnits', 2, 'systemGroup.systemUnits', '458755', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemSettingsVi:BattVolt', 2, 'systemGroup.batteryVoltage', '458756', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettingsVi:PressureUnits', 2, 'systemGroup.pressureUnits', '458836', 'List', 'Metric Pressure Units', 1, 6, 'PressureUnitsList', 1),
    ('SystemSettingsVi:NfpaLevel', 2, 'systemGroup.nfpaLevel', '458791', 'List', 'NFPA Level', 1, 6, 'NfpaLevelList', 1),
    ('SystemSettingsVi:FuelLevelFunction', 2, 'systemGroup.fuelLevelFunction', '458788', 'List', 'Fuel Level Function', 1, 6, 'FuelLevelFunctionList', 1),
    ('SystemSettingsVi:SpeedSource', 2, 'systemGroup.speedSignalSource', '458790', 'List', 'Speed Signal Source', 1, 6, 'SpeedSourceList', 1),
    ('SystemSettingsVi:AutoConfigDetection', 2, 'systemGroup.autoConfigDetection', '458822', 'OnOff', 'Auto Config Detection', 1, 6, 'OnOffList', 1),
    ('PrealarmSettings:EcuComsFail', 2, 'prealarmGroup.ecuComsFail', '720934', 'OnOff', 'ECU Coms Fail Pre-Alarm', 1, 6, 'OnOffList', 1),
    ('ecuConfigGroup.J1939startStopConfig2', 2, 'ecuConfigGroup.J1939startStopConfig2', '917516', 'List', 'J1939 Start Stop', 1, 6, '', 1),
    ('CanbusSettingsVi:EcuSupport', 2, 'ecuConfigGroup.ecuSupport', '589841', 'OnOff', 'ECU Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsVi:DtcSupport', 2, 'ecuConfigGroup.dtcSupport', '589842', 'OnOff', 'DTC Support', 1, 6, 'OnOffList', 1),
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
    ('BreakerHardware:GenBrkr', 2, 'breakerGroup.genBreakerConfigured', '65537', 'OnOff', 'Generator Breaker', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBrkr', 2, 'breakerGroup.mainsBreakerConfigured', '65543', 'OnOff', 'Mains Breaker', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:CemEnabled', 2, 'CEMEnabled', '589854', 'OnOff', 'Contact Expansion Module', 1, 6, 'OnOffList', 1),
    ('communicationConfigGroup.cem1OutputsData', 2, 'communicationConfigGroup.cem1OutputsData', '589855', 'List', 'CEM Outputs', 1, 6, 'CemOutputsList', 1),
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
    -- Command keys (010 CommonKeys; no setting of the file)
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
-- The compiler's limits (024 LogicConstraints).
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
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, IsLogicVariable) VALUES
    ('9.1', 'Gen Breaker Status', 'Gen Breaker Status', 'GENBRKSTA', 'True'),
    ('9.2', 'Mains Breaker Status', 'Mains Breaker Status', 'MAINSBRKSTA', 'True'),
    ('9.3', 'Input 1', 'Input 1', 'IN1', 'True'),
    ('9.4', 'Input 2', 'Input 2', 'IN2', 'True'),
    ('9.5', 'Input 3', 'Input 3', 'IN3', 'True'),
    ('9.6', 'Input 4', 'Input 4', 'IN4', 'True'),
    ('9.7', 'Input 5', 'Input 5', 'IN5', 'True'),
    ('9.8', 'Input 6', 'Input 6', 'IN6', 'True'),
    ('9.9', 'Input 7', 'Input 7', 'IN7', 'True'),
    ('9.10', 'Input 8', 'Input 8', 'IN8', 'True'),
    ('9.11', 'Input 9', 'Input 9', 'IN9', 'True'),
    ('9.12', 'Input 10', 'Input 10', 'IN10', 'True'),
    ('9.13', 'Input 11', 'Input 11', 'IN11', 'True'),
    ('9.14', 'Input 12', 'Input 12', 'IN12', 'True'),
    ('9.15', 'Input 13', 'Input 13', 'IN13', 'True'),
    ('9.16', 'Input 14', 'Input 14', 'IN14', 'True'),
    ('9.17', 'Input 15', 'Input 15', 'IN15', 'True'),
    ('9.18', 'Input 16', 'Input 16', 'IN16', 'True'),
    ('9.19', 'Input 17', 'Input 17', 'IN17', 'True'),
    ('9.20', 'Output 1', 'Output 1', 'OUT1', 'True'),
    ('9.21', 'Output 2', 'Output 2', 'OUT2', 'True'),
    ('9.22', 'Output 3', 'Output 3', 'OUT3', 'True'),
    ('9.23', 'Output 4', 'Output 4', 'OUT4', 'True'),
    ('9.24', 'Output 5', 'Output 5', 'OUT5', 'True'),
    ('9.25', 'Output 6', 'Output 6', 'OUT6', 'True'),
    ('9.26', 'Output 7', 'Output 7', 'OUT7', 'True'),
    ('9.27', 'Output 8', 'Output 8', 'OUT8', 'True'),
    ('9.28', 'Output 9', 'Output 9', 'OUT9', 'True'),
    ('9.29', 'Output 10', 'Output 10', 'OUT10', 'True'),
    ('9.30', 'Output 11', 'Output 11', 'OUT11', 'True'),
    ('9.31', 'Output 12', 'Output 12', 'OUT12', 'True'),
    ('9.32', 'Output 13', 'Output 13', 'OUT13', 'True'),
    ('9.33', 'Output 14', 'Output 14', 'OUT14', 'True'),
    ('9.34', 'Output 15', 'Output 15', 'OUT15', 'True'),
    ('9.35', 'Output 16', 'Output 16', 'OUT16', 'True'),
    ('9.36', 'Output 17', 'Output 17', 'OUT17', 'True'),
    ('9.37', 'Output 18', 'Output 18', 'OUT18', 'True'),
    ('9.38', 'Output 19', 'Output 19', 'OUT19', 'True'),
    ('9.39', 'Output 20', 'Output 20', 'OUT20', 'True'),
    ('9.40', 'Output 21', 'Output 21', 'OUT21', 'True'),
    ('9.41', 'Output 22', 'Output 22', 'OUT22', 'True'),
    ('9.42', 'Output 23', 'Output 23', 'OUT23', 'True'),
    ('9.43', 'Output 24', 'Output 24', 'OUT24', 'True'),
    ('9.44', 'Output 25', 'Output 25', 'OUT25', 'True'),
    ('9.45', 'Output 26', 'Output 26', 'OUT26', 'True'),
    ('9.46', 'Output 27', 'Output 27', 'OUT27', 'True'),
    ('9.47', 'Output 28', 'Output 28', 'OUT28', 'True');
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
-- Settings explorer: a node for each screen with a view (the plug-in's own, or 017's)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'General Settings', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', 'StyleNumberController'),
    ('2', 'Generator Protection', '', ''),
    ('2.1', 'Frequency (81O/U)', 'ProtectionFreqView', 'ProtectFreqViewController'),
    ('3', 'Programmable Logic', 'LogicView2', 'LogicController2');

-- Metering explorer (the plug-in's own meter views; MainMDIViewController opens "8" at start)
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7', 'Run Statistics', 'MeterRunStatistics', 'MeterRunStatisticsController'),
    ('8', 'Control', 'ControlView', 'ControlViewController');
