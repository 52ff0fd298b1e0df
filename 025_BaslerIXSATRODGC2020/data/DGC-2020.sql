-- Device database of the DGC-2020 plug-in (ProgramData.DATABASE_FILENAME = DGC-2020.dat).
-- The build runs this text through sqlite3 into bin/Data/DGC-2020.dat (Directory.Build.targets), which the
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


-- ===================================================================================================
-- Rows: the DGC-2020
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Hertz', 'Hz', 'Hz'), ('Seconds', 's', 's'),
    ('Percent', '%', '%'), ('Degrees', 'deg', 'deg'), ('Amps', 'A', 'A');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('Hz', 'Hz'), ('s', 's'), ('%', '%'), ('deg', 'deg'), ('A', 'A');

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
    ('Percent', 'Percent', 'UINT16', '0', '100', '1', '%'),
    ('Angle', 'Angle', 'Single', '3', '20', '0.1', 'deg'),
    ('SlipFreq', 'SlipFreq', 'Single', '0.01', '0.5', '0.01', 'Hz'),
    ('Gain', 'Gain', 'Single', '0.001', '1000', '0.001', ''),
    ('Pickup51', 'Pickup51', 'Single', '0.18', '1.18', '0.01', 'A'),
    ('TimeDial', 'TimeDial', 'Single', '0', '30', '0.1', ''),
    ('CurveConst', 'CurveConst', 'Single', '0', '600', '0.0001', '');
-- The 81 pickups have one range per generator frequency style, in ProtectFreqViewController.OverFreqRanges order.
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit) VALUES
    ('FreqPickup', 'FreqPickup400', 'Single', '400Hz', '360', '440', '0.1', 'Hz'),
    ('FreqPickup', 'FreqPickup5060', 'Single', '50Hz_60Hz', '45', '66', '0.1', 'Hz');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '27', '3.12.00'),
    ('AppVersionListTestMode', 0, '', '27', '3.12.00.00.27'),
    ('HardwareVersionList', 0, '', '2', 'Rev. 2'), ('HardwareVersionList', 1, '', '3', 'Rev. 3'),
    ('OnOffList', 0, '', '0', 'Disabled'), ('OnOffList', 1, '', '1', 'Enabled'),
    ('AlarmConfigList', 0, '', '0', 'None'), ('AlarmConfigList', 1, '', '1', 'Alarm'), ('AlarmConfigList', 2, '', '2', 'Pre-Alarm'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('BatteryVoltageList', 0, '', '0', '12 V'), ('BatteryVoltageList', 1, '', '1', '24 V'),
    ('RatedFrequencyList', 0, '', '0', '50 Hz'), ('RatedFrequencyList', 1, '', '1', '60 Hz'),
    ('GenConnectionList', 0, '', '8', 'Wye'), ('GenConnectionList', 1, '', '7', 'Delta'),
    ('GenConnectionList', 2, '', '0', '1 Phase AB'), ('GenConnectionList', 3, '', '2', '1 Phase AC'),
    ('SpeedSourceList', 0, '', '0', 'MPU'), ('SpeedSourceList', 1, '', '1', 'Gen Freq'), ('SpeedSourceList', 2, '', '2', 'MPU Gen Freq'),
    ('NfpaLevelList', 0, '', '0', 'None'), ('NfpaLevelList', 1, '', '1', 'Level 1'), ('NfpaLevelList', 2, '', '2', 'Level 2'),
    ('PressureUnitsList', 0, '', '0', 'Bar'), ('PressureUnitsList', 1, '', '1', 'kPa'),
    ('InputList', 0, '', '0', 'None'), ('InputList', 1, '', '1', 'Input 1'), ('InputList', 2, '', '2', 'Input 2'),
    ('InputList', 3, '', '3', 'Input 3'), ('InputList', 4, '', '4', 'Input 4'),
    ('CurveList', 0, '', '0', 'S1'), ('CurveList', 1, '', '1', 'S2'), ('CurveList', 2, '', '2', 'L1'), ('CurveList', 3, '', '3', 'L2'),
    ('CurveList', 4, '', '4', 'D'), ('CurveList', 5, '', '5', 'M'), ('CurveList', 6, '', '6', 'I1'), ('CurveList', 7, '', '7', 'I2'),
    ('CurveList', 8, '', '8', 'V1'), ('CurveList', 9, '', '9', 'V2'), ('CurveList', 10, '', '10', 'E1'), ('CurveList', 11, '', '11', 'E2'),
    ('CurveList', 12, '', '12', 'A'), ('CurveList', 13, '', '13', 'B'), ('CurveList', 14, '', '14', 'C'), ('CurveList', 15, '', '15', 'G'),
    ('CurveList', 16, '', '16', 'F'), ('CurveList', 17, '', '17', '46'), ('CurveList', 18, '', '18', 'P'),
    ('ResetTypeList', 0, '', '0', 'Instantaneous'), ('ResetTypeList', 1, '', '1', 'Integrating'),
    ('SyncTypeList', 0, '', '0', 'Anticipatory'), ('SyncTypeList', 1, '', '1', 'Phase Lock Loop'),
    -- Style-number options (the list of each StyleChart part; Abbreviation = the character in the style number)
    ('StyleNumber.CT', 0, '5', '5', '5A CTs'), ('StyleNumber.CT', 1, '1', '1', '1A CTs'),
    ('StyleNumber.GenFrequency', 0, '1', '1', '50/60 Hz'), ('StyleNumber.GenFrequency', 1, '2', '2', '400 Hz'),
    ('StyleNumber.RelayOutputs', 0, 'A', '0', '7 Output Contacts'), ('StyleNumber.RelayOutputs', 1, 'B', '1', '15 Output Contacts'),
    ('StyleNumber.RS485', 0, 'N', '0', 'No Internal RS-485 Port'), ('StyleNumber.RS485', 1, 'R', '1', 'w/ Internal RS-485 Port'),
    ('StyleNumber.BatteryBackup', 0, 'N', '0', 'No Battery'), ('StyleNumber.BatteryBackup', 1, 'B', '1', 'w/ Battery'),
    ('StyleNumber.Modem', 0, 'N', '0', 'No Modem'), ('StyleNumber.Modem', 1, 'M', '1', 'Internal Modem'),
    ('StyleNumber.Modem', 2, 'X', '3', 'Excludes Modem'), ('StyleNumber.Modem', 3, 'R', '4', 'RS232'),
    ('StyleNumber.GenProtection', 0, 'S', '0', 'Standard Gen Protection'), ('StyleNumber.GenProtection', 1, 'E', '1', 'Enhanced Gen Protection'),
    ('StyleNumber.AutoSync', 0, 'N', '0', 'No Auto Sync'), ('StyleNumber.AutoSync', 1, 'A', '1', 'w/ Auto Sync'),
    ('StyleNumber.LcdHeater', 0, 'N', '0', 'No LCD Heater'), ('StyleNumber.LcdHeater', 1, 'H', '1', 'w/ LCD Heater');

-- The parts of "DGC-2020-" + nine option characters (IDGC2020.StyleNumberPart: the index of each character).
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'CT', 'Current Sensing Input', 9, 1, 'StyleNumber.CT'),
    (2, 'GenFrequency', 'Generator Frequency', 10, 1, 'StyleNumber.GenFrequency'),
    (3, 'RelayOutputs', 'Output Contacts', 11, 1, 'StyleNumber.RelayOutputs'),
    (4, 'RS485', 'Internal RS-485 Port', 12, 1, 'StyleNumber.RS485'),
    (5, 'BatteryBackup', 'Battery Backup for RTC', 13, 1, 'StyleNumber.BatteryBackup'),
    (6, 'Modem', 'Internal Dial-out Modem', 14, 1, 'StyleNumber.Modem'),
    (7, 'GenProtection', 'Generator Protection', 15, 1, 'StyleNumber.GenProtection'),
    (8, 'AutoSync', 'Automatic Synchronizer', 16, 1, 'StyleNumber.AutoSync'),
    (9, 'LcdHeater', 'LCD Heater', 17, 1, 'StyleNumber.LcdHeater');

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
    ('StyleNum', 2, 'StyleNum', '13369382', 'Text', 'Style Number', 1, 0, '', 0),
    ('DeviceInfoView_:MainAppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('DeviceInfoView_:MainHardwareVersionList', 1, 'HardwareVersionList', '', 'List', 'Hardware Version', 1, 1, 'HardwareVersionList', 1),
    -- Style number: the whole number and its parts (file, with the StyleChart lists; Domain.UpdateStyleParts)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.CT', 1, 'StyleNumber.CT', '', 'List', 'Current Sensing Input', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.GenFrequency', 1, 'StyleNumber.GenFrequency', '', 'List', 'Generator Frequency', 1, 1, 'StyleNumber.GenFrequency', 0),
    ('StyleNumber.RelayOutputs', 1, 'StyleNumber.RelayOutputs', '', 'List', 'Output Contacts', 1, 1, 'StyleNumber.RelayOutputs', 0),
    ('StyleNumber.RS485', 1, 'StyleNumber.RS485', '', 'List', 'Internal RS-485 Port', 1, 1, 'StyleNumber.RS485', 0),
    ('StyleNumber.BatteryBackup', 1, 'StyleNumber.BatteryBackup', '', 'List', 'Battery Backup for RTC', 1, 1, 'StyleNumber.BatteryBackup', 0),
    ('StyleNumber.Modem', 1, 'StyleNumber.Modem', '', 'List', 'Internal Dial-out Modem', 1, 1, 'StyleNumber.Modem', 0),
    ('StyleNumber.GenProtection', 1, 'StyleNumber.GenProtection', '', 'List', 'Generator Protection', 1, 1, 'StyleNumber.GenProtection', 0),
    ('StyleNumber.AutoSync', 1, 'StyleNumber.AutoSync', '', 'List', 'Automatic Synchronizer', 1, 1, 'StyleNumber.AutoSync', 0),
    ('StyleNumber.LcdHeater', 1, 'StyleNumber.LcdHeater', '', 'List', 'LCD Heater', 1, 1, 'StyleNumber.LcdHeater', 0),
    -- Labels and units (Domain.DeviceIDSettingName, SystemUnits, IsDraleriaSpeedCommandSwitchEnabled)
    ('systemActionGroup.unitNameData', 2, 'systemActionGroup.unitNameData', '458880', 'Text', 'Device ID', 1, 6, '', 1),
    ('SystemSettingsVi:SystemUnits', 2, 'systemGroup.systemUnits', '458755', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemSettingsVi:BattVolt', 2, 'systemGroup.batteryVoltage', '458756', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettingsVi:PressureUnits', 2, 'systemGroup.pressureUnits', '458836', 'List', 'Metric Pressure Units', 1, 6, 'PressureUnitsList', 1),
    ('SystemSettingsVi:NfpaLevel', 2, 'systemGroup.nfpaLevel', '458791', 'List', 'NFPA Level', 1, 6, 'NfpaLevelList', 1),
    ('SystemSettingsVi:FuelLevelFunction', 2, 'systemGroup.fuelLevelFunction', '458788', 'List', 'Fuel Level Function', 1, 6, 'OnOffList', 1),
    ('SystemSettingsVi:SpeedSource', 2, 'systemGroup.speedSignalSource', '458790', 'List', 'Speed Signal Source', 1, 6, 'SpeedSourceList', 1),
    ('SystemSettingsVi:LoadShedding', 2, 'systemGroup.loadShedding', '458822', 'OnOff', 'Load Shedding', 1, 6, 'OnOffList', 1),
    ('ecuConfigGroup.J1939startStopConfig2', 2, 'ecuConfigGroup.J1939startStopConfig2', '917516', 'List', 'J1939 Start Stop', 1, 6, '', 1),
    ('CanbusSettingsVi:EcuSupport', 2, 'ecuConfigGroup.ecuSupport', '589841', 'OnOff', 'ECU Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsVi:DtcSupport', 2, 'ecuConfigGroup.dtcSupport', '589842', 'OnOff', 'DTC Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsVi:BattCharger1', 2, 'canGroup.batteryCharger1Type', '917549', 'List', 'Battery Charger 1', 1, 6, '', 1),
    ('CanbusSettingsVi:BattCharger2', 2, 'canGroup.batteryCharger2Type', '917550', 'List', 'Battery Charger 2', 1, 6, '', 1),
    -- Rated data (RatedDataController, PerUnitConversionHelper)
    ('RatedDataView__:VoltsRated', 2, 'ratedGroup.ratedVolts', '458753', 'Voltage', 'Rated Volts', 1, 6, '', 1),
    ('RatedDataView__:VtPrimary', 2, 'ratedGroup.genVtPrimary', '458771', 'Voltage', 'Gen VT Primary', 1, 6, '', 1),
    ('RatedDataView__:VtSecondary', 2, 'ratedGroup.genVtSecondary', '458772', 'Voltage', 'Gen VT Secondary', 1, 6, '', 1),
    ('RatedDataView__:CtPrimary', 2, 'ratedGroup.genCtPrimary', '458773', 'Ratio', 'Gen CT Primary', 1, 6, '', 1),
    ('RatedDataView__:BusVtPrimary', 2, 'ratedGroup.busVtPrimary', '458774', 'Voltage', 'Bus VT Primary', 1, 6, '', 1),
    ('RatedDataView__:BusVtSecondary', 2, 'ratedGroup.busVtSecondary', '458775', 'Voltage', 'Bus VT Secondary', 1, 6, '', 1),
    ('RatedDataView__:GenConnection', 2, 'ratedGroup.genConnection', '458782', 'List', 'Generator Connection', 1, 6, 'GenConnectionList', 1),
    ('RatedDataView__:FreqRated', 2, 'ratedGroup.ratedFrequency', '458783', 'List', 'Rated Frequency', 1, 6, 'RatedFrequencyList', 1),
    ('RatedDataView__:KwRated', 2, 'ratedGroup.ratedKw', '458784', 'Power', 'Rated kW', 1, 6, '', 1),
    ('RatedDataView__:RpmRated', 2, 'ratedGroup.ratedRpm', '458785', 'Rpm', 'Rated RPM', 1, 6, '', 1),
    ('RatedDataView__:PfRated', 2, 'ratedGroup.ratedPf', '458816', 'PF', 'Rated PF', 1, 6, '', 1),
    ('RatedDataView__:BusConnection', 2, 'ratedGroup.busConnection', '458844', 'List', 'Bus Connection', 1, 6, '', 1),
    -- Breakers, modules (Domain.GenBreakerConfigured, MainsBreakerConfigured, LoadSharingEnabled, CemEnabled, AemEnabled, LsmInput)
    ('BreakerHardware:GenBrkr', 2, 'breakerGroup.genBreakerConfigured', '65537', 'OnOff', 'Generator Breaker', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBrkr', 2, 'breakerGroup.mainsBreakerConfigured', '65543', 'OnOff', 'Mains Breaker', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:LsmEnabled', 2, 'remoteGroup.lsmEnabled', '589849', 'OnOff', 'Load Share Module', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:CemEnabled', 2, 'remoteGroup.cemEnabled', '589854', 'OnOff', 'Contact Expansion Module', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:AemEnabled', 2, 'remoteGroup.aemEnabled', '589856', 'OnOff', 'Analog Expansion Module', 1, 6, 'OnOffList', 1),
    ('lsmGroup.lsmInputType', 2, 'lsmGroup.lsmInputType', '8716288', 'List', 'LSM Input Type', 1, 6, '', 1),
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
    -- 81 frequency (ProtectionFreqView, ProtectFreqViewController)
    ('ProtectionFreqV:uiPickup81U', 2, '_81Group.underPickup', '262400', 'FreqPickup', 'Underfrequency Pickup', 1, 6, '', 1),
    ('ProtectionFreqV:uiTime81U', 2, '_81Group.underDelay', '262401', 'Delay', 'Underfrequency Time Delay', 1, 6, '', 1),
    ('ProtectionFreqV:uiAlarmConfig81U', 2, '_81Group.underAlarmConfig', '262402', 'List', 'Underfrequency Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('ProtectionFreqV:uiHysteresis81U', 2, '_81Group.underHysteresis', '262403', 'Percent', 'Underfrequency Hysteresis', 1, 6, '', 1),
    ('ProtectionFreqV:uiPickup81O', 2, '_81Group.overPickup', '262404', 'FreqPickup', 'Overfrequency Pickup', 1, 6, '', 1),
    ('ProtectionFreqV:uiTime81O', 2, '_81Group.overDelay', '262405', 'Delay', 'Overfrequency Time Delay', 1, 6, '', 1),
    ('ProtectionFreqV:uiAlarmConfig81O', 2, '_81Group.overAlarmConfig', '262406', 'List', 'Overfrequency Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('ProtectionFreqV:uiHysteresis81O', 2, '_81Group.overHysteresis', '262407', 'Percent', 'Overfrequency Hysteresis', 1, 6, '', 1),
    ('ProtectionFreqV:uiInhibit81', 2, '_81Group.inhibitVolts', '262408', 'InhibitVolts', 'Inhibit Volts', 1, 6, '', 1),
    ('ProtectionFreqV:uiAltFreqScaleFactor', 2, '_81Group.altFreqScaleFactor', '262409', 'Percent', 'Alternate Frequency Scale Factor', 1, 6, '', 1),
    -- 51 time overcurrent (_51View, _51Controller: the 18-curve table and the programmable curve P)
    ('_51View________:uiPickup3P', 2, '_51Group.pickup3P', '262656', 'Pickup51', '51 Pickup (3 Phase)', 1, 6, '', 1),
    ('_51View________:uiTimeDial3P', 2, '_51Group.timeDial3P', '262657', 'TimeDial', '51 Time Dial (3 Phase)', 1, 6, '', 1),
    ('_51View________:uiCurveIndex3P', 2, '_51Group.curve3P', '262658', 'List', '51 Curve (3 Phase)', 1, 6, 'CurveList', 1),
    ('_51View________:uiResetType3P', 2, '_51Group.resetType3P', '262659', 'List', '51 Reset (3 Phase)', 1, 6, 'ResetTypeList', 1),
    ('_51View________:uiAlmConfig3P', 2, '_51Group.alarmConfig3P', '262660', 'List', '51 Alarm Configuration (3 Phase)', 1, 6, 'AlarmConfigList', 1),
    ('_51View________:uiPickup1P', 2, '_51Group.pickup1P', '262661', 'Pickup51', '51 Pickup (1 Phase)', 1, 6, '', 1),
    ('_51View________:uiTimeDial1P', 2, '_51Group.timeDial1P', '262662', 'TimeDial', '51 Time Dial (1 Phase)', 1, 6, '', 1),
    ('_51View________:uiCurveIndex1P', 2, '_51Group.curve1P', '262663', 'List', '51 Curve (1 Phase)', 1, 6, 'CurveList', 1),
    ('_51View________:uiResetType1P', 2, '_51Group.resetType1P', '262664', 'List', '51 Reset (1 Phase)', 1, 6, 'ResetTypeList', 1),
    ('_51View________:uiAlmConfig1P', 2, '_51Group.alarmConfig1P', '262665', 'List', '51 Alarm Configuration (1 Phase)', 1, 6, 'AlarmConfigList', 1),
    ('_51View________:uiScaleFactor', 2, '_51Group.scaleFactor', '262666', 'Percent', '51 Scale Factor', 1, 6, '', 1),
    ('_51View________:uiAConstant', 2, '_51Group.constA', '262667', 'CurveConst', 'Curve Constant A', 1, 6, '', 1),
    ('_51View________:uiBConstant', 2, '_51Group.constB', '262668', 'CurveConst', 'Curve Constant B', 1, 6, '', 1),
    ('_51View________:uiCConstant', 2, '_51Group.constC', '262669', 'CurveConst', 'Curve Constant C', 1, 6, '', 1),
    ('_51View________:uiNConstant', 2, '_51Group.constN', '262670', 'CurveConst', 'Curve Constant N', 1, 6, '', 1),
    ('_51View________:uiRConstant', 2, '_51Group.constR', '262671', 'CurveConst', 'Curve Constant R', 1, 6, '', 1),
    ('_51View________:uiQConstant', 2, '_51Group.constQ', '262672', 'CurveConst', 'Curve Constant K', 1, 6, '', 1),
    -- Synchronizer (SyncSettingsView, SyncSettingsController)
    ('SyncSettingsVie:uiSyncTypeSelect', 2, 'syncGroup.syncType', '262912', 'List', 'Sync Type', 1, 6, 'SyncTypeList', 1),
    ('SyncSettingsVie:uiSyncSlipFreq', 2, 'syncGroup.slipFrequency', '262913', 'SlipFreq', 'Slip Frequency', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncBrkrCloseAngl', 2, 'syncGroup.breakerClosingAngle', '262914', 'Angle', 'Breaker Closing Angle', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncRegOffset', 2, 'syncGroup.regulationOffset', '262915', 'Percent', 'Regulation Offset', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncDly', 2, 'syncGroup.activationDelay', '262916', 'Delay', 'Sync Activation Delay', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncFailDly', 2, 'syncGroup.failDelay', '262917', 'Delay', 'Sync Fail Activation Delay', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncVoltageGain', 2, 'syncGroup.voltageGain', '262918', 'Gain', 'Voltage Gain', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncSpeedGain', 2, 'syncGroup.speedGain', '262919', 'Gain', 'Speed Gain', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncSlipFreqMin', 2, 'syncGroup.slipFrequencyMin', '262920', 'SlipFreq', 'Minimum Slip Frequency', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncSlipFreqMax', 2, 'syncGroup.slipFrequencyMax', '262921', 'SlipFreq', 'Maximum Slip Frequency', 1, 6, '', 1),
    -- Status bitmap (MeterStatus uiGrndDeltaOvride bit 6; MeterGeneratorController)
    ('MeterStatus____:uiGrndDeltaOvride', 5, 'statusGroup.statusLeds', '786474', 'Count', 'Status', 1, 0, '', 0),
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
    ('AppVersionList', '27'), ('HardwareVersionList', '3'),
    ('AppVersionInfo', '3.12.00.00.27'), ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9400200105'),
    ('AppBuildInfo', '2026-01-15'), ('SerialNum', 'H00000001'), ('ModelNum', 'DGC-2020'),
    ('LanguageModuleVersion', 'N/A'), ('LanguageModulePartNum', 'N/A'), ('StyleNum', 'DGC-2020-51ANNNSNN'),
    ('StyleNumber.StyleNumber', 'DGC-2020-51ANNNSNN'), ('StyleNumber.CT', '5'), ('StyleNumber.GenFrequency', '1'),
    ('StyleNumber.RelayOutputs', '0'), ('StyleNumber.RS485', '0'), ('StyleNumber.BatteryBackup', '0'), ('StyleNumber.Modem', '0'),
    ('StyleNumber.GenProtection', '0'), ('StyleNumber.AutoSync', '0'), ('StyleNumber.LcdHeater', '0'),
    ('systemActionGroup.unitNameData', 'GENSET'), ('systemGroup.systemUnits', '0'), ('systemGroup.batteryVoltage', '1'),
    ('systemGroup.pressureUnits', '1'), ('systemGroup.nfpaLevel', '0'), ('systemGroup.fuelLevelFunction', '1'),
    ('systemGroup.speedSignalSource', '0'), ('systemGroup.loadShedding', '0'), ('ecuConfigGroup.J1939startStopConfig2', '0'),
    ('ecuConfigGroup.ecuSupport', '0'), ('ecuConfigGroup.dtcSupport', '0'), ('canGroup.batteryCharger1Type', '0'),
    ('canGroup.batteryCharger2Type', '0'),
    ('ratedGroup.ratedVolts', '480'), ('ratedGroup.genVtPrimary', '480'), ('ratedGroup.genVtSecondary', '480'),
    ('ratedGroup.genCtPrimary', '500'), ('ratedGroup.busVtPrimary', '480'), ('ratedGroup.busVtSecondary', '480'),
    ('ratedGroup.genConnection', '8'), ('ratedGroup.ratedFrequency', '1'), ('ratedGroup.ratedKw', '400'),
    ('ratedGroup.ratedRpm', '1800'), ('ratedGroup.ratedPf', '0.8'), ('ratedGroup.busConnection', '1'),
    ('breakerGroup.genBreakerConfigured', '1'), ('breakerGroup.mainsBreakerConfigured', '0'),
    ('remoteGroup.lsmEnabled', '0'), ('remoteGroup.cemEnabled', '0'), ('remoteGroup.aemEnabled', '0'), ('lsmGroup.lsmInputType', '0'),
    ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.singleAC', '0'),
    ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.groundedDelta', '0'),
    ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.fuelLeakDetect', '0'),
    ('_81Group.underPickup', '58'), ('_81Group.underDelay', '10'), ('_81Group.underAlarmConfig', '0'), ('_81Group.underHysteresis', '1'),
    ('_81Group.overPickup', '62'), ('_81Group.overDelay', '10'), ('_81Group.overAlarmConfig', '0'), ('_81Group.overHysteresis', '1'),
    ('_81Group.inhibitVolts', '70'), ('_81Group.altFreqScaleFactor', '100'),
    ('_51Group.pickup3P', '0.9'), ('_51Group.timeDial3P', '1'), ('_51Group.curve3P', '0'), ('_51Group.resetType3P', '0'),
    ('_51Group.alarmConfig3P', '0'), ('_51Group.pickup1P', '0.9'), ('_51Group.timeDial1P', '1'), ('_51Group.curve1P', '0'),
    ('_51Group.resetType1P', '0'), ('_51Group.alarmConfig1P', '0'), ('_51Group.scaleFactor', '100'),
    ('_51Group.constA', '0.2663'), ('_51Group.constB', '0.03393'), ('_51Group.constC', '1'), ('_51Group.constN', '1.2969'),
    ('_51Group.constR', '0.5'), ('_51Group.constQ', '0.028'),
    ('syncGroup.syncType', '0'), ('syncGroup.slipFrequency', '0.1'), ('syncGroup.breakerClosingAngle', '10'),
    ('syncGroup.regulationOffset', '0'), ('syncGroup.activationDelay', '0.5'), ('syncGroup.failDelay', '30'),
    ('syncGroup.voltageGain', '1'), ('syncGroup.speedGain', '1'), ('syncGroup.slipFrequencyMin', '0.05'),
    ('syncGroup.slipFrequencyMax', '0.3'), ('statusGroup.statusLeds', '0'),
    ('EngineerPassword', 'ENG'), ('OEMPassword', 'OEM'), ('SettingsPassword', 'SET'), ('OperatorPassword', 'OP'),
    ('LogicSettings', ''), ('LogicSettingsPic', '');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
-- Also the values Domain reads from the live collection (style number, input functions, status bitmap).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '27'), ('HardwareVersionList', '3'),
    ('StyleNumber.StyleNumber', 'DGC-2020-51ANNNSNN'), ('statusGroup.statusLeds', '0'),
    ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.singleAC', '0'),
    ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.groundedDelta', '0'),
    ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.fuelLeakDetect', '0');

INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue) VALUES (0, '', 27);

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- ===================================================================================================
-- Settings explorer: a node for each screen (the plug-in's views and controllers, 017's, or generated)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'General Settings', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', 'StyleNumberController'),
    ('2', 'Generator Protection', '', ''),
    ('2.1', 'Frequency (81O/U)', 'ProtectionFreqView', 'ProtectFreqViewController'),
    ('2.2', 'Overcurrent (51)', '_51View', '_51Controller'),
    ('3', 'Breaker Management', '', ''),
    ('3.1', 'Synchronizer', 'SyncSettingsView', 'SyncSettingsController');

-- Metering explorer (the plug-in's own meter views)
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Summary', 'MeterSummary', 'MeterSummaryController'),
    ('2', 'Generator', 'MeterGenerator', 'MeterGeneratorController'),
    ('3', 'Power', 'MeterPower', 'MeterPowerController'),
    ('4', 'Engine', 'MeterEngine', 'MeterEngineController'),
    ('5', 'Status', 'MeterStatus', 'MeterStatusController'),
    ('6', 'Alarms', 'MeterAlarms', 'MeterAlarmsController'),
    ('7', 'Run Statistics', 'MeterRunStatistics', 'MeterRunStatisticsController'),
    ('8', 'Control', 'ControlView', 'ControlViewController');
