-- Device database of the DECS-150 plug-in (ProgramData.DATABASE_FILENAME = DECS-150.dat).
-- The build runs this text through sqlite3 into bin/Data/DECS-150.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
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

-- 010 GridSettingsCollection (Domain.InitializeAlarmRules / InitializeTargetRules): the alarm and target lists,
-- one row a binary point (NodeAddress dotted, parents first; Description empty takes the binary point's name).
CREATE TABLE AlarmSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE TargetSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');

-- ===================================================================================================
-- Rows: the DECS-150
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Amps', 'A', 'A'), ('Hertz', 'Hz', 'Hz'),
    ('KiloVA', 'kVA', 'kVA'), ('KiloWatts', 'kW', 'kW'), ('KiloVar', 'kvar', 'kvar'), ('Percent', '%', '%');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('A', 'A'), ('Hz', 'Hz'), ('kVA', 'kVA'), ('kW', 'kW'),
    ('kvar', 'kvar'), ('%', '%');

-- Display of the numeric settings: a range group per numeric type (ElementAttributes.DisplayRangeAttribute),
-- shown with up to 7 significant digits (FormatUtils "R7").
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('R7', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', '');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Char', 'Char', 'String', '', '', '', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('File', 'File', 'FileStream', '', '', '', '', ''),
    ('GenVoltage', 'GenVoltage', 'Single', '1', '15000', '1', 'V', 'R7'),
    ('FieldVoltage', 'FieldVoltage', 'Single', '1', '75', '0.1', 'V', 'R7'),
    ('FieldCurrent', 'FieldCurrent', 'Single', '0.1', '15', '0.01', 'A', 'R7'),
    ('GenCurrent', 'GenCurrent', 'Single', '0', '60000', '0.1', 'A', 'R7'),
    ('Rating', 'Rating', 'Single', '1', '99999', '1', 'kVA', 'R7'),
    ('Power', 'Power', 'Single', '0', '99999', '0.1', 'kW', 'R7'),
    ('ReactivePower', 'ReactivePower', 'Single', '0', '99999', '0.1', 'kvar', 'R7'),
    ('PF', 'PF', 'Single', '-1', '1', '0.001', '', 'R7'),
    ('Percent', 'Percent', 'Single', '0', '200', '0.1', '%', 'R7'),
    ('SetpointVoltage', 'SetpointVoltage', 'Single', '0', '18000', '0.1', 'V', 'R7'),
    ('SetpointCurrent', 'SetpointCurrent', 'Single', '0', '30', '0.01', 'A', 'R7'),
    ('SetpointVar', 'SetpointVar', 'Single', '-99999', '99999', '0.1', 'kvar', 'R7'),
    ('SampleTime', 'SampleTime', 'Byte', '1', '10', '1', '', ''),
    ('TakeoverLevel', 'TakeoverLevel', 'Single', '0', '30', '0.01', 'A', 'R7'),
    ('TimeDial', 'TimeDial', 'Single', '0.1', '20', '0.1', '', 'R7'),
    ('ResetCoeff', 'ResetCoeff', 'Single', '0.01', '100', '0.01', '', 'R7');

INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '1', '1.00.01'), ('AppVersionList', 1, '', '2', '1.01.00'), ('AppVersionList', 2, '', '3', '1.02.00'),
    ('AppVersionListTestMode', 0, '', '1', '1.00.01.00.01'), ('AppVersionListTestMode', 1, '', '2', '1.01.00.00.02'),
    ('AppVersionListTestMode', 2, '', '3', '1.02.00.00.03'),
    ('NomFrequencyList', 0, '', '60', '60 Hz'), ('NomFrequencyList', 1, '', '50', '50 Hz'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('AmbientList', 0, '', '0', '70 C'), ('AmbientList', 1, '', '1', '55 C'),
    ('TakeoverResetList', 0, '', '0', 'Inverse'), ('TakeoverResetList', 1, '', '1', 'Integrating'),
    ('TakeoverResetList', 2, '', '2', 'Instantaneous'),
    -- Style-number options (the list of each StyleChart part; the value is the character in the style number)
    ('StyleNumber.CT', 0, '1', '1', '1 A CT secondary'), ('StyleNumber.CT', 1, '5', '5', '5 A CT secondary'),
    ('StyleNumber.Controls', 0, 'N', 'N', 'No PSS'), ('StyleNumber.Controls', 1, 'P', 'P', 'Power system stabilizer'),
    ('StyleNumber.Protection', 0, 'N', 'N', 'Standard'), ('StyleNumber.Protection', 1, 'A', 'A', 'Synchronizer and second regulator'),
    ('StyleNumber.USB', 0, 'N', 'N', 'None'), ('StyleNumber.USB', 1, 'U', 'U', 'USB'),
    ('StyleNumber.Orientation', 0, 'A', 'A', 'A'), ('StyleNumber.Orientation', 1, 'B', 'B', 'B'),
    ('StyleNumber.Option6', 0, '1', '1', 'Without USB power'), ('StyleNumber.Option6', 1, '2', '2', 'USB power'),
    ('StyleNumber.Option7', 0, 'A', 'A', 'Horizontal'), ('StyleNumber.Option7', 1, 'B', 'B', 'Vertical'),
    ('StyleNumber.Option8', 0, '1', '1', 'No RTD inputs'), ('StyleNumber.Option8', 1, '2', '2', 'RTD inputs'),
    ('StyleNumber.Option9', 0, 'S', 'S', 'Standard field current'), ('StyleNumber.Option9', 1, 'R', 'R', 'Reduced field current');

-- 017 BaseStyleNumberController: the options of "DECS-150-ccccccccc" (StyleIndex counts the characters after
-- the second dash from 1; Domain.STYLE_NUMBER_NAMES holds them in this order).
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'CT', 'CT Secondary', 1, 1, 'StyleNumber.CT'),
    (2, 'Controls', 'Controls', 2, 1, 'StyleNumber.Controls'),
    (3, 'Protection', 'Protection', 3, 1, 'StyleNumber.Protection'),
    (4, 'USB', 'Communication', 4, 1, 'StyleNumber.USB'),
    (5, 'Orientation', 'Orientation', 5, 1, 'StyleNumber.Orientation'),
    (6, 'Option6', 'Power Supply', 6, 1, 'StyleNumber.Option6'),
    (7, 'Option7', 'Mounting', 7, 1, 'StyleNumber.Option7'),
    (8, 'Option8', 'RTD Inputs', 8, 1, 'StyleNumber.Option8'),
    (9, 'Option9', 'Current Output', 9, 1, 'StyleNumber.Option9');

INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    -- Device Info (generated DeviceInfoView, DeviceInfoController): read from the device, never written
    ('DeviceInfoView_:MainAppVersion', 2, 'AppVersionInfo', '2147549220', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainBuildDate', 2, 'AppBuildInfo', '2147549221', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:MainBootVersion', 2, 'BootVersionInfo', '2147549222', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:MainPartNum', 2, 'AppPartNum', '2147549223', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainModelNum', 2, 'ModelNum', '2147549224', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainSerialNum', 2, 'SerialNum', '2147549225', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainStyleNum', 2, 'StyleNum', '600230000', 'Text', 'Style Number', 1, 0, '', 1),
    ('DeviceInfoView_:MainAppVersionList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('DeviceName', 2, 'DeviceName', '600390000', 'Text', 'Device ID', 1, 6, '', 1),
    ('InUsbMode', 2, 'InUsbMode', '600191302', 'OnOff', 'USB Power Only Mode', 1, 0, '', 0),
    -- Style number: the whole number and its characters (Domain.STYLE_NUMBER_NAMES, file settings)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.CT', 1, 'StyleNumber.CT', '', 'Char', 'CT Secondary', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.Controls', 1, 'StyleNumber.Controls', '', 'Char', 'Controls', 1, 1, 'StyleNumber.Controls', 0),
    ('StyleNumber.Protection', 1, 'StyleNumber.Protection', '', 'Char', 'Protection', 1, 1, 'StyleNumber.Protection', 0),
    ('StyleNumber.USB', 1, 'StyleNumber.USB', '', 'Char', 'Communication', 1, 1, 'StyleNumber.USB', 0),
    ('StyleNumber.Orientation', 1, 'StyleNumber.Orientation', '', 'Char', 'Orientation', 1, 1, 'StyleNumber.Orientation', 0),
    ('StyleNumber.Option6', 1, 'StyleNumber.Option6', '', 'Char', 'Power Supply', 1, 1, 'StyleNumber.Option6', 0),
    ('StyleNumber.Option7', 1, 'StyleNumber.Option7', '', 'Char', 'Mounting', 1, 1, 'StyleNumber.Option7', 0),
    ('StyleNumber.Option8', 1, 'StyleNumber.Option8', '', 'Char', 'RTD Inputs', 1, 1, 'StyleNumber.Option8', 0),
    ('StyleNumber.Option9', 1, 'StyleNumber.Option9', '', 'Char', 'Current Output', 1, 1, 'StyleNumber.Option9', 0),
    -- System and rated data (generated RatedDataView, RatedDataController; Domain IRegulation rated values)
    ('SystemConfig.NOM_FREQ', 2, 'SystemConfig.NOM_FREQ', '500000000', 'List', 'Nominal Frequency', 1, 6, 'NomFrequencyList', 1),
    ('SystemConfig.SystemUnits', 2, 'SystemConfig.SystemUnits', '500000001', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemConfig.Ambient', 2, 'SystemConfig.Ambient', '500000025', 'List', 'Ambient Temperature', 1, 6, 'AmbientList', 1),
    ('RatedDataView__:GenDataVoltage', 2, 'GenVoltConfig.Rated Primary LL', '501000004', 'GenVoltage', 'Generator Rated Voltage', 1, 6, '', 1),
    ('RatedDataView__:GenDataRating', 2, 'GenBusConfig.RatedKVA', '505000002', 'Rating', 'Generator Rated kVA', 1, 6, '', 1),
    ('RatedDataView__:GenDataPF', 2, 'GenBusConfig.RatedPF', '505000003', 'PF', 'Generator Rated PF', 1, 6, '', 1),
    ('RatedDataView__:GenDataCurrent', 1, 'GenBusConfig.RatedCurrent', '', 'GenCurrent', 'Generator Rated Current', 1, 0, '', 1),
    ('RatedDataView__:GenDataRealPower', 1, 'GenBusConfig.RatedKW', '505000004', 'Power', 'Generator Rated kW', 1, 0, '', 1),
    ('RatedDataView__:GenDataReactivePower', 1, 'GenBusConfig.RatedKVAR', '', 'ReactivePower', 'Generator Rated kvar', 1, 0, '', 1),
    ('RatedDataView__:FieldDataVoltageFullLoad', 2, 'VFieldConfig.Rated Field Volt FullLoad', '506000000', 'FieldVoltage', 'Field Voltage Full Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataVoltageNoLoad', 2, 'VFieldConfig.Rated Field Volt NoLoad', '506000001', 'FieldVoltage', 'Field Voltage No Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataCurrentFullLoad', 2, 'IFieldConfig.Rated Field Curr FullLoad', '507000001', 'FieldCurrent', 'Field Current Full Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataCurrentNoLoad', 2, 'IFieldConfig.Rated Field Curr NoLoad', '507000000', 'FieldCurrent', 'Field Current No Load', 1, 6, '', 1),
    ('BusVoltConfig.Rated Primary LL', 2, 'BusVoltConfig.Rated Primary LL', '502000004', 'GenVoltage', 'Bus Rated Voltage', 1, 6, '', 1),
    ('GenCurrConfig.Ratio Secondary', 2, 'GenCurrConfig.Ratio Secondary', '503000003', 'Char', 'CT Secondary', 1, 6, '', 1),
    -- Regulation setpoints and their limits (AVRFCRFVRController, VARPFController; AppCommonKeys)
    ('AVR.Setpoint', 2, 'AVR.Setpoint', '200000008', 'SetpointVoltage', 'AVR Setpoint', 1, 6, '', 1),
    ('AVR.Preposition1', 2, 'AVR.Preposition1', '200000011', 'SetpointVoltage', 'AVR Preposition 1', 1, 6, '', 1),
    ('AVR.Preposition2', 2, 'AVR.Preposition2', '200000013', 'SetpointVoltage', 'AVR Preposition 2', 1, 6, '', 1),
    ('AVR.Preposition3', 2, 'AVR.Preposition3', '200000053', 'SetpointVoltage', 'AVR Preposition 3', 1, 6, '', 1),
    ('AVR.Min', 2, 'AVR.Min', '200000014', 'Percent', 'AVR Minimum', 1, 6, '', 1),
    ('AVR.Max', 2, 'AVR.Max', '200000015', 'Percent', 'AVR Maximum', 1, 6, '', 1),
    ('FCR.Setpoint', 2, 'FCR.Setpoint', '200000000', 'SetpointCurrent', 'FCR Setpoint', 1, 6, '', 1),
    ('FCR.Preposition1', 2, 'FCR.Preposition1', '200000003', 'SetpointCurrent', 'FCR Preposition 1', 1, 6, '', 1),
    ('FCR.Preposition2', 2, 'FCR.Preposition2', '200000005', 'SetpointCurrent', 'FCR Preposition 2', 1, 6, '', 1),
    ('FCR.Preposition3', 2, 'FCR.Preposition3', '200000051', 'SetpointCurrent', 'FCR Preposition 3', 1, 6, '', 1),
    ('FCR.Min', 2, 'FCR.Min', '200000006', 'Percent', 'FCR Minimum', 1, 6, '', 1),
    ('FCR.Max', 2, 'FCR.Max', '200000007', 'Percent', 'FCR Maximum', 1, 6, '', 1),
    ('VAR.Setpoint', 2, 'VAR.Setpoint', '200000016', 'SetpointVar', 'Var Setpoint', 1, 6, '', 1),
    ('VAR.Min', 2, 'VAR.Min', '200000022', 'Percent', 'Var Minimum', 1, 6, '', 1),
    ('VAR.Max', 2, 'VAR.Max', '200000023', 'Percent', 'Var Maximum', 1, 6, '', 1),
    ('PF.Setpoint', 2, 'PF.Setpoint', '200000024', 'PF', 'PF Setpoint', 1, 6, '', 1),
    ('PF.Lag', 2, 'PF.Lag', '200000030', 'PF', 'PF Lagging Limit', 1, 6, '', 1),
    ('PF.Lead', 2, 'PF.Lead', '200000031', 'PF', 'PF Leading Limit', 1, 6, '', 1),
    -- Security passwords (AppSecurity)
    ('OEMPassword', 4, 'OEMPassword', '600070001', 'Password', 'OEM Password', 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '600070004', 'Password', 'Engineer Password', 7, 7, '', 0),
    -- Command keys (010 CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0);

-- Live settings (program RT settings: the real-time monitor sample time the graphs read).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('RealTimeMonitor.RealTimeMonitorSampleTime_GG', 2, 'RealTimeMonitor.RealTimeMonitorSampleTime_GG', '432100200', 'SampleTime', 'RTM Sample Time', 1, 6, 0),
    ('Metering.Frequency', 2, 'Metering.Frequency', '300000010', 'Percent', 'Generator Frequency', 1, 0, 0),
    ('Metering.Speed', 2, 'Metering.Speed', '300000011', 'Percent', 'Machine Speed', 1, 0, 0);

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '3'), ('AppVersionInfo', '1.02.00.00.3'), ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9499900150'), ('ModelNum', 'DECS-150'), ('SerialNum', 'D0000001'),
    ('StyleNum', 'DECS-150-5PAUA2B2S'), ('StyleNumber.StyleNumber', 'DECS-150-5PAUA2B2S'),
    ('StyleNumber.CT', '5'), ('StyleNumber.Controls', 'P'), ('StyleNumber.Protection', 'A'), ('StyleNumber.USB', 'U'),
    ('StyleNumber.Orientation', 'A'), ('StyleNumber.Option6', '2'), ('StyleNumber.Option7', 'B'), ('StyleNumber.Option8', '2'),
    ('StyleNumber.Option9', 'S'),
    ('DeviceName', 'DECS-150'), ('InUsbMode', '0'),
    ('SystemConfig.NOM_FREQ', '60'), ('SystemConfig.SystemUnits', '0'), ('SystemConfig.Ambient', '0'),
    ('GenVoltConfig.Rated Primary LL', '480'), ('GenBusConfig.RatedKVA', '100'), ('GenBusConfig.RatedPF', '0.8'),
    ('GenBusConfig.RatedCurrent', '120.3'), ('GenBusConfig.RatedKW', '80'), ('GenBusConfig.RatedKVAR', '60'),
    ('VFieldConfig.Rated Field Volt FullLoad', '50'), ('VFieldConfig.Rated Field Volt NoLoad', '10'),
    ('IFieldConfig.Rated Field Curr FullLoad', '3'), ('IFieldConfig.Rated Field Curr NoLoad', '1'),
    ('BusVoltConfig.Rated Primary LL', '480'), ('GenCurrConfig.Ratio Secondary', '5'),
    ('AVR.Setpoint', '480'), ('AVR.Preposition1', '480'), ('AVR.Preposition2', '480'), ('AVR.Preposition3', '480'),
    ('AVR.Min', '70'), ('AVR.Max', '110'),
    ('FCR.Setpoint', '3'), ('FCR.Preposition1', '3'), ('FCR.Preposition2', '3'), ('FCR.Preposition3', '3'),
    ('FCR.Min', '0'), ('FCR.Max', '120'),
    ('VAR.Setpoint', '0'), ('VAR.Min', '-100'), ('VAR.Max', '100'),
    ('PF.Setpoint', '1'), ('PF.Lag', '-0.6'), ('PF.Lead', '0.6'),
    ('OEMPassword', 'OEM'), ('EngineerPassword', 'ENG'),
    ('RealTimeMonitor.RealTimeMonitorSampleTime_GG', '1'), ('Metering.Frequency', '60'), ('Metering.Speed', '100');


-- OEL takeover (TakeoverView, TakeoverController): primary/secondary, offline/online pickup curves.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TakeoverView___:uiPriOffLowLevel', 2, 'Takeover.PriOffLowLevel', '200020009', 'TakeoverLevel', 'PriOff LowLevel', 1, 6, '', 1),
    ('TakeoverView___:uiPriOffHighLevel', 2, 'Takeover.PriOffHighLevel', '200020010', 'TakeoverLevel', 'PriOff HighLevel', 1, 6, '', 1),
    ('TakeoverView___:uiPriOffTimeDial', 2, 'Takeover.PriOffTimeDial', '200020040', 'TimeDial', 'PriOff TimeDial', 1, 6, '', 1),
    ('TakeoverView___:uiPriOffResetCoeff', 2, 'Takeover.PriOffResetCoeff', '200020041', 'ResetCoeff', 'PriOff ResetCoeff', 1, 6, '', 1),
    ('TakeoverView___:uiPriOffResetMethod', 2, 'Takeover.PriOffResetMethod', '200020042', 'List', 'PriOff ResetMethod', 1, 6, 'TakeoverResetList', 1),
    ('TakeoverView___:uiPriOnLowLevel', 2, 'Takeover.PriOnLowLevel', '200020012', 'TakeoverLevel', 'PriOn LowLevel', 1, 6, '', 1),
    ('TakeoverView___:uiPriOnHighLevel', 2, 'Takeover.PriOnHighLevel', '200020013', 'TakeoverLevel', 'PriOn HighLevel', 1, 6, '', 1),
    ('TakeoverView___:uiPriOnTimeDial', 2, 'Takeover.PriOnTimeDial', '200020043', 'TimeDial', 'PriOn TimeDial', 1, 6, '', 1),
    ('TakeoverView___:uiPriOnResetCoeff', 2, 'Takeover.PriOnResetCoeff', '200020044', 'ResetCoeff', 'PriOn ResetCoeff', 1, 6, '', 1),
    ('TakeoverView___:uiPriOnResetMethod', 2, 'Takeover.PriOnResetMethod', '200020045', 'List', 'PriOn ResetMethod', 1, 6, 'TakeoverResetList', 1),
    ('TakeoverView___:uiSecOffLowLevel', 2, 'Takeover.SecOffLowLevel', '200020025', 'TakeoverLevel', 'SecOff LowLevel', 1, 6, '', 1),
    ('TakeoverView___:uiSecOffHighLevel', 2, 'Takeover.SecOffHighLevel', '200020026', 'TakeoverLevel', 'SecOff HighLevel', 1, 6, '', 1),
    ('TakeoverView___:uiSecOffTimeDial', 2, 'Takeover.SecOffTimeDial', '200020046', 'TimeDial', 'SecOff TimeDial', 1, 6, '', 1),
    ('TakeoverView___:uiSecOffResetCoeff', 2, 'Takeover.SecOffResetCoeff', '200020047', 'ResetCoeff', 'SecOff ResetCoeff', 1, 6, '', 1),
    ('TakeoverView___:uiSecOffResetMethod', 2, 'Takeover.SecOffResetMethod', '200020048', 'List', 'SecOff ResetMethod', 1, 6, 'TakeoverResetList', 1),
    ('TakeoverView___:uiSecOnLowLevel', 2, 'Takeover.SecOnLowLevel', '200020028', 'TakeoverLevel', 'SecOn LowLevel', 1, 6, '', 1),
    ('TakeoverView___:uiSecOnHighLevel', 2, 'Takeover.SecOnHighLevel', '200020029', 'TakeoverLevel', 'SecOn HighLevel', 1, 6, '', 1),
    ('TakeoverView___:uiSecOnTimeDial', 2, 'Takeover.SecOnTimeDial', '200020049', 'TimeDial', 'SecOn TimeDial', 1, 6, '', 1),
    ('TakeoverView___:uiSecOnResetCoeff', 2, 'Takeover.SecOnResetCoeff', '200020050', 'ResetCoeff', 'SecOn ResetCoeff', 1, 6, '', 1),
    ('TakeoverView___:uiSecOnResetMethod', 2, 'Takeover.SecOnResetMethod', '200020051', 'List', 'SecOn ResetMethod', 1, 6, 'TakeoverResetList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Takeover.PriOffLowLevel', '3'), ('Takeover.PriOffHighLevel', '6'), ('Takeover.PriOffTimeDial', '1'), ('Takeover.PriOffResetCoeff', '1'), ('Takeover.PriOffResetMethod', '0'), ('Takeover.PriOnLowLevel', '3'), ('Takeover.PriOnHighLevel', '6'), ('Takeover.PriOnTimeDial', '1'), ('Takeover.PriOnResetCoeff', '1'), ('Takeover.PriOnResetMethod', '0'), ('Takeover.SecOffLowLevel', '3'), ('Takeover.SecOffHighLevel', '6'), ('Takeover.SecOffTimeDial', '1'), ('Takeover.SecOffResetCoeff', '1'), ('Takeover.SecOffResetMethod', '0'), ('Takeover.SecOnLowLevel', '3'), ('Takeover.SecOnHighLevel', '6'), ('Takeover.SecOnTimeDial', '1'), ('Takeover.SecOnResetCoeff', '1'), ('Takeover.SecOnResetMethod', '0');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '3'),
    ('RealTimeMonitor.RealTimeMonitorSampleTime_GG', '1'), ('InUsbMode', '0');

INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue) VALUES (0, '', 3);

INSERT INTO ErrorCodes (Code, Name, Description) VALUES
    (1, 'ACCESS ERROR', 'The access level does not allow this operation.'),
    (2, 'OUT OF RANGE', 'The value is out of range.'),
    (3, 'LOGIN FAILED', 'The password was not accepted.'),
    (4, 'INVALID KEY', 'The device does not know this setting.'),
    (5, 'SAVING IN PROGRESS', 'The device is saving settings.'),
    (6, 'OPERATION NOT PERMITTED', 'The operation is not permitted.'),
    (7, 'OTHER RESTRICTED USER ONLINE', 'Another user with restricted access is online.');

-- Generated screens
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('DeviceInfoView', '', 1, 1, 0), ('RatedDataView', '', 1, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'Main', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('DeviceInfoView', 'Main.MainAppVersionList', 'ComboBox', 1, 'Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainAppVersion', 'ReadOnlyTextBox', 2, 'Application Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainBuildDate', 'ReadOnlyTextBox', 3, 'Application Build', -1, 'M'),
    ('DeviceInfoView', 'Main.MainBootVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version', -1, 'M'),
    ('DeviceInfoView', 'Main.MainPartNum', 'ReadOnlyTextBox', 5, 'Part Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainModelNum', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainSerialNum', 'ReadOnlyTextBox', 7, 'Serial Number', -1, 'M'),
    ('DeviceInfoView', 'Main.MainStyleNum', 'ReadOnlyTextBox', 8, 'Style Number', -1, 'M'),
    ('RatedDataView', 'GenData', 'GroupBox', 0, 'Generator', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataVoltage', 'NumericTextBox', 1, 'Rated Voltage', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataRating', 'NumericTextBox', 2, 'Rated Power', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataPF', 'NumericTextBox', 3, 'Rated PF', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataCurrent', 'NumericTextBox', 4, 'Rated Current', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataRealPower', 'NumericTextBox', 5, 'Rated Real Power', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataReactivePower', 'NumericTextBox', 6, 'Rated Reactive Power', -1, 'M'),
    ('RatedDataView', 'FieldData', 'GroupBox', 7, 'Field', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataVoltageFullLoad', 'NumericTextBox', 8, 'Full Load Voltage', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataVoltageNoLoad', 'NumericTextBox', 9, 'No Load Voltage', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataCurrentFullLoad', 'NumericTextBox', 10, 'Full Load Current', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataCurrentNoLoad', 'NumericTextBox', 11, 'No Load Current', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1', 'General Settings', '', '', '', 0),
    ('1.1', 'Device Info', 'DeviceInfoView', '', 'DeviceInfoController', 0),
    ('1.2', 'Style Number', 'StyleNumber', '', 'StyleNumberController', 0),
    ('2', 'System Parameters', '', '', '', 0),
    ('2.1', 'Rated Data', 'RatedDataView', '', 'RatedDataController', 0),
    ('3', 'Operating Settings', '', '', '', 0),
    ('3.1', 'Takeover', 'TakeoverView', '', 'TakeoverController', 0),
    ('3.2', 'UEL Custom Curve', 'CustomCurve', '', 'UELCustomCurveController', 0);
