-- Device database of the DGC-2020 plug-in (ProgramData.DATABASE_FILENAME = DGC-2020.dat).
-- The build runs this text through sqlite3 into bin/Data/DGC-2020.dat (Directory.Build.targets), which the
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
-- Rows: the DGC-2020
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Hertz', 'Hz', 'Hz'), ('Seconds', 's', 's'),
    ('Percent', '%', '%'), ('Degrees', 'deg', 'deg'), ('Amps', 'A', 'A'), ('None', '', '');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('Hz', 'Hz'), ('s', 's'), ('%', '%'), ('deg', 'deg'), ('A', 'A');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute). A setting with a fractional step names
-- the metering's display range of its unit (MeterVolts ... MeterNumber): shown with up to 7 significant digits and the
-- decimals of its step, and the decimal point taken (FormatUtils "R7").
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', 'None', ''),
    ('Password', 'Password', 'String', '', '', '', 'None', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', 'None', ''),
    ('List', 'List', 'Byte', '0', '255', '1', 'None', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', 'None', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', 'None', ''),
    ('File', 'File', 'FileStream', '', '', '', 'None', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'None', ''),
    ('Bitmap', 'Bitmap', 'Byte', '0', '255', '1', 'None', ''),
    ('Voltage', 'Voltage', 'UINT16', '1', '64000', '1', 'Volts', ''),
    ('Ratio', 'Ratio', 'UINT16', '1', '64000', '1', 'None', ''),
    ('Power', 'Power', 'UINT32', '5', '9999', '1', 'None', ''),
    ('PF', 'PF', 'Single', '0.5', '1', '0.01', 'None', 'MeterNumber'),
    ('Rpm', 'Rpm', 'UINT16', '750', '3600', '1', 'None', ''),
    ('Delay', 'Delay', 'Single', '0', '30', '0.1', 'Seconds', 'MeterSeconds'),
    ('InhibitVolts', 'InhibitVolts', 'UINT16', '70', '576', '1', 'Volts', ''),
    ('Percent', 'Percent', 'UINT16', '0', '100', '1', 'Percent', ''),
    ('Angle', 'Angle', 'Single', '3', '20', '0.1', 'Degrees', 'MeterDegrees'),
    ('SlipFreq', 'SlipFreq', 'Single', '0.01', '0.5', '0.01', 'Hertz', 'MeterHertz'),
    ('Gain', 'Gain', 'Single', '0.001', '1000', '0.001', 'None', 'MeterNumber'),
    ('Pickup51', 'Pickup51', 'Single', '0.18', '1.18', '0.01', 'Amps', 'MeterAmps'),
    ('TimeDial', 'TimeDial', 'Single', '0', '30', '0.1', 'None', 'MeterNumber'),
    ('CurveConst', 'CurveConst', 'Single', '0', '600', '0.00001', 'None', 'MeterNumber'), -- the S1 curve's B is 0.03393
    ('ScaleFactor', 'ScaleFactor', 'Single', '0', '3', '0.001', 'None', 'MeterNumber'),
    ('Pickup59', 'Pickup59', 'UINT16', '70', '576', '1', 'Volts', ''),
    -- A power factor as the device holds it: 200 is 1.00, 180 is 0.80 lagging, 220 is 0.80 leading (AvrBiasController.DoPFConversion).
    ('PfBias', 'PfBias', 'UINT16', '160', '240', '1', 'None', ''),
    ('Address', 'Address', 'Byte', '0', '253', '1', 'None', ''),
    ('LongDelay', 'LongDelay', 'UINT16', '0', '1800', '1', 'Seconds', ''),
    ('Rings', 'Rings', 'Byte', '1', '9', '1', 'None', '');
-- Metered values: shown in their unit with up to 7 significant digits (BaslerMeterValue needs a display range).
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MeterVolts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Volts'),
    ('MeterHertz', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Hertz'),
    ('MeterSeconds', 'R7', '0', 1, '4294967295', 1, 0, 'R7', 'R7', 'Seconds');
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit) VALUES
    ('MeterVolts', 'MeterVolts', 'Single', 'MeterVolts', 'Volts'),
    ('MeterHertz', 'MeterHertz', 'Single', 'MeterHertz', 'Hertz'),
    ('MeterSeconds', 'MeterSeconds', 'UINT32', 'MeterSeconds', 'Seconds');

-- Attributes with one range per option (ConfigurationMembership = an AppConfigOptions value, as ElementAttributesHelper
-- picks it): the 81 pickups per generator frequency style, in ProtectFreqViewController.OverFreqRanges order; the 51
-- pickup per CT style; the 51 time dial for curve F (fixed) and the others.
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('FrequencyPU', 'FrequencyPU400', 'Single', '400Hz', '360', '440', '0.1', 'Hertz', 'MeterHertz'),
    ('FrequencyPU', 'FrequencyPU5060', 'Single', '50Hz:60Hz', '45', '66', '0.1', 'Hertz', 'MeterHertz'),
    ('51_Pickup', '51_Pickup1A', 'Single', '1A', '0.18', '1.18', '0.01', 'Amps', 'MeterAmps'),
    ('51_Pickup', '51_Pickup5A', 'Single', '5A', '0.9', '7.75', '0.01', 'Amps', 'MeterAmps'),
    ('51_TimeDial', '51_TimeDialF', 'Single', 'F', '0', '1', '0.1', 'None', 'MeterNumber'),
    ('51_TimeDial', '51_TimeDialNF', 'Single', 'NF', '0', '30', '0.1', 'None', 'MeterNumber'),
    ('CrankSettingsDisconnectPres', 'CrankDiscPresBar', 'Single', 'ConfigProtectBar', '0.1', '10', '0.1', 'None', 'MeterNumber'),
    ('CrankSettingsDisconnectPres', 'CrankDiscPreskPa', 'Single', 'ConfigProtectkPa', '10', '1000', '1', 'None', ''),
    ('CrankSettingsDisconnectPres', 'CrankDiscPresPSI', 'Single', 'ConfigProtectPSI', '1', '150', '1', 'None', '');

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
    ('CurveList', 0, '', '0', 'S1'), ('CurveList', 1, '', '1', 'S2'), ('CurveList', 2, '', '2', 'L1'), ('CurveList', 3, '', '3', 'L2'), ('CurveList', 4, '', '4', 'D'), ('CurveList', 5, '', '5', 'M'),
    ('CurveList', 6, '', '6', 'I1'), ('CurveList', 7, '', '7', 'I2'), ('CurveList', 8, '', '8', 'V1'), ('CurveList', 9, '', '9', 'V2'), ('CurveList', 10, '', '10', 'E1'), ('CurveList', 11, '', '11', 'E2'),
    ('CurveList', 12, '', '12', 'A'), ('CurveList', 13, '', '13', 'B'), ('CurveList', 14, '', '14', 'C'), ('CurveList', 15, '', '15', 'G'), ('CurveList', 16, '', '16', 'F'), ('CurveList', 17, '', '17', 'P'),
    ('ResetTypeList', 0, '', '0', 'Instantaneous'), ('ResetTypeList', 1, '', '1', 'Integrating'),
    ('SyncTypeList', 0, '', '0', 'Anticipatory'), ('SyncTypeList', 1, '', '1', 'Phase Lock Loop'),
    ('DisplayPhaseList', 0, '', '0', 'Single Phase'), ('DisplayPhaseList', 1, '', '1', '3 Phase'),
    ('BiasOutputTypeList', 0, '', '0', 'Contact'), ('BiasOutputTypeList', 1, '', '1', 'Analog'),
    ('BiasContactTypeList', 0, '', '0', 'Continuous'), ('BiasContactTypeList', 1, '', '1', 'Proportional'),
    ('TrimSourceList', 0, '', '0', 'Rated'), ('TrimSourceList', 1, '', '1', 'Voltage Input'),
    ('BiasSourceList', 0, '', '0', 'None'), ('BiasSourceList', 1, '', '1', 'LSM'), ('BiasSourceList', 2, '', '2', 'AEM'),
    ('BreakerContactList', 0, '', '0', 'Pulse'), ('BreakerContactList', 1, '', '1', 'Continuous'),
    ('SpnFormatList', 0, '', '0', 'Version 1'), ('SpnFormatList', 1, '', '1', 'Version 2'),
    ('SourceList', 0, '', '0', 'Sender'), ('SourceList', 1, '', '1', 'ECU'),
    ('BatteryChargerTypeList', 0, '', '0', 'None'), ('BatteryChargerTypeList', 1, '', '1', 'Standard'), ('BatteryChargerTypeList', 2, '', '2', 'SENS'),
    ('CemOutputsList', 0, '', '0', '18 Outputs'), ('CemOutputsList', 1, '', '1', '24 Outputs'),
    ('CrankStyleList', 0, '', '0', 'Cycle'), ('CrankStyleList', 1, '', '1', 'Continuous'),
    ('TransferTypeList', 0, '', '0', 'Open Transition'), ('TransferTypeList', 1, '', '1', 'Closed Transition'),
    ('BaudRateList', 0, '', '0', '1200'), ('BaudRateList', 1, '', '1', '2400'), ('BaudRateList', 2, '', '2', '4800'), ('BaudRateList', 3, '', '3', '9600'),
    ('ParityList', 0, '', '0', 'None'), ('ParityList', 1, '', '1', 'Odd'), ('ParityList', 2, '', '2', 'Even'),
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
    ('StyleNum', 2, 'StyleNum', '13369382', 'Text', 'Style Number', 1, 0, '', 0),
    -- Remote modules (AppRules.InitializeLSM/CEM/AEMStructure): the rest of each module's device info, and the
    -- shared alarms bitmap whose bits 0, 1, 2 are set while the LSM, CEM, AEM communicate (CC 9 on)
    ('lsmInfo.AppBuild', 2, 'lsmInfo.AppBuild', '2147549218', 'Text', 'LSM AppBuild', 1, 0, '', 0),
    ('lsmInfo.SerialNum', 2, 'lsmInfo.SerialNum', '2147549222', 'Text', 'LSM SerialNum', 1, 0, '', 0),
    ('lsmInfo.AppPartNum', 2, 'lsmInfo.AppPartNum', '2147549219', 'Text', 'LSM AppPartNum', 1, 0, '', 0),
    ('lsmInfo.ModelNum', 2, 'lsmInfo.ModelNum', '2147549216', 'Text', 'LSM ModelNum', 1, 0, '', 0),
    ('cemInfo.AppBuild', 2, 'cemInfo.AppBuild', '13369364', 'Text', 'CEM AppBuild', 1, 0, '', 0),
    ('cemInfo.SerialNum', 2, 'cemInfo.SerialNum', '13369365', 'Text', 'CEM SerialNum', 1, 0, '', 0),
    ('cemInfo.AppPartNum', 2, 'cemInfo.AppPartNum', '13369363', 'Text', 'CEM AppPartNum', 1, 0, '', 0),
    ('cemInfo.ModelNum', 2, 'cemInfo.ModelNum', '13369366', 'Text', 'CEM ModelNum', 1, 0, '', 0),
    ('aemInfo.AppBuild', 2, 'aemInfo.AppBuild', '13369372', 'Text', 'AEM AppBuild', 1, 0, '', 0),
    ('aemInfo.SerialNum', 2, 'aemInfo.SerialNum', '13369373', 'Text', 'AEM SerialNum', 1, 0, '', 0),
    ('aemInfo.AppPartNum', 2, 'aemInfo.AppPartNum', '13369371', 'Text', 'AEM AppPartNum', 1, 0, '', 0),
    ('aemInfo.ModelNum', 2, 'aemInfo.ModelNum', '13369374', 'Text', 'AEM ModelNum', 1, 0, '', 0),
    ('RMConnected', 5, 'RMConnected', '983084', 'Bitmap', 'Remote Module Communication', 1, 0, '', 0),
    -- Language module keys of a firmware upload (BaslerIXSATROMainLibrary FirmwareManagerKeys, CC above 1: Domain.UseLanguageInfo)
    ('ActiveGraphicsModule', 0, 'ActiveGraphicsModule', '13369355', 'List', 'Active Graphics Module', 1, 6, '', 0),
    ('Language1', 0, 'Language1', '13369356', 'List', 'Language 1', 1, 6, '', 0),
    ('DefaultGraphicsModuleLoad', 0, 'DefaultGraphicsModuleLoad', '13369357', 'Command', 'Default Graphics Module Load', 0, 6, '', 0),
    ('LanguageCompatibilityVer', 0, 'LanguageCompatibilityVer', '13369358', 'Text', 'Language Compatibility Version', 1, 0, '', 0),
    -- Font module (read with the device info from CC 25 on, Domain.UseFontInfo)
    ('FontModuleVersion', 2, 'FontModuleVersion', '13369353', 'Text', 'Font Version', 1, 0, '', 0),
    ('FontModulePartNum', 2, 'FontModulePartNum', '13369354', 'Text', 'Font Part Number', 1, 0, '', 0),
    -- Style number: the whole number and its parts (file, with the StyleChart lists; Domain.UpdateStyleParts)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.CT;0+', 1, 'StyleNumber.CT', '', 'List', 'Current Sensing Input', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.GenFrequency;0+', 1, 'StyleNumber.GenFrequency', '', 'List', 'Generator Frequency', 1, 1, 'StyleNumber.GenFrequency', 0),
    ('StyleNumber.RelayOutputs', 1, 'StyleNumber.RelayOutputs', '', 'List', 'Output Contacts', 1, 1, 'StyleNumber.RelayOutputs', 0),
    ('StyleNumber.RS485', 1, 'StyleNumber.RS485', '', 'List', 'Internal RS-485 Port', 1, 1, 'StyleNumber.RS485', 0),
    ('StyleNumber.BatteryBackup', 1, 'StyleNumber.BatteryBackup', '', 'List', 'Battery Backup for RTC', 1, 1, 'StyleNumber.BatteryBackup', 0),
    ('StyleNumber.Modem', 1, 'StyleNumber.Modem', '', 'List', 'Internal Dial-out Modem', 1, 1, 'StyleNumber.Modem', 0),
    ('StyleNumber.GenProtection', 1, 'StyleNumber.GenProtection', '', 'List', 'Generator Protection', 1, 1, 'StyleNumber.GenProtection', 0),
    ('StyleNumber.AutoSync', 1, 'StyleNumber.AutoSync', '', 'List', 'Automatic Synchronizer', 1, 1, 'StyleNumber.AutoSync', 0),
    ('StyleNumber.LcdHeater', 1, 'StyleNumber.LcdHeater', '', 'List', 'LCD Heater', 1, 1, 'StyleNumber.LcdHeater', 0),
    -- Labels and units (Domain.DeviceIDSettingName, SystemUnits, IsDraleriaSpeedCommandSwitchEnabled)
    ('systemActionGroup.unitNameData', 2, 'systemActionGroup.unitNameData', '458880', 'Text', 'Device ID', 1, 6, '', 1),
    ('SystemSettingsV:SystemUnits', 2, 'systemGroup.systemUnits', '458755', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemSettingsV:BattVolt', 2, 'systemGroup.batteryVoltage', '458756', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettingsV:PressureUnits', 2, 'systemGroup.pressureUnits', '458836', 'List', 'Metric Pressure Units', 1, 6, 'PressureUnitsList', 1),
    ('SystemSettingsV:NfpaLevel', 2, 'systemGroup.nfpaLevel', '458791', 'List', 'NFPA Level', 1, 6, 'NfpaLevelList', 1),
    ('SystemSettingsV:FuelLevelFunction', 2, 'systemGroup.fuelLevelFunction', '458788', 'List', 'Fuel Level Function', 1, 6, 'OnOffList', 1),
    ('SystemSettingsV:SpeedSource', 2, 'systemGroup.speedSignalSource', '458790', 'List', 'Speed Signal Source', 1, 6, 'SpeedSourceList', 1),
    ('SystemSettingsV:AutoConfigMode', 2, 'systemGroup.loadShedding', '458822', 'OnOff', 'Auto Config Detection', 1, 6, 'OnOffList', 1),
    ('ecuConfigGroup.J1939startStopConfig2', 2, 'ecuConfigGroup.J1939startStopConfig2', '917516', 'List', 'J1939 Start Stop', 1, 6, '', 1),
    -- Rated data (RatedDataController, PerUnitConversionHelper)
    ('RatedDataView__:VoltsRated', 2, 'ratedGroup.ratedVolts', '458753', 'Voltage', 'Rated Volts', 1, 6, '', 1),
    ('SensingTransfor:VtPrimary', 2, 'ratedGroup.genVtPrimary', '458771', 'Voltage', 'Gen VT Primary', 1, 6, '', 1),
    ('SensingTransfor:VtSecondary', 2, 'ratedGroup.genVtSecondary', '458772', 'Voltage', 'Gen VT Secondary', 1, 6, '', 1),
    ('SensingTransfor:CtPrimary', 2, 'ratedGroup.genCtPrimary', '458773', 'Ratio', 'Gen CT Primary', 1, 6, '', 1),
    ('SensingTransfor:BusVtPrimary', 2, 'ratedGroup.busVtPrimary', '458774', 'Voltage', 'Bus VT Primary', 1, 6, '', 1),
    ('SensingTransfor:BusVtSecondary', 2, 'ratedGroup.busVtSecondary', '458775', 'Voltage', 'Bus VT Secondary', 1, 6, '', 1),
    ('RatedDataView__:GenConnection', 2, 'ratedGroup.genConnection', '458782', 'List', 'Generator Connection', 1, 6, 'GenConnectionList', 1),
    ('RatedDataView__:FreqRated', 2, 'ratedGroup.ratedFrequency', '458783', 'List', 'Rated Frequency', 1, 6, 'RatedFrequencyList', 1),
    ('RatedDataView__:KwRated', 2, 'ratedGroup.ratedKw', '458784', 'Power', 'Rated kW', 1, 6, '', 1),
    ('RatedDataView__:RpmRated', 2, 'ratedGroup.ratedRpm', '458785', 'Rpm', 'Rated RPM', 1, 6, '', 1),
    ('RatedDataView__:PfRated', 2, 'ratedGroup.ratedPf', '458816', 'PF', 'Rated PF', 1, 6, '', 1),
    ('RatedDataView__:BusConnection', 2, 'ratedGroup.busConnection', '458844', 'List', 'Bus Connection', 1, 6, '', 1),
    -- Breakers, modules (Domain.GenBreakerConfigured, MainsBreakerConfigured, LoadSharingEnabled, CemEnabled, AemEnabled, LsmInput)
    ('lsmGroup.lsmInputType', 2, 'lsmGroup.lsmInputType', '8716288', 'List', 'LSM Input Type', 1, 6, '', 1),
    -- Input functions (Domain input properties: the programmable input a function is assigned to)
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
    -- 51 time overcurrent (_51View, _51Controller: the 18-curve table and the programmable curve P)
    -- Synchronizer (SyncSettingsView, SyncSettingsController)
    -- Generator metering (MeterGenerator; live values from the metering punts)
    ('MeterGenerator_:uiVab', 5, 'genMeterGroup.vab', '786433', 'MeterVolts', 'Gen VAB', 1, 0, '', 0),
    ('MeterGenerator_:uiVbc', 5, 'genMeterGroup.vbc', '786434', 'MeterVolts', 'Gen VBC', 1, 0, '', 0),
    ('MeterGenerator_:uiVca', 5, 'genMeterGroup.vca', '786435', 'MeterVolts', 'Gen VCA', 1, 0, '', 0),
    ('MeterGenerator_:uiGenFreq', 5, 'genMeterGroup.frequency', '786436', 'MeterHertz', 'Gen Frequency', 1, 0, '', 0),
    -- Status bitmap (MeterStatus uiGrndDeltaOvride bit 6; MeterGeneratorController)
    ('MeterStatus____:uiGrndDeltaOvride', 5, 'statusGroup.statusLeds', '786474', 'Count', 'Status', 1, 0, '', 0),
    -- Security (AppSecurity keys from AppCommonKeys)
    ('EngineerPassword', 4, 'EngineerPassword', '39321602', 'Password', 'Engineer Password', 7, 7, '', 0),
    ('OEMPassword', 4, 'OEMPassword', '39321603', 'Password', 'OEM Password', 6, 6, '', 0),
    ('SettingsPassword', 4, 'SettingsPassword', '39321604', 'Password', 'Settings Password', 6, 6, '', 0),
    ('OperatorPassword', 4, 'OperatorPassword', '39321605', 'Password', 'Operator Password', 6, 6, '', 0),
    -- Logic (PLC code and picture as file keys)
    ('LogicSettings', 0, 'LogicSettings', '34603009', 'File', 'Logic', 1, 6, '', 0),
    ('LogicSettingsPic', 0, 'LogicSettingsPic', '34603010', 'File', 'Logic Picture', 1, 6, '', 0),
    -- Command keys (BaslerIXSATROMainLibrary CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0);

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('StyleNum', 'DGC-2020-51ANNNEAN'), ('FontModuleVersion', 'N/A'), ('FontModulePartNum', 'N/A'),
    ('lsmInfo.AppBuild', 'YYYY-MM-DD'), ('lsmInfo.SerialNum', '---------'), ('lsmInfo.AppPartNum', '----------'), ('lsmInfo.ModelNum', '-------'), ('cemInfo.AppBuild', 'YYYY-MM-DD'), ('cemInfo.SerialNum', '---------'), ('cemInfo.AppPartNum', '----------'), ('cemInfo.ModelNum', '-------'), ('aemInfo.AppBuild', 'YYYY-MM-DD'), ('aemInfo.SerialNum', '---------'), ('aemInfo.AppPartNum', '----------'), ('aemInfo.ModelNum', '-------'), ('RMConnected', '0'),
    ('StyleNumber.StyleNumber', 'DGC-2020-51ANNNEAN'), ('StyleNumber.CT', '5'), ('StyleNumber.GenFrequency', '1'),
    ('StyleNumber.RelayOutputs', '0'), ('StyleNumber.RS485', '0'), ('StyleNumber.BatteryBackup', '0'), ('StyleNumber.Modem', '0'),
    ('StyleNumber.GenProtection', '1'), ('StyleNumber.AutoSync', '1'), ('StyleNumber.LcdHeater', '0'),
    ('systemActionGroup.unitNameData', 'GENSET'), ('systemGroup.systemUnits', '0'), ('systemGroup.batteryVoltage', '1'),
    ('systemGroup.pressureUnits', '1'), ('systemGroup.nfpaLevel', '0'), ('systemGroup.fuelLevelFunction', '1'),
    ('systemGroup.speedSignalSource', '0'), ('systemGroup.loadShedding', '0'), ('ecuConfigGroup.J1939startStopConfig2', '0'),
    ('ratedGroup.ratedVolts', '480'), ('ratedGroup.genVtPrimary', '480'), ('ratedGroup.genVtSecondary', '480'),
    ('ratedGroup.genCtPrimary', '500'), ('ratedGroup.busVtPrimary', '480'), ('ratedGroup.busVtSecondary', '480'),
    ('ratedGroup.genConnection', '8'), ('ratedGroup.ratedFrequency', '1'), ('ratedGroup.ratedKw', '400'),
    ('ratedGroup.ratedRpm', '1800'), ('ratedGroup.ratedPf', '0.8'), ('ratedGroup.busConnection', '1'),
    ('lsmGroup.lsmInputType', '0'),
    ('_81Group.underPickup', '58'), ('_81Group.underDelay', '10'), ('_81Group.underAlarmConfig', '0'), ('_81Group.underHysteresis', '1'),
    ('_81Group.overPickup', '62'), ('_81Group.overDelay', '10'), ('_81Group.overAlarmConfig', '0'), ('_81Group.overHysteresis', '1'),
    ('_81Group.inhibitVolts', '70'), ('_81Group.altFreqScaleFactor', '100'),
    ('statusGroup.statusLeds', '0'),
    ('EngineerPassword', 'ENG'), ('OEMPassword', 'OEM'), ('SettingsPassword', 'SET'), ('OperatorPassword', 'OP'),
    -- The device's logic picture until one is uploaded: the text DEFAULT (as the device stand-in's file key holds it).
    ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54');

-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('AppVersionInfo', '', 1, '0+'),
    ('BootVersionInfo', '', 1, '0+'), ('AppBuildInfo', '', 1, '0+'), ('SerialNum', '', 1, '0+'), ('AppPartNum', '', 1, '0+'),
    ('LanguageModuleVersion', '', 1, '0+'), ('LanguageModulePartNum', '', 1, '0+');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
-- Also the values Domain reads from the live collection (style number, input functions, status bitmap).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '27'), ('HardwareVersionList', '3'),
    ('genMeterGroup.vab', '0'), ('genMeterGroup.vbc', '0'), ('genMeterGroup.vca', '0'), ('genMeterGroup.frequency', '0'),
    ('StyleNumber.StyleNumber', 'DGC-2020-51ANNNEAN'), ('statusGroup.statusLeds', '0'),
    ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.singleAC', '0'),
    ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.groundedDelta', '0'),
    ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.fuelLeakDetect', '0');

-- A new file's logic: an empty diagram as the logic designer stores it (zlib-compressed XML: <LogicGraph
-- Device="DGC-2020 Logic" Version="VER=08" PLCVerification="NA" LastPartID="-1" LastOutputID="0" />).
-- Its logic version is the one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (27 -> 21), and its
-- application option the hardware version 3's (Domain.ApplicationOption: 'I'), else the designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, PLCCodeApplicationOption, LogicPicFile) VALUES (0, '', 21, 'I',
    X'78DAB3F1C94FCF4C762F4A2CC85070492DCB4C4EB555727177D6353230325000CB292984A5161567E6E7D92A85B906D91A58282904F83803C532D33293134BC0127E8E4A0A3E89C525018945259E2EB64ABA8610BE7F6949412958C4404941DF0E00623021AD');

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- ===================================================================================================
-- Generated screens (BaslerIXSATROAutoGenLibrary): each view, its controls (the names its controller uses), their settings and defaults
-- ===================================================================================================
-- DeviceInfoView (DeviceInfoController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DeviceInfoView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('DeviceInfoView', 'Main', 'GroupBox', 0, 'DGC-2020', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainAppVersion', 'ReadOnlyTextBox', 1, 'Application Version', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainBootVersion', 'ReadOnlyTextBox', 2, 'Boot Code Version', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainPartNum', 'ReadOnlyTextBox', 3, 'Part Number', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainBuildDate', 'ReadOnlyTextBox', 4, 'Application Build Date', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainSerialNum', 'ReadOnlyTextBox', 5, 'Serial Number', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainModelNum', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainLanguageVersion', 'ReadOnlyTextBox', 7, 'Language Version', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainLanguagePartNum', 'ReadOnlyTextBox', 8, 'Language Part Number', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainAppVersionList', 'ComboBox', 9, 'Version Number Info', -1, 'M', ''),
    ('DeviceInfoView', 'Main.MainHardwareVersionList', 'ComboBox', 10, 'Hardware Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules', 'GroupBox', 11, 'Remote Modules', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.LsmAppVersion', 'ReadOnlyTextBox', 12, 'LSM Application Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.LsmBootVersion', 'ReadOnlyTextBox', 13, 'LSM Boot Code Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.CemAppVersion', 'ReadOnlyTextBox', 14, 'CEM Application Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.CemBootVersion', 'ReadOnlyTextBox', 15, 'CEM Boot Code Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.AemAppVersion', 'ReadOnlyTextBox', 16, 'AEM Application Version', -1, 'M', ''),
    ('DeviceInfoView', 'Modules.AemBootVersion', 'ReadOnlyTextBox', 17, 'AEM Boot Code Version', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DeviceInfoView_:MainAppVersion', 2, 'AppVersionInfo', '13369345', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainBootVersion', 2, 'BootVersionInfo', '13369346', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainPartNum', 2, 'AppPartNum', '13369347', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainBuildDate', 2, 'AppBuildInfo', '13369348', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:MainSerialNum', 2, 'SerialNum', '13369349', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainModelNum', 2, 'ModelNum', '13369350', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainLanguageVersion', 2, 'LanguageModuleVersion', '13369351', 'Text', 'Language Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainLanguagePartNum', 2, 'LanguageModulePartNum', '13369352', 'Text', 'Language Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainAppVersionList', 1, 'AppVersionList', '', 'List', 'Version Number Info', 1, 6, 'AppVersionList', 1),
    ('DeviceInfoView_:MainHardwareVersionList', 1, 'HardwareVersionList', '', 'List', 'Hardware Version', 1, 6, 'HardwareVersionList', 1),
    ('DeviceInfoView_:LsmAppVersion', 2, 'deviceInfoGroup.LsmAppVersion', '2147549220', 'Text', 'LSM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:LsmBootVersion', 2, 'deviceInfoGroup.LsmBootVersion', '2147549221', 'Text', 'LSM Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:CemAppVersion', 2, 'deviceInfoGroup.CemAppVersion', '13369361', 'Text', 'CEM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:CemBootVersion', 2, 'deviceInfoGroup.CemBootVersion', '13369362', 'Text', 'CEM Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:AemAppVersion', 2, 'deviceInfoGroup.AemAppVersion', '13369369', 'Text', 'AEM Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:AemBootVersion', 2, 'deviceInfoGroup.AemBootVersion', '13369370', 'Text', 'AEM Boot Code Version', 1, 0, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AppVersionInfo', '3.12.00.00.27'), ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9400200105'), ('AppBuildInfo', '2026-01-15'), ('SerialNum', 'H00000001'), ('ModelNum', 'DGC-2020'), ('LanguageModuleVersion', 'N/A'), ('LanguageModulePartNum', 'N/A'), ('AppVersionList', '27'), ('HardwareVersionList', '3'), ('deviceInfoGroup.LsmAppVersion', '-.--.--'), ('deviceInfoGroup.LsmBootVersion', '-.--.--'), ('deviceInfoGroup.CemAppVersion', '-.--.--'), ('deviceInfoGroup.CemBootVersion', '-.--.--'), ('deviceInfoGroup.AemAppVersion', '-.--.--'), ('deviceInfoGroup.AemBootVersion', '-.--.--');

-- _51View (_51Controller)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_51View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_51View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_51View', 'ThreePhase.3PPickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_51View', 'ThreePhase.3PTimeDial', 'NumericTextBox', 2, 'Time Dial', -1, 'M', ''),
    ('_51View', 'ThreePhase.3PCurve', 'ComboBox', 3, 'Curve', -1, 'M', ''),
    ('_51View', 'ThreePhase.3PAlarmConfig', 'ComboBox', 4, 'Alarm Configuration', -1, 'M', ''),
    ('_51View', 'SinglePhase', 'GroupBox', 5, 'Single Phase', -1, 'M', ''),
    ('_51View', 'SinglePhase.1PPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M', ''),
    ('_51View', 'SinglePhase.1PTimeDial', 'NumericTextBox', 7, 'Time Dial', -1, 'M', ''),
    ('_51View', 'SinglePhase.1PCurve', 'ComboBox', 8, 'Curve', -1, 'M', ''),
    ('_51View', 'SinglePhase.1PAlarmConfig', 'ComboBox', 9, 'Alarm Configuration', -1, 'M', ''),
    ('_51View', 'ScaleFactor', 'NumericTextBox', 10, 'Low Line Scale Factor', -1, 'M', ''),
    ('_51View', 'PCurveGroup', 'GroupBox', 11, 'Programmable Curve Constants', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupAConstant', 'NumericTextBox', 12, 'A', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupBConstant', 'NumericTextBox', 13, 'B', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupCConstant', 'NumericTextBox', 14, 'C', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupNConstant', 'NumericTextBox', 15, 'N', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupRConstant', 'NumericTextBox', 16, 'R', -1, 'M', ''),
    ('_51View', 'PCurveGroup.PCurveGroupQConstant', 'NumericTextBox', 17, 'Q', -1, 'M', ''),
    ('_51View', 'Display', 'GroupBox', 18, 'Curve Display', -1, 'M', ''),
    ('_51View', 'Display.DisplayDisable', 'RadioControl', 19, 'Single Phase', -1, 'M', 'Index=0'),
    ('_51View', 'Display.DisplayEnable', 'RadioControl', 20, '3 Phase', -1, 'M', 'Index=1'),
    ('_51View', 'ZedGraph', 'ZedGraph', 21, '', -1, 'M', 'Width=420, Height=320');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_51View________1:3PPickup', 2, '_51Group.3PPickup', '655370', '51_Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________1:3PTimeDial', 2, '_51Group.3PTimeDial', '655362', '51_TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________1:3PCurve', 2, '_51Group.3PCurve', '655371', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________1:3PAlarmConfig', 2, '_51Group.3PAlarmConfig', '655372', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_51View________1:1PPickup', 2, '_51Group.1PPickup', '655373', '51_Pickup', 'Pickup', 1, 6, '', 1),
    ('_51View________1:1PTimeDial', 2, '_51Group.1PTimeDial', '655366', '51_TimeDial', 'Time Dial', 1, 6, '', 1),
    ('_51View________1:1PCurve', 2, '_51Group.1PCurve', '655374', 'List', 'Curve', 1, 6, 'CurveList', 1),
    ('_51View________1:1PAlarmConfig', 2, '_51Group.1PAlarmConfig', '655375', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_51View________1:ScaleFactor', 2, '_51Group.ScaleFactor', '655376', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1),
    ('_51View________1:PCurveGroupAConstant', 2, '_51Group.PCurveGroupAConstant', '655377', 'CurveConst', 'A', 1, 6, '', 1),
    ('_51View________1:PCurveGroupBConstant', 2, '_51Group.PCurveGroupBConstant', '655378', 'CurveConst', 'B', 1, 6, '', 1),
    ('_51View________1:PCurveGroupCConstant', 2, '_51Group.PCurveGroupCConstant', '655379', 'CurveConst', 'C', 1, 6, '', 1),
    ('_51View________1:PCurveGroupNConstant', 2, '_51Group.PCurveGroupNConstant', '655380', 'CurveConst', 'N', 1, 6, '', 1),
    ('_51View________1:PCurveGroupRConstant', 2, '_51Group.PCurveGroupRConstant', '655381', 'CurveConst', 'R', 1, 6, '', 1),
    ('_51View________1:PCurveGroupQConstant', 2, '_51Group.PCurveGroupQConstant', '655382', 'CurveConst', 'Q', 1, 6, '', 1),
    ('_51View________1:Display', 1, '_51Group.Display', '', 'List', 'Curve Display', 1, 6, 'DisplayPhaseList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_51Group.3PPickup', '0.9'), ('_51Group.3PTimeDial', '1'), ('_51Group.3PCurve', '0'), ('_51Group.3PAlarmConfig', '0'), ('_51Group.1PPickup', '0.9'), ('_51Group.1PTimeDial', '1'), ('_51Group.1PCurve', '0'), ('_51Group.1PAlarmConfig', '0'), ('_51Group.ScaleFactor', '1'), ('_51Group.PCurveGroupAConstant', '0.2663'), ('_51Group.PCurveGroupBConstant', '0.03393'), ('_51Group.PCurveGroupCConstant', '1'), ('_51Group.PCurveGroupNConstant', '1.2969'), ('_51Group.PCurveGroupRConstant', '0.5'), ('_51Group.PCurveGroupQConstant', '1'), ('_51Group.Display', '1');

-- _59View (_59Controller)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_59View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhasePickup', 'NumericTextBoxwAltView', 1, 'Pickup', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhaseDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_59View', 'ThreePhase.ThreePhaseAlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', ''),
    ('_59View', 'SinglePhase', 'GroupBox', 4, 'Single Phase', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhasePickup', 'NumericTextBoxwAltView', 5, 'Pickup', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhaseDelay', 'NumericTextBox', 6, 'Time Delay', -1, 'M', ''),
    ('_59View', 'SinglePhase.SinglePhaseAlarmConfig', 'ComboBox', 7, 'Alarm Configuration', -1, 'M', ''),
    ('_59View', 'ScaleFactorScaleFactor', 'NumericTextBox', 8, 'Low Line Scale Factor', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________:ThreePhasePickup', 2, '_59Group.ThreePhasePickup', '262656', 'Pickup59', 'Pickup', 1, 6, '', 1),
    ('_59View________:ThreePhaseDelay', 2, '_59Group.ThreePhaseDelay', '262657', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_59View________:ThreePhaseAlarmConfig', 2, '_59Group.ThreePhaseAlarmConfig', '262658', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:SinglePhasePickup', 2, '_59Group.SinglePhasePickup', '262659', 'Pickup59', 'Pickup', 1, 6, '', 1),
    ('_59View________:SinglePhaseDelay', 2, '_59Group.SinglePhaseDelay', '262660', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_59View________:SinglePhaseAlarmConfig', 2, '_59Group.SinglePhaseAlarmConfig', '262661', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:ScaleFactorScaleFactor', 2, '_59Group.ScaleFactorScaleFactor', '262662', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_59Group.ThreePhasePickup', '528'), ('_59Group.ThreePhaseDelay', '2'), ('_59Group.ThreePhaseAlarmConfig', '0'), ('_59Group.SinglePhasePickup', '528'), ('_59Group.SinglePhaseDelay', '2'), ('_59Group.SinglePhaseAlarmConfig', '0'), ('_59Group.ScaleFactorScaleFactor', '1');

-- SyncView (SyncSettingsController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SyncView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('SyncView', 'Sync', 'GroupBox', 0, 'Synchronizer', -1, 'M', ''),
    ('SyncView', 'Sync.SyncType', 'ComboBox', 1, 'Sync Type', -1, 'M', ''),
    ('SyncView', 'Sync.SlipFreq', 'NumericTextBox', 2, 'Slip Frequency', -1, 'M', ''),
    ('SyncView', 'Sync.MinSlip', 'NumericTextBox', 3, 'Minimum Slip Frequency', -1, 'M', ''),
    ('SyncView', 'Sync.MaxSlip', 'NumericTextBox', 4, 'Maximum Slip Frequency', -1, 'M', ''),
    ('SyncView', 'Sync.ClosingAngle', 'NumericTextBox', 5, 'Breaker Closing Angle', -1, 'M', ''),
    ('SyncView', 'Sync.RegOffset', 'NumericTextBox', 6, 'Regulation Offset', -1, 'M', ''),
    ('SyncView', 'Sync.ActivationDelay', 'NumericTextBox', 7, 'Sync Activation Delay', -1, 'M', ''),
    ('SyncView', 'Sync.FailDelay', 'NumericTextBox', 8, 'Sync Fail Activation Delay', -1, 'M', ''),
    ('SyncView', 'Sync.VoltageGain', 'NumericTextBox', 9, 'Voltage Gain', -1, 'M', ''),
    ('SyncView', 'Sync.SpeedGain', 'NumericTextBox', 10, 'Speed Gain', -1, 'M', ''),
    ('SyncView', 'Sync.FgenGrtrFbus', 'CheckBox', 11, 'Fgen > Fbus', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SyncView_______:SyncType', 2, 'syncGroup.SyncType', '262912', 'List', 'Sync Type', 1, 6, 'SyncTypeList', 1),
    ('SyncView_______:SlipFreq', 2, 'syncGroup.SlipFreq', '262913', 'SlipFreq', 'Slip Frequency', 1, 6, '', 1),
    ('SyncView_______:MinSlip', 2, 'syncGroup.MinSlip', '262914', 'SlipFreq', 'Minimum Slip Frequency', 1, 6, '', 1),
    ('SyncView_______:MaxSlip', 2, 'syncGroup.MaxSlip', '262915', 'SlipFreq', 'Maximum Slip Frequency', 1, 6, '', 1),
    ('SyncView_______:ClosingAngle', 2, 'syncGroup.ClosingAngle', '262916', 'Angle', 'Breaker Closing Angle', 1, 6, '', 1),
    ('SyncView_______:RegOffset', 2, 'syncGroup.RegOffset', '262917', 'Percent', 'Regulation Offset', 1, 6, '', 1),
    ('SyncView_______:ActivationDelay', 2, 'syncGroup.ActivationDelay', '262918', 'Delay', 'Sync Activation Delay', 1, 6, '', 1),
    ('SyncView_______:FailDelay', 2, 'syncGroup.FailDelay', '262919', 'Delay', 'Sync Fail Activation Delay', 1, 6, '', 1),
    ('SyncView_______:VoltageGain', 2, 'syncGroup.VoltageGain', '262920', 'Gain', 'Voltage Gain', 1, 6, '', 1),
    ('SyncView_______:SpeedGain', 2, 'syncGroup.SpeedGain', '262921', 'Gain', 'Speed Gain', 1, 6, '', 1),
    ('SyncView_______:FgenGrtrFbus', 2, 'syncGroup.FgenGrtrFbus', '262922', 'OnOff', 'Fgen > Fbus', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('syncGroup.SyncType', '0'), ('syncGroup.SlipFreq', '0.1'), ('syncGroup.MinSlip', '0.05'), ('syncGroup.MaxSlip', '0.3'), ('syncGroup.ClosingAngle', '10'), ('syncGroup.RegOffset', '0'), ('syncGroup.ActivationDelay', '0.5'), ('syncGroup.FailDelay', '30'), ('syncGroup.VoltageGain', '1'), ('syncGroup.SpeedGain', '1'), ('syncGroup.FgenGrtrFbus', '1');

-- AvrBiasView (AvrBiasController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AvrBiasView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('AvrBiasView', 'Panel', 'GroupBox', 0, 'AVR Bias Control', -1, 'M', ''),
    ('AvrBiasView', 'Panel.PanelOutputType', 'ComboBox', 1, 'Output Type', -1, 'M', ''),
    ('AvrBiasView', 'Panel.PanelContactType', 'ComboBox', 2, 'Contact Type', -1, 'M', ''),
    ('AvrBiasView', 'Panel.PanelPulseInterval', 'NumericTextBox', 3, 'Pulse Interval', -1, 'M', ''),
    ('AvrBiasView', 'Panel.PanelPulseWidth', 'NumericTextBox', 4, 'Pulse Width', -1, 'M', ''),
    ('AvrBiasView', 'Loop', 'GroupBox', 5, 'Voltage Control', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimEnable', 'CheckBox', 6, 'Voltage Trim', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimDeadband', 'NumericTextBox', 7, 'Trim Deadband', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopKi', 'NumericTextBox', 8, 'Ki', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopKd', 'NumericTextBox', 9, 'Kd', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTd', 'NumericTextBox', 10, 'Td', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopLoopGain', 'NumericTextBox', 11, 'Loop Gain', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPSource', 'ComboBox', 12, 'Trim Setpoint Source', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPTrimVoltage', 'NumericTextBox', 13, 'Trim Voltage', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPAltVoltage1', 'NumericTextBox', 14, 'Alternate Voltage 1', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPAltVoltage2', 'NumericTextBox', 15, 'Alternate Voltage 2', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPAltVoltage3', 'NumericTextBox', 16, 'Alternate Voltage 3', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimSPAltVoltage4', 'NumericTextBox', 17, 'Alternate Voltage 4', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimBiasSource', 'ComboBox', 18, 'Bias Source', -1, 'M', ''),
    ('AvrBiasView', 'Loop.LoopTrimBiasPercent', 'NumericTextBox', 19, 'Bias Percent', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar', 'GroupBox', 20, 'Var Control', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar.VarkVarKi', 'NumericTextBox', 21, 'Ki', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar.VarkVarKd', 'NumericTextBox', 22, 'Kd', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar.VarkVarTd', 'NumericTextBox', 23, 'Td', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar.VarkVarKg', 'NumericTextBox', 24, 'Kg', -1, 'M', ''),
    ('AvrBiasView', 'VarkVar.VarkVarParMainsGain', 'NumericTextBox', 25, 'Parallel to Mains Gain', -1, 'M', ''),
    ('AvrBiasView', 'Varpf', 'GroupBox', 26, 'Power Factor', -1, 'M', ''),
    ('AvrBiasView', 'Varpf.VarpfSetpoint', 'NumericTextBox', 27, 'PF Setpoint', -1, 'M', ''),
    ('AvrBiasView', 'Varpf.VarpfAnalogMax', 'NumericTextBox', 28, 'PF at Analog Max', -1, 'M', ''),
    ('AvrBiasView', 'Varpf.VarpfAnalogMin', 'NumericTextBox', 29, 'PF at Analog Min', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AvrBiasView____:PanelOutputType', 2, 'avrBiasGroup.PanelOutputType', '263168', 'List', 'Output Type', 1, 6, 'BiasOutputTypeList', 1),
    ('AvrBiasView____:PanelContactType', 2, 'avrBiasGroup.PanelContactType', '263169', 'List', 'Contact Type', 1, 6, 'BiasContactTypeList', 1),
    ('AvrBiasView____:PanelPulseInterval', 2, 'avrBiasGroup.PanelPulseInterval', '263170', 'Delay', 'Pulse Interval', 1, 6, '', 1),
    ('AvrBiasView____:PanelPulseWidth', 2, 'avrBiasGroup.PanelPulseWidth', '263171', 'Delay', 'Pulse Width', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimEnable', 2, 'avrBiasGroup.LoopTrimEnable', '263172', 'OnOff', 'Voltage Trim', 1, 6, 'OnOffList', 1),
    ('AvrBiasView____:LoopTrimDeadband', 2, 'avrBiasGroup.LoopTrimDeadband', '263173', 'Percent', 'Trim Deadband', 1, 6, '', 1),
    ('AvrBiasView____:LoopKi', 2, 'avrBiasGroup.LoopKi', '263174', 'Gain', 'Ki', 1, 6, '', 1),
    ('AvrBiasView____:LoopKd', 2, 'avrBiasGroup.LoopKd', '263175', 'Gain', 'Kd', 1, 6, '', 1),
    ('AvrBiasView____:LoopTd', 2, 'avrBiasGroup.LoopTd', '263176', 'Gain', 'Td', 1, 6, '', 1),
    ('AvrBiasView____:LoopLoopGain', 2, 'avrBiasGroup.LoopLoopGain', '263177', 'Gain', 'Loop Gain', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimSPSource', 2, 'avrBiasGroup.LoopTrimSPSource', '263178', 'List', 'Trim Setpoint Source', 1, 6, 'TrimSourceList', 1),
    ('AvrBiasView____:LoopTrimSPTrimVoltage', 2, 'avrBiasGroup.LoopTrimSPTrimVoltage', '263179', 'Voltage', 'Trim Voltage', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimSPAltVoltage1', 2, 'avrBiasGroup.LoopTrimSPAltVoltage1', '263180', 'Voltage', 'Alternate Voltage 1', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimSPAltVoltage2', 2, 'avrBiasGroup.LoopTrimSPAltVoltage2', '263181', 'Voltage', 'Alternate Voltage 2', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimSPAltVoltage3', 2, 'avrBiasGroup.LoopTrimSPAltVoltage3', '263182', 'Voltage', 'Alternate Voltage 3', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimSPAltVoltage4', 2, 'avrBiasGroup.LoopTrimSPAltVoltage4', '263183', 'Voltage', 'Alternate Voltage 4', 1, 6, '', 1),
    ('AvrBiasView____:LoopTrimBiasSource', 2, 'avrBiasGroup.LoopTrimBiasSource', '263184', 'List', 'Bias Source', 1, 6, 'BiasSourceList', 1),
    ('AvrBiasView____:LoopTrimBiasPercent', 2, 'avrBiasGroup.LoopTrimBiasPercent', '263185', 'Percent', 'Bias Percent', 1, 6, '', 1),
    ('AvrBiasView____:VarkVarKi', 2, 'avrBiasGroup.VarkVarKi', '263186', 'Gain', 'Ki', 1, 6, '', 1),
    ('AvrBiasView____:VarkVarKd', 2, 'avrBiasGroup.VarkVarKd', '263187', 'Gain', 'Kd', 1, 6, '', 1),
    ('AvrBiasView____:VarkVarTd', 2, 'avrBiasGroup.VarkVarTd', '263188', 'Gain', 'Td', 1, 6, '', 1),
    ('AvrBiasView____:VarkVarKg', 2, 'avrBiasGroup.VarkVarKg', '263189', 'Gain', 'Kg', 1, 6, '', 1),
    ('AvrBiasView____:VarkVarParMainsGain', 2, 'avrBiasGroup.VarkVarParMainsGain', '263190', 'Gain', 'Parallel to Mains Gain', 1, 6, '', 1),
    ('AvrBiasView____:VarpfSetpoint', 2, 'avrBiasGroup.VarpfSetpoint', '263191', 'PfBias', 'PF Setpoint', 1, 6, '', 1),
    ('AvrBiasView____:VarpfAnalogMax', 2, 'avrBiasGroup.VarpfAnalogMax', '263192', 'PfBias', 'PF at Analog Max', 1, 6, '', 1),
    ('AvrBiasView____:VarpfAnalogMin', 2, 'avrBiasGroup.VarpfAnalogMin', '263193', 'PfBias', 'PF at Analog Min', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('avrBiasGroup.PanelOutputType', '0'), ('avrBiasGroup.PanelContactType', '0'), ('avrBiasGroup.PanelPulseInterval', '1'), ('avrBiasGroup.PanelPulseWidth', '0.5'), ('avrBiasGroup.LoopTrimEnable', '0'), ('avrBiasGroup.LoopTrimDeadband', '1'), ('avrBiasGroup.LoopKi', '1'), ('avrBiasGroup.LoopKd', '1'), ('avrBiasGroup.LoopTd', '1'), ('avrBiasGroup.LoopLoopGain', '1'), ('avrBiasGroup.LoopTrimSPSource', '0'), ('avrBiasGroup.LoopTrimSPTrimVoltage', '480'), ('avrBiasGroup.LoopTrimSPAltVoltage1', '480'), ('avrBiasGroup.LoopTrimSPAltVoltage2', '480'), ('avrBiasGroup.LoopTrimSPAltVoltage3', '480'), ('avrBiasGroup.LoopTrimSPAltVoltage4', '480'), ('avrBiasGroup.LoopTrimBiasSource', '0'), ('avrBiasGroup.LoopTrimBiasPercent', '100'), ('avrBiasGroup.VarkVarKi', '1'), ('avrBiasGroup.VarkVarKd', '1'), ('avrBiasGroup.VarkVarTd', '1'), ('avrBiasGroup.VarkVarKg', '1'), ('avrBiasGroup.VarkVarParMainsGain', '1'), ('avrBiasGroup.VarpfSetpoint', '180'), ('avrBiasGroup.VarpfAnalogMax', '160'), ('avrBiasGroup.VarpfAnalogMin', '240');

-- GovBiasView (GovernorBiasController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('GovBiasView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('GovBiasView', 'Gov', 'GroupBox', 0, 'Governor Bias Control', -1, 'M', ''),
    ('GovBiasView', 'Gov.OutputType', 'ComboBox', 1, 'Output Type', -1, 'M', ''),
    ('GovBiasView', 'Gov.ContactType', 'ComboBox', 2, 'Contact Type', -1, 'M', ''),
    ('GovBiasView', 'Gov.PulseInterval', 'NumericTextBox', 3, 'Pulse Interval', -1, 'M', ''),
    ('GovBiasView', 'Gov.PulseWidth', 'NumericTextBox', 4, 'Pulse Width', -1, 'M', ''),
    ('GovBiasView', 'Speed', 'GroupBox', 5, 'Speed Control', -1, 'M', ''),
    ('GovBiasView', 'Speed.SpeedTrim', 'CheckBox', 6, 'Speed Trim', -1, 'M', ''),
    ('GovBiasView', 'Speed.SpeedTrimSetPt', 'NumericTextBox', 7, 'Speed Trim Setpoint', -1, 'M', ''),
    ('GovBiasView', 'Speed.TrimDeadband', 'NumericTextBox', 8, 'Trim Deadband', -1, 'M', ''),
    ('GovBiasView', 'Speed.LoopKi', 'NumericTextBox', 9, 'Ki', -1, 'M', ''),
    ('GovBiasView', 'Speed.LoopKd', 'NumericTextBox', 10, 'Kd', -1, 'M', ''),
    ('GovBiasView', 'Speed.LoopTd', 'NumericTextBox', 11, 'Td', -1, 'M', ''),
    ('GovBiasView', 'Speed.LoopGain', 'NumericTextBox', 12, 'Loop Gain', -1, 'M', ''),
    ('GovBiasView', 'Speed.RemoteSpdBias', 'ComboBox', 13, 'Remote Speed Bias', -1, 'M', ''),
    ('GovBiasView', 'Speed.RemoteSpdBiasPercent', 'NumericTextBox', 14, 'Remote Speed Bias Percent', -1, 'M', ''),
    ('GovBiasView', 'kW', 'GroupBox', 15, 'kW Control', -1, 'M', ''),
    ('GovBiasView', 'kW.kWKi', 'NumericTextBox', 16, 'Ki', -1, 'M', ''),
    ('GovBiasView', 'kW.kWKd', 'NumericTextBox', 17, 'Kd', -1, 'M', ''),
    ('GovBiasView', 'kW.kWTd', 'NumericTextBox', 18, 'Td', -1, 'M', ''),
    ('GovBiasView', 'kW.kWLoopGain', 'NumericTextBox', 19, 'Loop Gain', -1, 'M', ''),
    ('GovBiasView', 'kW.kWParMainsGain', 'NumericTextBox', 20, 'Parallel to Mains Gain', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('GovBiasView____:OutputType', 2, 'govBiasGroup.OutputType', '263424', 'List', 'Output Type', 1, 6, 'BiasOutputTypeList', 1),
    ('GovBiasView____:ContactType', 2, 'govBiasGroup.ContactType', '263425', 'List', 'Contact Type', 1, 6, 'BiasContactTypeList', 1),
    ('GovBiasView____:PulseInterval', 2, 'govBiasGroup.PulseInterval', '263426', 'Delay', 'Pulse Interval', 1, 6, '', 1),
    ('GovBiasView____:PulseWidth', 2, 'govBiasGroup.PulseWidth', '263427', 'Delay', 'Pulse Width', 1, 6, '', 1),
    ('GovBiasView____:SpeedTrim', 2, 'govBiasGroup.SpeedTrim', '263428', 'OnOff', 'Speed Trim', 1, 6, 'OnOffList', 1),
    ('GovBiasView____:SpeedTrimSetPt', 2, 'govBiasGroup.SpeedTrimSetPt', '263429', 'Rpm', 'Speed Trim Setpoint', 1, 6, '', 1),
    ('GovBiasView____:TrimDeadband', 2, 'govBiasGroup.TrimDeadband', '263430', 'Percent', 'Trim Deadband', 1, 6, '', 1),
    ('GovBiasView____:LoopKi', 2, 'govBiasGroup.LoopKi', '263431', 'Gain', 'Ki', 1, 6, '', 1),
    ('GovBiasView____:LoopKd', 2, 'govBiasGroup.LoopKd', '263432', 'Gain', 'Kd', 1, 6, '', 1),
    ('GovBiasView____:LoopTd', 2, 'govBiasGroup.LoopTd', '263433', 'Gain', 'Td', 1, 6, '', 1),
    ('GovBiasView____:LoopGain', 2, 'govBiasGroup.LoopGain', '263434', 'Gain', 'Loop Gain', 1, 6, '', 1),
    ('GovBiasView____:RemoteSpdBias', 2, 'govBiasGroup.RemoteSpdBias', '263435', 'List', 'Remote Speed Bias', 1, 6, 'BiasSourceList', 1),
    ('GovBiasView____:RemoteSpdBiasPercent', 2, 'govBiasGroup.RemoteSpdBiasPercent', '263436', 'Percent', 'Remote Speed Bias Percent', 1, 6, '', 1),
    ('GovBiasView____:kWKi', 2, 'govBiasGroup.kWKi', '263437', 'Gain', 'Ki', 1, 6, '', 1),
    ('GovBiasView____:kWKd', 2, 'govBiasGroup.kWKd', '263438', 'Gain', 'Kd', 1, 6, '', 1),
    ('GovBiasView____:kWTd', 2, 'govBiasGroup.kWTd', '263439', 'Gain', 'Td', 1, 6, '', 1),
    ('GovBiasView____:kWLoopGain', 2, 'govBiasGroup.kWLoopGain', '263440', 'Gain', 'Loop Gain', 1, 6, '', 1),
    ('GovBiasView____:kWParMainsGain', 2, 'govBiasGroup.kWParMainsGain', '263441', 'Gain', 'Parallel to Mains Gain', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('govBiasGroup.OutputType', '0'), ('govBiasGroup.ContactType', '0'), ('govBiasGroup.PulseInterval', '1'), ('govBiasGroup.PulseWidth', '0.5'), ('govBiasGroup.SpeedTrim', '0'), ('govBiasGroup.SpeedTrimSetPt', '1800'), ('govBiasGroup.TrimDeadband', '1'), ('govBiasGroup.LoopKi', '1'), ('govBiasGroup.LoopKd', '1'), ('govBiasGroup.LoopTd', '1'), ('govBiasGroup.LoopGain', '1'), ('govBiasGroup.RemoteSpdBias', '0'), ('govBiasGroup.RemoteSpdBiasPercent', '100'), ('govBiasGroup.kWKi', '1'), ('govBiasGroup.kWKd', '1'), ('govBiasGroup.kWTd', '1'), ('govBiasGroup.kWLoopGain', '1'), ('govBiasGroup.kWParMainsGain', '1');

-- DemandStartStopView (DemandStartStopController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DemandStartStopView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('DemandStartStopView', 'Demand', 'GroupBox', 0, 'Demand Start/Stop', -1, 'M', ''),
    ('DemandStartStopView', 'Demand.Enable', 'ComboBox', 1, 'Demand Start/Stop', -1, 'M', ''),
    ('DemandStartStopView', 'Demand.Start1', 'NumericTextBox', 2, 'Start 1 Level', -1, 'M', ''),
    ('DemandStartStopView', 'Demand.Start2', 'NumericTextBox', 3, 'Start 2 Level', -1, 'M', ''),
    ('DemandStartStopView', 'Demand.Stop', 'NumericTextBox', 4, 'Stop Level', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DemandStartStop:Enable', 2, 'demandGroup.Enable', '263680', 'List', 'Demand Start/Stop', 1, 6, 'OnOffList', 1),
    ('DemandStartStop:Start1', 2, 'demandGroup.Start1', '263681', 'Percent', 'Start 1 Level', 1, 6, '', 1),
    ('DemandStartStop:Start2', 2, 'demandGroup.Start2', '263682', 'Percent', 'Start 2 Level', 1, 6, '', 1),
    ('DemandStartStop:Stop', 2, 'demandGroup.Stop', '263683', 'Percent', 'Stop Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('demandGroup.Enable', '0'), ('demandGroup.Start1', '80'), ('demandGroup.Start2', '90'), ('demandGroup.Stop', '30');

-- GenSeqView (GenSeqController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('GenSeqView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('GenSeqView', 'Seq', 'GroupBox', 0, 'Generator Sequencing', -1, 'M', ''),
    ('GenSeqView', 'Seq.Mode', 'ComboBox', 1, 'Sequencing Mode', -1, 'M', ''),
    ('GenSeqView', 'Seq.SeqID', 'NumericTextBox', 2, 'Sequence ID', -1, 'M', ''),
    ('GenSeqView', 'Seq.MaxGenStartTime', 'NumericTextBox', 3, 'Maximum Generator Start Time', -1, 'M', ''),
    ('GenSeqView', 'Seq.MaxGenStopTime', 'NumericTextBox', 4, 'Maximum Generator Stop Time', -1, 'M', ''),
    ('GenSeqView', 'Seq.LastUnitShutdown', 'ComboBox', 5, 'Last Unit Shutdown', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('GenSeqView_____:Mode', 2, 'genSeqGroup.Mode', '263936', 'List', 'Sequencing Mode', 1, 6, 'OnOffList', 1),
    ('GenSeqView_____:SeqID', 2, 'genSeqGroup.SeqID', '263937', 'Address', 'Sequence ID', 1, 6, '', 1),
    ('GenSeqView_____:MaxGenStartTime', 2, 'genSeqGroup.MaxGenStartTime', '263938', 'LongDelay', 'Maximum Generator Start Time', 1, 6, '', 1),
    ('GenSeqView_____:MaxGenStopTime', 2, 'genSeqGroup.MaxGenStopTime', '263939', 'LongDelay', 'Maximum Generator Stop Time', 1, 6, '', 1),
    ('GenSeqView_____:LastUnitShutdown', 2, 'genSeqGroup.LastUnitShutdown', '263940', 'List', 'Last Unit Shutdown', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('genSeqGroup.Mode', '0'), ('genSeqGroup.SeqID', '1'), ('genSeqGroup.MaxGenStartTime', '60'), ('genSeqGroup.MaxGenStopTime', '60'), ('genSeqGroup.LastUnitShutdown', '0');

-- BreakerHardwareView (BreakerHardwareController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BreakerHardwareView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BreakerHardwareView', 'GenBreaker', 'GroupBox', 0, 'Generator Breaker', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBreaker.GenBkrConfigured', 'GroupBox', 1, 'Configured', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrConfigured.GenBkrConfiguredDisable', 'RadioControl', 2, 'Not Configured', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'GenBkrConfigured.GenBkrConfiguredEnable', 'RadioControl', 3, 'Configured', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'GenBreaker.GenBkr', 'GroupBox', 4, 'Generator Breaker Settings', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkr.GenBkrContactType', 'GroupBox', 5, 'Contact Type', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkrContactType.GenBkrContactTypePulse', 'RadioControl', 6, 'Pulse', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'GenBkrContactType.GenBkrContactTypeContinuous', 'RadioControl', 7, 'Continuous', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'GenBkr.GenBkrOpenPulseTime', 'NumericTextBox', 8, 'Open Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkr.GenBkrClosePulseTime', 'NumericTextBox', 9, 'Close Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkr.GenBkrDeadBusClose', 'CheckBox', 10, 'Dead Bus Close Enable', -1, 'M', ''),
    ('BreakerHardwareView', 'GenBkr.GenBkrDeadGen', 'CheckBox', 11, 'Dead Generator Close Enable', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBreaker', 'GroupBox', 12, 'Mains Breaker', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBreaker.MainsBkrConfigured', 'GroupBox', 13, 'Configured', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrConfigured.MainsBkrConfiguredDisable', 'RadioControl', 14, 'Not Configured', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'MainsBkrConfigured.MainsBkrConfiguredEnable', 'RadioControl', 15, 'Configured', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'MainsBreaker.MainsBkr', 'GroupBox', 16, 'Mains Breaker Settings', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkr.MainsBkrContactType', 'GroupBox', 17, 'Contact Type', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkrContactType.MainsBkrContactTypePulse', 'RadioControl', 18, 'Pulse', -1, 'M', 'Index=0'),
    ('BreakerHardwareView', 'MainsBkrContactType.MainsBkrContactTypeContinuous', 'RadioControl', 19, 'Continuous', -1, 'M', 'Index=1'),
    ('BreakerHardwareView', 'MainsBkr.MainsBkrOpenPulseTime', 'NumericTextBox', 20, 'Open Pulse Time', -1, 'M', ''),
    ('BreakerHardwareView', 'MainsBkr.MainsBkrClosePulseTime', 'NumericTextBox', 21, 'Close Pulse Time', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BreakerHardware:GenBkrConfigured', 2, 'breakerGroup.GenBkrConfigured', '65537', 'List', 'Configured', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:GenBkrContactType', 2, 'breakerGroup.GenBkrContactType', '65550', 'List', 'Contact Type', 1, 6, 'BreakerContactList', 1),
    ('BreakerHardware:GenBkrOpenPulseTime', 2, 'breakerGroup.GenBkrOpenPulseTime', '65551', 'Delay', 'Open Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:GenBkrClosePulseTime', 2, 'breakerGroup.GenBkrClosePulseTime', '65552', 'Delay', 'Close Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:GenBkrDeadBusClose', 2, 'breakerGroup.GenBkrDeadBusClose', '65553', 'OnOff', 'Dead Bus Close Enable', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:GenBkrDeadGen', 2, 'breakerGroup.GenBkrDeadGen', '65554', 'OnOff', 'Dead Generator Close Enable', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBkrConfigured', 2, 'breakerGroup.MainsBkrConfigured', '65543', 'List', 'Configured', 1, 6, 'OnOffList', 1),
    ('BreakerHardware:MainsBkrContactType', 2, 'breakerGroup.MainsBkrContactType', '65555', 'List', 'Contact Type', 1, 6, 'BreakerContactList', 1),
    ('BreakerHardware:MainsBkrOpenPulseTime', 2, 'breakerGroup.MainsBkrOpenPulseTime', '65556', 'Delay', 'Open Pulse Time', 1, 6, '', 1),
    ('BreakerHardware:MainsBkrClosePulseTime', 2, 'breakerGroup.MainsBkrClosePulseTime', '65557', 'Delay', 'Close Pulse Time', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('breakerGroup.GenBkrConfigured', '1'), ('breakerGroup.GenBkrContactType', '0'), ('breakerGroup.GenBkrOpenPulseTime', '0.1'), ('breakerGroup.GenBkrClosePulseTime', '0.1'), ('breakerGroup.GenBkrDeadBusClose', '1'), ('breakerGroup.GenBkrDeadGen', '0'), ('breakerGroup.MainsBkrConfigured', '0'), ('breakerGroup.MainsBkrContactType', '0'), ('breakerGroup.MainsBkrOpenPulseTime', '0.1'), ('breakerGroup.MainsBkrClosePulseTime', '0.1');

-- CanbusSettingsView (CanbusSettingsController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CanbusSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('CanbusSettingsView', 'Can1', 'GroupBox', 0, 'CANbus Interface', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEnableECU', 'CheckBox', 1, 'ECU Support', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEnableDTC', 'CheckBox', 2, 'DTC Support', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceAddress', 'NumericTextBox', 3, 'DGC-2020 Address', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceEngineECUAddress', 'NumericTextBox', 4, 'Engine ECU Address', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1IfaceSPN', 'ComboBox', 5, 'SPN Conversion Method', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuContactOutputSelect', 'ComboBox', 6, 'ECU Contact Output', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuContactPulsing', 'CheckBox', 7, 'ECU Pulsing', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1EcuTime', 'NumericTextBox', 8, 'ECU Pulse Cycle Time', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1OilPressureSource', 'ComboBox', 9, 'Oil Pressure Source', -1, 'M', ''),
    ('CanbusSettingsView', 'Can1.Can1CoolantTempSource', 'ComboBox', 10, 'Coolant Temperature Source', -1, 'M', ''),
    ('CanbusSettingsView', 'Chargers', 'GroupBox', 11, 'Battery Chargers', -1, 'M', ''),
    ('CanbusSettingsView', 'Chargers.BattCharger1', 'ComboBox', 12, 'Battery Charger 1', -1, 'M', ''),
    ('CanbusSettingsView', 'Chargers.BattCharger2', 'ComboBox', 13, 'Battery Charger 2', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('CanbusSettingsV:Can1IfaceEnableECU', 2, 'ecuConfigGroup.Can1IfaceEnableECU', '589841', 'OnOff', 'ECU Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1IfaceEnableDTC', 2, 'ecuConfigGroup.Can1IfaceEnableDTC', '589842', 'OnOff', 'DTC Support', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1IfaceAddress', 2, 'ecuConfigGroup.Can1IfaceAddress', '589870', 'Address', 'DGC-2020 Address', 1, 6, '', 1),
    ('CanbusSettingsV:Can1IfaceEngineECUAddress', 2, 'ecuConfigGroup.Can1IfaceEngineECUAddress', '589871', 'Address', 'Engine ECU Address', 1, 6, '', 1),
    ('CanbusSettingsV:Can1IfaceSPN', 2, 'ecuConfigGroup.Can1IfaceSPN', '589872', 'List', 'SPN Conversion Method', 1, 6, 'SpnFormatList', 1),
    ('CanbusSettingsV:Can1EcuContactOutputSelect', 2, 'ecuConfigGroup.Can1EcuContactOutputSelect', '589873', 'List', 'ECU Contact Output', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1EcuContactPulsing', 2, 'ecuConfigGroup.Can1EcuContactPulsing', '589874', 'OnOff', 'ECU Pulsing', 1, 6, 'OnOffList', 1),
    ('CanbusSettingsV:Can1EcuTime', 2, 'ecuConfigGroup.Can1EcuTime', '589875', 'LongDelay', 'ECU Pulse Cycle Time', 1, 6, '', 1),
    ('CanbusSettingsV:Can1OilPressureSource', 2, 'ecuConfigGroup.Can1OilPressureSource', '589876', 'List', 'Oil Pressure Source', 1, 6, 'SourceList', 1),
    ('CanbusSettingsV:Can1CoolantTempSource', 2, 'ecuConfigGroup.Can1CoolantTempSource', '589877', 'List', 'Coolant Temperature Source', 1, 6, 'SourceList', 1),
    ('CanbusSettingsV:BattCharger1', 2, 'ecuConfigGroup.BattCharger1', '917549', 'List', 'Battery Charger 1', 1, 6, 'BatteryChargerTypeList', 1),
    ('CanbusSettingsV:BattCharger2', 2, 'ecuConfigGroup.BattCharger2', '917550', 'List', 'Battery Charger 2', 1, 6, 'BatteryChargerTypeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ecuConfigGroup.Can1IfaceEnableECU', '0'), ('ecuConfigGroup.Can1IfaceEnableDTC', '0'), ('ecuConfigGroup.Can1IfaceAddress', '234'), ('ecuConfigGroup.Can1IfaceEngineECUAddress', '0'), ('ecuConfigGroup.Can1IfaceSPN', '0'), ('ecuConfigGroup.Can1EcuContactOutputSelect', '0'), ('ecuConfigGroup.Can1EcuContactPulsing', '0'), ('ecuConfigGroup.Can1EcuTime', '60'), ('ecuConfigGroup.Can1OilPressureSource', '0'), ('ecuConfigGroup.Can1CoolantTempSource', '0'), ('ecuConfigGroup.BattCharger1', '0'), ('ecuConfigGroup.BattCharger2', '0');

-- BatteryChargerPrealarmView (BatteryChargerPrealarmController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BatteryChargerPrealarmView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BatteryChargerPrealarmView', 'Charger1', 'GroupBox', 0, 'Battery Charger 1', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger1.PreAlarm1AcDisconnected', 'CheckBox', 1, 'AC Disconnected', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger1.PreAlarm1BatteryFailure', 'CheckBox', 2, 'Battery Failure', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger1.PreAlarm1ChargerFail', 'CheckBox', 3, 'Charger Fail', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger1.PreAlarm1CommsFail', 'CheckBox', 4, 'Communications Fail', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger2', 'GroupBox', 5, 'Battery Charger 2', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger2.PreAlarm2AcDisconnected', 'CheckBox', 6, 'AC Disconnected', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger2.PreAlarm2BatteryFailure', 'CheckBox', 7, 'Battery Failure', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger2.PreAlarm2ChargerFail', 'CheckBox', 8, 'Charger Fail', -1, 'M', ''),
    ('BatteryChargerPrealarmView', 'Charger2.PreAlarm2CommsFail', 'CheckBox', 9, 'Communications Fail', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BatteryChargerP:PreAlarm1AcDisconnected', 2, 'chargerPrealarmGroup.PreAlarm1AcDisconnected', '917560', 'OnOff', 'AC Disconnected', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm1BatteryFailure', 2, 'chargerPrealarmGroup.PreAlarm1BatteryFailure', '917561', 'OnOff', 'Battery Failure', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm1ChargerFail', 2, 'chargerPrealarmGroup.PreAlarm1ChargerFail', '917562', 'OnOff', 'Charger Fail', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm1CommsFail', 2, 'chargerPrealarmGroup.PreAlarm1CommsFail', '917563', 'OnOff', 'Communications Fail', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm2AcDisconnected', 2, 'chargerPrealarmGroup.PreAlarm2AcDisconnected', '917564', 'OnOff', 'AC Disconnected', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm2BatteryFailure', 2, 'chargerPrealarmGroup.PreAlarm2BatteryFailure', '917565', 'OnOff', 'Battery Failure', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm2ChargerFail', 2, 'chargerPrealarmGroup.PreAlarm2ChargerFail', '917566', 'OnOff', 'Charger Fail', 1, 6, 'OnOffList', 1),
    ('BatteryChargerP:PreAlarm2CommsFail', 2, 'chargerPrealarmGroup.PreAlarm2CommsFail', '917567', 'OnOff', 'Communications Fail', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('chargerPrealarmGroup.PreAlarm1AcDisconnected', '0'), ('chargerPrealarmGroup.PreAlarm1BatteryFailure', '0'), ('chargerPrealarmGroup.PreAlarm1ChargerFail', '0'), ('chargerPrealarmGroup.PreAlarm1CommsFail', '0'), ('chargerPrealarmGroup.PreAlarm2AcDisconnected', '0'), ('chargerPrealarmGroup.PreAlarm2BatteryFailure', '0'), ('chargerPrealarmGroup.PreAlarm2ChargerFail', '0'), ('chargerPrealarmGroup.PreAlarm2CommsFail', '0');

-- RemoteSetupView (RemoteSetupController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteSetupView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemoteSetupView', 'LsmGroup', 'GroupBox', 0, 'Load Share Module', -1, 'M', ''),
    ('RemoteSetupView', 'LsmGroup.Lsm', 'ComboBox', 1, 'LSM', -1, 'M', ''),
    ('RemoteSetupView', 'LsmGroup.LsmJ1939Addr', 'NumericTextBox', 2, 'J1939 Address', -1, 'M', ''),
    ('RemoteSetupView', 'LsmGroup.LsmAuxInSrc', 'ComboBox', 3, 'Aux Input Source', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup', 'GroupBox', 4, 'Contact Expansion Module', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.Cem', 'ComboBox', 5, 'CEM', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.CemJ1939Addr', 'NumericTextBox', 6, 'J1939 Address', -1, 'M', ''),
    ('RemoteSetupView', 'CemGroup.CemOutputs', 'ComboBox', 7, 'Outputs', -1, 'M', ''),
    ('RemoteSetupView', 'AemGroup', 'GroupBox', 8, 'Analog Expansion Module', -1, 'M', ''),
    ('RemoteSetupView', 'AemGroup.Aem', 'ComboBox', 9, 'AEM', -1, 'M', ''),
    ('RemoteSetupView', 'AemGroup.AemJ1939Addr', 'NumericTextBox', 10, 'J1939 Address', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteSetupView:Lsm', 2, 'remoteGroup.Lsm', '589849', 'List', 'LSM', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:LsmJ1939Addr', 2, 'remoteGroup.LsmJ1939Addr', '589880', 'Address', 'J1939 Address', 1, 6, '', 1),
    ('RemoteSetupView:LsmAuxInSrc', 2, 'remoteGroup.LsmAuxInSrc', '589881', 'List', 'Aux Input Source', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:Cem', 2, 'CEMEnabled', '589854', 'List', 'CEM', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:CemJ1939Addr', 2, 'remoteGroup.CemJ1939Addr', '589882', 'Address', 'J1939 Address', 1, 6, '', 1),
    ('RemoteSetupView:CemOutputs', 2, 'communicationConfigGroup.cem1OutputsData', '589883', 'List', 'Outputs', 1, 6, 'CemOutputsList', 1),
    ('RemoteSetupView:Aem', 2, 'remoteGroup.Aem', '589856', 'List', 'AEM', 1, 6, 'OnOffList', 1),
    ('RemoteSetupView:AemJ1939Addr', 2, 'remoteGroup.AemJ1939Addr', '589884', 'Address', 'J1939 Address', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('remoteGroup.Lsm', '0'), ('remoteGroup.LsmJ1939Addr', '236'), ('remoteGroup.LsmAuxInSrc', '0'), ('CEMEnabled', '0'), ('remoteGroup.CemJ1939Addr', '235'), ('communicationConfigGroup.cem1OutputsData', '0'), ('remoteGroup.Aem', '0'), ('remoteGroup.AemJ1939Addr', '237');

-- _27View (_27Controller): 3-phase and single-phase elements; pickups shown also per unit of rated secondary volts,
-- inhibit frequencies per unit of rated frequency; the low line scale factor editable only with low line on.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_27View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_27View', 'ThreePhase', 'GroupBox', 0, '3 Phase', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhasePickup', 'NumericTextBoxwAltView', 1, 'Pickup', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseInhibitFreq', 'NumericTextBoxwAltView', 3, 'Inhibit Frequency', -1, 'M', ''),
    ('_27View', 'ThreePhase.ThreePhaseAlarmConfig', 'ComboBox', 4, 'Alarm Configuration', -1, 'M', ''),
    ('_27View', 'SinglePhase', 'GroupBox', 5, 'Single Phase', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhasePickup', 'NumericTextBoxwAltView', 6, 'Pickup', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseInhibitFreq', 'NumericTextBoxwAltView', 8, 'Inhibit Frequency', -1, 'M', ''),
    ('_27View', 'SinglePhase.SinglePhaseAlarmConfig', 'ComboBox', 9, 'Alarm Configuration', -1, 'M', ''),
    ('_27View', 'ScaleFactorScaleFactor', 'NumericTextBox', 10, 'Low Line Scale Factor', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________:ThreePhasePickup', 2, '_27Group.ThreePhasePickup', '264192', 'Pickup59', '27 3 Phase Pickup', 1, 6, '', 1),
    ('_27View________:ThreePhaseDelay', 2, '_27Group.ThreePhaseDelay', '264193', 'Delay', '27 3 Phase Time Delay', 1, 6, '', 1),
    ('_27View________:ThreePhaseInhibitFreq', 2, '_27Group.ThreePhaseInhibitFreq', '264194', 'FrequencyPU', '27 3 Phase Inhibit Frequency', 1, 6, '', 1),
    ('_27View________:ThreePhaseAlarmConfig', 2, '_27Group.ThreePhaseAlarmConfig', '264195', 'List', '27 3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:SinglePhasePickup', 2, '_27Group.SinglePhasePickup', '264196', 'Pickup59', '27 Single Phase Pickup', 1, 6, '', 1),
    ('_27View________:SinglePhaseDelay', 2, '_27Group.SinglePhaseDelay', '264197', 'Delay', '27 Single Phase Time Delay', 1, 6, '', 1),
    ('_27View________:SinglePhaseInhibitFreq', 2, '_27Group.SinglePhaseInhibitFreq', '264198', 'FrequencyPU', '27 Single Phase Inhibit Frequency', 1, 6, '', 1),
    ('_27View________:SinglePhaseAlarmConfig', 2, '_27Group.SinglePhaseAlarmConfig', '264199', 'List', '27 Single Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:ScaleFactorScaleFactor', 2, '_27Group.ScaleFactor', '264200', 'ScaleFactor', '27 Low Line Scale Factor', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_27Group.ThreePhasePickup', '432'), ('_27Group.ThreePhaseDelay', '5'),
    ('_27Group.ThreePhaseInhibitFreq', '54'), ('_27Group.ThreePhaseAlarmConfig', '0'), ('_27Group.SinglePhasePickup', '432'),
    ('_27Group.SinglePhaseDelay', '5'), ('_27Group.SinglePhaseInhibitFreq', '54'), ('_27Group.SinglePhaseAlarmConfig', '0'), ('_27Group.ScaleFactor', '1');

-- _32View ()
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_32View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_32View', 'Element', 'GroupBox', 0, '32 Reverse Power', -1, 'M', ''),
    ('_32View', 'Element.Pickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_32View', 'Element.TimeDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_32View', 'Element.AlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_32View________:Pickup', 2, '_32Group.Pickup', '264448', 'Percent', 'Pickup', 1, 6, '', 1),
    ('_32View________:TimeDelay', 2, '_32Group.TimeDelay', '264449', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_32View________:AlarmConfig', 2, '_32Group.AlarmConfig', '264450', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_32Group.Pickup', '10'), ('_32Group.TimeDelay', '5'), ('_32Group.AlarmConfig', '0');

-- _40View ()
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_40View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_40View', 'Element', 'GroupBox', 0, '40Q Loss of Excitation', -1, 'M', ''),
    ('_40View', 'Element.Pickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_40View', 'Element.TimeDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_40View', 'Element.AlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_40View________:Pickup', 2, '_40Group.Pickup', '264704', 'Percent', 'Pickup', 1, 6, '', 1),
    ('_40View________:TimeDelay', 2, '_40Group.TimeDelay', '264705', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_40View________:AlarmConfig', 2, '_40Group.AlarmConfig', '264706', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_40Group.Pickup', '50'), ('_40Group.TimeDelay', '5'), ('_40Group.AlarmConfig', '0');

-- _47View (_47Controller): pickup shown also per unit of rated secondary volts; the scale factor with low line on;
-- the whole screen disabled for the standard protection style (S).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_47View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_47View', 'Element', 'GroupBox', 0, '47 Phase Imbalance', -1, 'M', ''),
    ('_47View', 'Element.Pickup', 'NumericTextBoxwAltView', 1, 'Pickup', -1, 'M', ''),
    ('_47View', 'Element.TimeDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_47View', 'Element.AlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', ''),
    ('_47View', 'Element.ScaleFactor', 'NumericTextBox', 4, 'Low Line Scale Factor', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_47View________:Pickup', 2, '_47Group.Pickup', '264960', 'Pickup47', '47 Pickup', 1, 6, '', 1),
    ('_47View________:TimeDelay', 2, '_47Group.TimeDelay', '264961', 'Delay', '47 Time Delay', 1, 6, '', 1),
    ('_47View________:AlarmConfig', 2, '_47Group.AlarmConfig', '264962', 'List', '47 Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_47View________:ScaleFactor', 2, '_47Group.ScaleFactor', '264963', 'ScaleFactor', '47 Low Line Scale Factor', 1, 6, '', 1);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('Pickup47', 'Pickup47', 'UINT16', '5', '100', '1', 'Volts');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_47Group.Pickup', '24'), ('_47Group.TimeDelay', '5'), ('_47Group.AlarmConfig', '0'), ('_47Group.ScaleFactor', '1');

-- _78View ()
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_78View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('_78View', 'Element', 'GroupBox', 0, '78 Vector Shift', -1, 'M', ''),
    ('_78View', 'Element.Pickup', 'NumericTextBox', 1, 'Pickup', -1, 'M', ''),
    ('_78View', 'Element.TimeDelay', 'NumericTextBox', 2, 'Time Delay', -1, 'M', ''),
    ('_78View', 'Element.AlarmConfig', 'ComboBox', 3, 'Alarm Configuration', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_78View________:Pickup', 2, '_78Group.Pickup', '265216', 'Angle', 'Pickup', 1, 6, '', 1),
    ('_78View________:TimeDelay', 2, '_78Group.TimeDelay', '265217', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_78View________:AlarmConfig', 2, '_78Group.AlarmConfig', '265218', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('_78Group.Pickup', '10'), ('_78Group.TimeDelay', '5'), ('_78Group.AlarmConfig', '0');

-- MainsFailView (MainsFailController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MainsFailView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('MainsFailView', 'Transfer', 'GroupBox', 0, 'Mains Fail Transfer', -1, 'M', ''),
    ('MainsFailView', 'Transfer.TransferType', 'GroupBox', 1, 'Transfer Type', -1, 'M', ''),
    ('MainsFailView', 'TransferType.TransferTypeDisable', 'RadioControl', 2, 'Open Transition', -1, 'M', 'Index=0'),
    ('MainsFailView', 'TransferType.TransferTypeEnable', 'RadioControl', 3, 'Closed Transition', -1, 'M', 'Index=1'),
    ('MainsFailView', 'Transfer.ParallelTime', 'NumericTextBox', 4, 'Maximum Parallel Time', -1, 'M', ''),
    ('MainsFailView', 'Transfer.PhaseMonitor', 'CheckBox', 5, 'Phase Monitor', -1, 'M', ''),
    ('MainsFailView', 'Transfer.TransferDelay', 'NumericTextBox', 6, 'Transfer Delay', -1, 'M', ''),
    ('MainsFailView', 'Transfer.ReturnDelay', 'NumericTextBox', 7, 'Return Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MainsFailView__:TransferType', 2, 'mainsFailGroup.TransferType', '265472', 'List', 'Transfer Type', 1, 6, 'TransferTypeList', 1),
    ('MainsFailView__:ParallelTime', 2, 'mainsFailGroup.ParallelTime', '265473', 'Delay', 'Maximum Parallel Time', 1, 6, '', 1),
    ('MainsFailView__:PhaseMonitor', 2, 'mainsFailGroup.PhaseMonitor', '265474', 'OnOff', 'Phase Monitor', 1, 6, 'OnOffList', 1),
    ('MainsFailView__:TransferDelay', 2, 'mainsFailGroup.TransferDelay', '265475', 'LongDelay', 'Transfer Delay', 1, 6, '', 1),
    ('MainsFailView__:ReturnDelay', 2, 'mainsFailGroup.ReturnDelay', '265476', 'LongDelay', 'Return Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('mainsFailGroup.TransferType', '0'), ('mainsFailGroup.ParallelTime', '1'), ('mainsFailGroup.PhaseMonitor', '0'), ('mainsFailGroup.TransferDelay', '3'), ('mainsFailGroup.ReturnDelay', '60');

-- InputFunctionsView (ProgrammableFunctionsController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('InputFunctionsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('InputFunctionsView', 'ATS', 'GroupBox', 0, 'Auto Transfer Switch', -1, 'M', ''),
    ('InputFunctionsView', 'ATS.ATSInput', 'ComboBox', 1, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'GDO', 'GroupBox', 2, 'Grounded Delta Override', -1, 'M', ''),
    ('InputFunctionsView', 'GDO.GDOInput', 'ComboBox', 3, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'BO', 'GroupBox', 4, 'Battle Override', -1, 'M', ''),
    ('InputFunctionsView', 'BO.BOInput', 'ComboBox', 5, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'SPO', 'GroupBox', 6, 'Single Phase Override', -1, 'M', ''),
    ('InputFunctionsView', 'SPO.SPOInput', 'ComboBox', 7, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'LLO', 'GroupBox', 8, 'Low Line Override', -1, 'M', ''),
    ('InputFunctionsView', 'LLO.LLOInput', 'ComboBox', 9, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'SPACO', 'GroupBox', 10, 'Single Phase AC Override', -1, 'M', ''),
    ('InputFunctionsView', 'SPACO.SPACOInput', 'ComboBox', 11, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'BattCharge', 'GroupBox', 12, 'Battery Charger Fail', -1, 'M', ''),
    ('InputFunctionsView', 'BattCharge.BattChargeInput', 'ComboBox', 13, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'LoCool', 'GroupBox', 14, 'Low Coolant Level', -1, 'M', ''),
    ('InputFunctionsView', 'LoCool.LoCoolInput', 'ComboBox', 15, 'Input', -1, 'M', ''),
    ('InputFunctionsView', 'FuelLeak', 'GroupBox', 16, 'Fuel Leak Detect', -1, 'M', ''),
    ('InputFunctionsView', 'FuelLeak.FuelLeakInput', 'ComboBox', 17, 'Input', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('InputFunctionsV:ATSInput', 2, 'inputFunctionGroup.ats', '393297', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:GDOInput', 2, 'inputFunctionGroup.groundedDelta', '393307', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:BOInput', 2, 'inputFunctionGroup.battle', '393305', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:SPOInput', 2, 'inputFunctionGroup.singlePhase', '393299', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:LLOInput', 2, 'inputFunctionGroup.lowLine', '393303', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:SPACOInput', 2, 'inputFunctionGroup.singleAC', '393301', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:BattChargeInput', 2, 'inputFunctionGroup.batteryChargerFail', '393320', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:LoCoolInput', 2, 'inputFunctionGroup.lowCoolantLevel', '393317', 'List', 'Input', 1, 6, 'InputList', 1),
    ('InputFunctionsV:FuelLeakInput', 2, 'inputFunctionGroup.fuelLeakDetect', '393323', 'List', 'Input', 1, 6, 'InputList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('inputFunctionGroup.ats', '0'), ('inputFunctionGroup.groundedDelta', '0'), ('inputFunctionGroup.battle', '0'), ('inputFunctionGroup.singlePhase', '0'), ('inputFunctionGroup.lowLine', '0'), ('inputFunctionGroup.singleAC', '0'), ('inputFunctionGroup.batteryChargerFail', '0'), ('inputFunctionGroup.lowCoolantLevel', '0'), ('inputFunctionGroup.fuelLeakDetect', '0');

-- RS232View (RS232Controller)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RS232View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RS232View', 'Port', 'GroupBox', 0, 'RS-232 Port', -1, 'M', ''),
    ('RS232View', 'Port.BaudRate', 'ComboBox', 1, 'Baud Rate', -1, 'M', ''),
    ('RS232View', 'Port.Parity', 'ComboBox', 2, 'Parity', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RS232View______:BaudRate', 2, 'rs232Group.BaudRate', '265728', 'List', 'Baud Rate', 1, 6, 'BaudRateList', 1),
    ('RS232View______:Parity', 2, 'rs232Group.Parity', '265729', 'List', 'Parity', 1, 6, 'ParityList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('rs232Group.BaudRate', '3'), ('rs232Group.Parity', '0');

-- LoadShareView (LoadShareController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LoadShareView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('LoadShareView', 'LoadShare', 'GroupBox', 0, 'Load Share', -1, 'M', ''),
    ('LoadShareView', 'LoadShare.LoadShareGain', 'NumericTextBox', 1, 'Load Share Gain', -1, 'M', ''),
    ('LoadShareView', 'LoadShare.RampRate', 'NumericTextBox', 2, 'Ramp Rate', -1, 'M', ''),
    ('LoadShareView', 'LoadShare.Droop', 'NumericTextBox', 3, 'Droop', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LoadShareView__:LoadShareGain', 2, 'loadShareGroup.LoadShareGain', '266000', 'Gain', 'Load Share Gain', 1, 6, '', 1),
    ('LoadShareView__:RampRate', 2, 'loadShareGroup.RampRate', '266001', 'Percent', 'Ramp Rate', 1, 6, '', 1),
    ('LoadShareView__:Droop', 2, 'loadShareGroup.Droop', '266002', 'Percent', 'Droop', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('loadShareGroup.LoadShareGain', '1'), ('loadShareGroup.RampRate', '20'), ('loadShareGroup.Droop', '5');

-- CrankSettingsView (CrankSettingsController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CrankSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('CrankSettingsView', 'Crank', 'GroupBox', 0, 'Crank Settings', -1, 'M', ''),
    ('CrankSettingsView', 'Crank.CrankStyle', 'GroupBox', 1, 'Cranking Style', -1, 'M', ''),
    ('CrankSettingsView', 'CrankStyle.CrankStyleCycle', 'RadioControl', 2, 'Cycle', -1, 'M', 'Index=0'),
    ('CrankSettingsView', 'CrankStyle.CrankStyleContinuous', 'RadioControl', 3, 'Continuous', -1, 'M', 'Index=1'),
    ('CrankSettingsView', 'Crank.Cycle', 'GroupBox', 4, 'Cycle Cranking', -1, 'M', ''),
    ('CrankSettingsView', 'Cycle.NumCrankCycles', 'NumericTextBox', 14, 'Number of Crank Cycles', -1, 'M', ''),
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
    ('CrankSettingsVi:NumCrankCycles', 2, 'crankGroup.NumCrankCycles', '458777', 'CrankCycles', 'Number of Crank Cycles', 1, 6, '', 1),
    ('CrankSettingsVi:CycleCrankTime', 2, 'crankGroup.CycleCrankTime', '458778', 'Delay', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:CycleRestTime', 2, 'crankGroup.CycleRestTime', '458848', 'Delay', 'Rest Time', 1, 6, '', 1),
    ('CrankSettingsVi:ContinuousCrankTime', 2, 'crankGroup.ContinuousCrankTime', '458779', 'LongDelay', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:OilPresCrankDisc', 2, 'crankGroup.OilPresCrankDisc', '266260', 'List', 'Oil Pressure Crank Disconnect', 1, 6, 'OnOffList', 1),
    ('CrankSettingsVi:OilPresCrankDiscPressure', 2, 'crankGroup.OilPresCrankDiscPressure', '266261', 'CrankSettingsDisconnectPres', 'Disconnect Pressure', 1, 6, '', 1),
    ('CrankSettingsVi:CoolDownOffModeCoolEnable', 2, 'crankGroup.CoolDownOffModeCoolEnable', '458829', 'OnOff', 'Cool Down in Off Mode', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('crankGroup.CrankStyle', '0'), ('crankGroup.NumCrankCycles', '1'), ('crankGroup.CycleCrankTime', '10'), ('crankGroup.CycleRestTime', '10'), ('crankGroup.ContinuousCrankTime', '60'), ('crankGroup.OilPresCrankDisc', '0'), ('crankGroup.OilPresCrankDiscPressure', '1'), ('crankGroup.CoolDownOffModeCoolEnable', '0');


-- Timer exercise (generated meter screen; TimerExerciseController shows the session times as h:mm:ss)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('TimerExerciseView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('TimerExerciseView', 'Exercise', 'GroupBox', 0, 'Generator Exerciser', -1, 'M'),
    ('TimerExerciseView', 'Exercise.ExerciseSessionDuration', 'MeterValue', 1, 'Session Duration', -1, 'M'),
    ('TimerExerciseView', 'Exercise.ExerciseSessionElapsed', 'MeterValue', 2, 'Session Elapsed', -1, 'M'),
    ('TimerExerciseView', 'Exercise.ExerciseSessionNextStart', 'MeterValue', 3, 'Time to Next Start', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TimerExerciseVi:ExerciseSessionDuration', 5, 'modbusMetering4Group.genExerciserSessionDurationData', '786700', 'MeterSeconds', 'Session Duration', 1, 0, '', 0),
    ('TimerExerciseVi:ExerciseSessionElapsed', 5, 'modbusMetering4Group.genExerciserSessionElapsedSecondsData', '786701', 'MeterSeconds', 'Session Elapsed', 1, 0, '', 0),
    ('TimerExerciseVi:ExerciseSessionNextStart', 5, 'modbusMetering4Group.genExerciserSecondsToNextStartData', '786702', 'MeterSeconds', 'Time to Next Start', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('modbusMetering4Group.genExerciserSessionDurationData', '0'),
    ('modbusMetering4Group.genExerciserSessionElapsedSecondsData', '0'), ('modbusMetering4Group.genExerciserSecondsToNextStartData', '0');

-- Dial-out modem (BaslerIXSATROScreenLibrary ModemSettingsView and BaseModemSettingsController; the dial-out conditions are four 32-bit masks,
-- each bit named by its list: EnumValue = bit number; keys as AppCommonKeys.ModemDialoutConditions)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ModemSettingsVi:uiRingsToAnswer', 2, 'modemGroup.ringsToAnswer', '589839', 'Rings', 'Rings to Answer', 1, 6, '', 1),
    ('ModemSettingsVi:uiModemOfflnDly', 2, 'modemGroup.offlineDelay', '589840', 'LongDelay', 'Modem Offline Delay', 1, 6, '', 1),
    ('ModemSettingsVi:uiDialoutTmDly', 2, 'modemGroup.dialoutDelay', '589843', 'List', 'Dial-Out Time Delay', 1, 6, 'DialoutDelayList', 1),
    ('ModemSettingsVi:uiPagerBfrLmt', 2, 'modemGroup.pagerBufferLimit', '589844', 'List', 'Pager Buffer Limit', 1, 6, 'PagerBufferList', 1),
    ('ModemSettingsVi:uiPagerComDataFmt', 2, 'modemGroup.pagerDataFormat', '589845', 'List', 'Pager Data Format', 1, 6, 'PagerFormatList', 1),
    ('ModemSettingsVi:uiPhoneNum1', 2, 'modemGroup.phoneNumber1', '589861', 'Text', 'Phone Number 1', 1, 6, '', 1),
    ('ModemSettingsVi:uiPagerId1', 2, 'modemGroup.pagerId1', '589865', 'Text', 'Pager ID 1', 1, 6, '', 1),
    ('ModemSettingsVi:uiPhoneNum2', 2, 'modemGroup.phoneNumber2', '589862', 'Text', 'Phone Number 2', 1, 6, '', 1),
    ('ModemSettingsVi:uiPagerId2', 2, 'modemGroup.pagerId2', '589866', 'Text', 'Pager ID 2', 1, 6, '', 1),
    ('ModemSettingsVi:uiPhoneNum3', 2, 'modemGroup.phoneNumber3', '589863', 'Text', 'Phone Number 3', 1, 6, '', 1),
    ('ModemSettingsVi:uiPagerId3', 2, 'modemGroup.pagerId3', '589867', 'Text', 'Pager ID 3', 1, 6, '', 1),
    ('ModemSettingsVi:uiPhoneNum4', 2, 'modemGroup.phoneNumber4', '589864', 'Text', 'Phone Number 4', 1, 6, '', 1),
    ('ModemSettingsVi:uiPagerId4', 2, 'modemGroup.pagerId4', '589868', 'Text', 'Pager ID 4', 1, 6, '', 1),
    ('ModemSettingsVi:modemDialoutConditions1', 2, 'modemGroup.dialoutConditions1', '589837', 'Count', 'Dial-Out Conditions 1', 1, 6, 'DialoutConditions1', 1),
    ('ModemSettingsVi:modemDialoutConditions2', 2, 'modemGroup.dialoutConditions2', '589838', 'Count', 'Dial-Out Conditions 2', 1, 6, 'DialoutConditions2', 1),
    ('ModemSettingsVi:modemDialoutConditions3', 2, 'modemGroup.dialoutConditions3', '589848', 'Count', 'Dial-Out Conditions 3', 1, 6, 'DialoutConditions3', 1),
    ('ModemSettingsVi:modemDialoutConditions4', 2, 'modemGroup.dialoutConditions4', '589858', 'Count', 'Dial-Out Conditions 4', 1, 6, 'DialoutConditions4', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('modemGroup.ringsToAnswer', '1'), ('modemGroup.offlineDelay', '5'),
    ('modemGroup.dialoutDelay', '0'), ('modemGroup.pagerBufferLimit', '0'), ('modemGroup.pagerDataFormat', '0'),
    ('modemGroup.phoneNumber1', '0'), ('modemGroup.pagerId1', '0'), ('modemGroup.phoneNumber2', '0'), ('modemGroup.pagerId2', '0'), ('modemGroup.phoneNumber3', '0'), ('modemGroup.pagerId3', '0'), ('modemGroup.phoneNumber4', '0'), ('modemGroup.pagerId4', '0'), ('modemGroup.dialoutConditions1', '0'), ('modemGroup.dialoutConditions2', '0'), ('modemGroup.dialoutConditions3', '0'), ('modemGroup.dialoutConditions4', '0');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('DialoutDelayList', 0, '', '0', '5 s'), ('DialoutDelayList', 1, '', '1', '30 s'), ('DialoutDelayList', 2, '', '2', '60 s'),
    ('PagerBufferList', 0, '', '0', '80 Characters'), ('PagerBufferList', 1, '', '1', '160 Characters'),
    ('PagerFormatList', 0, '', '0', '7 Data Bits, Even Parity'), ('PagerFormatList', 1, '', '1', '8 Data Bits, No Parity'),
    ('DialoutConditions1', 0, '', '0', 'Emergency Stop'), ('DialoutConditions1', 1, '', '1', 'Low Oil Pressure'),
    ('DialoutConditions1', 2, '', '2', 'High Coolant Temperature'), ('DialoutConditions1', 3, '', '3', 'Overspeed'),
    ('DialoutConditions2', 0, '', '0', 'Low Fuel'), ('DialoutConditions2', 1, '', '1', 'Battery Charger Fail'),
    ('DialoutConditions3', 0, '', '0', 'Generator Running'), ('DialoutConditions3', 1, '', '1', 'Mains Fail'),
    ('DialoutConditions4', 0, '', '0', 'LSM Communication Fail'), ('DialoutConditions4', 1, '', '1', 'CEM Communication Fail');

-- ===================================================================================================
-- Settings explorer: a node for each screen (the plug-in's views and controllers, BaslerIXSATROScreenLibrary's, or generated)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1', 'General Settings', '', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', '', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', '', 'StyleNumberController'),
    ('1.3', 'Remote Module Setup', 'RemoteSetupView', '', 'RemoteSetupController'),
    ('1.4', 'CANbus Setup', 'CanbusSettingsView', '', 'CanbusSettingsController'),
    ('1.5', 'Battery Charger Pre-Alarms', 'BatteryChargerPrealarmView', '', 'BatteryChargerPrealarmController'),
    ('1.6', 'RS-232 Port', 'RS232View', '', 'RS232Controller'),
    ('1.7', 'Dial-Out Modem', 'ModemSettingsView', '', 'ModemSettingsController'),
    ('2', 'Generator Protection', '', '', ''),
    ('2.1', 'Frequency (81O/U)', 'ProtectionFreqView', '', 'ProtectFreqViewController'),
    ('2.2', 'Overcurrent (51)', '_51View', '1', '_51Controller'),
    ('2.3', 'Overvoltage (59)', '_59View', '', '_59Controller'),
    ('2.4', 'Undervoltage (27)', '_27View', '', '_27Controller'),
    ('2.5', 'Reverse Power (32)', '_32View', '', ''),
    ('2.6', 'Loss of Excitation (40Q)', '_40View', '', ''),
    ('2.7', 'Phase Imbalance (47)', '_47View', '', '_47Controller'),
    ('2.8', 'Vector Shift (78)', '_78View', '', ''),
    ('3', 'Breaker Management', '', '', ''),
    ('3.1', 'Breaker Hardware', 'BreakerHardwareView', '', 'BreakerHardwareController'),
    ('3.2', 'Synchronizer', 'SyncView', '', 'SyncSettingsController'),
    ('3.3', 'Mains Fail Transfer', 'MainsFailView', '', 'MainsFailController'),
    ('3.4', 'Programmable Functions', 'InputFunctionsView', '', 'ProgrammableFunctionsController'),
    ('4', 'Bias Control Settings', '', '', ''),
    ('4.1', 'AVR Bias Control', 'AvrBiasView', '', 'AvrBiasController'),
    ('4.2', 'Governor Bias Control', 'GovBiasView', '', 'GovernorBiasController'),
    ('5', 'Multigen Management', '', '', ''),
    ('5.1', 'Demand Start/Stop', 'DemandStartStopView', '', 'DemandStartStopController'),
    ('5.2', 'Generator Sequencing', 'GenSeqView', '', 'GenSeqController'),
    ('5.3', 'Load Share', 'LoadShareView', '', 'LoadShareController'),
    ('7', 'Engine', '', '', ''),
    ('7.1', 'Crank Settings', 'CrankSettingsView', '', 'CrankSettingsController');

-- Metering explorer (the plug-in's own meter views)
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Summary', 'MeterSummary', 'MeterSummaryController'),
    ('2', 'Generator', 'MeterGenerator', 'MeterGeneratorController'),
    ('3', 'Power', 'MeterPower', 'MeterPowerController'),
    ('4', 'Engine', 'MeterEngine', 'MeterEngineController'),
    ('5', 'Status', 'MeterStatus', 'MeterStatusController'),
    ('6', 'Alarms', 'MeterAlarms', 'MeterAlarmsController'),
    ('7', 'Run Statistics', 'MeterRunStatistics', 'MeterRunStatisticsController'),
    ('8', 'Control', 'ControlView', 'ControlViewController'),
    ('9', 'Timer Exercise', 'TimerExerciseView', 'TimerExerciseController');

-- ===================================================================================================
-- Programmable logic: BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (BaslerIXSATROLogicLibrary2 logic designer)
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('8', 'Programmable Logic', 'LogicView2', '', 'LogicController2');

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

INSERT INTO LogicViews (ViewIDNumber, ViewName, ViewNameID, ViewDescription, ViewType, UserChangeableName, DisplayOrderID) VALUES
    (0, 'Main Logic', 768, 'Main Logic View', '0', 'True', 1),
    (1, 'Physical Output Logic', 771, 'Physical Output Logic', '1', 'False', 2);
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
-- Inputs, outputs (the relay outputs 5-12 of a style with more, the CEM's inputs 17-26 and outputs 13-36) and the
-- status points DeviceLogicRules switches by style and settings.
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('1.1', 'IN1', 'Input 1', 'IN1', 'IN1', 'PhysicalInput', 1, 'True'),
    ('1.2', 'IN2', 'Input 2', 'IN2', 'IN2', 'PhysicalInput', 2, 'True'),
    ('1.3', 'IN3', 'Input 3', 'IN3', 'IN3', 'PhysicalInput', 3, 'True'),
    ('1.4', 'IN4', 'Input 4', 'IN4', 'IN4', 'PhysicalInput', 4, 'True'),
    ('1.17', 'IN17', 'Input 17', 'IN17', 'IN17', 'PhysicalInput', 17, 'True'),
    ('1.18', 'IN18', 'Input 18', 'IN18', 'IN18', 'PhysicalInput', 18, 'True'),
    ('1.19', 'IN19', 'Input 19', 'IN19', 'IN19', 'PhysicalInput', 19, 'True'),
    ('1.20', 'IN20', 'Input 20', 'IN20', 'IN20', 'PhysicalInput', 20, 'True'),
    ('1.21', 'IN21', 'Input 21', 'IN21', 'IN21', 'PhysicalInput', 21, 'True'),
    ('1.22', 'IN22', 'Input 22', 'IN22', 'IN22', 'PhysicalInput', 22, 'True'),
    ('1.23', 'IN23', 'Input 23', 'IN23', 'IN23', 'PhysicalInput', 23, 'True'),
    ('1.24', 'IN24', 'Input 24', 'IN24', 'IN24', 'PhysicalInput', 24, 'True'),
    ('1.25', 'IN25', 'Input 25', 'IN25', 'IN25', 'PhysicalInput', 25, 'True'),
    ('1.26', 'IN26', 'Input 26', 'IN26', 'IN26', 'PhysicalInput', 26, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.1', 'OUT1', 'Output 1', 'OUT1', 'OUT1', 'PhysicalOutput', 101, 'True'),
    ('2.2', 'OUT2', 'Output 2', 'OUT2', 'OUT2', 'PhysicalOutput', 102, 'True'),
    ('2.3', 'OUT3', 'Output 3', 'OUT3', 'OUT3', 'PhysicalOutput', 103, 'True'),
    ('2.4', 'OUT4', 'Output 4', 'OUT4', 'OUT4', 'PhysicalOutput', 104, 'True'),
    ('2.5', 'OUT5', 'Output 5', 'OUT5', 'OUT5', 'PhysicalOutput', 105, 'True'),
    ('2.6', 'OUT6', 'Output 6', 'OUT6', 'OUT6', 'PhysicalOutput', 106, 'True'),
    ('2.7', 'OUT7', 'Output 7', 'OUT7', 'OUT7', 'PhysicalOutput', 107, 'True'),
    ('2.8', 'OUT8', 'Output 8', 'OUT8', 'OUT8', 'PhysicalOutput', 108, 'True'),
    ('2.9', 'OUT9', 'Output 9', 'OUT9', 'OUT9', 'PhysicalOutput', 109, 'True'),
    ('2.10', 'OUT10', 'Output 10', 'OUT10', 'OUT10', 'PhysicalOutput', 110, 'True'),
    ('2.11', 'OUT11', 'Output 11', 'OUT11', 'OUT11', 'PhysicalOutput', 111, 'True'),
    ('2.12', 'OUT12', 'Output 12', 'OUT12', 'OUT12', 'PhysicalOutput', 112, 'True'),
    ('2.13', 'OUT13', 'Output 13', 'OUT13', 'OUT13', 'PhysicalOutput', 113, 'True'),
    ('2.14', 'OUT14', 'Output 14', 'OUT14', 'OUT14', 'PhysicalOutput', 114, 'True'),
    ('2.15', 'OUT15', 'Output 15', 'OUT15', 'OUT15', 'PhysicalOutput', 115, 'True'),
    ('2.16', 'OUT16', 'Output 16', 'OUT16', 'OUT16', 'PhysicalOutput', 116, 'True'),
    ('2.17', 'OUT17', 'Output 17', 'OUT17', 'OUT17', 'PhysicalOutput', 117, 'True'),
    ('2.18', 'OUT18', 'Output 18', 'OUT18', 'OUT18', 'PhysicalOutput', 118, 'True'),
    ('2.19', 'OUT19', 'Output 19', 'OUT19', 'OUT19', 'PhysicalOutput', 119, 'True'),
    ('2.20', 'OUT20', 'Output 20', 'OUT20', 'OUT20', 'PhysicalOutput', 120, 'True'),
    ('2.21', 'OUT21', 'Output 21', 'OUT21', 'OUT21', 'PhysicalOutput', 121, 'True'),
    ('2.22', 'OUT22', 'Output 22', 'OUT22', 'OUT22', 'PhysicalOutput', 122, 'True'),
    ('2.23', 'OUT23', 'Output 23', 'OUT23', 'OUT23', 'PhysicalOutput', 123, 'True'),
    ('2.24', 'OUT24', 'Output 24', 'OUT24', 'OUT24', 'PhysicalOutput', 124, 'True'),
    ('2.25', 'OUT25', 'Output 25', 'OUT25', 'OUT25', 'PhysicalOutput', 125, 'True'),
    ('2.26', 'OUT26', 'Output 26', 'OUT26', 'OUT26', 'PhysicalOutput', 126, 'True'),
    ('2.27', 'OUT27', 'Output 27', 'OUT27', 'OUT27', 'PhysicalOutput', 127, 'True'),
    ('2.28', 'OUT28', 'Output 28', 'OUT28', 'OUT28', 'PhysicalOutput', 128, 'True'),
    ('2.29', 'OUT29', 'Output 29', 'OUT29', 'OUT29', 'PhysicalOutput', 129, 'True'),
    ('2.30', 'OUT30', 'Output 30', 'OUT30', 'OUT30', 'PhysicalOutput', 130, 'True'),
    ('2.31', 'OUT31', 'Output 31', 'OUT31', 'OUT31', 'PhysicalOutput', 131, 'True'),
    ('2.32', 'OUT32', 'Output 32', 'OUT32', 'OUT32', 'PhysicalOutput', 132, 'True'),
    ('2.33', 'OUT33', 'Output 33', 'OUT33', 'OUT33', 'PhysicalOutput', 133, 'True'),
    ('2.34', 'OUT34', 'Output 34', 'OUT34', 'OUT34', 'PhysicalOutput', 134, 'True'),
    ('2.35', 'OUT35', 'Output 35', 'OUT35', 'OUT35', 'PhysicalOutput', 135, 'True'),
    ('2.36', 'OUT36', 'Output 36', 'OUT36', 'OUT36', 'PhysicalOutput', 136, 'True'),
    ('3', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False'),
    ('3.1', 'Gen Breaker Status', 'Gen Breaker Status', 'GENBRKSTA', 'GENBRKSTA', 'PhysicalInput', 201, 'True'),
    ('3.2', 'Mains Breaker Status', 'Mains Breaker Status', 'MAINSBRKSTA', 'MAINSBRKSTA', 'PhysicalInput', 202, 'True'),
    ('3.3', 'Low DPF Temp Add Load', 'Low DPF Temperature Add Load', 'LOWDPFTEMPADDLOAD', 'LOWDPFTEMPADDLOAD', 'PhysicalInput', 203, 'True');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES
    ('OUT1', '0', '1'), ('OUT2', '0', '1'), ('OUT3', '0', '1'), ('OUT4', '0', '1');
-- The protection trip elements (version 1 from CC 26 on) and the pre-start, start and run outputs (logic CC 6 on),
-- which DeviceLogicRules always sets.
INSERT INTO LogicElements (ElementName, PalettePosition, Version, Description, ViewIDField) VALUES
    ('PRESTARTOUT', 14, 1, 'Pre-Start Output', '0'), ('STARTOUTPUT', 15, 1, 'Start Output', '0'), ('RUNOUTPUT', 16, 1, 'Run Output', '0'),
    ('27-1TRIP', 1, 1, '27-1 Undervoltage', '0'), ('27-2TRIP', 2, 1, '27-2 Undervoltage', '0'),
    ('32RTRIP', 3, 1, '32 Reverse Power', '0'), ('40TRIP', 4, 1, '40 Loss of Excitation', '0'),
    ('47TRIP', 5, 1, '47 Phase Imbalance', '0'), ('51-1TRIP', 6, 1, '51-1 Overcurrent', '0'),
    ('51-2TRIP', 7, 1, '51-2 Overcurrent', '0'), ('51-3TRIP', 8, 1, '51-3 Overcurrent', '0'),
    ('59-1TRIP', 9, 1, '59-1 Overvoltage', '0'), ('59-2TRIP', 10, 1, '59-2 Overvoltage', '0'),
    ('78TRIP', 11, 1, '78 Vector Shift', '0'), ('81ROCOFTRIP', 12, 1, '81 ROCOF', '0'), ('81TRIP', 13, 1, '81 Frequency', '0'),
    -- The elements DeviceLogicRules switches by the breakers' configuration, the style (modem, auto sync) and settings.
    ('GENBRK', 17, 1, 'Generator Breaker', '0'), ('MAINSBRK', 18, 1, 'Mains Breaker', '0'), ('MODEM', 19, 1, 'Modem Dial-Out', '0'),
    ('AVR', 20, 1, 'AVR Bias', '0'), ('GOVR', 21, 1, 'Governor Bias', '0'), ('MTUSPDDMDSW', 22, 1, 'Speed Demand Switch', '0'),
    ('ALTVOLT1OVR', 23, 1, 'Alternate Voltage 1 Override', '0'), ('ALTVOLT2OVR', 24, 1, 'Alternate Voltage 2 Override', '0'),
    ('ALTVOLT3OVR', 25, 1, 'Alternate Voltage 3 Override', '0'), ('ALTVOLT4OVR', 26, 1, 'Alternate Voltage 4 Override', '0');
-- The relay functions of the pre-start, start and run outputs (0 = no function: DeviceLogicRules disables the element).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('systemConfigGroup.prestartRelayControlData', 2, 'systemConfigGroup.prestartRelayControlData', '458870', 'List', 'Pre-Start Relay Control', 1, 6, '', 1),
    ('systemConfigGroup.startRelayControlData', 2, 'systemConfigGroup.startRelayControlData', '458871', 'List', 'Start Relay Control', 1, 6, '', 1),
    ('systemConfigGroup.runRelayControlData', 2, 'systemConfigGroup.runRelayControlData', '458872', 'List', 'Run Relay Control', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('systemConfigGroup.prestartRelayControlData', '1'),
    ('systemConfigGroup.startRelayControlData', '1'), ('systemConfigGroup.runRelayControlData', '1');

-- ===================================================================================================
-- More tree screens (generated views the plug-in's controllers drive)
-- ===================================================================================================
-- SensingTransformersView (SensingTransformersController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SensingTransformersView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('SensingTransformersView', 'GenPT', 'GroupBox', 0, 'Generator PT', -1, 'M', ''),
    ('SensingTransformersView', 'GenPT.VtPrimary', 'NumericTextBox', 1, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'GenPT.VtSecondary', 'NumericTextBox', 2, 'Secondary', -1, 'M', ''),
    ('SensingTransformersView', 'BusPT', 'GroupBox', 3, 'Bus PT', -1, 'M', ''),
    ('SensingTransformersView', 'BusPT.BusVtPrimary', 'NumericTextBox', 4, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'BusPT.BusVtSecondary', 'NumericTextBox', 5, 'Secondary', -1, 'M', ''),
    ('SensingTransformersView', 'GenCT', 'GroupBox', 6, 'Generator CT', -1, 'M', ''),
    ('SensingTransformersView', 'GenCT.CtPrimary', 'NumericTextBox', 7, 'Primary', -1, 'M', ''),
    ('SensingTransformersView', 'RatedData', 'Button', 8, 'Rated Data', -1, 'M', '');

-- AlarmSettingsView (AlarmSettingsController)
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AlarmSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('AlarmSettingsView', 'HighCoolTemp', 'GroupBox', 0, 'High Coolant Temperature', -1, 'M', ''),
    ('AlarmSettingsView', 'HighCoolTemp.HighCoolTempEnable', 'ComboBox', 1, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'HighCoolTemp.HighCoolTempThreshold', 'NumericTextBox', 2, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'LowOilPress', 'GroupBox', 3, 'Low Oil Pressure', -1, 'M', ''),
    ('AlarmSettingsView', 'LowOilPress.LowOilPressEnable', 'ComboBox', 4, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'LowOilPress.LowOilPressThreshold', 'NumericTextBox', 5, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl', 'GroupBox', 6, 'Low Fuel Level', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl.LowFuelLvlEnable', 'ComboBox', 7, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'LowFuelLvl.LowFuelLvlThreshold', 'NumericTextBox', 8, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl', 'GroupBox', 9, 'Low Coolant Level', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl.LowCoolLvlEnable', 'ComboBox', 10, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'LowCoolLvl.LowCoolLvlThreshold', 'NumericTextBox', 11, 'Threshold', -1, 'M', ''),
    ('AlarmSettingsView', 'CANBusLowCoolLvl', 'GroupBox', 12, 'CAN Bus Low Coolant Level', -1, 'M', ''),
    ('AlarmSettingsView', 'CANBusLowCoolLvl.CANBusLowCoolLvlEnable', 'ComboBox', 13, 'Enable', -1, 'M', ''),
    ('AlarmSettingsView', 'CANBusLowCoolLvl.CANBusLowCoolLvlThreshold', 'NumericTextBox', 14, 'Threshold', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AlarmSettingsVi:HighCoolTempEnable', 2, 'alarmGroup.HighCoolTempEnable', '720950', 'OnOff', 'High Coolant Temperature Enable', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:HighCoolTempThreshold', 2, 'alarmGroup.HighCoolTempThreshold', '720951', 'TempF', 'High Coolant Temperature Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:LowOilPressEnable', 2, 'alarmGroup.LowOilPressEnable', '720952', 'OnOff', 'Low Oil Pressure Enable', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:LowOilPressThreshold', 2, 'alarmGroup.LowOilPressThreshold', '720953', 'Percent', 'Low Oil Pressure Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:LowFuelLvlEnable', 2, 'alarmGroup.LowFuelLvlEnable', '720954', 'OnOff', 'Low Fuel Level Enable', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:LowFuelLvlThreshold', 2, 'alarmGroup.LowFuelLvlThreshold', '720955', 'Percent', 'Low Fuel Level Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:LowCoolLvlEnable', 2, 'alarmGroup.LowCoolLvlEnable', '720956', 'OnOff', 'Low Coolant Level Enable', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:LowCoolLvlThreshold', 2, 'alarmGroup.LowCoolLvlThreshold', '720957', 'Percent', 'Low Coolant Level Threshold', 1, 6, '', 1),
    ('AlarmSettingsVi:CANBusLowCoolLvlEnable', 2, 'alarmGroup.CANBusLowCoolLvlEnable', '720958', 'OnOff', 'CAN Bus Low Coolant Level Enable', 1, 6, 'OnOffList', 1),
    ('AlarmSettingsVi:CANBusLowCoolLvlThreshold', 2, 'alarmGroup.CANBusLowCoolLvlThreshold', '720959', 'Percent', 'CAN Bus Low Coolant Level Threshold', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('alarmGroup.HighCoolTempEnable', '1'), ('alarmGroup.HighCoolTempThreshold', '250'), ('alarmGroup.LowOilPressEnable', '1'), ('alarmGroup.LowOilPressThreshold', '10'), ('alarmGroup.LowFuelLvlEnable', '1'), ('alarmGroup.LowFuelLvlThreshold', '10'), ('alarmGroup.LowCoolLvlEnable', '1'), ('alarmGroup.LowCoolLvlThreshold', '10'), ('alarmGroup.CANBusLowCoolLvlEnable', '1'), ('alarmGroup.CANBusLowCoolLvlThreshold', '10');

-- BusStatusDetectionView (BusStatusDetectionSettingsController)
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

INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TempF', 'TempF', 'UINT16', '100', '280', '1', 'None', ''), ('FreqHz', 'FreqHz', 'Single', '45', '480', '0.05', 'Hertz', 'MeterHertz');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.8', 'Sensing Transformers', 'SensingTransformersView', '', 'SensingTransformersController'),
    ('1.9', 'Alarm Settings', 'AlarmSettingsView', '', 'AlarmSettingsController'),
    ('3.8', 'Bus Status Detection', 'BusStatusDetectionView', '', 'BusStatusDetectionSettingsController');

-- ===================================================================================================
-- Sender curves (BaslerIXSATROScreenLibrary SenderCurveView; CoolantTempCurveController): eleven points, X and Y keys interleaved
-- (AppCommonKeys.CoolantTempSendersDegrees/Ohms); the first point's screen object gives the lowest temperature.
-- ===================================================================================================
CREATE TABLE IF NOT EXISTS DefaultSenderCurves (CurveType TEXT NOT NULL, CurveName TEXT NOT NULL, XValues TEXT NOT NULL,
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
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('7.2', 'Coolant Temperature Sender', 'SenderCurveView', '', 'CoolantTempCurveController');

-- ===================================================================================================
-- Rated data (RatedDataController, a BaslerIXSATROMainLibrary BaseRelationController): the generator's ratings, its CT and frequency
-- style (the style-number settings, answered through ObjectCompatibility, whose object IDs end in ';' and their CC
-- field) and the values worked out from them.
-- ===================================================================================================
-- BaslerIXSATROMainLibrary BaseRelationController: settings another control's value sets (columns in the reader's order; none listed).
CREATE TABLE IF NOT EXISTS ControlRelations (ControlRelationName TEXT NOT NULL PRIMARY KEY, ControlDependencies TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS ControlSettingRelations (ControlSettingRelationID INTEGER NOT NULL PRIMARY KEY, ControlRelationName TEXT NOT NULL,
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
    ('RatedDataView', 'Gen.STGenCtType', 'ComboBox', 7, 'CT Secondary', -1, 'M', ''),
    ('RatedDataView', 'MainPanel.Freq', 'GroupBox', 8, 'Frequency', -1, 'M', ''),
    ('RatedDataView', 'Freq.FreqGenenerator', 'ComboBox', 9, 'Generator Frequency', -1, 'M', ''),
    ('RatedDataView', 'Freq.FreqRated', 'ComboBox', 10, 'Rated Frequency', -1, 'M', ''),
    ('RatedDataView', 'MainPanel.Calc', 'GroupBox', 11, 'Calculated', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedPhaseAmps', 'NumericTextBox', 12, 'Rated Phase Amps', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedKva', 'NumericTextBox', 13, 'Rated kVA', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedKvar', 'NumericTextBox', 14, 'Rated kvar', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedSecondaryPhaseAmps', 'NumericTextBox', 15, 'Rated Secondary Phase Amps', -1, 'M', ''),
    ('RatedDataView', 'Calc.RatedSecondaryVolts', 'NumericTextBox', 16, 'Rated Secondary Volts', -1, 'M', '');
INSERT INTO ObjectCompatibility (ControlID, ObjectID) VALUES
    ('RatedDataView__:STGenCtType', 'StyleNumber.CT;0+'), ('RatedDataView__:FreqGenenerator', 'StyleNumber.GenFrequency;0+');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.91', 'Rated Data', 'RatedDataView', '', 'RatedDataController');

-- Logic timers (LogicTimersView, LogicTimersController): ten names (file only) and ten delays in seconds, the device
-- counting hundredths (AppCommonKeys.LogicTimers).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DeviceScalingFactor) VALUES
    ('LogicTimerSeconds', 'LogicTimerSeconds', 'UINT32', '0', '250', '0.01', 'Seconds', 100);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LogicTimersView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('LogicTimersView', 'LogicTimersPanel', 'GroupBox', 0, 'Logic Timers'),
    ('LogicTimersView', 'NoteLabel1', 'Label', 21, ''),
    ('LogicTimersView', 'NoteLabel2', 'Label', 22, '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'LogicTimersView', 'LogicTimersPanel.LogicTimersPanelTimer' || i || 'Name', 'TextBox', 2 * i - 1, 'Timer ' || i || ' Name' FROM n
    UNION ALL SELECT 'LogicTimersView', 'LogicTimersPanel.LogicTimersPanelTimer' || i || 'Time', 'NumericTextBox', 2 * i, 'Timer ' || i || ' Delay' FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess)
    SELECT 'LogicTimersView:LogicTimersPanelTimer' || i || 'Name', 1, 'logicTimerGroup.timer' || i || 'Name', '', 'Text', 'Timer ' || i || ' Name', 1, 1 FROM n
    UNION ALL
    SELECT 'LogicTimersView:LogicTimersPanelTimer' || i || 'Time', 2, 'logicTimerGroup.timer' || i || '_Seconds', CAST(19660800 + i AS TEXT), 'LogicTimerSeconds', 'Timer ' || i || ' Delay', 1, 6 FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'logicTimerGroup.timer' || i || 'Name', 'TIMER' || i FROM n
    UNION ALL SELECT 'logicTimerGroup.timer' || i || '_Seconds', '0' FROM n;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.92', 'Logic Timers', 'LogicTimersView', '', 'LogicTimersController');
-- Clock setup (BaslerIXSATROScreenLibrary ClockView; the plug-in's ClockController picks its parts: one UTC offset, no NTP).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.93', 'Clock Setup', 'ClockView', '', 'ClockController');

-- ===================================================================================================
-- System settings (SystemSettingsView, SystemSettingsController): units, battery, NFPA level, fuel level source and
-- the low-line scale factor; the radio groups hold their setting (a button's Index = its list position). Panel2's
-- panels are moved by the controller (the flywheel-teeth x10 panel from CC 11 on). The system units, battery,
-- pressure units, NFPA, fuel level function, speed source and auto config rows are above (SystemSettingsV:...).
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('FuelLevelSourceList', 0, '', '0', 'Unused'), ('FuelLevelSourceList', 1, '', '1', 'AEM Analog Input 1'),
    ('FuelLevelSourceList', 2, '', '2', 'AEM Analog Input 2');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Teeth', 'Teeth', 'UINT16', '1', '500', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SystemSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('SystemSettingsView', 'System', 'GroupBox', 0, 'System Settings', -1, 'M', ''),
    ('SystemSettingsView', 'System.SystemUnits', 'GroupBox', 1, 'System Units', -1, 'M', ''),
    ('SystemSettingsView', 'SystemUnits.English', 'RadioControl', 2, 'English', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'SystemUnits.Metric', 'RadioControl', 3, 'Metric', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'System.PressureUnits', 'GroupBox', 4, 'Metric Pressure Units', -1, 'M', ''),
    ('SystemSettingsView', 'PressureUnits.Bar', 'RadioControl', 5, 'Bar', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'PressureUnits.kPa', 'RadioControl', 6, 'kPa', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'System.NfpaLevel', 'GroupBox', 7, 'NFPA Level', -1, 'M', ''),
    ('SystemSettingsView', 'NfpaLevel.Nfpa0', 'RadioControl', 8, 'None', -1, 'M', 'Index=0'),
    ('SystemSettingsView', 'NfpaLevel.Nfpa1', 'RadioControl', 9, 'Level 1', -1, 'M', 'Index=1'),
    ('SystemSettingsView', 'NfpaLevel.Nfpa2', 'RadioControl', 10, 'Level 2', -1, 'M', 'Index=2'),
    ('SystemSettingsView', 'System.BattVolt', 'ComboBox', 11, 'Battery Voltage', -1, 'M', ''),
    ('SystemSettingsView', 'System.FuelLevelFunction', 'ComboBox', 12, 'Fuel Level Function', -1, 'M', ''),
    ('SystemSettingsView', 'System.FuelLevelSource', 'ComboBox', 13, 'Fuel Level Source', -1, 'M', ''),
    ('SystemSettingsView', 'System.FuelMax', 'NumericTextBox', 14, 'Fuel Level Maximum', -1, 'M', ''),
    ('SystemSettingsView', 'System.FuelMin', 'NumericTextBox', 15, 'Fuel Level Minimum', -1, 'M', ''),
    ('SystemSettingsView', 'System.AutoConfigMode', 'ComboBox', 16, 'Auto Config Detection', -1, 'M', ''),
    ('SystemSettingsView', 'System.EpsScaleFactor', 'NumericTextBox', 17, 'Low Line Scale Factor', -1, 'M', ''),
    ('SystemSettingsView', 'System.Panel2', 'Panel', 18, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2NumFlyWheelTeeth', 'Panel', 19, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2NumFlyWheelTeeth.NumFlyWheelTeeth', 'NumericTextBox', 20, 'Flywheel Teeth', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2NumFlyWheelTeethx10', 'Panel', 21, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2NumFlyWheelTeethx10.NumFlyWheelTeethx10', 'NumericTextBox', 22, 'Flywheel Teeth (x10)', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2SpeedSignalSource', 'Panel', 23, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2SpeedSignalSource.SpeedSource', 'ComboBox', 24, 'Speed Signal Source', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2.Panel2PowerUpDelay', 'Panel', 25, '', -1, 'M', ''),
    ('SystemSettingsView', 'Panel2PowerUpDelay.PowerUpDelay', 'NumericTextBox', 26, 'Power Up Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SystemSettingsV:FuelLevelSource', 2, 'systemGroup.fuelLevelSource', '458860', 'List', 'Fuel Level Source', 1, 6, 'FuelLevelSourceList', 1),
    ('SystemSettingsV:FuelMax', 2, 'systemGroup.fuelMax', '458861', 'Percent', 'Fuel Level Maximum', 1, 6, '', 1),
    ('SystemSettingsV:FuelMin', 2, 'systemGroup.fuelMin', '458862', 'Percent', 'Fuel Level Minimum', 1, 6, '', 1),
    ('SystemSettingsV:EpsScaleFactor', 2, 'systemGroup.epsScaleFactor', '458863', 'ScaleFactor', 'Low Line Scale Factor', 1, 6, '', 1),
    ('SystemSettingsV:NumFlyWheelTeeth', 2, 'systemGroup.numFlyWheelTeeth', '458864', 'Teeth', 'Flywheel Teeth', 1, 6, '', 1),
    ('SystemSettingsV:NumFlyWheelTeethx10', 2, 'systemGroup.numFlyWheelTeethx10', '458865', 'Teeth', 'Flywheel Teeth (x10)', 1, 6, '', 1),
    ('SystemSettingsV:PowerUpDelay', 2, 'systemGroup.powerUpDelay', '458866', 'Delay', 'Power Up Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('systemGroup.fuelLevelSource', '0'), ('systemGroup.fuelMax', '100'),
    ('systemGroup.fuelMin', '0'), ('systemGroup.epsScaleFactor', '1'), ('systemGroup.numFlyWheelTeeth', '118'),
    ('systemGroup.numFlyWheelTeethx10', '118'), ('systemGroup.powerUpDelay', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.0', 'System Settings', 'SystemSettingsView', '', 'SystemSettingsController');

-- ===================================================================================================
-- Configurable protection (ConfigProtectionView, ConfigProtectionController), eight elements, the view suffix the
-- element number: its setup parameter (the list index is the parameter, ConfigProtectionController.CheckPressureUnits)
-- and two thresholds of under/over values, keys 13 apart per element (AppCommonKeys.ConfigProtect1..8: the type key, then
-- +5 threshold 1 under, +6 threshold 2 under, +7 threshold 1 over, +8 threshold 2 over). Thresholds are held x100
-- (SystemSettingsController scales them when the units change).
-- ===================================================================================================
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 82)
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description)
    SELECT 'ConfigProtectParamList', i, '', CAST(i AS TEXT), CASE i WHEN 0 THEN 'Oil Pressure' WHEN 1 THEN 'Coolant Temperature'
        WHEN 2 THEN 'Battery Voltage' WHEN 3 THEN 'Engine RPM' WHEN 11 THEN 'Generator Frequency' WHEN 15 THEN 'Gen Current A'
        WHEN 16 THEN 'Gen Current B' WHEN 17 THEN 'Gen Current C' WHEN 18 THEN 'kW A' WHEN 50 THEN 'Fuel Level'
        WHEN 55 THEN 'Fuel Rate' ELSE 'Parameter ' || i END FROM n;
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('ConfigThreshold', 'ConfigThreshold', 'Single', '-100000', '100000', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ConfigProtectionView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('ConfigProtectionView', 'Element', 'GroupBox', 0, 'Configurable Protection', -1, 'M', ''),
    ('ConfigProtectionView', 'Element.ElementSetupParameter', 'ComboBox', 1, 'Setup Parameter', -1, 'M', ''),
    ('ConfigProtectionView', 'Element.ElementThreshold1', 'GroupBox', 2, 'Threshold 1', -1, 'M', ''),
    ('ConfigProtectionView', 'ElementThreshold1.ElementThreshold1UnderThreshold', 'NumericTextBox', 3, 'Threshold', -1, 'M', ''),
    ('ConfigProtectionView', 'ElementThreshold1.ElementThreshold1OverThreshold', 'NumericTextBox', 4, 'Threshold', -1, 'M', ''),
    ('ConfigProtectionView', 'Element.ElementThreshold2', 'GroupBox', 5, 'Threshold 2', -1, 'M', ''),
    ('ConfigProtectionView', 'ElementThreshold2.ElementThreshold2UnderThreshold', 'NumericTextBox', 6, 'Threshold', -1, 'M', ''),
    ('ConfigProtectionView', 'ElementThreshold2.ElementThreshold2OverThreshold', 'NumericTextBox', 7, 'Threshold', -1, 'M', '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    c(name, offset, text) AS (VALUES ('SetupParameter', 0, 'Setup Parameter'), ('Threshold1UnderThreshold', 5, 'Threshold 1 Under'),
        ('Threshold2UnderThreshold', 6, 'Threshold 2 Under'), ('Threshold1OverThreshold', 7, 'Threshold 1 Over'),
        ('Threshold2OverThreshold', 8, 'Threshold 2 Over'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ConfigProtectio' || i || ':Element' || name, 2, 'configProtect' || i || '.' || name, CAST(9633792 + 13 * (i - 1) + offset AS TEXT),
           CASE offset WHEN 0 THEN 'List' ELSE 'ConfigThreshold' END, 'Element ' || i || ' ' || text, 1, 6,
           CASE offset WHEN 0 THEN 'ConfigProtectParamList' ELSE '' END, 1 FROM n, c;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'configProtect' || i || '.' || name, '0' FROM n, (SELECT 'SetupParameter' AS name UNION ALL SELECT 'Threshold1UnderThreshold'
        UNION ALL SELECT 'Threshold2UnderThreshold' UNION ALL SELECT 'Threshold1OverThreshold' UNION ALL SELECT 'Threshold2OverThreshold');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName)
    SELECT '2.9', 'Configurable Protection', '', '', '' UNION ALL
    SELECT '2.9.' || i, 'Configurable Element ' || i, 'ConfigProtectionView', CAST(i AS TEXT), 'ConfigProtectionController' FROM n;

-- ===================================================================================================
-- Oil pressure and fuel level sender curves (BaslerIXSATROScreenLibrary SenderCurveView; OilPressureController, PercentFuelController):
-- eleven points each, X and Y keys interleaved (AppCommonKeys.OilPressureSendersPSI/Ohms, PercentFuelSendersPercent/Ohms).
-- ===================================================================================================
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Oil Pressure', 'Default', '100,90,80,70,60,50,40,30,20,10,0', '33,40,50,63,78,95,115,140,170,200,240', 0),
    ('Percent Fuel Level', 'Default', '100,90,80,70,60,50,40,30,20,10,0', '33,40,50,63,78,95,115,140,170,200,240', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SenderPsi', 'SenderPsi', 'UINT16', '0', '150', '1', 'None'), ('SenderPercent', 'SenderPercent', 'UINT16', '0', '100', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10),
    s(name, xname, base, xattr, text) AS (VALUES ('oil', 'Psi', 13500439, 'SenderPsi', 'Oil Pressure'), ('fuel', 'Percent', 13500461, 'SenderPercent', 'Fuel Level'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'senderGroup.' || name || xname || (i + 1), 2, 'senderGroup.' || name || xname || (i + 1), CAST(base + 2 * i AS TEXT), xattr,
           text || ' Point ' || (i + 1) || ' ' || xname, 1, 6, 1 FROM n, s
    UNION ALL SELECT 'senderGroup.' || name || 'Ohms' || (i + 1), 2, 'senderGroup.' || name || 'Ohms' || (i + 1), CAST(base + 1 + 2 * i AS TEXT),
           'SenderOhms', text || ' Point ' || (i + 1) || ' Resistance', 1, 6, 1 FROM n, s;
-- The default curve's points (point i + 1: 100 - 10 i psi or percent).
WITH n(i, ohms) AS (VALUES (0, 33), (1, 40), (2, 50), (3, 63), (4, 78), (5, 95), (6, 115), (7, 140), (8, 170), (9, 200), (10, 240))
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'senderGroup.' || name || (i + 1), CAST(100 - 10 * i AS TEXT) FROM n, (SELECT 'oilPsi' AS name UNION ALL SELECT 'fuelPercent')
    UNION ALL SELECT 'senderGroup.' || name || (i + 1), CAST(ohms AS TEXT) FROM n, (SELECT 'oilOhms' AS name UNION ALL SELECT 'fuelOhms');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('7.3', 'Oil Pressure Sender', 'SenderCurveView', '', 'OilPressureController'),
    ('7.4', 'Fuel Level Sender', 'SenderCurveView', '', 'PercentFuelController');

-- ===================================================================================================
-- Sender failure alarms (SenderFailView, SenderFailSettingsController: the fuel level group only for the fuel level
-- function) and pre-alarms (PrealarmSettingsView, PrealarmSettingsController: each pre-alarm follows the function,
-- module or support it needs; battery thresholds in volts, per unit of the battery voltage).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BattVolts', 'BattVolts', 'Single', '6', '32', '0.1', 'Volts', 'MeterVolts');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SenderFailView', '', 1, 1, 0), ('PrealarmSettingsView', '', 1, 1, 0);
WITH s(name, text, ord) AS (VALUES ('Coolant', 'Coolant Temperature Sender', 0), ('OilPressure', 'Oil Pressure Sender', 1),
        ('FuelLevel', 'Fuel Level Sender', 2), ('VoltSense', 'Voltage Sensing', 3), ('Speed', 'Speed Sender', 4))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'SenderFailView', name, 'GroupBox', 3 * ord, text, -1, 'M', '' FROM s
    UNION ALL SELECT 'SenderFailView', name || '.' || name || 'AlarmConfig', 'ComboBox', 3 * ord + 1, 'Alarm Configuration', -1, 'M', '' FROM s WHERE name <> 'Speed'
    UNION ALL SELECT 'SenderFailView', name || '.' || name || 'Delay', 'NumericTextBox', 3 * ord + 2, 'Activation Delay', -1, 'M', '' FROM s;
WITH s(name, text, ord) AS (VALUES ('Coolant', 'Coolant Temperature Sender', 0), ('OilPressure', 'Oil Pressure Sender', 1),
        ('FuelLevel', 'Fuel Level Sender', 2), ('VoltSense', 'Voltage Sensing', 3), ('Speed', 'Speed Sender', 4))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'SenderFailView_:' || name || 'AlarmConfig', 2, 'senderFailGroup.' || name || 'AlarmConfig', CAST(721100 + 2 * ord AS TEXT), 'List', text || ' Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1 FROM s WHERE name <> 'Speed'
    UNION ALL SELECT 'SenderFailView_:' || name || 'Delay', 2, 'senderFailGroup.' || name || 'Delay', CAST(721101 + 2 * ord AS TEXT), 'Delay', text || ' Fail Activation Delay', 1, 6, '', 1 FROM s;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('senderFailGroup.CoolantAlarmConfig', '1'), ('senderFailGroup.CoolantDelay', '10'),
    ('senderFailGroup.OilPressureAlarmConfig', '1'), ('senderFailGroup.OilPressureDelay', '10'), ('senderFailGroup.FuelLevelAlarmConfig', '1'),
    ('senderFailGroup.FuelLevelDelay', '10'), ('senderFailGroup.VoltSenseAlarmConfig', '1'), ('senderFailGroup.VoltSenseDelay', '10'), ('senderFailGroup.SpeedDelay', '10');
-- Pre-alarms: (control, text, key offset, attribute); OnOff rows are check boxes, List rows radio groups, the rest numbers.
WITH p(name, text, ord, attr) AS (VALUES
        ('LoBattVoltThreshold', 'Low Battery Voltage', 0, 'BattVolts'),
        ('WeakBattVoltThreshold', 'Weak Battery Voltage', 1, 'BattVolts'),
        ('HiBattVoltThreshold', 'Battery Overvoltage', 2, 'BattVolts'),
        ('LoCoolTemp', 'Low Coolant Temperature', 3, 'LoCoolTempF'),
        ('HiFuelLvl', 'High Fuel Level', 4, 'Percent'),
        ('LoFuelLvl', 'Low Fuel Level', 5, 'Percent'),
        ('KwOverLoad1ScaleFactor', 'kW Overload 1 Low Line Scale Factor', 6, 'ScaleFactor'),
        ('KwOverLoad2ScaleFactor', 'kW Overload 2 Low Line Scale Factor', 7, 'ScaleFactor'),
        ('KwOverLoad3ScaleFactor', 'kW Overload 3 Low Line Scale Factor', 8, 'ScaleFactor'),
        ('EcuComsFail', 'ECU Coms Fail', 9, 'OnOff'),
        ('LoCoolLvl', 'Low Coolant Level', 10, 'OnOff'),
        ('ActiveDTC', 'Active DTC', 11, 'OnOff'),
        ('LsmComsFail', 'LSM Coms Fail', 12, 'OnOff'),
        ('IntergensetComsFail', 'Intergenset Coms Fail', 13, 'OnOff'),
        ('IdMissing', 'ID Missing', 14, 'OnOff'),
        ('IdRepeat', 'ID Repeat', 15, 'OnOff'),
        ('AvrOutputLimit', 'AVR Bias Output Limit', 16, 'OnOff'),
        ('GovOutputLimit', 'Governor Bias Output Limit', 17, 'OnOff'),
        ('CemComsFail', 'CEM Coms Fail', 18, 'OnOff'),
        ('AemComsFail', 'AEM Coms Fail', 19, 'OnOff'),
        ('BreakerCloseFail', 'Breaker Close Fail', 20, 'List'),
        ('BreakerCloseFailMonitor', 'Breaker Close Fail Time', 21, 'Delay'),
        ('BreakerOpenFail', 'Breaker Open Fail', 22, 'List'),
        ('BreakerOpenFailMonitor', 'Breaker Open Fail Time', 23, 'Delay'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'PrealarmSetting:' || name, 2, 'prealarmGroup.' || name, CASE name WHEN 'LoCoolTemp' THEN '720915' ELSE CAST(721000 + ord AS TEXT) END, attr, text, 1, 6,
           CASE WHEN attr IN ('OnOff', 'List') THEN 'OnOffList' ELSE '' END, 1 FROM p;
WITH p(name, def) AS (VALUES ('LoBattVoltThreshold', '22'), ('WeakBattVoltThreshold', '20'), ('HiBattVoltThreshold', '30'), ('LoCoolTemp', '100'),
        ('HiFuelLvl', '95'), ('LoFuelLvl', '25'), ('KwOverLoad1ScaleFactor', '1'), ('KwOverLoad2ScaleFactor', '1'), ('KwOverLoad3ScaleFactor', '1'),
        ('EcuComsFail', '0'), ('LoCoolLvl', '0'), ('ActiveDTC', '0'), ('LsmComsFail', '0'), ('IntergensetComsFail', '0'), ('IdMissing', '0'),
        ('IdRepeat', '0'), ('AvrOutputLimit', '0'), ('GovOutputLimit', '0'), ('CemComsFail', '0'), ('AemComsFail', '0'),
        ('BreakerCloseFail', '0'), ('BreakerCloseFailMonitor', '1'), ('BreakerOpenFail', '0'), ('BreakerOpenFailMonitor', '1'))
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'prealarmGroup.' || name, def FROM p;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('PrealarmSettingsView', 'Battery', 'GroupBox', 0, 'Battery', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.LoBattVoltThreshold', 'NumericTextBox', 1, 'Low Battery Voltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.WeakBattVoltThreshold', 'NumericTextBox', 2, 'Weak Battery Voltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Battery.HiBattVoltThreshold', 'NumericTextBox', 3, 'Battery Overvoltage', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine', 'GroupBox', 4, 'Engine', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoCoolTemp', 'NumericTextBox', 5, 'Low Coolant Temperature', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.HiFuelLvl', 'NumericTextBox', 6, 'High Fuel Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoFuelLvl', 'NumericTextBox', 7, 'Low Fuel Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.EcuComsFail', 'CheckBox', 8, 'ECU Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.LoCoolLvl', 'CheckBox', 9, 'Low Coolant Level', -1, 'M', ''),
    ('PrealarmSettingsView', 'Engine.ActiveDTC', 'CheckBox', 10, 'Active DTC', -1, 'M', ''),
    ('PrealarmSettingsView', 'Power', 'GroupBox', 11, 'kW Overload', -1, 'M', ''),
    ('PrealarmSettingsView', 'Power.KwOverLoad1ScaleFactor', 'NumericTextBox', 12, 'kW Overload 1 Low Line Scale Factor', -1, 'M', ''),
    ('PrealarmSettingsView', 'Power.KwOverLoad2ScaleFactor', 'NumericTextBox', 13, 'kW Overload 2 Low Line Scale Factor', -1, 'M', ''),
    ('PrealarmSettingsView', 'Power.KwOverLoad3ScaleFactor', 'NumericTextBox', 14, 'kW Overload 3 Low Line Scale Factor', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules', 'GroupBox', 15, 'Load Share and Modules', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.LsmComsFail', 'CheckBox', 16, 'LSM Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.IntergensetComsFail', 'CheckBox', 17, 'Intergenset Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.IdMissing', 'CheckBox', 18, 'ID Missing', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.IdRepeat', 'CheckBox', 19, 'ID Repeat', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.AvrOutputLimit', 'CheckBox', 20, 'AVR Bias Output Limit', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.GovOutputLimit', 'CheckBox', 21, 'Governor Bias Output Limit', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.CemComsFail', 'CheckBox', 22, 'CEM Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'Modules.AemComsFail', 'CheckBox', 23, 'AEM Coms Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerCloseFail', 'GroupBox', 24, 'Breaker Close Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailDisable', 'RadioControl', 25, 'Disabled', -1, 'M', 'Index=0'),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailEnable', 'RadioControl', 26, 'Enabled', -1, 'M', 'Index=1'),
    ('PrealarmSettingsView', 'BreakerCloseFail.BreakerCloseFailMonitor', 'NumericTextBox', 27, 'Time', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerOpenFail', 'GroupBox', 28, 'Breaker Open Fail', -1, 'M', ''),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailDisable', 'RadioControl', 29, 'Disabled', -1, 'M', 'Index=0'),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailEnable', 'RadioControl', 30, 'Enabled', -1, 'M', 'Index=1'),
    ('PrealarmSettingsView', 'BreakerOpenFail.BreakerOpenFailMonitor', 'NumericTextBox', 31, 'Time', -1, 'M', '');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('7.5', 'Sender Fail', 'SenderFailView', '', 'SenderFailSettingsController'),
    ('7.6', 'Pre-Alarms', 'PrealarmSettingsView', '', 'PrealarmSettingsController');

-- ===================================================================================================
-- Breaker management configuration (BrkrMngmtConfigSettingsView, BrkrMngmtConfigSettingsController): the generator
-- and mains breakers and the mains fail transfer on one screen; its controls show the Breaker Hardware and Mains Fail
-- Transfer screens' settings (a second object of the same setting: the setting's key and name stay with the first).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BrkrMngmtConfigSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BrkrMngmtConfigSettingsView', 'GenBkr', 'GroupBox', 0, 'Generator Breaker', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'GenBkr.GenBkrConfigured', 'GroupBox', 1, 'Configured', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'GenBkrConfigured.GenBkrConfiguredNotConfigured', 'RadioControl', 2, 'Not Configured', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigSettingsView', 'GenBkrConfigured.GenBkrConfiguredConfigured', 'RadioControl', 3, 'Configured', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigSettingsView', 'GenBkr.GenBkrContactType', 'GroupBox', 4, 'Contact Type', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'GenBkrContactType.GenBkrContactTypePulse', 'RadioControl', 5, 'Pulse', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigSettingsView', 'GenBkrContactType.GenBkrContactTypeContinuous', 'RadioControl', 6, 'Continuous', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigSettingsView', 'GenBkr.GenBkrPanel', 'Panel', 7, '', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'GenBkrPanel.GenBkrPanelOpenPulseTime', 'NumericTextBox', 8, 'Open Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'GenBkrPanel.GenBkrPanelClosePulseTime', 'NumericTextBox', 9, 'Close Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkr', 'GroupBox', 10, 'Mains Breaker', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkr.MainsBkrConfigured', 'GroupBox', 11, 'Configured', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrConfigured.MainsBkrConfiguredNotConfigured', 'RadioControl', 12, 'Not Configured', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrConfigured.MainsBkrConfiguredConfigured', 'RadioControl', 13, 'Configured', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigSettingsView', 'MainsBkr.MainsBkrContactType', 'GroupBox', 14, 'Contact Type', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrContactType.MainsBkrContactTypePulse', 'RadioControl', 15, 'Pulse', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrContactType.MainsBkrContactTypeContinuous', 'RadioControl', 16, 'Continuous', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigSettingsView', 'MainsBkr.MainsBkrPanel', 'Panel', 17, '', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrPanel.MainsBkrPanelOpenPulseTime', 'NumericTextBox', 18, 'Open Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsBkrPanel.MainsBkrPanelClosePulseTime', 'NumericTextBox', 19, 'Close Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransfer', 'GroupBox', 20, 'Mains Fail Transfer', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransfer.MainsFailTransferType', 'GroupBox', 21, 'Transfer Type', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransferType.MainsFailTransferTypeDisable', 'RadioControl', 22, 'Open Transition', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransferType.MainsFailTransferTypeEnable', 'RadioControl', 23, 'Closed Transition', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransfer.MainsFailTransferPanel', 'Panel', 24, '', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransferPanel.MainsFailTransferPanelParallelTime', 'NumericTextBox', 25, 'Maximum Parallel Time', -1, 'M', ''),
    ('BrkrMngmtConfigSettingsView', 'MainsFailTransferPanel.MainsFailTransferPanelPhaseMonitor', 'CheckBox', 26, 'Phase Monitor', -1, 'M', '');
WITH m(control, source) AS (VALUES
    ('BrkrMngmtConfig:GenBkrConfigured', 'BreakerHardware:GenBkrConfigured'),
    ('BrkrMngmtConfig:GenBkrContactType', 'BreakerHardware:GenBkrContactType'),
    ('BrkrMngmtConfig:GenBkrPanelOpenPulseTime', 'BreakerHardware:GenBkrOpenPulseTime'),
    ('BrkrMngmtConfig:GenBkrPanelClosePulseTime', 'BreakerHardware:GenBkrClosePulseTime'),
    ('BrkrMngmtConfig:MainsBkrConfigured', 'BreakerHardware:MainsBkrConfigured'),
    ('BrkrMngmtConfig:MainsBkrContactType', 'BreakerHardware:MainsBkrContactType'),
    ('BrkrMngmtConfig:MainsBkrPanelOpenPulseTime', 'BreakerHardware:MainsBkrOpenPulseTime'),
    ('BrkrMngmtConfig:MainsBkrPanelClosePulseTime', 'BreakerHardware:MainsBkrClosePulseTime'),
    ('BrkrMngmtConfig:MainsFailTransferType', 'MainsFailView__:TransferType'),
    ('BrkrMngmtConfig:MainsFailTransferPanelParallelTime', 'MainsFailView__:ParallelTime'),
    ('BrkrMngmtConfig:MainsFailTransferPanelPhaseMonitor', 'MainsFailView__:PhaseMonitor'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT m.control, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, 0
    FROM m JOIN ObjectDefinitions o ON o.ObjectID = m.source;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('3.5', 'Breaker Management Configuration', 'BrkrMngmtConfigSettingsView', '', 'BrkrMngmtConfigSettingsController');

-- The control view the main window docks at its right at start (MainMDIViewController.CONTROL_VIEW_TREE_ADDR, the user
-- tree = the metering tree); its CC field '-1' includes no CC, so the metering explorer does not list it (TreeItemEnabled;
-- its Control node is '8').
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, CCField) VALUES ('00.17', 'Control', 'ControlView', 'ControlViewController', '-1');
-- Each breaker group (a BaslerIXSATROCustomControls BaslerLedAndLabelContainer) reads its status bits from a live binary value (hex text; the
-- generator breaker's LED is bit 8, the mains breaker's bit 7); ControlViewController keeps an unconfigured breaker's
-- light in its disabled state.
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType) VALUES ('BreakerStatus', 'BreakerStatus', 'ByteArray');
-- The control view's lights (each its own live on/off value, which the device meters) and command buttons (BaslerIXSATROMainLibrary
-- BaseController SendButton writes the button's key; the device acts on it and its lights follow).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ControlView____:uiGenBrkrGroup', 5, 'controlGroup.genBreakerStatus', '786718', 'BreakerStatus', 'Generator Breaker Status', 1, 0, '', 0),
    ('ControlView____:uiMainsBrkrGroup', 5, 'controlGroup.mainsBreakerStatus', '786719', 'BreakerStatus', 'Mains Breaker Status', 1, 0, '', 0),
    ('ControlView____:uiOffModeLed', 5, 'controlGroup.offModeStatus', '786710', 'OnOff', 'Off Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiRunModeLed', 5, 'controlGroup.runModeStatus', '786711', 'OnOff', 'Run Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiAutoModeLed', 5, 'controlGroup.autoModeStatus', '786712', 'OnOff', 'Auto Mode', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiEmergencyStopLed', 5, 'controlGroup.emergencyStopStatus', '786713', 'OnOff', 'Emergency Stop', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch1StatusLed', 5, 'controlGroup.switch1Status', '786714', 'OnOff', 'Switch 1', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch2StatusLed', 5, 'controlGroup.switch2Status', '786715', 'OnOff', 'Switch 2', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch3StatusLed', 5, 'controlGroup.switch3Status', '786716', 'OnOff', 'Switch 3', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiSwitch4StatusLed', 5, 'controlGroup.switch4Status', '786717', 'OnOff', 'Switch 4', 1, 0, 'OnOffList', 0),
    ('ControlView____:uiOffModeButton', 0, 'controlGroup.offMode', '786720', 'Command', 'Off Mode', 0, 6, '', 0),
    ('ControlView____:uiRunModeButton', 0, 'controlGroup.runMode', '786721', 'Command', 'Run Mode', 0, 6, '', 0),
    ('ControlView____:uiAutoModeButton', 0, 'controlGroup.autoMode', '786722', 'Command', 'Auto Mode', 0, 6, '', 0),
    ('ControlView____:uiEmergencyStopButton', 0, 'controlGroup.emergencyStop', '786723', 'Command', 'Emergency Stop', 0, 6, '', 0),
    ('ControlView____:uiRemoteStart', 0, 'controlGroup.remoteStart', '786724', 'Command', 'Remote Start', 0, 6, '', 0),
    ('ControlView____:uiRemoteStop', 0, 'controlGroup.remoteStop', '786725', 'Command', 'Remote Stop', 0, 6, '', 0),
    ('ControlView____:uiGenBrkrOpnBtn', 0, 'controlGroup.genBreakerOpen', '786726', 'Command', 'Gen Brkr Opn', 0, 6, '', 0),
    ('ControlView____:uiGenBrkrClsBtn', 0, 'controlGroup.genBreakerClose', '786727', 'Command', 'Gen Brkr Cls', 0, 6, '', 0),
    ('ControlView____:uiMainsBrkrOpnBtn', 0, 'controlGroup.mainsBreakerOpen', '786728', 'Command', 'Mains Brkr Opn', 0, 6, '', 0),
    ('ControlView____:uiMainsBrkrClsBtn', 0, 'controlGroup.mainsBreakerClose', '786729', 'Command', 'Mains Brkr Cls', 0, 6, '', 0),
    ('ControlView____:uiSwitch1Open', 0, 'controlGroup.switch1Open', '786730', 'Command', 'Switch 1 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch1Closed', 0, 'controlGroup.switch1Close', '786731', 'Command', 'Switch 1 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch2Open', 0, 'controlGroup.switch2Open', '786732', 'Command', 'Switch 2 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch2Closed', 0, 'controlGroup.switch2Close', '786733', 'Command', 'Switch 2 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch3Open', 0, 'controlGroup.switch3Open', '786734', 'Command', 'Switch 3 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch3Closed', 0, 'controlGroup.switch3Close', '786735', 'Command', 'Switch 3 Closed', 0, 6, '', 0),
    ('ControlView____:uiSwitch4Open', 0, 'controlGroup.switch4Open', '786736', 'Command', 'Switch 4 Open', 0, 6, '', 0),
    ('ControlView____:uiSwitch4Closed', 0, 'controlGroup.switch4Close', '786737', 'Command', 'Switch 4 Closed', 0, 6, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('controlGroup.offModeStatus', '1'), ('controlGroup.runModeStatus', '0'), ('controlGroup.autoModeStatus', '0'),
    ('controlGroup.emergencyStopStatus', '0'), ('controlGroup.switch1Status', '0'), ('controlGroup.switch2Status', '0'),
    ('controlGroup.switch3Status', '0'), ('controlGroup.switch4Status', '0');
-- Its Gen Status box: the generator status the device meters (text).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlView____:uiGenStatus', 5, 'controlGroup.genStatus', '786738', 'Text', 'Gen Status', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.genStatus', '');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('controlGroup.genBreakerStatus', '0000'),
    ('controlGroup.mainsBreakerStatus', '0000');
-- Device security (BaslerIXSATROScreenLibrary SecurityViewGen1; SecurityController names the four password keys). Not in the settings
-- report: the screen asks for a log-on and its passwords are not printed (PrintSetting 0).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, PrintScreen) VALUES
    ('1.94', 'Device Security Setup', 'SecurityViewGen1', '', 'SecurityController', 0);

-- ===================================================================================================
-- Generator and power metering (MeterGenerator, MeterPower; live values from the metering punts): phase voltages,
-- currents, power per phase and total, power factor, energy, bus and synchronizer values. A value shown on both
-- screens is one setting with an object per screen (its key and name stay with the first).
-- ===================================================================================================
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Kilowatts', 'kW', 'kW'), ('KiloVoltAmps', 'kVA', 'kVA'), ('KilowattHours', 'kWh', 'kWh');
INSERT INTO Strings (Name, English) VALUES ('kW', 'kW'), ('kVA', 'kVA'), ('kWh', 'kWh');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MeterAmps', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Amps'),
    ('MeterKw', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Kilowatts'),
    ('MeterKva', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'KiloVoltAmps'),
    ('MeterKwh', 'R7', '0', 1, '4294967295', 1, 0, 'R7', 'R7', 'KilowattHours'),
    ('MeterPf', 'R7', '-1', 1, '1', 1, 0, 'R7', 'R7', 'None'),
    ('MeterDegrees', 'R7', '-360', 1, '360', 1, 0, 'R7', 'R7', 'Degrees');
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit) VALUES
    ('MeterAmps', 'MeterAmps', 'Single', 'MeterAmps', 'Amps'), ('MeterKw', 'MeterKw', 'Single', 'MeterKw', 'Kilowatts'),
    ('MeterKva', 'MeterKva', 'Single', 'MeterKva', 'KiloVoltAmps'), ('MeterKwh', 'MeterKwh', 'UINT32', 'MeterKwh', 'KilowattHours'),
    ('MeterPf', 'MeterPf', 'Single', 'MeterPf', 'None'), ('MeterDegrees', 'MeterDegrees', 'Single', 'MeterDegrees', 'Degrees');
WITH m(control, name, key, attr, text) AS (VALUES
        ('uiVa', 'va', 786437, 'MeterVolts', 'Gen VA'), ('uiVb', 'vb', 786438, 'MeterVolts', 'Gen VB'), ('uiVc', 'vc', 786439, 'MeterVolts', 'Gen VC'),
        ('uiIa', 'ia', 786440, 'MeterAmps', 'Gen IA'), ('uiIb', 'ib', 786441, 'MeterAmps', 'Gen IB'), ('uiIc', 'ic', 786442, 'MeterAmps', 'Gen IC'),
        ('uiGenKwA', 'kwA', 786443, 'MeterKw', 'Gen kW A'), ('uiGenKwB', 'kwB', 786444, 'MeterKw', 'Gen kW B'),
        ('uiGenKwC', 'kwC', 786445, 'MeterKw', 'Gen kW C'), ('uiGenKwTotal', 'kwTotal', 786446, 'MeterKw', 'Gen kW Total'),
        ('uiGenKvaA', 'kvaA', 786447, 'MeterKva', 'Gen kVA A'), ('uiGenKvaB', 'kvaB', 786448, 'MeterKva', 'Gen kVA B'),
        ('uiGenKvaC', 'kvaC', 786449, 'MeterKva', 'Gen kVA C'), ('uiGenKvaTotal', 'kvaTotal', 786450, 'MeterKva', 'Gen kVA Total'),
        ('uiGenPf', 'pf', 786451, 'MeterPf', 'Gen PF'), ('uiGenKwHours', 'kwHours', 786452, 'MeterKwh', 'Gen kWh'),
        ('uiVbus', 'vbus', 786453, 'MeterVolts', 'Bus Voltage'), ('uiBusFreq', 'busFrequency', 786454, 'MeterHertz', 'Bus Frequency'),
        ('uiVoltDiff', 'voltDiff', 786455, 'MeterVolts', 'Voltage Difference'), ('uiSlipAngle', 'slipAngle', 786456, 'MeterDegrees', 'Slip Angle'),
        ('uiSlipFreq', 'slipFrequency', 786457, 'MeterHertz', 'Slip Frequency')),
    v(prefix, firstKey, lastKey) AS (VALUES ('MeterGenerator_:', 786437, 786457), ('MeterPower_____:', 786443, 786452))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT v.prefix || m.control, 5, 'genMeterGroup.' || m.name, CAST(m.key AS TEXT), m.attr, m.text, 1, 0, '', 0
    FROM v JOIN m ON m.key BETWEEN v.firstKey AND v.lastKey ORDER BY v.firstKey, m.key;
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions WHERE SettingKey BETWEEN '786437' AND '786457' AND LENGTH(SettingKey) = 6;

-- ===================================================================================================
-- NFPA level (SystemSettingsController.FixNFPADependentSettings): a level above 0 forces these settings under the keys
-- AppCommonKeys names: crank cycles and times (Crank Settings above), the low coolant temperature pre-alarm and its
-- enable, the horn (HornConfigurationController), cool down in off mode and the battery charger display
-- (FrontPanelSettingsController).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('CrankCycles', 'CrankCycles', 'Byte', '1', '7', '1', 'None'),
    ('LoCoolTempF', 'LoCoolTempF', 'UINT16', '35', '150', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('HornConfigurationView', '', 1, 1, 0), ('FrontPanelSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('HornConfigurationView', 'Horn', 'GroupBox', 0, 'Horn', -1, 'M', ''),
    ('HornConfigurationView', 'Horn.HornEnable', 'CheckBox', 1, 'Horn', -1, 'M', ''),
    ('HornConfigurationView', 'Horn.NotInAutoHorn', 'CheckBox', 2, 'Not In Auto Horn', -1, 'M', ''),
    ('FrontPanelSettingsView', 'Panel', 'GroupBox', 0, 'Front Panel', -1, 'M', ''),
    ('FrontPanelSettingsView', 'Panel.PanelBatteryChargerDisplay', 'CheckBox', 1, 'Battery Charger Display', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('prealarmGroup.LoCoolTempEnable', 2, 'prealarmGroup.LoCoolTempEnable', '720914', 'OnOff', 'Low Coolant Temperature Pre-Alarm Enable', 1, 6, 'OnOffList', 1),
    ('HornConfigurati:HornEnable', 2, 'hornGroup.HornEnable', '458792', 'OnOff', 'Horn', 1, 6, 'OnOffList', 1),
    ('HornConfigurati:NotInAutoHorn', 2, 'hornGroup.NotInAutoHorn', '458831', 'OnOff', 'Not In Auto Horn', 1, 6, 'OnOffList', 1),
    ('FrontPanelSetti:PanelBatteryChargerDisplay', 2, 'frontPanelGroup.BatteryChargerDisplay', '37552158', 'OnOff', 'Battery Charger Display', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('prealarmGroup.LoCoolTempEnable', '0'), ('hornGroup.HornEnable', '0'),
    ('hornGroup.NotInAutoHorn', '0'), ('frontPanelGroup.BatteryChargerDisplay', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.95', 'Horn Configuration', 'HornConfigurationView', '', 'HornConfigurationController'),
    ('1.96', 'Front Panel', 'FrontPanelSettingsView', '', 'FrontPanelSettingsController');

-- ===================================================================================================
-- Run statistics, engine, status and summary metering (MeterRunStatistics, MeterEngine, MeterStatus, MeterSummary; live
-- values from the metering punts). Run statistics keys are the ones MeterRunStatisticsEditorController uploads
-- (AppCommonKeys.RunStats*). The status word's bits are the LEDs' Bit numbers; the synchronizer LEDs have a word of
-- their own. The summary shows values of the other screens under their settings.
-- ===================================================================================================
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MeterCount', 'R7', '0', 1, '4294967295', 1, 0, 'R7', 'R7', 'None'),
    ('MeterNumber', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'None'),
    ('MeterPercent', 'R7', '-1000', 1, '1000', 1, 0, 'R7', 'R7', 'Percent');
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit) VALUES
    ('MeterCount', 'MeterCount', 'UINT32', 'MeterCount', 'None'), ('MeterNumber', 'MeterNumber', 'Single', 'MeterNumber', 'None'),
    ('MeterPercent', 'MeterPercent', 'Single', 'MeterPercent', 'Percent');
WITH m(prefix, control, name, key, attr, text) AS (VALUES
        ('MeterRunStatist:', 'uiNumStarts', 'runStatsGroup.numberOfStarts', 786494, 'MeterCount', 'Number of Starts'),
        ('MeterRunStatist:', 'uiTimeToMaint', 'runStatsGroup.hrsTilMaintenance', 786475, 'MeterCount', 'Hours Until Maintenance'),
        ('MeterRunStatist:', 'uiCumKwHrs', 'runStatsGroup.totalKwh', 786482, 'MeterKwh', 'Total kWh'),
        ('MeterRunStatist:', 'uiSessionKwHrs', 'runStatsGroup.sessionKwh', 786530, 'MeterKwh', 'Session kWh'),
        ('MeterEngine____:', 'uiBatteryVolts', 'engineMeterGroup.batteryVolts', 786458, 'MeterVolts', 'Battery Voltage'),
        ('MeterEngine____:', 'uiEngSpeed', 'engineMeterGroup.engineSpeed', 786459, 'MeterNumber', 'Engine Speed'),
        ('MeterEngine____:', 'uiCoolantTemp', 'engineMeterGroup.coolantTemp', 786460, 'MeterNumber', 'Coolant Temperature'),
        ('MeterEngine____:', 'uiEngOilPressure', 'engineMeterGroup.oilPressure', 786461, 'MeterNumber', 'Oil Pressure'),
        ('MeterEngine____:', 'uiFuelLevel', 'engineMeterGroup.fuelLevel', 786462, 'MeterPercent', 'Fuel Level'),
        ('MeterEngine____:', 'uiEngLoad', 'engineMeterGroup.engineLoad', 786463, 'MeterPercent', 'Engine Load'),
        ('MeterEngine____:', 'uiTimeToMaint', 'runStatsGroup.hrsTilMaintenance', 786475, 'MeterCount', 'Hours Until Maintenance'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT prefix || control, 5, name, CAST(key AS TEXT), attr, text, 1, 0, '', 0 FROM m;
WITH l(control, word) AS (VALUES ('uiEpsSplyLoad', 1), ('uiSnglPhseOvride', 1), ('uiSnglPhseAcOvride', 1), ('uiLoLineOvride', 1),
        ('uiAutoTransferSwitch', 1), ('uiBatlOvride', 1), ('uiMainsBrkrClsd', 1), ('uiGenBrkrClsd', 1), ('uiBusDead', 1),
        ('uiBusStable', 1), ('uiBusFailed', 1), ('uiGenDead', 1), ('uiGenStable', 1), ('uiGenFailed', 1), ('uiLoCoolLvl', 1),
        ('uiBattChargerFail', 1), ('uiFuelLeakDetect', 1), ('uiEngineRunning', 1), ('uiCooldownTimer', 1), ('VarModeActive', 1),
        ('PfModeActive', 1), ('OffModeCoolDown', 1), ('ExternalStartDelay', 1), ('CoolDownReqLogic', 1), ('CoolDownStopLogic', 1),
        ('AltFreqOverride', 1), ('ResetActive', 1), ('AlrmSilence', 1), ('LampTestActive', 1), ('IdleRequest', 1),
        ('LoadTakeOver', 2), ('uiMainsFailTestActive', 2), ('uiParallelToMains', 2), ('uiSyncActive', 2), ('uiSyncVoltOK', 2),
        ('uiSyncFreqOK', 2), ('uiSyncPhaseOK', 2), ('uiSyncBrkClOK', 2))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterStatus____:' || control, 5, CASE word WHEN 1 THEN 'statusGroup.statusLeds' ELSE 'statusGroup.syncLeds' END,
           CASE word WHEN 1 THEN '786474' ELSE '786464' END, 'Count', CASE word WHEN 1 THEN 'Status' ELSE 'Synchronizer Status' END, 1, 0, '', 0 FROM l;
WITH s(control, key) AS (VALUES ('uiGenVoltsAb', '786433'), ('uiGenVoltsBc', '786434'), ('uiGenVoltsCa', '786435'),
        ('uiGenVoltsAn', '786437'), ('uiGenVoltsBn', '786438'), ('uiGenVoltsCn', '786439'), ('uiGenAmpsA', '786440'),
        ('uiGenAmpsB', '786441'), ('uiGenAmpsC', '786442'), ('uiGenKwA', '786443'), ('uiGenKwB', '786444'), ('uiGenKwC', '786445'),
        ('uiGenKwTotal', '786446'), ('uiGenKvaA', '786447'), ('uiGenKvaB', '786448'), ('uiGenKvaC', '786449'),
        ('uiGenKvaTotal', '786450'), ('uiGenPf', '786451'), ('uiGenKwHours', '786452'), ('uiBusVolts', '786453'),
        ('uiBusFreq', '786454'), ('uiGenFreq', '786436'), ('uiBatteryVolts', '786458'), ('uiEngSpeed', '786459'),
        ('uiCoolantTemp', '786460'), ('uiEngOilPressure', '786461'), ('uiFuelLevel', '786462'), ('uiEngLoad', '786463'),
        ('uiTimeToMaint', '786475'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterSummary___:' || s.control, 5, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, 1, 0, '', 0
    FROM s JOIN ObjectDefinitions o ON o.rowid = (SELECT MIN(rowid) FROM ObjectDefinitions WHERE SettingKey = s.key);
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions
    WHERE ObjectType = 5 AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings)
      AND SettingKey IN ('786458', '786459', '786460', '786461', '786462', '786463', '786464', '786475', '786482', '786494', '786530');
-- What the status and summary screens' rules read from the live collection (MeterStatusController,
-- MeterSummaryController: the breakers, modules, ECU, low line, and the live generator and bus connections).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('statusGroup.genConnection', 5, 'statusGroup.genConnection', '983123', 'List', 'Generator Connection', 1, 0, 'GenConnectionList', 0),
    ('statusGroup.busConnection', 5, 'statusGroup.busConnection', '983124', 'List', 'Bus Connection', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('statusGroup.genConnection', '8'), ('statusGroup.busConnection', '1');
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('systemGroup.loadShedding', 'ecuConfigGroup.Can1IfaceEnableECU',
        'breakerGroup.GenBkrConfigured', 'breakerGroup.MainsBkrConfigured', 'remoteGroup.Lsm', 'CEMEnabled', 'remoteGroup.Aem')
      AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings);

-- ===================================================================================================
-- Mains metering (generated view MeterMains, MeterMainsController): shown only with the mains fail transfer on
-- (AppCommonKeys.MainsFailTransfer, read live).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterMains', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterMains', 'Mains', 'GroupBox', 0, 'Mains'),
    ('MeterMains', 'Mains.MainsVab', 'MeterValue', 1, 'Mains Vab'), ('MeterMains', 'Mains.MainsVbc', 'MeterValue', 2, 'Mains Vbc'),
    ('MeterMains', 'Mains.MainsVca', 'MeterValue', 3, 'Mains Vca'), ('MeterMains', 'Mains.MainsFreq', 'MeterValue', 4, 'Mains Frequency');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterMains_____:MainsVab', 5, 'mainsMeterGroup.vab', '786570', 'MeterVolts', 'Mains Vab', 1, 0, '', 0),
    ('MeterMains_____:MainsVbc', 5, 'mainsMeterGroup.vbc', '786571', 'MeterVolts', 'Mains Vbc', 1, 0, '', 0),
    ('MeterMains_____:MainsVca', 5, 'mainsMeterGroup.vca', '786572', 'MeterVolts', 'Mains Vca', 1, 0, '', 0),
    ('MeterMains_____:MainsFreq', 5, 'mainsMeterGroup.frequency', '786573', 'MeterHertz', 'Mains Frequency', 1, 0, '', 0),
    ('mainsFailGroup.mainsFailTransfer', 5, 'mainsFailGroup.mainsFailTransfer', '65561', 'OnOff', 'Mains Fail Transfer', 1, 0, 'OnOffList', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('mainsMeterGroup.vab', '0'), ('mainsMeterGroup.vbc', '0'),
    ('mainsMeterGroup.vca', '0'), ('mainsMeterGroup.frequency', '0'), ('mainsFailGroup.mainsFailTransfer', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('10', 'Mains', 'MeterMains', 'MeterMainsController');

-- Remote module connected LEDs (MeterStatus uiIOModuleConnectedContainer): read live with the remote module
-- communication byte (AppCommonKeys.RMConnected; LED Bit 0 LSM, 1 CEM, 2 AEM); MeterStatusController enables each
-- by its module's enable setting.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterStatus____:uiLSMConnected', 5, 'RMConnected', '983084', 'Bitmap', 'LSM Connected', 1, 0, '', 0),
    ('MeterStatus____:uiCEMConnected', 5, 'RMConnected', '983084', 'Bitmap', 'CEM Connected', 1, 0, '', 0),
    ('MeterStatus____:uiAEMConnected', 5, 'RMConnected', '983084', 'Bitmap', 'AEM Connected', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT 'RMConnected', '0' WHERE NOT EXISTS (SELECT 1 FROM DefaultRTSettings WHERE SettingName = 'RMConnected');
-- The module enables those LEDs follow are read live with the metering (custom read items).
UPDATE DefaultRTSettings SET CustomReadItem = 1, CustomReadCCRange = '0+' WHERE SettingName IN ('remoteGroup.Lsm', 'CEMEnabled', 'remoteGroup.Aem');

-- ===================================================================================================
-- Generator sequencing and generator network metering (generated views MeterSequencing, MeterGenNetwork;
-- MeterSequencingController, MeterGenNetworkController): shown enabled only with load sharing (the LSM) on.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterSequencing', '', 1, 1, 0), ('MeterGenNetwork', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterSequencing', 'Seq', 'GroupBox', 0, 'Generator Sequencing'),
    ('MeterSequencing', 'Seq.SeqUnitsOnline', 'MeterValue', 1, 'Units Online'), ('MeterSequencing', 'Seq.SeqNextStart', 'MeterValue', 2, 'Next Unit to Start'),
    ('MeterSequencing', 'Seq.SeqNextStop', 'MeterValue', 3, 'Next Unit to Stop'),
    ('MeterGenNetwork', 'Net', 'GroupBox', 0, 'Generator Network'),
    ('MeterGenNetwork', 'Net.NetUnits', 'MeterValue', 1, 'Units on Network'), ('MeterGenNetwork', 'Net.NetKwTotal', 'MeterValue', 2, 'Network kW'),
    ('MeterGenNetwork', 'Net.NetLoadPercent', 'MeterValue', 3, 'Network Load');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterSequencing:SeqUnitsOnline', 5, 'seqMeterGroup.unitsOnline', '786580', 'MeterNumber', 'Units Online', 1, 0, '', 0),
    ('MeterSequencing:SeqNextStart', 5, 'seqMeterGroup.nextStart', '786581', 'MeterNumber', 'Next Unit to Start', 1, 0, '', 0),
    ('MeterSequencing:SeqNextStop', 5, 'seqMeterGroup.nextStop', '786582', 'MeterNumber', 'Next Unit to Stop', 1, 0, '', 0),
    ('MeterGenNetwork:NetUnits', 5, 'genNetworkGroup.units', '786583', 'MeterNumber', 'Units on Network', 1, 0, '', 0),
    ('MeterGenNetwork:NetKwTotal', 5, 'genNetworkGroup.kwTotal', '786584', 'MeterKw', 'Network kW', 1, 0, '', 0),
    ('MeterGenNetwork:NetLoadPercent', 5, 'genNetworkGroup.loadPercent', '786585', 'MeterPercent', 'Network Load', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('seqMeterGroup.unitsOnline', '0'), ('seqMeterGroup.nextStart', '0'),
    ('seqMeterGroup.nextStop', '0'), ('genNetworkGroup.units', '0'), ('genNetworkGroup.kwTotal', '0'), ('genNetworkGroup.loadPercent', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('11', 'Generator Sequencing', 'MeterSequencing', 'MeterSequencingController'),
    ('12', 'Generator Network', 'MeterGenNetwork', 'MeterGenNetworkController');

-- ECU coolant and DEF tank levels on the engine screen (MeterEngineController enables them with ECU support,
-- key 589841).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterEngine____:uiEcuCoolantLevel', 5, 'engineMeterGroup.ecuCoolantLevel', '786590', 'MeterPercent', 'ECU Coolant Level', 1, 0, '', 0),
    ('MeterEngine____:uiDefTank1Level', 5, 'engineMeterGroup.defTank1Level', '786591', 'MeterPercent', 'DEF Tank 1 Level', 1, 0, '', 0),
    ('MeterEngine____:uiDefTank2Level', 5, 'engineMeterGroup.defTank2Level', '786592', 'MeterPercent', 'DEF Tank 2 Level', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('engineMeterGroup.ecuCoolantLevel', '0'), ('engineMeterGroup.defTank1Level', '0'),
    ('engineMeterGroup.defTank2Level', '0');

-- Generator kvar on the power and summary screens (the summary hides the phase a single-phase connection lacks).
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Kilovars', 'kvar', 'kvar');
INSERT INTO Strings (Name, English) VALUES ('kvar', 'kvar');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES ('MeterKvar', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Kilovars');
INSERT INTO ElementAttributes ("Group", Name, DataType, DisplayRangeAttribute, Unit) VALUES ('MeterKvar', 'MeterKvar', 'Single', 'MeterKvar', 'Kilovars');
WITH k(control, name, key, text) AS (VALUES ('GenkVarA', 'kvarA', 786593, 'Gen kvar A'), ('GenkVarB', 'kvarB', 786594, 'Gen kvar B'),
        ('GenkVarC', 'kvarC', 786595, 'Gen kvar C'), ('GenkVarTotal', 'kvarTotal', 786596, 'Gen kvar Total'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterPower_____:' || control, 5, 'powerMeterGroup.' || name, CAST(key AS TEXT), 'MeterKvar', text, 1, 0, '', 0 FROM k
    UNION ALL SELECT 'MeterSummary___:' || control, 5, 'powerMeterGroup.' || name, CAST(key AS TEXT), 'MeterKvar', text, 1, 0, '', 0 FROM k;
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('powerMeterGroup.kvarA', '0'), ('powerMeterGroup.kvarB', '0'),
    ('powerMeterGroup.kvarC', '0'), ('powerMeterGroup.kvarTotal', '0');

-- ===================================================================================================
-- Device info metering (generated view MeterDeviceInfoView, MeterDeviceInfoController): the unit's style number
-- and name, its versions and those of each remote module, whose group the controller enables with that module.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfoView', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDeviceInfoView', 'Main', 'GroupBox', 0, 'Device Info'),
    ('MeterDeviceInfoView', 'Main.StyleNumber', 'MeterValue', 1, 'Style Number'), ('MeterDeviceInfoView', 'Main.DeviceID', 'DataLabel', 2, 'Device ID'),
    ('MeterDeviceInfoView', 'Main.AppVersion', 'MeterValue', 3, 'Application Version'), ('MeterDeviceInfoView', 'Main.BootCodeVersion', 'MeterValue', 4, 'Boot Code Version'),
    ('MeterDeviceInfoView', 'Main.LangModuleVersion', 'MeterValue', 5, 'Language Module Version'),
    ('MeterDeviceInfoView', 'LSMGroup', 'GroupBox', 6, 'LSM'),
    ('MeterDeviceInfoView', 'LSMGroup.LsmAppVersion', 'MeterValue', 7, 'Application Version'), ('MeterDeviceInfoView', 'LSMGroup.LsmBootVersion', 'MeterValue', 8, 'Boot Code Version'),
    ('MeterDeviceInfoView', 'CEMGroup', 'GroupBox', 9, 'CEM'),
    ('MeterDeviceInfoView', 'CEMGroup.CemAppVersion', 'MeterValue', 10, 'Application Version'), ('MeterDeviceInfoView', 'CEMGroup.CemBootVersion', 'MeterValue', 11, 'Boot Code Version'),
    ('MeterDeviceInfoView', 'AEMGroup', 'GroupBox', 12, 'AEM'),
    ('MeterDeviceInfoView', 'AEMGroup.AemAppVersion', 'MeterValue', 13, 'Application Version'), ('MeterDeviceInfoView', 'AEMGroup.AemBootVersion', 'MeterValue', 14, 'Boot Code Version');
WITH d(control, name) AS (VALUES ('AppVersion', 'AppVersionInfo'), ('BootCodeVersion', 'BootVersionInfo'), ('LangModuleVersion', 'FontModuleVersion'),
        ('LsmAppVersion', 'deviceInfoGroup.LsmAppVersion'), ('LsmBootVersion', 'deviceInfoGroup.LsmBootVersion'),
        ('CemAppVersion', 'deviceInfoGroup.CemAppVersion'), ('CemBootVersion', 'deviceInfoGroup.CemBootVersion'),
        ('AemAppVersion', 'deviceInfoGroup.AemAppVersion'), ('AemBootVersion', 'deviceInfoGroup.AemBootVersion'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterDeviceInfo:' || d.control, 5, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, 1, 0, '', 0
    FROM d JOIN ObjectDefinitions o ON o.rowid = (SELECT MIN(rowid) FROM ObjectDefinitions WHERE SettingName = d.name);
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('AppVersionInfo', 'BootVersionInfo', 'FontModuleVersion',
        'systemActionGroup.unitNameData', 'deviceInfoGroup.LsmAppVersion', 'deviceInfoGroup.LsmBootVersion', 'deviceInfoGroup.CemAppVersion',
        'deviceInfoGroup.CemBootVersion', 'deviceInfoGroup.AemAppVersion', 'deviceInfoGroup.AemBootVersion')
      AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings);
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('13', 'Device Info', 'MeterDeviceInfoView', 'MeterDeviceInfoController');

-- ===================================================================================================
-- CAN battery charger metering (generated view MeterBatteryCharger, MeterBatteryChargerController): each charger's
-- values are enabled when its CAN bus type (ecuConfigGroup.BattCharger1/2) is not None.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterBatteryCharger', '', 0, 0, 0);
WITH c(n) AS (VALUES (1), (2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterBatteryCharger', 'Charger' || n, 'GroupBox', 10 * n, 'Battery Charger ' || n FROM c
    UNION ALL SELECT 'MeterBatteryCharger', 'Charger' || n || '.Group' || n || 'Enable', 'MeterValue', 10 * n + 1, 'Enable' FROM c
    UNION ALL SELECT 'MeterBatteryCharger', 'Charger' || n || '.Group' || n || 'Present', 'MeterValue', 10 * n + 2, 'Present' FROM c
    UNION ALL SELECT 'MeterBatteryCharger', 'Charger' || n || '.Group' || n || 'Status', 'MeterValue', 10 * n + 3, 'Status' FROM c
    UNION ALL SELECT 'MeterBatteryCharger', 'Charger' || n || '.Temperature' || n, 'MeterValue', 10 * n + 4, 'Temperature' FROM c;
WITH c(n) AS (VALUES (1), (2)), v(control, name, offset, attr) AS (VALUES ('Enable', 'enable', 0, 'MeterNumber'), ('Present', 'present', 1, 'MeterNumber'),
        ('Status', 'status', 2, 'MeterNumber'), ('Temperature', 'temperature', 3, 'MeterNumber'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterBatteryCha:' || CASE v.control WHEN 'Temperature' THEN 'Temperature' || c.n ELSE 'Group' || c.n || v.control END, 5,
           'battChargerMeterGroup.charger' || c.n || v.name, CAST(786600 + 4 * (c.n - 1) + v.offset AS TEXT), v.attr,
           'Battery Charger ' || c.n || ' ' || v.control, 1, 0, '', 0 FROM c, v;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'MeterBatteryCha:%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('14', 'Battery Chargers', 'MeterBatteryCharger', 'MeterBatteryChargerController');

-- ===================================================================================================
-- ECU lamps (generated view MeterEcuData, MeterEcuDataController): from CC 12 on the controller lights and blinks
-- each lamp LED itself from its J1939 lamp status (0 off, 1 on, 2 slow, 3 fast blink).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterEcuData', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterEcuData', 'Lamps', 'GroupBox', 0, 'ECU Lamp Status'),
    ('MeterEcuData', 'Lamps.EcuLmpStatusProtect', 'LED', 1, 'Protect'), ('MeterEcuData', 'Lamps.EcuLmpStatusWarning', 'LED', 2, 'Amber Warning'),
    ('MeterEcuData', 'Lamps.EcuLmpStatusStop', 'LED', 3, 'Red Stop'), ('MeterEcuData', 'Lamps.EcuLmpStatusMalfunction', 'LED', 4, 'Malfunction');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterEcuData___:EcuLmpStatusProtect', 5, 'modbusECUMetering2Group.j1939ecuProtectLampStatusData', '786610', 'Bitmap', 'Protect Lamp', 1, 0, '', 0),
    ('MeterEcuData___:EcuLmpStatusWarning', 5, 'modbusECUMetering2Group.j1939ecuWarningLampStatusData', '786611', 'Bitmap', 'Amber Warning Lamp', 1, 0, '', 0),
    ('MeterEcuData___:EcuLmpStatusStop', 5, 'modbusECUMetering2Group.j1939ecuRedStopLampStatusData', '786612', 'Bitmap', 'Red Stop Lamp', 1, 0, '', 0),
    ('MeterEcuData___:EcuLmpStatusMalfunction', 5, 'modbusECUMetering2Group.j1939ecuMalfunctionStatusData', '786613', 'Bitmap', 'Malfunction Lamp', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'MeterEcuData___:%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('15', 'ECU Data', 'MeterEcuData', 'MeterEcuDataController');

-- ===================================================================================================
-- Contact inputs and outputs metering (generated views MeterInputs, MeterOutputs; MeterInputsController,
-- MeterOutputsController): one LED per input in each of the status, alarm and pre-alarm words, one per output in the
-- output word (each word an LED container; input or output n is bit n-1, counted from the word's first byte sent);
-- each LED carries its input's or output's label, read live from the unit (IIoGenApp.InputLabels,
-- OutputLabels: AppCommonKeys.InputLabels, OutputLabels). Outputs 5-12 exist only with relay outputs style B.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterInputs', '', 1, 1, 0), ('MeterOutputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16),
    g(name, text, ord) AS (VALUES ('Status', 'Input Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterInputs', name, 'LEDcontainer', 20 * ord, text FROM g
    UNION ALL SELECT 'MeterInputs', name || '.' || name || 'Input' || i, 'LED', 20 * ord + i, 'Input ' || i FROM g, n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 12)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterOutputs', 'Outputs', 'LEDcontainer', 0, 'Output Status'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.StatusOutput' || i, 'LED', i, 'Output ' || i FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterInputs____:Status', 5, 'inputMeterGroup.status', '786620', 'Count', 'Input Status', 1, 0, '', 0),
    ('MeterInputs____:Alarm', 5, 'inputMeterGroup.alarm', '786621', 'Count', 'Input Alarms', 1, 0, '', 0),
    ('MeterInputs____:PreAlarm', 5, 'inputMeterGroup.preAlarm', '786622', 'Count', 'Input Pre-Alarms', 1, 0, '', 0),
    ('MeterOutputs___:Outputs', 5, 'outputMeterGroup.status', '786623', 'Count', 'Output Status', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('inputMeterGroup.status', '0'), ('inputMeterGroup.alarm', '0'),
    ('inputMeterGroup.preAlarm', '0'), ('outputMeterGroup.status', '0');
-- The labels: device settings of the unit (no screen of this file shows them), read live with the metering.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'inputLabelGroup.label' || i, 2, 'inputLabelGroup.label' || i, CAST(393220 + 4 * (i - 1) AS TEXT), 'Text', 'Input ' || i || ' Label', 1, 6, '', 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 12)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'outputLabelGroup.label' || i, 2, 'outputLabelGroup.label' || i, CAST(13565952 + i AS TEXT), 'Text', 'Output ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, 'IN' || SUBSTR(SettingName, 22) FROM ObjectDefinitions WHERE SettingName LIKE 'inputLabelGroup.label%'
    UNION ALL SELECT SettingName, 'OUT' || SUBSTR(SettingName, 23) FROM ObjectDefinitions WHERE SettingName LIKE 'outputLabelGroup.label%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'inputLabelGroup.label%' OR SettingName LIKE 'outputLabelGroup.label%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('16', 'Inputs', 'MeterInputs', 'MeterInputsController'), ('17', 'Outputs', 'MeterOutputs', 'MeterOutputsController');

-- ===================================================================================================
-- AEM analog inputs 1-8 (generated view RemoteAnalogInputsView, one tree node per input by its suffix;
-- RemoteAnalogInputsController over AnalogInputsController): the screen is there only with the AEM enabled; the input
-- mode (voltage or current) enables its own range.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('AnalogVolts', 'AnalogVolts', 'Single', '0', '10', '0.1', 'Volts', 'MeterVolts'), ('AnalogMilliamps', 'AnalogMilliamps', 'Single', '4', '20', '0.1', 'None', 'MeterNumber');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AnalogInputModeList', 0, '', '0', 'Voltage'), ('AnalogInputModeList', 1, '', '1', 'Current');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteAnalogInputsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemoteAnalogInputsView', 'Input', 'GroupBox', 0, 'Analog Input', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'Input.InputSetupMode', 'ComboBox', 1, 'Input Type', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'Input.InputRangeVolt', 'GroupBox', 2, 'Voltage Range', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'InputRangeVolt.InputRangeVoltMin', 'NumericTextBox', 3, 'Minimum', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'InputRangeVolt.InputRangeVoltMax', 'NumericTextBox', 4, 'Maximum', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'Input.InputRangeCurr', 'GroupBox', 5, 'Current Range (mA)', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'InputRangeCurr.InputRangeCurrMin', 'NumericTextBox', 6, 'Minimum', -1, 'M', ''),
    ('RemoteAnalogInputsView', 'InputRangeCurr.InputRangeCurrMax', 'NumericTextBox', 7, 'Maximum', -1, 'M', '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    c(control, name, offset, attr, list, def) AS (VALUES ('InputSetupMode', 'Mode', 0, 'List', 'AnalogInputModeList', '0'),
        ('InputRangeVoltMin', 'VoltMin', 1, 'AnalogVolts', '', '0'), ('InputRangeVoltMax', 'VoltMax', 2, 'AnalogVolts', '', '10'),
        ('InputRangeCurrMin', 'CurrMin', 3, 'AnalogMilliamps', '', '4'), ('InputRangeCurrMax', 'CurrMax', 4, 'AnalogMilliamps', '', '20'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RemoteAnalogInp' || i || ':' || control, 2, 'aemAnalogInput' || i || 'Group.' || name, CAST(9502800 + 8 * (i - 1) + offset AS TEXT), attr,
           'AEM Analog Input ' || i || ' ' || name, 1, 6, list, 1 FROM n, c;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    c(name, def) AS (VALUES ('Mode', '0'), ('VoltMin', '0'), ('VoltMax', '10'), ('CurrMin', '4'), ('CurrMax', '20'))
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'aemAnalogInput' || i || 'Group.' || name, def FROM n, c;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName)
    SELECT '1.97', 'AEM Analog Inputs', '', '', ''
    UNION ALL SELECT '1.97.' || i, 'AEM Analog Input ' || i, 'RemoteAnalogInputsView', CAST(i AS TEXT), 'RemoteAnalogInputsController' FROM n;

-- ===================================================================================================
-- Logic control relays (designed view MeterLCR, MeterLCRController): relay n is bit n-1 of the live relay word.
-- ECU engine configuration (designed view MeterEngineConfig, MeterEngineConfigController): the J1939 engine
-- configuration the ECU reports, read live.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('Word', 'Word', 'UINT16', '0', '65535', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterLCR_______:uiLogicControlRelay' || i, 5, 'lcrMeterGroup.status', '786624', 'Word', 'LCR ' || i, 1, 0, 'LcrBitList', 0 FROM n;
-- Each relay LED's text: its bit number mapped to the relay's name.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16)
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) SELECT 'LcrBitList', i - 1, '', CAST(i - 1 AS TEXT), 'LCR ' || i FROM n;
WITH m(control, name, key, attr, text) AS (VALUES
        ('uiEcuEngSpdPnt1', 'speedPoint1', 786630, 'MeterNumber', 'Engine Speed Point 1 (rpm)'), ('uiEcuTorquePnt1', 'torquePoint1', 786631, 'MeterPercent', 'Torque Point 1'),
        ('uiEcuEngSpdPnt2', 'speedPoint2', 786632, 'MeterNumber', 'Engine Speed Point 2 (rpm)'), ('uiEcuTorquePnt2', 'torquePoint2', 786633, 'MeterPercent', 'Torque Point 2'),
        ('uiEcuEngSpdPnt3', 'speedPoint3', 786634, 'MeterNumber', 'Engine Speed Point 3 (rpm)'), ('uiEcuTorquePnt3', 'torquePoint3', 786635, 'MeterPercent', 'Torque Point 3'),
        ('uiEcuEngSpdPnt4', 'speedPoint4', 786636, 'MeterNumber', 'Engine Speed Point 4 (rpm)'), ('uiEcuTorquePnt4', 'torquePoint4', 786637, 'MeterPercent', 'Torque Point 4'),
        ('uiEcuEngSpdPnt5', 'speedPoint5', 786638, 'MeterNumber', 'Engine Speed Point 5 (rpm)'), ('uiEcuTorquePnt5', 'torquePoint5', 786639, 'MeterPercent', 'Torque Point 5'),
        ('uiEcuEngSpdPnt6', 'speedPoint6', 786640, 'MeterNumber', 'Engine Speed Point 6 (rpm)'),
        ('uiEcuEndspdGovGain', 'endSpeedGovGain', 786641, 'MeterNumber', 'Endspeed Governor Gain'),
        ('uiEcuRefEngTorque', 'refTorque', 786642, 'MeterNumber', 'Reference Engine Torque (Nm)'),
        ('uiEcuMaxEngOvrideSpdPnt7', 'overrideSpeedPoint7', 786643, 'MeterNumber', 'Max Override Speed Point 7 (rpm)'),
        ('uiEcuMaxEngOvrideTimeLmt', 'overrideTimeLimit', 786644, 'MeterNumber', 'Max Override Time Limit (s)'),
        ('uiEcuSpeedCtrlLwrLmt', 'speedLowerLimit', 786645, 'MeterNumber', 'Speed Control Lower Limit (rpm)'),
        ('uiEcuSpeedCtrlUprLmt', 'speedUpperLimit', 786646, 'MeterNumber', 'Speed Control Upper Limit (rpm)'),
        ('uiEcuTorqueCtrlLwrLmt', 'torqueLowerLimit', 786647, 'MeterPercent', 'Torque Control Lower Limit'),
        ('uiEcuTorqueCtrlUprLmt', 'torqueUpperLimit', 786648, 'MeterPercent', 'Torque Control Upper Limit'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterEngineConf:' || control, 5, 'ecuEngineConfigGroup.' || name, CAST(key AS TEXT), attr, text, 1, 0, '', 0 FROM m;
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('lcrMeterGroup.status', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'MeterEngineConf:%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('18', 'Logic Control Relays', 'MeterLCR', 'MeterLCRController'), ('19', 'ECU Engine Configuration', 'MeterEngineConfig', 'MeterEngineConfigController');

-- Identification (generated view IdentificationView, IdentificationController): the unit's ID among the load sharing
-- units, editable only with load sharing (the LSM) on.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES ('UnitId', 'UnitId', 'Byte', '1', '16', '1', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('IdentificationView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('IdentificationView', 'Identification', 'GroupBox', 0, 'Identification', -1, 'M', ''),
    ('IdentificationView', 'Identification.UnitId', 'NumericTextBox', 1, 'Unit ID', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('IdentificationV:UnitId', 2, 'identificationGroup.unitId', '458850', 'UnitId', 'Unit ID', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('identificationGroup.unitId', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('5.4', 'Identification', 'IdentificationView', '', 'IdentificationController');

-- SENS battery charger pre-alarms (generated view BatteryChargerSensPrealarmView, BatteryChargerSensPrealarmController):
-- each charger's SENS pre-alarms are editable only when its CAN bus type is SENS (ecuConfigGroup.BattCharger1/2 = 2).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BatteryChargerSensPrealarmView', '', 1, 1, 0);
WITH c(n) AS (VALUES (1), (2)),
    a(name, text, ord) AS (VALUES ('HighOutputVoltage', 'High Output Voltage', 1), ('InvalidSettings', 'Invalid Settings', 2),
        ('LowCrankingVoltage', 'Low Cranking Voltage', 3), ('LowOutputVoltage', 'Low Output Voltage', 4),
        ('SingleUnitFail', 'Single Unit Fail', 5), ('ThermalLimit', 'Thermal Limit', 6))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'BatteryChargerSensPrealarmView', 'Charger' || n, 'GroupBox', 10 * n, 'SENS Battery Charger ' || n, -1, 'M', '' FROM c
    UNION ALL SELECT 'BatteryChargerSensPrealarmView', 'Charger' || n || '.SensPreAlarm' || n || name, 'CheckBox', 10 * n + ord, text, -1, 'M', '' FROM c, a;
WITH c(n) AS (VALUES (1), (2)),
    a(name, text, ord) AS (VALUES ('HighOutputVoltage', 'High Output Voltage', 1), ('InvalidSettings', 'Invalid Settings', 2),
        ('LowCrankingVoltage', 'Low Cranking Voltage', 3), ('LowOutputVoltage', 'Low Output Voltage', 4),
        ('SingleUnitFail', 'Single Unit Fail', 5), ('ThermalLimit', 'Thermal Limit', 6))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'BatteryChargerS:SensPreAlarm' || n || name, 2, 'chargerSensPrealarmGroup.PreAlarm' || n || name, CAST(917570 + 6 * (n - 1) + ord AS TEXT), 'OnOff',
           'SENS Charger ' || n || ' ' || text, 1, 6, 'OnOffList', 1 FROM c, a;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'BatteryChargerS:%';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.51', 'SENS Battery Charger Pre-Alarms', 'BatteryChargerSensPrealarmView', '', 'BatteryChargerSensPrealarmController');

-- LSM analog input (generated view RemoteLsmInputsView, RemoteLsmInputsController over AnalogInputsController): there
-- only with load sharing (the LSM) on; its mode (voltage or current) enables its own range.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteLsmInputsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('RemoteLsmInputsView', 'Input1', 'GroupBox', 0, 'LSM Analog Input', -1, 'M', ''),
    ('RemoteLsmInputsView', 'Input1.Input1Mode', 'ComboBox', 1, 'Input Type', -1, 'M', ''),
    ('RemoteLsmInputsView', 'Input1.Input1VoltMin', 'NumericTextBox', 2, 'Voltage Minimum', -1, 'M', ''),
    ('RemoteLsmInputsView', 'Input1.Input1VoltMax', 'NumericTextBox', 3, 'Voltage Maximum', -1, 'M', ''),
    ('RemoteLsmInputsView', 'Input1.Input1CurrMin', 'NumericTextBox', 4, 'Current Minimum (mA)', -1, 'M', ''),
    ('RemoteLsmInputsView', 'Input1.Input1CurrMax', 'NumericTextBox', 5, 'Current Maximum (mA)', -1, 'M', '');
-- The input type is the LSM input type setting (IDGC2020.LsmInput), now shown on this screen.
UPDATE ObjectDefinitions SET ObjectID = 'RemoteLsmInputs:Input1Mode', ListMapping = 'AnalogInputModeList' WHERE SettingName = 'lsmGroup.lsmInputType';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteLsmInputs:Input1VoltMin', 2, 'lsmGroup.lsmInputVoltMin', '8716289', 'AnalogVolts', 'LSM Input Voltage Minimum', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1VoltMax', 2, 'lsmGroup.lsmInputVoltMax', '8716290', 'AnalogVolts', 'LSM Input Voltage Maximum', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1CurrMin', 2, 'lsmGroup.lsmInputCurrMin', '8716291', 'AnalogMilliamps', 'LSM Input Current Minimum', 1, 6, '', 1),
    ('RemoteLsmInputs:Input1CurrMax', 2, 'lsmGroup.lsmInputCurrMax', '8716292', 'AnalogMilliamps', 'LSM Input Current Maximum', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('lsmGroup.lsmInputVoltMin', '0'), ('lsmGroup.lsmInputVoltMax', '10'),
    ('lsmGroup.lsmInputCurrMin', '4'), ('lsmGroup.lsmInputCurrMax', '20');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('5.5', 'LSM Analog Input', 'RemoteLsmInputsView', '', 'RemoteLsmInputsController');

-- LSM input metering (generated view MeterLsmInputs, MeterLsmInputsController): the LSM analog input in volts or in
-- milliamps, each shown only for its LSM input type and with load sharing on.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterLsmInputs', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterLsmInputs', 'Input1', 'GroupBox', 0, 'LSM Analog Input'),
    ('MeterLsmInputs', 'Input1.Input1Volts', 'MeterValue', 1, 'Voltage'), ('MeterLsmInputs', 'Input1.Input1Current', 'MeterValue', 2, 'Current (mA)');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterLsmInputs_:Input1Volts', 5, 'lsmMeterGroup.inputVolts', '786650', 'MeterVolts', 'LSM Input Voltage', 1, 0, '', 0),
    ('MeterLsmInputs_:Input1Current', 5, 'lsmMeterGroup.inputCurrent', '786651', 'MeterNumber', 'LSM Input Current', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('lsmMeterGroup.inputVolts', '0'), ('lsmMeterGroup.inputCurrent', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('20', 'LSM Inputs', 'MeterLsmInputs', 'MeterLsmInputsController');

-- CEM contact inputs metering (generated view MeterRemoteInputs, MeterRemoteInputsController over BaslerIXSATROScreenLibrary
-- BaseMeterRemoteInputsController): the CEM's ten inputs are numbered after the sixteen local ones (inputs 17-26), one
-- LED each in the status, alarm and pre-alarm words (LED containers, CEM input n bit n-1), under the CEM's labels read live (ICEM.RemoteInputLabels).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRemoteInputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 17 UNION ALL SELECT i + 1 FROM n WHERE i < 26),
    g(name, text, ord) AS (VALUES ('Status', 'CEM Input Status', 0), ('Alarm', 'CEM Alarm', 1), ('PreAlarm', 'CEM Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterRemoteInputs', name, 'LEDcontainer', 20 * ord, text FROM g
    UNION ALL SELECT 'MeterRemoteInputs', name || '.' || name || 'Input' || i, 'LED', 20 * ord + i - 16, 'Input ' || i FROM g, n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRemoteInpu:Status', 5, 'cemInputMeterGroup.status', '786625', 'Count', 'CEM Input Status', 1, 0, '', 0),
    ('MeterRemoteInpu:Alarm', 5, 'cemInputMeterGroup.alarm', '786626', 'Count', 'CEM Input Alarms', 1, 0, '', 0),
    ('MeterRemoteInpu:PreAlarm', 5, 'cemInputMeterGroup.preAlarm', '786627', 'Count', 'CEM Input Pre-Alarms', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('cemInputMeterGroup.status', '0'), ('cemInputMeterGroup.alarm', '0'), ('cemInputMeterGroup.preAlarm', '0');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'cemLabelGroup.inputLabel' || i, 2, 'cemLabelGroup.inputLabel' || i, CAST(13631493 + 5 * (i - 1) AS TEXT), 'Text', 'CEM Input ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CEM IN ' || SUBSTR(SettingName, 25) FROM ObjectDefinitions WHERE SettingName LIKE 'cemLabelGroup.inputLabel%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'cemLabelGroup.inputLabel%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('22', 'CEM Inputs', 'MeterRemoteInputs', 'MeterRemoteInputsController');

-- CEM contact outputs metering (generated view MeterRemoteOutputs, MeterRemoteOutputsController over BaslerIXSATROScreenLibrary
-- BaseMeterRemoteOutputsController): the CEM's 24 outputs are numbered after the twelve local ones (outputs 13-36), one
-- LED each in the CEM output word (CEM output n bit n-1) under the CEM's labels read live (ICEM.RemoteOutputLabels);
-- all are greyed with the CEM off, outputs 31-36 with the 18-output CEM (cem1OutputsData 0).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRemoteOutputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 13 UNION ALL SELECT i + 1 FROM n WHERE i < 36)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterRemoteOutputs', 'Outputs', 'LEDcontainer', 0, 'CEM Output Status'
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs.StatusOutput' || i, 'LED', i - 12, 'Output ' || i FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterRemoteOutp:Outputs', 5, 'cemOutputMeterGroup.status', '786628', 'Count', 'CEM Output Status', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('cemOutputMeterGroup.status', '0');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 24)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'cemLabelGroup.outputLabel' || i, 2, 'cemLabelGroup.outputLabel' || i, CAST(13697024 + i AS TEXT), 'Text', 'CEM Output ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CEM OUT ' || SUBSTR(SettingName, 26) FROM ObjectDefinitions WHERE SettingName LIKE 'cemLabelGroup.outputLabel%';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'cemLabelGroup.outputLabel%';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('23', 'CEM Outputs', 'MeterRemoteOutputs', 'MeterRemoteOutputsController');

-- ===================================================================================================
-- Configurable elements metering (generated view MeterConfigElements, MeterConfigElementsController over BaslerIXSATROScreenLibrary
-- BaseMeterConfigElementsController): one LED per element in each of the status, alarm and pre-alarm words (LED
-- containers, element n bit n-1) under the element's label read live (IConfigElement.ConfigurableElementLabels);
-- the alarm and pre-alarm LEDs light red.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterConfigElements', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    g(name, text, ord) AS (VALUES ('Status', 'Element Status', 0), ('Alarm', 'Alarm', 1), ('PreAlarm', 'Pre-Alarm', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterConfigElements', name, 'LEDcontainer', 10 * ord, text FROM g
    UNION ALL SELECT 'MeterConfigElements', name || '.' || name || 'Element' || i, 'LED', 10 * ord + i, 'Element ' || i FROM g, n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterConfigElem:Status', 5, 'configElementMeterGroup.status', '786652', 'Count', 'Configurable Element Status', 1, 0, '', 0),
    ('MeterConfigElem:Alarm', 5, 'configElementMeterGroup.alarm', '786653', 'Count', 'Configurable Element Alarms', 1, 0, '', 0),
    ('MeterConfigElem:PreAlarm', 5, 'configElementMeterGroup.preAlarm', '786654', 'Count', 'Configurable Element Pre-Alarms', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('configElementMeterGroup.status', '0'), ('configElementMeterGroup.alarm', '0'), ('configElementMeterGroup.preAlarm', '0');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'configElementGroup' || i || '.label', 2, 'configElementGroup' || i || '.label', CAST(13565963 + 4 * i AS TEXT), 'Text', 'Configurable Element ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CONFIG ELEMENT ' || SUBSTR(SettingName, 19, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'configElementGroup%.label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'configElementGroup%.label';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('24', 'Configurable Elements', 'MeterConfigElements', 'MeterConfigElementsController');

-- ===================================================================================================
-- AEM analog outputs metering (generated view MeterAnalogOutputs, MeterAnalogOutputsController over BaslerIXSATROScreenLibrary
-- BaseMeterAnalogOutputsController): per output its value, raw value and an out-of-range word (status, pre-alarm,
-- alarm: bits 0-2), all named by the parameter the output puts out (AppCommonKeys.AEMOutputParameters, read live);
-- all greyed with the AEM off.
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AemOutputParameterList', 0, '', '0', 'Oil Pressure'), ('AemOutputParameterList', 1, '', '1', 'Coolant Temperature'),
    ('AemOutputParameterList', 2, '', '2', 'Battery Volts'), ('AemOutputParameterList', 3, '', '3', 'Engine RPM'),
    ('AemOutputParameterList', 4, '', '4', 'Fuel Level');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterAnalogOutputs', '', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterAnalogOutputs', 'Output' || i, 'GroupBox', 10 * i, 'Analog Output ' || i FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.AnalogOutput' || i, 'MeterValue', 10 * i + 1, 'Value' FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.AnalogRawOutput' || i, 'MeterValue', 10 * i + 2, 'Raw Value' FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.OutOfRangeOutput' || i, 'LEDcontainer', 10 * i + 3, 'Out of Range' FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'OutOfRangeOutput' || i || '.OutOfRangeStatusOutput' || i, 'LED', 10 * i + 4, 'Status' FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'OutOfRangeOutput' || i || '.OutOfRangePreAlarmOutput' || i, 'LED', 10 * i + 5, 'Pre-Alarm' FROM n
    UNION ALL SELECT 'MeterAnalogOutputs', 'OutOfRangeOutput' || i || '.OutOfRangeAlarmOutput' || i, 'LED', 10 * i + 6, 'Alarm' FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterAnalogOutp:AnalogOutput' || i, 5, 'aemOutputMeterGroup.value' || i, CAST(786654 + i AS TEXT), 'MeterNumber', 'Analog Output ' || i, 1, 0, '', 0 FROM n
    UNION ALL SELECT 'MeterAnalogOutp:AnalogRawOutput' || i, 5, 'aemOutputMeterGroup.rawValue' || i, CAST(786658 + i AS TEXT), 'MeterNumber', 'Analog Output ' || i || ' Raw', 1, 0, '', 0 FROM n
    UNION ALL SELECT 'MeterAnalogOutp:OutOfRangeOutput' || i, 5, 'aemOutputMeterGroup.outOfRange' || i, CAST(786662 + i AS TEXT), 'Count', 'Analog Output ' || i || ' Out of Range', 1, 0, '', 0 FROM n
    UNION ALL SELECT 'aemOutputGroup' || i || '.parameter', 2, 'aemOutputGroup' || i || '.parameter', CAST(9371645 + 9 * i AS TEXT), 'List', 'Analog Output ' || i || ' Parameter', 1, 6, 'AemOutputParameterList', 1 FROM n;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'aemOutputMeterGroup.%';
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'aemOutputGroup%.parameter';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'aemOutputGroup%.parameter';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('25', 'AEM Analog Outputs', 'MeterAnalogOutputs', 'MeterAnalogOutputsController');

-- ===================================================================================================
-- AEM thermocouple inputs metering (generated view MeterThermoInputs, MeterThermoInputsController over BaslerIXSATROScreenLibrary
-- BaseMeterAnalogController): per input its value and a status, pre-alarm and alarm container of over and under LEDs
-- (no out-of-range LED; input 1 from bit 21, input 2 from bit 26 of the AEM's words), named by the input's label
-- read live (AppCommonKeys.AEMThermoLabels); all greyed with the AEM off.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterThermoInputs', '', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 2),
    g(name, text, ord) AS (VALUES ('Status', 'Status', 1), ('PreAlarm', 'Pre-Alarm', 2), ('Alarm', 'Alarm', 3)),
    b(name, text, ord) AS (VALUES ('Over1', 'Over 1', 1), ('Over2', 'Over 2', 2), ('Under1', 'Under 1', 3), ('Under2', 'Under 2', 4))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterThermoInputs', 'Input' || i, 'GroupBox', 100 * i, 'Thermocouple Input ' || i FROM n
    UNION ALL SELECT 'MeterThermoInputs', 'Input' || i || '.Input' || i || 'Value', 'MeterValue', 100 * i + 1, 'Value' FROM n
    UNION ALL SELECT 'MeterThermoInputs', 'Input' || i || '.Input' || i || g.name, 'LEDcontainer', 100 * i + 10 * g.ord, g.text FROM n, g
    UNION ALL SELECT 'MeterThermoInputs', 'Input' || i || g.name || '.Input' || i || g.name || b.name, 'LED', 100 * i + 10 * g.ord + b.ord, b.text FROM n, g, b;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 2),
    g(name, text, ord) AS (VALUES ('Status', 'Status', 0), ('PreAlarm', 'Pre-Alarm', 1), ('Alarm', 'Alarm', 2))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterThermoInpu:Input' || i || 'Value', 5, 'aemThermoMeterGroup.value' || i, CAST(983056 + i AS TEXT), 'MeterNumber', 'Thermocouple Input ' || i, 1, 0, '', 0 FROM n
    UNION ALL SELECT 'MeterThermoInpu:Input' || i || g.name, 5, 'aemInputMeterGroup.' || LOWER(SUBSTR(g.name, 1, 1)) || SUBSTR(g.name, 2), CAST(786667 + g.ord AS TEXT), 'Count', 'AEM Input ' || g.text, 1, 0, '', 0 FROM n, g
    UNION ALL SELECT 'aemThermoGroup' || i || '.label', 2, 'aemThermoGroup' || i || '.label', CAST(9502735 + i AS TEXT), 'Text', 'Thermocouple Input ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'aemThermoMeterGroup.%' OR SettingName LIKE 'aemInputMeterGroup.%';
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'THERMO IN ' || SUBSTR(SettingName, 15, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'aemThermoGroup%.label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'aemThermoGroup%.label';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('26', 'Thermocouple Inputs', 'MeterThermoInputs', 'MeterThermoInputsController');

-- ===================================================================================================
-- AEM RTD and analog inputs metering (generated views MeterRTDInputs, MeterAnalogInputs; MeterRTDInputsController,
-- MeterAnalogInputsController over BaslerIXSATROScreenLibrary BaseMeterAnalogController): per input its value and a status, pre-alarm and
-- alarm container of out-of-range, over and under LEDs (five bits from the input's start bit, set by the controller),
-- named by the input's label read live (AppCommonKeys.AEMRTDLabels, AEMInputLabels); all greyed with the AEM off.
-- The RTD values are AppCommonKeys.AEMRTDMeterInputs.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterRTDInputs', '', 0, 0, 0), ('MeterAnalogInputs', '', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    v(view, text) AS (VALUES ('MeterRTDInputs', 'RTD Input '), ('MeterAnalogInputs', 'Analog Input ')),
    g(name, text, ord) AS (VALUES ('Status', 'Status', 1), ('PreAlarm', 'Pre-Alarm', 2), ('Alarm', 'Alarm', 3)),
    b(name, text, ord) AS (VALUES ('OutOfRange', 'Out of Range', 0), ('Over1', 'Over 1', 1), ('Over2', 'Over 2', 2), ('Under1', 'Under 1', 3), ('Under2', 'Under 2', 4))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT view, 'Input' || i, 'GroupBox', 100 * i, v.text || i FROM v, n
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || 'Value', 'MeterValue', 100 * i + 1, 'Value' FROM v, n
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || g.name, 'LEDcontainer', 100 * i + 10 * g.ord, g.text FROM v, n, g
    UNION ALL SELECT view, 'Input' || i || g.name || '.Input' || i || g.name || b.name, 'LED', 100 * i + 10 * g.ord + b.ord + 1, b.text FROM v, n, g, b;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterRTDInputs_:Input' || i || 'Value', 5, 'aemRtdMeterGroup.value' || i, CAST(983048 + i AS TEXT), 'MeterNumber', 'RTD Input ' || i, 1, 0, '', 0 FROM n
    UNION ALL SELECT 'aemRtdGroup' || i || '.label', 2, 'aemRtdGroup' || i || '.label', CAST(9502727 + i AS TEXT), 'Text', 'RTD Input ' || i || ' Label', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'aemAnalogInput' || i || 'Group.label', 2, 'aemAnalogInput' || i || 'Group.label', CAST(9502719 + i AS TEXT), 'Text', 'AEM Analog Input ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'aemRtdMeterGroup.%';
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN SettingName LIKE 'aemRtd%' THEN 'RTD IN ' || SUBSTR(SettingName, 12, 1) ELSE 'ANALOG IN ' || SUBSTR(SettingName, 15, 1) END
    FROM ObjectDefinitions WHERE SettingName LIKE 'aemRtdGroup%.label' OR SettingName LIKE 'aemAnalogInput%Group.label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'aemRtdGroup%.label' OR SettingName LIKE 'aemAnalogInput%Group.label';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('27', 'RTD Inputs', 'MeterRTDInputs', 'MeterRTDInputsController'), ('28', 'AEM Analog Inputs', 'MeterAnalogInputs', 'MeterAnalogInputsController');

-- ===================================================================================================
-- Configurable protection metering (generated view MeterConfigProtection, MeterConfigProtectionController over BaslerIXSATROScreenLibrary
-- BaseMeterConfigProtectionController): per element a status, pre-alarm and alarm container of over and under LEDs
-- (four bits from the element's start bit, elements four bits apart), the element named by its label read live
-- (AppCommonKeys.ConfigProtectionLabels).
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterConfigProtection', '', 0, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
    g(name, text, ord) AS (VALUES ('Status', 'Status', 1), ('PreAlarm', 'Pre-Alarm', 2), ('Alarm', 'Alarm', 3)),
    b(name, text, ord) AS (VALUES ('Over1', 'Over 1', 1), ('Over2', 'Over 2', 2), ('Under1', 'Under 1', 3), ('Under2', 'Under 2', 4))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterConfigProtection', 'Element' || i, 'GroupBox', 100 * i, 'Configurable Protection ' || i FROM n
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || '.Element' || i || g.name, 'LEDcontainer', 100 * i + 10 * g.ord, g.text FROM n, g
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || g.name || '.Element' || i || g.name || b.name, 'LED', 100 * i + 10 * g.ord + b.ord, b.text FROM n, g, b;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'configProtect' || i || '.label', 2, 'configProtect' || i || '.label', CAST(9699327 + i AS TEXT), 'Text', 'Configurable Protection ' || i || ' Label', 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CONFIG PROT ' || SUBSTR(SettingName, 14, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'configProtect%.label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings WHERE SettingName LIKE 'configProtect%.label';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('29', 'Configurable Protection', 'MeterConfigProtection', 'MeterConfigProtectionController');

-- ===================================================================================================
-- Draleria status screens (generated views MeterDraleriaStatus, MeterDraleriaEngStatus; MeterDraleriaStatusController,
-- MeterDraleriaEngStatusController): the engine's oil pressure (engineMeterGroup.oilPressure), shown with the regional
-- decimal separator.
-- ===================================================================================================
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterDraleriaStatus', '', 0, 0, 0), ('MeterDraleriaEngStatus', '', 0, 0, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText) VALUES
    ('MeterDraleriaStatus', 'Limits', 'GroupBox', 0, 'Limits'),
    ('MeterDraleriaStatus', 'Limits.LimitsOilPressure', 'MeterValue', 1, 'Oil Pressure'),
    ('MeterDraleriaEngStatus', 'DraleriaEngData', 'GroupBox', 0, 'Engine Data'),
    ('MeterDraleriaEngStatus', 'DraleriaEngData.DraleriaEngDataOilPres', 'MeterValue', 1, 'Oil Pressure');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterDraleriaSt:LimitsOilPressure', 5, 'engineMeterGroup.oilPressure', '786461', 'MeterNumber', 'Oil Pressure', 1, 0, '', 0),
    ('MeterDraleriaEn:DraleriaEngDataOilPres', 5, 'engineMeterGroup.oilPressure', '786461', 'MeterNumber', 'Oil Pressure', 1, 0, '', 0);
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('30', 'Draleria Status', 'MeterDraleriaStatus', 'MeterDraleriaStatusController'),
    ('31', 'Draleria Engine Status', 'MeterDraleriaEngStatus', 'MeterDraleriaEngStatusController');

-- ===================================================================================================
-- Reports (BaslerIXSATROScreenLibrary ReportView, ReportController by suffix): each report's read key is a file the device sends (CSV rows),
-- its reset keys commands. The DTC reports need the unit's DTC support (read live); the system table is read only
-- with the LSM enabled and communicating, after its setup command (ST keeps the LSM columns 10 and 13, STF all).
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SoeReadAll', 0, 'SoeReadAll', '14745601', 'File', 'Event Log', 1, 0, '', 0),
    ('reportGroup.mdec', 0, 'reportGroup.mdec', '14745602', 'File', 'MDEC Fault Codes', 1, 0, '', 0),
    ('reportGroup.dtcActive', 0, 'reportGroup.dtcActive', '14745603', 'File', 'Active DTC', 1, 0, '', 0),
    ('reportGroup.dtcPrevious', 0, 'reportGroup.dtcPrevious', '14745604', 'File', 'Previous DTC', 1, 0, '', 0),
    ('reportGroup.systemTable', 0, 'reportGroup.systemTable', '14745606', 'File', 'System Table', 1, 0, '', 0),
    ('reportGroup.dtcActiveReset', 0, 'reportGroup.dtcActiveReset', '34078784', 'Command', 'Reset Active DTC', 0, 6, '', 0),
    ('reportGroup.dtcPreviousReset', 0, 'reportGroup.dtcPreviousReset', '34078785', 'Command', 'Reset Previous DTC', 0, 6, '', 0),
    ('reportGroup.eventLogReset', 0, 'reportGroup.eventLogReset', '36175872', 'Command', 'Reset Event Log', 0, 6, '', 0),
    ('reportGroup.eventLogResetSelected', 0, 'reportGroup.eventLogResetSelected', '37486596', 'Command', 'Reset Selected Events', 0, 6, '', 0),
    ('reportGroup.systemTableSetup', 0, 'reportGroup.systemTableSetup', '8585217', 'Command', 'System Table Setup', 0, 1, '', 0);
-- The device's event log, as the Event Log screen reads it (the device stand-in answers with it; a file key holds the hex
-- of its text): a header row, then one row an event, comma-separated (ReportController.UpdateListViewDisplay), the
-- event's number first (Clear Selected sends the numbers of the rows chosen).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('SoeReadAll', hex('NUM,DATE,TIME,EVENT' || char(13, 10) || '1,01/15/26,08:00:00,ENGINE START' || char(13, 10) ||
        '2,01/15/26,08:30:00,LOW FUEL ALARM' || char(13, 10) || '3,01/15/26,09:00:00,ENGINE STOP' || char(13, 10)));
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('ecuConfigGroup.Can1IfaceEnableDTC', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('32', 'Reports', '', '', ''),
    ('32.1', 'Active DTC', 'ReportView', 'DTA', 'ReportController'),
    ('32.2', 'Previous DTC', 'ReportView', 'DTP', 'ReportController'),
    ('32.3', 'MDEC Fault Codes', 'ReportView', 'MDC', 'ReportController'),
    ('32.4', 'Event Log', 'ReportView', 'EVL', 'ReportController'),
    ('32.5', 'System Table', 'ReportView', 'ST', 'ReportController'),
    ('32.6', 'System Table (All Columns)', 'ReportView', 'STF', 'ReportController');
