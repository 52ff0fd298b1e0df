-- Device database of the DECS-250 plug-in (ProgramData.DATABASE_FILENAME = DECS-250.dat).
-- The build runs this text through sqlite3 into bin/Data/DECS-250.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The shared tables are in BaslerIXSATROMainLibrary/data/DeviceTables.sql; this file adds the
-- plug-in's own tables and its rows.

-- The metering explorer (same columns as SettingsTreeView).
CREATE TABLE MeteringTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);

-- BaslerIXSATROMainLibrary GridSettingsCollection (Domain.InitializeAlarmRules): the alarm list, one row a binary point (NodeAddress
-- dotted, parents first; Description empty takes the binary point's name).
CREATE TABLE AlarmSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');

-- BaslerIXSATRODataLibrary BinaryPointCollection: the device's binary points (logic, alarms, metering LEDs; AppCommonBinaryPoints).
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');

-- BaslerIXSATROLogicLibrary2 LogicIOData / DeviceBPIData / DeviceLogicVariables: the logic designer's inputs and outputs (none listed here).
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
-- Rows: the DECS-250
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

-- Units by the name ElementAttributes.Unit gives (BaslerIXSATROMainLibrary ScreenObjectCollection looks them up by Name); every numeric
-- attribute names one, the unitless ones 'NoUnit'.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('V', 'V', 'V'), ('A', 'A', 'A'), ('Hz', 'Hz', 'Hz'),
    ('kVA', 'kVA', 'kVA'), ('kW', 'kW', 'kW'), ('kvar', 'kvar', 'kvar'), ('%', '%', '%'),
    ('s', 's', 's'), ('deg', 'deg', 'deg'), ('NoUnit', '', '');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('A', 'A'), ('Hz', 'Hz'), ('kVA', 'kVA'), ('kW', 'kW'),
    ('kvar', 'kvar'), ('%', '%'), ('s', 's'), ('deg', 'deg');

-- Display of the numeric settings: up to 7 significant digits (FormatUtils "R7").
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
-- One display range a unit (Group = the unit's name): the control shows the value in that unit.
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('V', 'V', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'V'),
    ('A', 'A', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'A'),
    ('Hz', 'Hz', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Hz'),
    ('kVA', 'kVA', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'kVA'),
    ('kW', 'kW', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'kW'),
    ('kvar', 'kvar', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'kvar'),
    ('%', '%', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', '%'),
    ('s', 's', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 's'),
    ('deg', 'deg', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'deg'),
    ('NoUnit', 'NoUnit', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'NoUnit');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Char', 'Char', 'String', '', '', '', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('IPAddress', 'IPAddress', 'IPAddress', '', '', '', '', ''),
    ('GenVoltage', 'GenVoltage', 'Single', '1', '15000', '1', 'V', 'V'),
    ('FieldVoltage', 'FieldVoltage', 'Single', '1', '325', '0.1', 'V', 'V'),
    ('FieldCurrent', 'FieldCurrent', 'Single', '0.1', '20', '0.01', 'A', 'A'),
    ('GenCurrent', 'GenCurrent', 'Single', '0', '60000', '0.1', 'A', 'A'),
    ('Rating', 'Rating', 'Single', '1', '99999', '1', 'kVA', 'kVA'),
    ('Power', 'Power', 'Single', '0', '99999', '0.1', 'kW', 'kW'),
    ('ReactivePower', 'ReactivePower', 'Single', '0', '99999', '0.1', 'kvar', 'kvar'),
    ('PF', 'PF', 'Single', '-1', '1', '0.001', 'NoUnit', 'NoUnit'),
    ('Percent', 'Percent', 'Single', '0', '200', '0.1', '%', '%'), ('SignedPercent', 'SignedPercent', 'Single', '-200', '200', '0.1', '%', '%'),
    ('SetpointVoltage', 'SetpointVoltage', 'Single', '0', '18000', '0.1', 'V', 'V'),
    ('SetpointCurrent', 'SetpointCurrent', 'Single', '0', '30', '0.01', 'A', 'A'),
    ('SetpointFieldVoltage', 'SetpointFieldVoltage', 'Single', '0', '500', '0.1', 'V', 'V'),
    ('SetpointVar', 'SetpointVar', 'Single', '-99999', '99999', '0.1', 'kvar', 'kvar'),
    ('Gain', 'Gain', 'Single', '0', '1000', '0.001', 'NoUnit', 'NoUnit'),
    ('PoleRatio', 'PoleRatio', 'Single', '1', '10', '0.01', 'NoUnit', 'NoUnit'),
    ('Poles', 'Poles', 'UINT16', '2', '100', '2', 'NoUnit', 'NoUnit'),
    ('TakeoverLevel', 'TakeoverLevel', 'Single', '0', '30', '0.01', 'A', 'A'),
    ('TimeDial', 'TimeDial', 'Single', '0.1', '20', '0.1', 'NoUnit', 'NoUnit'),
    ('ResetCoeff', 'ResetCoeff', 'Single', '0.01', '100', '0.01', 'NoUnit', 'NoUnit'),
    ('Delay', 'Delay', 'Single', '0', '300', '0.1', 's', 's'),
    ('Angle', 'Angle', 'Single', '0', '360', '0.1', 'deg', 'deg'),
    ('SlipFreq', 'SlipFreq', 'Single', '0.05', '0.5', '0.01', 'Hz', 'Hz'),
    ('RippleLevel', 'RippleLevel', 'Single', '0', '100', '0.1', '%', '%');

INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AppVersionList', 0, '1', '1.00.00'), ('AppVersionList', 1, '5', '1.05.00'), ('AppVersionList', 2, '8', '1.08.00'),
    ('AppVersionListTestMode', 0, '1', '1.00.00.00.01'), ('AppVersionListTestMode', 1, '5', '1.05.00.00.05'),
    ('AppVersionListTestMode', 2, '8', '1.08.00.00.08'),
    ('NomFrequencyList', 0, '60', '60 Hz'), ('NomFrequencyList', 1, '50', '50 Hz'),
    ('SystemUnitsList', 0, '0', 'English'), ('SystemUnitsList', 1, '1', 'Metric'),
    ('OperatingModeList', 0, '0', 'Generator'), ('OperatingModeList', 1, '1', 'Motor'),
    ('ThresholdDisplayList', 0, '0', 'Primary'), ('ThresholdDisplayList', 1, '1', 'Per Unit'),
    ('FieldTypeList', 0, '0', 'Exciter Field'), ('FieldTypeList', 1, '1', 'Main Field'),
    ('EnableList', 0, '0', 'Disabled'), ('EnableList', 1, '1', 'Enabled'),
    ('TimingModeList', 0, '0', 'Definite'), ('TimingModeList', 1, '1', 'Inverse'),
    ('TakeoverResetList', 0, '0', 'Inverse'), ('TakeoverResetList', 1, '1', 'Integrating'),
    ('TakeoverResetList', 2, '2', 'Instantaneous'),
    ('SyncTypeList', 0, '0', 'Anticipatory'), ('SyncTypeList', 1, '1', 'Phase Lock Loop');

-- Style number parts (Domain.STYLE_NUMBER_NAMES): the values the domain's style rules parse.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('StyleNumber.DeviceType', 0, '250', '250', 'DECS-250'), ('StyleNumber.DeviceType', 1, '250N', '250N', 'DECS-250N'),
    ('StyleNumber.DeviceType', 2, '250E', '250E', 'DECS-250E'),
    ('StyleNumber.PSS', 0, 'N', 'N', 'None'), ('StyleNumber.PSS', 1, 'P', 'P', 'Power system stabilizer'),
    ('StyleNumber.AutoSync', 0, 'N', 'N', 'None'), ('StyleNumber.AutoSync', 1, 'A', 'A', 'Auto synchronizer'),
    ('StyleNumber.CommProtocol', 0, 'N', 'N', 'None'), ('StyleNumber.CommProtocol', 1, 'P', 'P', 'PROFIBUS');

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
    -- Style number (Domain.STYLE_NUMBER_NAMES; file settings the style rules read)
    ('StyleNumber.StyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNumber.DeviceType', 1, 'StyleNumber.DeviceType', '', 'Char', 'Device Type', 1, 1, 'StyleNumber.DeviceType', 0),
    ('StyleNumber.PowerSupply', 1, 'StyleNumber.PowerSupply', '', 'Char', 'Power Supply', 1, 1, '', 0),
    ('StyleNumber.PSS', 1, 'StyleNumber.PSS', '', 'Char', 'PSS', 1, 1, 'StyleNumber.PSS', 0),
    ('StyleNumber.Autotracking', 1, 'StyleNumber.Autotracking', '', 'Char', 'Autotracking', 1, 1, '', 0),
    ('StyleNumber.PowerInputFreq', 1, 'StyleNumber.PowerInputFreq', '', 'Char', 'Power Input', 1, 1, '', 0),
    ('StyleNumber.Terminals', 1, 'StyleNumber.Terminals', '', 'Char', 'Terminals', 1, 1, '', 0),
    ('StyleNumber.AutoSync', 1, 'StyleNumber.AutoSync', '', 'Char', 'Auto Synchronizer', 1, 1, 'StyleNumber.AutoSync', 0),
    ('StyleNumber.Ethernet', 1, 'StyleNumber.Ethernet', '', 'Char', 'Ethernet', 1, 1, '', 0),
    ('StyleNumber.CommProtocol', 1, 'StyleNumber.CommProtocol', '', 'Char', 'Communication Protocol', 1, 1, 'StyleNumber.CommProtocol', 0),
    ('StyleNumber.ExcitationCurrent', 1, 'StyleNumber.ExcitationCurrent', '', 'Char', 'Excitation Current', 1, 1, '', 0),
    -- System and rated data (generated RatedDataView, RatedDataController; Domain IRegulation rated values)
    ('SystemConfig.NOM_FREQ', 2, 'SystemConfig.NOM_FREQ', '500000000', 'List', 'Nominal Frequency', 1, 6, 'NomFrequencyList', 1),
    ('SystemConfig.SystemUnits', 2, 'SystemConfig.SystemUnits', '500000001', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('SystemConfig.OperatingMode', 2, 'SystemConfig.OperatingMode', '500000030', 'List', 'Operating Mode', 1, 6, 'OperatingModeList', 1),
    ('ThresholdDisplayMode', 1, 'ThresholdDisplayMode', '', 'List', 'Threshold Display', 1, 1, 'ThresholdDisplayList', 1),
    ('RatedDataView__:GenDataVoltage', 2, 'GenVoltConfig.Rated_Primary_LL', '501000004', 'GenVoltage', 'Generator Rated Voltage', 1, 6, '', 1),
    ('RatedDataView__:GenDataRating', 2, 'GenBusConfig.RatedKVA', '505000002', 'Rating', 'Generator Rated kVA', 1, 6, '', 1),
    ('RatedDataView__:GenDataPowerFactor', 2, 'GenBusConfig.RatedPF', '505000003', 'PF', 'Generator Rated PF', 1, 6, '', 1),
    ('RatedDataView__:GenDataCurrent', 1, 'GenBusConfig.RatedCurrent', '', 'GenCurrent', 'Generator Rated Current', 1, 0, '', 1),
    ('RatedDataView__:GenDataRealPower', 1, 'GenBusConfig.RatedKW', '', 'Power', 'Generator Rated kW', 1, 0, '', 1),
    ('RatedDataView__:GenDataReactivePower', 1, 'GenBusConfig.RatedKVAR', '', 'ReactivePower', 'Generator Rated kvar', 1, 0, '', 1),
    ('RatedDataView__:PoleRatioCalcValue', 2, 'ExciterConfig.PoleRatio', '700027007', 'PoleRatio', 'Exciter Pole Ratio', 1, 6, '', 1),
    ('RatedDataView__:FieldDataVoltageFullLoad', 2, 'VFieldConfig.Rated_Field_Volt_FullLoad', '506000000', 'FieldVoltage', 'Field Voltage Full Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataVoltageNoLoad', 2, 'VFieldConfig.Rated_Field_Volt_NoLoad', '506000001', 'FieldVoltage', 'Field Voltage No Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataCurrentFullLoad', 2, 'IFieldConfig.Rated_Field_Curr_FullLoad', '507000001', 'FieldCurrent', 'Field Current Full Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataCurrentNoLoad', 2, 'IFieldConfig.Rated_Field_Curr_NoLoad', '507000000', 'FieldCurrent', 'Field Current No Load', 1, 6, '', 1),
    ('RatedDataView__:FieldDataFieldType', 2, 'DecsGains.FieldType', '200010050', 'List', 'Field Type', 1, 6, 'FieldTypeList', 1),
    ('BusVoltConfig.Rated_Primary_LL', 2, 'BusVoltConfig.Rated_Primary_LL', '502000004', 'GenVoltage', 'Bus Rated Voltage', 1, 6, '', 1),
    -- Regulation setpoints and their limits (AVRFCRFVRView, VARPFView; Domain.UpdateSetpointRange; AppCommonKeys)
    ('AVRFCRFVRView__:AVRSettingsSetpoint', 2, 'AVR.Setpoint', '200000008', 'SetpointVoltage', 'AVR Setpoint', 1, 6, '', 1),
    ('AVRFCRFVRView__:AVRPreposition1Setpoint', 2, 'AVR.Preposition1', '200000011', 'SetpointVoltage', 'AVR Preposition 1', 1, 6, '', 1),
    ('AVRFCRFVRView__:AVRPreposition2Setpoint', 2, 'AVR.Preposition2', '200000013', 'SetpointVoltage', 'AVR Preposition 2', 1, 6, '', 1),
    ('AVRFCRFVRView__:AVRPreposition3Setpoint', 2, 'AVR.Preposition3', '200000053', 'SetpointVoltage', 'AVR Preposition 3', 1, 6, '', 1),
    ('AVRFCRFVRView__:AVRSettingsMin', 2, 'AVR.Min', '200000014', 'Percent', 'AVR Minimum', 1, 6, '', 1),
    ('AVRFCRFVRView__:AVRSettingsMax', 2, 'AVR.Max', '200000015', 'Percent', 'AVR Maximum', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRSettingsSetpoint', 2, 'FCR.Setpoint', '200000000', 'SetpointCurrent', 'FCR Setpoint', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRPreposition1Setpoint', 2, 'FCR.Preposition1', '200000003', 'SetpointCurrent', 'FCR Preposition 1', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRPreposition2Setpoint', 2, 'FCR.Preposition2', '200000005', 'SetpointCurrent', 'FCR Preposition 2', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRPreposition3Setpoint', 2, 'FCR.Preposition3', '200000051', 'SetpointCurrent', 'FCR Preposition 3', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRSettingsMin', 2, 'FCR.Min', '200000006', 'Percent', 'FCR Minimum', 1, 6, '', 1),
    ('AVRFCRFVRView__:FCRSettingsMax', 2, 'FCR.Max', '200000007', 'Percent', 'FCR Maximum', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRSettingsSetpoint', 2, 'FVR.Setpoint', '200000032', 'SetpointFieldVoltage', 'FVR Setpoint', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRPreposition1Setpoint', 2, 'FVR.Preposition1', '200000035', 'SetpointFieldVoltage', 'FVR Preposition 1', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRPreposition2Setpoint', 2, 'FVR.Preposition2', '200000037', 'SetpointFieldVoltage', 'FVR Preposition 2', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRPreposition3Setpoint', 2, 'FVR.Preposition3', '200000059', 'SetpointFieldVoltage', 'FVR Preposition 3', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRSettingsMin', 2, 'FVR.Min', '200000038', 'Percent', 'FVR Minimum', 1, 6, '', 1),
    ('AVRFCRFVRView__:FVRSettingsMax', 2, 'FVR.Max', '200000039', 'Percent', 'FVR Maximum', 1, 6, '', 1),
    ('VARPFView______:VARSettingsSetpoint', 2, 'VAR.Setpoint', '200000016', 'SetpointVar', 'Var Setpoint', 1, 6, '', 1),
    ('VARPFView______:VARPreposition1Setpoint', 2, 'VAR.Preposition1', '200000019', 'SetpointVar', 'Var Preposition 1', 1, 6, '', 1),
    ('VARPFView______:VARPreposition2Setpoint', 2, 'VAR.Preposition2', '200000021', 'SetpointVar', 'Var Preposition 2', 1, 6, '', 1),
    ('VARPFView______:VARPreposition3Setpoint', 2, 'VAR.Preposition3', '200000055', 'SetpointVar', 'Var Preposition 3', 1, 6, '', 1),
    ('VARPFView______:VARSettingsMin', 2, 'VAR.Min', '200000022', 'SignedPercent', 'Var Minimum', 1, 6, '', 1),
    ('VARPFView______:VARSettingsMax', 2, 'VAR.Max', '200000023', 'SignedPercent', 'Var Maximum', 1, 6, '', 1),
    ('VARPFView______:PFSettingsSetpoint', 2, 'PF.Setpoint', '200000024', 'PF', 'PF Setpoint', 1, 6, '', 1),
    ('VARPFView______:PFPreposition1Setpoint', 2, 'PF.Preposition1', '200000027', 'PF', 'PF Preposition 1', 1, 6, '', 1),
    ('VARPFView______:PFPreposition2Setpoint', 2, 'PF.Preposition2', '200000029', 'PF', 'PF Preposition 2', 1, 6, '', 1),
    ('VARPFView______:PFPreposition3Setpoint', 2, 'PF.Preposition3', '200000057', 'PF', 'PF Preposition 3', 1, 6, '', 1),
    ('VARPFView______:PFSettingsPFLag', 2, 'PF.Lag', '200000030', 'PF', 'PF Lagging Limit', 1, 6, '', 1),
    ('VARPFView______:PFSettingsPFLead', 2, 'PF.Lead', '200000031', 'PF', 'PF Leading Limit', 1, 6, '', 1),
    -- PID derivative gains the rated-data field type clears (RatedDataController; the AVR ones are on the AF gain screen,
    -- the FCR and FVR ones on the FCR/FVR gain screen)
    ('FCRGainView____:FCRKd', 2, 'DecsGains.FCRKd', '200010009', 'Gain', 'FCR Kd', 1, 6, '', 1),
    ('FCRGainView____:FCRTd', 2, 'DecsGains.FCRTd', '200010010', 'Gain', 'FCR Td', 1, 6, '', 1),
    ('FCRGainView____:FVRKd', 2, 'DecsGains.FVRKd', '200010014', 'Gain', 'FVR Kd', 1, 6, '', 1),
    ('FCRGainView____:FVRTd', 2, 'DecsGains.FVRTd', '200010015', 'Gain', 'FVR Td', 1, 6, '', 1),
    -- Synchronizer (SyncSettingsView, SyncSettingsController; Domain ISynchronizerApp)
    ('SyncSettingsVie:uiSyncEnable', 2, 'Synchronizer.SysOptionInputAutoSyncEnabled', '300010010', 'OnOff', 'Synchronizer Enable', 1, 6, 'EnableList', 1),
    ('SyncSettingsVie:uiSyncTypeSelect', 2, 'Synchronizer.SyncType', '300010000', 'List', 'Sync Type', 1, 6, 'SyncTypeList', 1),
    ('SyncSettingsVie:uiSyncSlipFreq', 2, 'Synchronizer.SlipFrequency', '300010001', 'SlipFreq', 'Slip Frequency', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncSlipFreqMin', 2, 'Synchronizer.SlipFrequencyMin', '300010002', 'SlipFreq', 'Minimum Slip Frequency', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncSlipFreqMax', 2, 'Synchronizer.SlipFrequencyMax', '300010003', 'SlipFreq', 'Maximum Slip Frequency', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncBrkrCloseAngl', 2, 'Synchronizer.BreakerClosingAngle', '300010004', 'Angle', 'Breaker Closing Angle', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncRegOffset', 2, 'Synchronizer.VoltageWindow', '300010009', 'Percent', 'Sync Voltage Window', 1, 6, '', 1),
    ('SyncSettingsVie:uiGenToBusPT', 2, 'Synchronizer.GenToBusPTMatch', '300010005', 'Percent', 'Gen to Bus PT Match Level', 1, 6, '', 1),
    ('SyncSettingsVie:uiAngleCompensation', 2, 'Synchronizer.AngleCompensation', '300010006', 'Angle', 'Angle Compensation', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncDly', 2, 'Synchronizer.SyncDelay', '300010007', 'Delay', 'Sync Activation Delay', 1, 6, '', 1),
    ('SyncSettingsVie:uiSyncFailDly', 2, 'Synchronizer.SyncFailDelay', '300010008', 'Delay', 'Sync Fail Delay', 1, 6, '', 1),
    ('DecsControl.SysOptionVolMatchBand', 2, 'DecsControl.SysOptionVolMatchBand', '200050032', 'Percent', 'Voltage Matching Band', 1, 6, '', 1),
    -- Exciter diode monitor (EDMView, EDMController)
    ('EDMView________:uiPoleRatio', 2, 'ExciterConfig.PoleRatio', '700027007', 'PoleRatio', 'Exciter Pole Ratio', 1, 6, '', 1),
    ('EDMView________:uiOptionOD', 2, 'EDM.OpenDiodeEnable', '700027000', 'List', 'Open Diode Enable', 1, 6, 'EnableList', 1),
    ('EDMView________:uiPickupOD', 2, 'EDM.OpenDiodePickup', '700027001', 'RippleLevel', 'Open Diode Pickup', 1, 6, '', 1),
    ('EDMView________:uiDelayOD', 2, 'EDM.OpenDiodeDelay', '700027002', 'Delay', 'Open Diode Delay', 1, 6, '', 1),
    ('EDMView________:uiDisableOD', 2, 'EDM.OpenDiodeDisableLevel', '700027003', 'RippleLevel', 'EDM Disable Level', 1, 6, '', 1),
    ('EDMView________:uiOptionSD', 2, 'EDM.ShortedDiodeEnable', '700027004', 'List', 'Shorted Diode Enable', 1, 6, 'EnableList', 1),
    ('EDMView________:uiPickupSD', 2, 'EDM.ShortedDiodePickup', '700027005', 'RippleLevel', 'Shorted Diode Pickup', 1, 6, '', 1),
    ('EDMView________:uiDelaySD', 2, 'EDM.ShortedDiodeDelay', '700027006', 'Delay', 'Shorted Diode Delay', 1, 6, '', 1),
    -- Field overcurrent (generated FieldOCView, FieldOCController)
    ('FieldOCView____:PrimaryMode', 2, 'FieldOC.PrimaryMode', '200060000', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('FieldOCView____:PrimaryPickup', 2, 'FieldOC.PrimaryPickup', '200060001', 'FieldCurrent', 'Primary Pickup', 1, 6, '', 1),
    ('FieldOCView____:PrimaryTimingMode', 2, 'FieldOC.PrimaryTimingMode', '200060002', 'List', 'Primary Timing Mode', 1, 6, 'TimingModeList', 1),
    ('FieldOCView____:PrimaryActDelay', 2, 'FieldOC.PrimaryActDelay', '200060003', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('FieldOCView____:PrimaryTimeDial', 2, 'FieldOC.PrimaryTimeDial', '200060004', 'TimeDial', 'Primary Time Dial', 1, 6, '', 1),
    ('FieldOCView____:SecondaryMode', 2, 'FieldOC.SecondaryMode', '200060010', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('FieldOCView____:SecondaryPickup', 2, 'FieldOC.SecondaryPickup', '200060011', 'FieldCurrent', 'Secondary Pickup', 1, 6, '', 1),
    ('FieldOCView____:SecondaryTimingMode', 2, 'FieldOC.SecondaryTimingMode', '200060012', 'List', 'Secondary Timing Mode', 1, 6, 'TimingModeList', 1),
    ('FieldOCView____:SecondaryActDelay', 2, 'FieldOC.SecondaryActDelay', '200060013', 'Delay', 'Secondary Delay', 1, 6, '', 1),
    ('FieldOCView____:SecondaryTimeDial', 2, 'FieldOC.SecondaryTimeDial', '200060014', 'TimeDial', 'Secondary Time Dial', 1, 6, '', 1),
    -- OEL takeover (TakeoverView, TakeoverController): primary/secondary, offline/online pickup curves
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
    ('TakeoverView___:uiSecOnResetMethod', 2, 'Takeover.SecOnResetMethod', '200020051', 'List', 'SecOn ResetMethod', 1, 6, 'TakeoverResetList', 1),
    -- Remote modules (Domain.AemEnabled / CemEnabled)
    ('RemoteSetupView:AemEnable', 2, 'AEMConfig.Enable', '600680000', 'OnOff', 'AEM Enable', 1, 6, 'EnableList', 1),
    ('RemoteSetupView:CemEnable', 2, 'CEM.Enable', '600740000', 'OnOff', 'CEM Enable', 1, 6, 'EnableList', 1),
    ('RemoteSetupView:CemOutputs', 2, 'CEM.CEMOutputConfig', '600740001', 'List', 'CEM Outputs', 1, 6, 'CemOutputsList', 1),
    -- Security passwords (AppSecurity)
    ('OEMPassword', 4, 'OEMPassword', '600070001', 'Password', 'OEM Password', 6, 6, '', 0),
    ('EngineerPassword', 4, 'EngineerPassword', '600070004', 'Password', 'Engineer Password', 7, 7, '', 0),
    -- Command keys (BaslerIXSATROMainLibrary CommonKeys; no setting of the file)
    ('Login', 0, 'Login', '2147483649', 'Password', 'Login', 0, 1, '', 0),
    ('Logout', 0, 'Logout', '2147483650', 'Command', 'Logout', 0, 1, '', 0),
    ('PortAccess', 0, 'PortAccess', '2147483651', 'AccessLevel', 'Port Access', 0, 0, '', 0),
    ('PortConnection', 0, 'PortConnection', '2147483652', 'Command', 'Port Connection', 0, 1, '', 0),
    ('Save', 0, 'Save', '2147549185', 'Command', 'Save', 0, 1, '', 0),
    ('Activate', 0, 'Activate', '2147549186', 'Command', 'Activate', 0, 1, '', 0),
    ('AutoTuneView___:SelfTuneMode', 2, 'SelfTuningParams.Self_Tune_Mode', '432100112', 'Command', 'Auto-Tune Mode', 1, 6, '', 0);

-- A new file's settings. The device stand-in (--dat) also starts its keys from these values.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '8'), ('AppVersionInfo', '1.08.00.00.8'), ('AppBuildInfo', '2026-01-15'),
    ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9440300100'), ('ModelNum', 'DECS-250'), ('SerialNum', 'E0000001'),
    ('StyleNum', 'DECS-250-LP2SA1N'), ('StyleNumber.StyleNumber', 'DECS-250-LP2SA1N'),
    ('StyleNumber.DeviceType', '250'), ('StyleNumber.PowerSupply', 'L'), ('StyleNumber.PSS', 'P'),
    ('StyleNumber.Autotracking', '2'), ('StyleNumber.PowerInputFreq', '1'), ('StyleNumber.Terminals', 'S'),
    ('StyleNumber.AutoSync', 'A'), ('StyleNumber.Ethernet', '1'), ('StyleNumber.CommProtocol', 'N'),
    ('StyleNumber.ExcitationCurrent', 'A'),
    ('DeviceName', 'DECS-250'),
    ('SystemConfig.NOM_FREQ', '60'), ('SystemConfig.SystemUnits', '0'), ('SystemConfig.OperatingMode', '0'),
    ('ThresholdDisplayMode', '0'),
    ('GenVoltConfig.Rated_Primary_LL', '480'), ('GenBusConfig.RatedKVA', '500'), ('GenBusConfig.RatedPF', '0.8'),
    ('GenBusConfig.RatedCurrent', '601.4'), ('GenBusConfig.RatedKW', '400'), ('GenBusConfig.RatedKVAR', '300'),
    ('ExciterConfig.PoleRatio', '1'),
    ('VFieldConfig.Rated_Field_Volt_FullLoad', '50'), ('VFieldConfig.Rated_Field_Volt_NoLoad', '10'),
    ('IFieldConfig.Rated_Field_Curr_FullLoad', '3'), ('IFieldConfig.Rated_Field_Curr_NoLoad', '1'),
    ('DecsGains.FieldType', '0'), ('BusVoltConfig.Rated_Primary_LL', '480'),
    ('AVR.Setpoint', '480'), ('AVR.Preposition1', '480'), ('AVR.Preposition2', '480'), ('AVR.Preposition3', '480'),
    ('AVR.Min', '70'), ('AVR.Max', '110'),
    ('FCR.Setpoint', '3'), ('FCR.Preposition1', '3'), ('FCR.Preposition2', '3'), ('FCR.Preposition3', '3'),
    ('FCR.Min', '0'), ('FCR.Max', '120'),
    ('FVR.Setpoint', '50'), ('FVR.Preposition1', '50'), ('FVR.Preposition2', '50'), ('FVR.Preposition3', '50'),
    ('FVR.Min', '0'), ('FVR.Max', '150'),
    ('VAR.Setpoint', '0'), ('VAR.Preposition1', '0'), ('VAR.Preposition2', '0'), ('VAR.Preposition3', '0'),
    ('VAR.Min', '-100'), ('VAR.Max', '100'),
    ('PF.Setpoint', '1'), ('PF.Preposition1', '1'), ('PF.Preposition2', '1'), ('PF.Preposition3', '1'),
    ('PF.Lag', '0.6'), ('PF.Lead', '-0.6'),
    ('DecsGains.FCRKd', '5'), ('DecsGains.FCRTd', '0.01'), ('DecsGains.FVRKd', '5'), ('DecsGains.FVRTd', '0.01'),
    ('Synchronizer.SysOptionInputAutoSyncEnabled', '1'), ('Synchronizer.SyncType', '0'), ('Synchronizer.SlipFrequency', '0.2'),
    ('Synchronizer.SlipFrequencyMin', '0.05'), ('Synchronizer.SlipFrequencyMax', '0.3'),
    ('Synchronizer.BreakerClosingAngle', '10'), ('Synchronizer.VoltageWindow', '5'), ('Synchronizer.GenToBusPTMatch', '100'),
    ('Synchronizer.AngleCompensation', '0'), ('Synchronizer.SyncDelay', '0.1'), ('Synchronizer.SyncFailDelay', '60'),
    ('DecsControl.SysOptionVolMatchBand', '10'),
    ('EDM.OpenDiodeEnable', '0'), ('EDM.OpenDiodePickup', '10'), ('EDM.OpenDiodeDelay', '10'), ('EDM.OpenDiodeDisableLevel', '5'),
    ('EDM.ShortedDiodeEnable', '0'), ('EDM.ShortedDiodePickup', '50'), ('EDM.ShortedDiodeDelay', '5'),
    ('FieldOC.PrimaryMode', '1'), ('FieldOC.PrimaryPickup', '4'), ('FieldOC.PrimaryTimingMode', '1'),
    ('FieldOC.PrimaryActDelay', '10'), ('FieldOC.PrimaryTimeDial', '1'),
    ('FieldOC.SecondaryMode', '0'), ('FieldOC.SecondaryPickup', '4'), ('FieldOC.SecondaryTimingMode', '0'),
    ('FieldOC.SecondaryActDelay', '10'), ('FieldOC.SecondaryTimeDial', '1'),
    ('Takeover.PriOffLowLevel', '3'), ('Takeover.PriOffHighLevel', '6'), ('Takeover.PriOffTimeDial', '1'),
    ('Takeover.PriOffResetCoeff', '1'), ('Takeover.PriOffResetMethod', '0'), ('Takeover.PriOnLowLevel', '3'),
    ('Takeover.PriOnHighLevel', '6'), ('Takeover.PriOnTimeDial', '1'), ('Takeover.PriOnResetCoeff', '1'),
    ('Takeover.PriOnResetMethod', '0'), ('Takeover.SecOffLowLevel', '3'), ('Takeover.SecOffHighLevel', '6'),
    ('Takeover.SecOffTimeDial', '1'), ('Takeover.SecOffResetCoeff', '1'), ('Takeover.SecOffResetMethod', '0'),
    ('Takeover.SecOnLowLevel', '3'), ('Takeover.SecOnHighLevel', '6'), ('Takeover.SecOnTimeDial', '1'),
    ('Takeover.SecOnResetCoeff', '1'), ('Takeover.SecOnResetMethod', '0'),
    ('AEMConfig.Enable', '0'), ('CEM.Enable', '0'), ('CEM.CEMOutputConfig', '0'),
    ('OEMPassword', 'OEM'), ('EngineerPassword', 'ENG'), ('SelfTuningParams.Self_Tune_Mode', '0'),
    ('GenMetering.Vab', '0'), ('GenMetering.Ia', '0'), ('GenMetering.Frequency', '0'),
    ('GenMetering.VabPU', '0'), ('GenMetering.IaPU', '0'), ('GenMetering.FrequencyPU', '0');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
-- AllBitsBitmap: the device's binary points as hex bits (BaseController.GetBpiValue; the control panel's LEDs).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '8'), ('SystemConfig.OperatingMode', '0'),
    ('AllBitsBitmap', '00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000'),
    ('StyleNum', 'DECS-250-LP2SA1N'), ('StyleNumber.StyleNumber', 'DECS-250-LP2SA1N'), ('StyleNumber.DeviceType', '250'),
    ('StyleNumber.PowerSupply', 'L'), ('StyleNumber.PSS', 'P'), ('StyleNumber.Autotracking', '2'),
    ('StyleNumber.PowerInputFreq', '1'), ('StyleNumber.Terminals', 'S'), ('StyleNumber.AutoSync', 'A'),
    ('StyleNumber.Ethernet', '1'), ('StyleNumber.CommProtocol', 'N'), ('StyleNumber.ExcitationCurrent', 'A'),
    ('AppVersionInfo', ''), ('AppBuildInfo', ''), ('BootVersionInfo', ''), ('AppPartNum', ''), ('ModelNum', ''), ('SerialNum', ''),
    ('SystemConfig.SystemUnits', '0'), ('SystemConfig.NOM_FREQ', '60'),
    ('GenMetering.Vab', '0'), ('GenMetering.Ia', '0'), ('GenMetering.Frequency', '0'),
    ('GenMetering.VabPU', '0'), ('GenMetering.IaPU', '0'), ('GenMetering.FrequencyPU', '0');
-- The live collection: the device info the settings report's header reads while connected (BaslerIXSATROMainLibrary Report.AddHeaderData),
-- kept from the device by the live custom read.
UPDATE DefaultRTSettings SET CustomReadItem = 1, CustomReadCCRange = '0+'
    WHERE SettingName IN ('AppVersionInfo', 'BootVersionInfo', 'AppBuildInfo', 'SerialNum', 'AppPartNum');

-- Live metering values (MeterGeneratorView, MeterGeneratorPUView): read from the device, never written.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterVoltage', 'MeterVoltage', 'Single', '', '', '', 'V', 'V'),
    ('MeterCurrent', 'MeterCurrent', 'Single', '', '', '', 'A', 'A'),
    ('MeterFrequency', 'MeterFrequency', 'Single', '', '', '', 'Hz', 'Hz'),
    ('MeterPU', 'MeterPU', 'Single', '', '', '', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterGenerator_:GenVab', 2, 'GenMetering.Vab', '300000000', 'MeterVoltage', 'Vab', 1, 0, 1),
    ('MeterGenerator_:GenIa', 2, 'GenMetering.Ia', '300000003', 'MeterCurrent', 'Ia', 1, 0, 1),
    ('MeterGenerator_:GenFrequency', 2, 'GenMetering.Frequency', '300000010', 'MeterFrequency', 'Frequency', 1, 0, 1),
    ('MeterGeneratorP:GenVabPU', 2, 'GenMetering.VabPU', '300000100', 'MeterPU', 'Vab', 1, 0, 1),
    ('MeterGeneratorP:GenIaPU', 2, 'GenMetering.IaPU', '300000103', 'MeterPU', 'Ia', 1, 0, 1),
    ('MeterGeneratorP:GenFrequencyPU', 2, 'GenMetering.FrequencyPU', '300000110', 'MeterPU', 'Frequency', 1, 0, 1);

-- The default logic picture: the plainest diagram the logic readers load (BaslerIXSATROLogicLibrary2 XMLLogicFileRoutines.Load), zlib-deflated
-- as BaslerUtilities ZipTools.CompressByteArray stores it: <LogicGraph Device="DECS-250 Logic" Version="VER=03" />
-- Its logic version is the one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (8 -> 5), and its application
-- option the default style's (Domain.ApplicationOption: characters 5-8), else the designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, PLCCodeApplicationOption, LogicPicFile) VALUES (0, '', 5, '250-',
    X'78DAB3F1C94FCF4C762F4A2CC85070492DCB4C4EB5557271750ED63532355000CB292984A5161567E6E7D92A85B906D91A182B29E8DB0100EFE110A0');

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
    ('DeviceInfoView', '', 1, 2, 0), ('RatedDataView', '', 1, 2, 0), ('FieldOCView', '', 2, 2, 0),
    ('MeterGenerator', '', 3, 1, 1), ('MeterGeneratorPU', '', 3, 1, 1);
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
    ('RatedDataView', 'GenData', 'GroupBox', 0, 'Generator Rated Data', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataVoltage', 'NumericTextBox', 1, 'Rated Voltage', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataRating', 'NumericTextBox', 2, 'Rated Power', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataPowerFactor', 'NumericTextBox', 3, 'Rated PF', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataCurrent', 'NumericTextBox', 4, 'Rated Current', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataRealPower', 'NumericTextBox', 5, 'Rated Real Power', -1, 'M'),
    ('RatedDataView', 'GenData.GenDataReactivePower', 'NumericTextBox', 6, 'Rated Reactive Power', -1, 'M'),
    ('RatedDataView', 'GenData.PoleRatioCalcValue', 'NumericTextBox', 7, 'Exciter Pole Ratio', -1, 'M'),
    ('RatedDataView', 'GenData.PoleRatioCalcButton', 'Button', 8, 'Pole Ratio Calculator', -1, 'M'),
    ('RatedDataView', 'FieldData', 'GroupBox', 9, 'Field Rated Data', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataFieldType', 'ComboBox', 10, 'Field Type', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataVoltageFullLoad', 'NumericTextBox', 11, 'Full Load Voltage', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataVoltageNoLoad', 'NumericTextBox', 12, 'No Load Voltage', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataCurrentFullLoad', 'NumericTextBox', 13, 'Full Load Current', -1, 'M'),
    ('RatedDataView', 'FieldData.FieldDataCurrentNoLoad', 'NumericTextBox', 14, 'No Load Current', -1, 'M'),
    ('FieldOCView', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('FieldOCView', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('FieldOCView', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('FieldOCView', 'Primary.PrimaryTimingMode', 'ComboBox', 3, 'Timing Mode', -1, 'M'),
    ('FieldOCView', 'Primary.PrimaryActDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M'),
    ('FieldOCView', 'Primary.PrimaryTimeDial', 'NumericTextBox', 5, 'Time Dial', -1, 'M'),
    ('FieldOCView', 'Secondary', 'GroupBox', 6, 'Secondary', -1, 'M'),
    ('FieldOCView', 'Secondary.SecondaryMode', 'ComboBox', 7, 'Mode', -1, 'M'),
    ('FieldOCView', 'Secondary.SecondaryPickup', 'NumericTextBox', 8, 'Pickup', -1, 'M'),
    ('FieldOCView', 'Secondary.SecondaryTimingMode', 'ComboBox', 9, 'Timing Mode', -1, 'M'),
    ('FieldOCView', 'Secondary.SecondaryActDelay', 'NumericTextBox', 10, 'Time Delay', -1, 'M'),
    ('FieldOCView', 'Secondary.SecondaryTimeDial', 'NumericTextBox', 11, 'Time Dial', -1, 'M'),
    ('FieldOCView', 'CurveDisplay', 'GroupBox', 12, 'Curve Display', -1, 'M'),
    ('FieldOCView', 'CurveDisplay.CurveDisplayPrimary', 'RadioControl', 13, 'Primary', -1, 'M'),
    ('FieldOCView', 'CurveDisplay.CurveDisplaySecondary', 'RadioControl', 14, 'Secondary', -1, 'M'),
    ('FieldOCView', 'CurveZedgraph', 'ZedGraph', 15, '', -1, 'L'),
    ('MeterGenerator', 'Generator Voltage', 'GroupBox', 0, 'Generator Voltage', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.GenVab', 'MeterValue', 1, 'Vab', -1, 'M'),
    ('MeterGenerator', 'Generator Line Current', 'GroupBox', 2, 'Generator Line Current', -1, 'M'),
    ('MeterGenerator', 'Generator Line Current.GenIa', 'MeterValue', 3, 'Ia', -1, 'M'),
    ('MeterGenerator', 'Generator Frequency', 'GroupBox', 4, 'Generator Frequency', -1, 'M'),
    ('MeterGenerator', 'Generator Frequency.GenFrequency', 'MeterValue', 5, 'Frequency', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Voltage', 'GroupBox', 0, 'Generator Voltage', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Voltage.GenVabPU', 'MeterValue', 1, 'Vab', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Line Current', 'GroupBox', 2, 'Generator Line Current', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Line Current.GenIaPU', 'MeterValue', 3, 'Ia', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Frequency', 'GroupBox', 4, 'Generator Frequency', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Frequency.GenFrequencyPU', 'MeterValue', 5, 'Frequency', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1', 'General Settings', -1, '', ''),
    ('1.1', 'Device Info', -1, 'DeviceInfoView', 'DeviceInfoController'),
    ('2', 'System Parameters', -1, '', ''),
    ('2.1', 'Rated Data', -1, 'RatedDataView', 'RatedDataController'),
    ('3', 'Operating Settings', -1, '', ''),
    ('3.1', 'Takeover', -1, 'TakeoverView', 'TakeoverController'),
    ('3.2', 'Synchronizer', -1, 'SyncSettingsView', 'SyncSettingsController'),
    ('4', 'Protection', -1, '', ''),
    ('4.1', 'Exciter Diode Monitor (EDM)', -1, 'EDMView', 'EDMController'),
    ('4.2', 'Field Overcurrent (76F)', -1, 'FieldOCView', 'FieldOCController');

-- The metering explorer: the generator (or, in motor mode, motor) values, named by DatabaseStrings IDs so
-- MainMDIViewController's generator/motor wording applies.
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1', 'Generator', 5995, '', ''),
    ('1.1', 'Generator Primary', 7410, 'MeterGenerator', 'MeterGeneratorController'),
    ('1.2', 'Generator Per Unit', 7409, 'MeterGeneratorPU', 'MeterGeneratorPUController'),
    ('2', 'Control Panel', -1, 'ControlView', 'ControlViewController'),
    ('3', 'Control Panel (Per Unit)', -1, 'ControlViewPU', 'ControlViewPUController');
-- The control panel the main window docks at its right at start (MainMDIViewController.CONTROL_VIEW_TREE_ADDR); its CC
-- field '-1' includes no CC, so the explorer leaves it out (TreeItemEnabled) and lists the panel under '2' only.
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, CCField) VALUES
    ('00.09.00', 'Control Panel', 'ControlView', 'ControlViewController', '-1');
-- Its command buttons (BaslerIXSATROMainLibrary BaseController.SendButton): each writes its list value (SelectedListMapping) to its command
-- key (free numbers, those the DECS-150's AppCommonKeys names where it names one), the device then showing it in the binary points the lights read: start/stop, AVR/manual, off/var/PF,
-- preposition 1-3, raise/lower of the active setpoint, virtual switches 1-6 open/close; the setpoints it shows as the
-- device meters them.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('StartStopList', 0, '0', 'Stop'), ('StartStopList', 1, '1', 'Start'), ('AvrManualList', 0, '0', 'AVR'),
    ('AvrManualList', 1, '1', 'Manual'), ('PfVarModeList', 0, '0', 'Off'), ('PfVarModeList', 1, '1', 'Var'),
    ('PfVarModeList', 2, '2', 'PF'), ('PrepositionList', 0, '1', 'Preposition 1'), ('PrepositionList', 1, '2', 'Preposition 2'),
    ('PrepositionList', 2, '3', 'Preposition 3'), ('RaiseLowerList', 0, '1', 'Raise'), ('RaiseLowerList', 1, '2', 'Lower'),
    ('VirtualSwitchList', 0, '0', 'Open'), ('VirtualSwitchList', 1, '1', 'Close');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting)
    WITH v(View) AS (VALUES ('ControlView____'), ('ControlViewPU__')), s(i) AS (VALUES (1), (2), (3), (4), (5), (6)),
    b(Ctl, Name, Key, List, Value) AS (VALUES ('uiStartBtn', 'DecsControl.StartStopRequest', '200050000', 'StartStopList', '1'),
        ('uiStopBtn', 'DecsControl.StartStopRequest', '200050000', 'StartStopList', '0'),
        ('uiAvrBtn', 'DecsControl.ManualEnabled', '200050002', 'AvrManualList', '0'),
        ('uiManualBtn', 'DecsControl.ManualEnabled', '200050002', 'AvrManualList', '1'),
        ('uiOffBtn', 'DecsControl.PfVarEnabled', '200050004', 'PfVarModeList', '0'),
        ('uiVarBtn', 'DecsControl.PfVarEnabled', '200050004', 'PfVarModeList', '1'),
        ('uiPfBtn', 'DecsControl.PfVarEnabled', '200050004', 'PfVarModeList', '2'),
        ('uiSetPP1Btn', 'DecsControl.PrepositionRequest', '200050005', 'PrepositionList', '1'),
        ('uiSetPP2Btn', 'DecsControl.PrepositionRequest', '200050005', 'PrepositionList', '2'),
        ('uiSetPP3Btn', 'DecsControl.PrepositionRequest', '200050005', 'PrepositionList', '3'),
        ('uiRaiseBtn', 'DecsControl.RaiseLowerRequest', '200050006', 'RaiseLowerList', '1'),
        ('uiLowerBtn', 'DecsControl.RaiseLowerRequest', '200050006', 'RaiseLowerList', '2')
        UNION ALL SELECT 'uiSw' || i || 'OpenBtn', 'VirtualSwitch.Switch' || i, CAST(200050039 + i AS TEXT), 'VirtualSwitchList', '0' FROM s
        UNION ALL SELECT 'uiSw' || i || 'CloseBtn', 'VirtualSwitch.Switch' || i, CAST(200050039 + i AS TEXT), 'VirtualSwitchList', '1' FROM s),
    sp(Ctl, Name, Key, Attr) AS (VALUES ('uiAVRSetpoint', 'AVR.Setpoint', '200000008', 'SetpointVoltage'),
        ('uiFCRSetpoint', 'FCR.Setpoint', '200000000', 'SetpointCurrent'), ('uiFVRSetpoint', 'FVR.Setpoint', '200000032', 'SetpointFieldVoltage'),
        ('uiVARSetpoint', 'VAR.Setpoint', '200000016', 'SetpointVar'), ('uiPFSetpoint', 'PF.Setpoint', '200000024', 'PF'))
    SELECT View || ':' || Ctl, 2, Name, Key, 'List', (SELECT Description FROM ListMapping l WHERE l.Name = List AND EnumValue = Value)
        || CASE WHEN Name LIKE 'VirtualSwitch%' THEN ' Virtual Switch ' || substr(Name, -1) ELSE '' END, 1, 6, List, Value, 0 FROM v, b
    UNION ALL SELECT 'ControlView____:' || Ctl, 2, Name, Key, Attr, replace(Name, '.', ' '), 1, 0, '', '', 0 FROM sp;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions
    WHERE ObjectID LIKE 'ControlView____:ui%Btn' AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings);
-- The per-unit panel's setpoints (per unit of the rated generator voltage, field current, field voltage and kvar; the
-- power factor as is) and both panels' raise/lower step size (percent, the PF's plain) as the device holds them
-- (free keys), read live each metering pass.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlViewPU__:uiAVRSetpoint', 2, 'ControlPanel.AvrSetpointPU', '300000400', 'MeterPU', 'AVR Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiFCRSetpoint', 2, 'ControlPanel.FcrSetpointPU', '300000401', 'MeterPU', 'FCR Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiFVRSetpoint', 2, 'ControlPanel.FvrSetpointPU', '300000402', 'MeterPU', 'FVR Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiVARSetpoint', 2, 'ControlPanel.VarSetpointPU', '300000403', 'MeterPU', 'Var Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiPFSetpoint', 2, 'ControlPanel.PfSetpoint', '300000404', 'PF', 'PF Setpoint', 1, 0, 0),
    ('ControlView____:uiStepSize', 2, 'DecsControl.StepSize', '200050007', 'Percent', 'Step Size', 1, 0, 0),
    ('ControlViewPU__:uiStepSize', 2, 'DecsControl.StepSize', '200050007', 'Percent', 'Step Size', 1, 0, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ControlPanel.AvrSetpointPU', '1'), ('ControlPanel.FcrSetpointPU', '1'),
    ('ControlPanel.FvrSetpointPU', '1'), ('ControlPanel.VarSetpointPU', '0'), ('ControlPanel.PfSetpoint', '1'), ('DecsControl.StepSize', '0.2');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) SELECT SettingName, '0', 1, '0+' FROM DefaultSettings
    WHERE SettingName LIKE 'ControlPanel.%' OR SettingName = 'DecsControl.StepSize';

-- The binary points the plug-in names (AppCommonBinaryPoints, controllers), numbered in name order.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1, 'ALARMREPORT_ALARMOUTPUT', 'Alarmreport Alarmoutput', 'ALARMREPORT'),
    (2, 'CEM_INPUT_1', 'Cem Input 1', 'CEM'),
    (3, 'CEM_INPUT_10', 'Cem Input 10', 'CEM'),
    (4, 'CEM_INPUT_2', 'Cem Input 2', 'CEM'),
    (5, 'CEM_INPUT_3', 'Cem Input 3', 'CEM'),
    (6, 'CEM_INPUT_4', 'Cem Input 4', 'CEM'),
    (7, 'CEM_INPUT_5', 'Cem Input 5', 'CEM'),
    (8, 'CEM_INPUT_6', 'Cem Input 6', 'CEM'),
    (9, 'CEM_INPUT_7', 'Cem Input 7', 'CEM'),
    (10, 'CEM_INPUT_8', 'Cem Input 8', 'CEM'),
    (11, 'CEM_INPUT_9', 'Cem Input 9', 'CEM'),
    (12, 'CEM_OUTPUT_1', 'Cem Output 1', 'CEM'),
    (13, 'CEM_OUTPUT_10', 'Cem Output 10', 'CEM'),
    (14, 'CEM_OUTPUT_11', 'Cem Output 11', 'CEM'),
    (15, 'CEM_OUTPUT_12', 'Cem Output 12', 'CEM'),
    (16, 'CEM_OUTPUT_13', 'Cem Output 13', 'CEM'),
    (17, 'CEM_OUTPUT_14', 'Cem Output 14', 'CEM'),
    (18, 'CEM_OUTPUT_15', 'Cem Output 15', 'CEM'),
    (19, 'CEM_OUTPUT_16', 'Cem Output 16', 'CEM'),
    (20, 'CEM_OUTPUT_17', 'Cem Output 17', 'CEM'),
    (21, 'CEM_OUTPUT_18', 'Cem Output 18', 'CEM'),
    (22, 'CEM_OUTPUT_19', 'Cem Output 19', 'CEM'),
    (23, 'CEM_OUTPUT_2', 'Cem Output 2', 'CEM'),
    (24, 'CEM_OUTPUT_20', 'Cem Output 20', 'CEM'),
    (25, 'CEM_OUTPUT_21', 'Cem Output 21', 'CEM'),
    (26, 'CEM_OUTPUT_22', 'Cem Output 22', 'CEM'),
    (27, 'CEM_OUTPUT_23', 'Cem Output 23', 'CEM'),
    (28, 'CEM_OUTPUT_24', 'Cem Output 24', 'CEM'),
    (29, 'CEM_OUTPUT_3', 'Cem Output 3', 'CEM'),
    (30, 'CEM_OUTPUT_4', 'Cem Output 4', 'CEM'),
    (31, 'CEM_OUTPUT_5', 'Cem Output 5', 'CEM'),
    (32, 'CEM_OUTPUT_6', 'Cem Output 6', 'CEM'),
    (33, 'CEM_OUTPUT_7', 'Cem Output 7', 'CEM'),
    (34, 'CEM_OUTPUT_8', 'Cem Output 8', 'CEM'),
    (35, 'CEM_OUTPUT_9', 'Cem Output 9', 'CEM'),
    (44, 'CONTACTINPUTS_INPUT1', 'Contactinputs Input1', 'CONTACTINPUTS'),
    (45, 'CONTACTINPUTS_INPUT10', 'Contactinputs Input10', 'CONTACTINPUTS'),
    (46, 'CONTACTINPUTS_INPUT11', 'Contactinputs Input11', 'CONTACTINPUTS'),
    (47, 'CONTACTINPUTS_INPUT12', 'Contactinputs Input12', 'CONTACTINPUTS'),
    (48, 'CONTACTINPUTS_INPUT13', 'Contactinputs Input13', 'CONTACTINPUTS'),
    (49, 'CONTACTINPUTS_INPUT14', 'Contactinputs Input14', 'CONTACTINPUTS'),
    (50, 'CONTACTINPUTS_INPUT2', 'Contactinputs Input2', 'CONTACTINPUTS'),
    (51, 'CONTACTINPUTS_INPUT3', 'Contactinputs Input3', 'CONTACTINPUTS'),
    (52, 'CONTACTINPUTS_INPUT4', 'Contactinputs Input4', 'CONTACTINPUTS'),
    (53, 'CONTACTINPUTS_INPUT5', 'Contactinputs Input5', 'CONTACTINPUTS'),
    (54, 'CONTACTINPUTS_INPUT6', 'Contactinputs Input6', 'CONTACTINPUTS'),
    (55, 'CONTACTINPUTS_INPUT7', 'Contactinputs Input7', 'CONTACTINPUTS'),
    (56, 'CONTACTINPUTS_INPUT8', 'Contactinputs Input8', 'CONTACTINPUTS'),
    (57, 'CONTACTINPUTS_INPUT9', 'Contactinputs Input9', 'CONTACTINPUTS'),
    (58, 'CONTACTINPUTS_STARTINPUT', 'Contactinputs Startinput', 'CONTACTINPUTS'),
    (59, 'CONTACTINPUTS_STOPINPUT', 'Contactinputs Stopinput', 'CONTACTINPUTS'),
    (60, 'CONTACTOUTPUTS_OUTPUT1', 'Contactoutputs Output1', 'CONTACTOUTPUTS'),
    (61, 'CONTACTOUTPUTS_OUTPUT10', 'Contactoutputs Output10', 'CONTACTOUTPUTS'),
    (62, 'CONTACTOUTPUTS_OUTPUT11', 'Contactoutputs Output11', 'CONTACTOUTPUTS'),
    (63, 'CONTACTOUTPUTS_OUTPUT2', 'Contactoutputs Output2', 'CONTACTOUTPUTS'),
    (64, 'CONTACTOUTPUTS_OUTPUT3', 'Contactoutputs Output3', 'CONTACTOUTPUTS'),
    (65, 'CONTACTOUTPUTS_OUTPUT4', 'Contactoutputs Output4', 'CONTACTOUTPUTS'),
    (66, 'CONTACTOUTPUTS_OUTPUT5', 'Contactoutputs Output5', 'CONTACTOUTPUTS'),
    (67, 'CONTACTOUTPUTS_OUTPUT6', 'Contactoutputs Output6', 'CONTACTOUTPUTS'),
    (68, 'CONTACTOUTPUTS_OUTPUT7', 'Contactoutputs Output7', 'CONTACTOUTPUTS'),
    (69, 'CONTACTOUTPUTS_OUTPUT8', 'Contactoutputs Output8', 'CONTACTOUTPUTS'),
    (70, 'CONTACTOUTPUTS_OUTPUT9', 'Contactoutputs Output9', 'CONTACTOUTPUTS'),
    (71, 'CONTACTOUTPUTS_WATCHDOGOUTPUT', 'Contactoutputs Watchdogoutput', 'CONTACTOUTPUTS'),
    (72, 'DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE', 'Decscontrol Decs Fcr Controller Active', 'DECSCONTROL'),
    (73, 'DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE', 'Decscontrol Decs Fvr Controller Active', 'DECSCONTROL'),
    (74, 'DECSCONTROL_DECS_MANUAL_AUTO', 'Decscontrol Decs Manual Auto', 'DECSCONTROL'),
    (75, 'DECSCONTROL_DECS_NULL_BALANCE', 'Decscontrol Decs Null Balance', 'DECSCONTROL'),
    (76, 'DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE', 'Decscontrol Decs Pf Controller Active', 'DECSCONTROL'),
    (77, 'DECSCONTROL_DECS_PREPOSITION_1_ACTIVE', 'Decscontrol Decs Preposition 1 Active', 'DECSCONTROL'),
    (78, 'DECSCONTROL_DECS_PREPOSITION_2_ACTIVE', 'Decscontrol Decs Preposition 2 Active', 'DECSCONTROL'),
    (79, 'DECSCONTROL_DECS_PREPOSITION_3_ACTIVE', 'Decscontrol Decs Preposition 3 Active', 'DECSCONTROL'),
    (80, 'DECSCONTROL_DECS_START_STOP', 'Decscontrol Decs Start Stop', 'DECSCONTROL'),
    (81, 'DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE', 'Decscontrol Decs Var Controller Active', 'DECSCONTROL'),
    (82, 'DECSPSSMETER_DECS_PSS_ACTIVE', 'Decspssmeter Decs Pss Active', 'DECSPSSMETER'),
    (83, 'DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE', 'Decsregulatormeter Decs External Tracking Active', 'DECSREGULATORMETER'),
    (84, 'DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE', 'Decsregulatormeter Decs Internal Tracking Active', 'DECSREGULATORMETER'),
    (85, 'DECSREGULATORMETER_SETPOINT_AT_LOWER_LIMIT', 'Decsregulatormeter Setpoint At Lower Limit', 'DECSREGULATORMETER'),
    (86, 'DECSREGULATORMETER_SETPOINT_AT_UPPER_LIMIT', 'Decsregulatormeter Setpoint At Upper Limit', 'DECSREGULATORMETER'),
    (87, 'VIRTUALSWITCH_VIRTUALSWITCH1', 'Virtualswitch Virtualswitch1', 'VIRTUALSWITCH'),
    (88, 'VIRTUALSWITCH_VIRTUALSWITCH2', 'Virtualswitch Virtualswitch2', 'VIRTUALSWITCH'),
    (89, 'VIRTUALSWITCH_VIRTUALSWITCH3', 'Virtualswitch Virtualswitch3', 'VIRTUALSWITCH'),
    (90, 'VIRTUALSWITCH_VIRTUALSWITCH4', 'Virtualswitch Virtualswitch4', 'VIRTUALSWITCH'),
    (91, 'VIRTUALSWITCH_VIRTUALSWITCH5', 'Virtualswitch Virtualswitch5', 'VIRTUALSWITCH'),
    (92, 'VIRTUALSWITCH_VIRTUALSWITCH6', 'Virtualswitch Virtualswitch6', 'VIRTUALSWITCH');

-- The alarm grid (Domain.InitializeAlarmRules, BaslerIXSATROMainLibrary GridSettingsRules): one row an alarm binary point, its Report
-- state kept in the setting DynamicAlarms.<Name>; the grid's keys move the states in bulk (BPI list written to
-- the queue key, states read back from the queue state key).
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (200, 'FIELDOC_ALARM', 'Field Overcurrent', 'ALARM'), (201, 'EDM_OPENDIODE_ALARM', 'EDM Open Diode', 'ALARM');
INSERT INTO AlarmSettings (NodeAddress, Name, BinaryPoint, Description) VALUES
    ('1', 'FIELDOC_ALARM', 200, 'Field Overcurrent'), ('2', 'EDM_OPENDIODE_ALARM', 201, 'EDM Open Diode');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BpiKey', 'BpiKey', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('AlarmReport.Mode', 0, 'AlarmReport.Mode', '600290000', 'BpiKey', 'Alarm Report Mode', 1, 6, 0),
    ('AlarmReport.Bpi', 0, 'AlarmReport.Bpi', '600290002', 'BpiKey', 'Alarm Report BPI', 1, 6, 0),
    ('AlarmReport.QueueBpi', 0, 'AlarmReport.QueueBpi', '600290005', 'BpiKey', 'Alarm Queue BPI', 1, 6, 0),
    ('AlarmReport.QueueMode', 0, 'AlarmReport.QueueMode', '600290006', 'BpiKey', 'Alarm Queue Mode', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DynamicAlarms.FIELDOC_ALARM', '1'), ('DynamicAlarms.EDM_OPENDIODE_ALARM', '0'),
    ('AlarmReport.Mode', '0'), ('AlarmReport.Bpi', '0'), ('AlarmReport.QueueBpi', '0'), ('AlarmReport.QueueMode', '0');

-- Expansion module device info (AppRules.DownloadInfoFromModules: read when the module is enabled, else the
-- placeholders; DeviceInfoController shows the versions).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('DeviceInfoView_:AemAppVersion', 2, 'AemInfo.AppVersion', '600830000', 'Text', 'AEM Application Version', 1, 0, 1),
    ('DeviceInfoView_:AemBootVersion', 2, 'AemInfo.BootVersion', '600830001', 'Text', 'AEM Boot Version', 1, 0, 1),
    ('AemInfo.AppBuild', 2, 'AemInfo.AppBuild', '600830002', 'Text', 'AEM Build Date', 1, 0, 1),
    ('AemInfo.SerialNum', 2, 'AemInfo.SerialNum', '600830003', 'Text', 'AEM Serial Number', 1, 0, 1),
    ('AemInfo.AppPartNum', 2, 'AemInfo.AppPartNum', '600830004', 'Text', 'AEM Part Number', 1, 0, 1),
    ('AemInfo.ModelNum', 2, 'AemInfo.ModelNum', '600830005', 'Text', 'AEM Model Number', 1, 0, 1),
    ('DeviceInfoView_:CemAppVersion', 2, 'CemInfo.AppVersion', '600830100', 'Text', 'CEM Application Version', 1, 0, 1),
    ('DeviceInfoView_:CemBootVersion', 2, 'CemInfo.BootVersion', '600830101', 'Text', 'CEM Boot Version', 1, 0, 1),
    ('CemInfo.AppBuild', 2, 'CemInfo.AppBuild', '600830102', 'Text', 'CEM Build Date', 1, 0, 1),
    ('CemInfo.SerialNum', 2, 'CemInfo.SerialNum', '600830103', 'Text', 'CEM Serial Number', 1, 0, 1),
    ('CemInfo.AppPartNum', 2, 'CemInfo.AppPartNum', '600830104', 'Text', 'CEM Part Number', 1, 0, 1),
    ('CemInfo.ModelNum', 2, 'CemInfo.ModelNum', '600830105', 'Text', 'CEM Model Number', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AemInfo.AppVersion', '-.--.--'), ('AemInfo.BootVersion', '-.--.--'), ('AemInfo.AppBuild', 'YYYY-MM-DD'), ('AemInfo.SerialNum', '---------'), ('AemInfo.AppPartNum', '----------'), ('AemInfo.ModelNum', '-------'), ('CemInfo.AppVersion', '-.--.--'), ('CemInfo.BootVersion', '-.--.--'), ('CemInfo.AppBuild', 'YYYY-MM-DD'), ('CemInfo.SerialNum', '---------'), ('CemInfo.AppPartNum', '----------'), ('CemInfo.ModelNum', '-------');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'Modules', 'GroupBox', 9, 'Expansion Modules', -1, 'M'),
    ('DeviceInfoView', 'Modules.AemAppVersion', 'ReadOnlyTextBox', 10, 'AEM Application Version', -1, 'M'),
    ('DeviceInfoView', 'Modules.AemBootVersion', 'ReadOnlyTextBox', 11, 'AEM Boot Version', -1, 'M'),
    ('DeviceInfoView', 'Modules.CemAppVersion', 'ReadOnlyTextBox', 12, 'CEM Application Version', -1, 'M'),
    ('DeviceInfoView', 'Modules.CemBootVersion', 'ReadOnlyTextBox', 13, 'CEM Boot Version', -1, 'M');

-- The device's logic (PLC code text) and its picture, file keys (BaslerIXSATROMainLibrary BEProtocol.AccessLogicItem; looked up by name, so
-- free numbers clear of AppCommonKeys.AEMOutputParameters); a new device's
-- picture key holds "DEFAULT" (hex, as file keys are): the picture of DefaultLogicData.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('File', 'File', 'FileStream', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('LogicSettings', 0, 'LogicSettings', '710009000', 'File', 'Logic', 1, 6, 0),
    ('LogicSettingsPic', 0, 'LogicSettingsPic', '710009001', 'File', 'Logic Picture', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54');

-- The logic variables DeviceLogicRules shows, hides or enables by style and module (its names, in name order).
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, IsLogicVariable) VALUES
    ('9.1', 'Aem Comms Failure', 'Aem Comms Failure', 'AEM_COMMS_FAILURE', 'True'),
    ('9.2', 'Aem Connected', 'Aem Connected', 'AEM_CONNECTED', 'True'),
    ('9.3', 'Aem Output 1 Out Of Range', 'Aem Output 1 Out Of Range', 'AEM_OUTPUT_1_OUT_OF_RANGE', 'True'),
    ('9.4', 'Aem Output 2 Out Of Range', 'Aem Output 2 Out Of Range', 'AEM_OUTPUT_2_OUT_OF_RANGE', 'True'),
    ('9.5', 'Aem Output 3 Out Of Range', 'Aem Output 3 Out Of Range', 'AEM_OUTPUT_3_OUT_OF_RANGE', 'True'),
    ('9.6', 'Aem Output 4 Out Of Range', 'Aem Output 4 Out Of Range', 'AEM_OUTPUT_4_OUT_OF_RANGE', 'True'),
    ('9.7', 'Anticipatory Sync Select', 'Anticipatory Sync Select', 'ANTICIPATORY_SYNC_SELECT', 'True'),
    ('9.8', 'Bridge Over Temp Alarm', 'Bridge Over Temp Alarm', 'BRIDGE_OVER_TEMP_ALARM', 'True'),
    ('9.9', 'Bridge Over Temp Warning', 'Bridge Over Temp Warning', 'BRIDGE_OVER_TEMP_WARNING', 'True'),
    ('9.10', 'Bus Dead', 'Bus Dead', 'BUS_DEAD', 'True'),
    ('9.11', 'Bus Failed', 'Bus Failed', 'BUS_FAILED', 'True'),
    ('9.12', 'Bus Stable Cond', 'Bus Stable Cond', 'BUS_STABLE_COND', 'True'),
    ('9.13', 'Cem Comms Failure', 'Cem Comms Failure', 'CEM_COMMS_FAILURE', 'True'),
    ('9.14', 'Cem Connected', 'Cem Connected', 'CEM_CONNECTED', 'True'),
    ('9.15', 'Cem Dup Cem', 'Cem Dup Cem', 'CEM_DUP_CEM', 'True'),
    ('9.16', 'Cem Hw Mismatch', 'Cem Hw Mismatch', 'CEM_HW_MISMATCH', 'True'),
    ('9.17', 'Contact Type Proportional', 'Contact Type Proportional', 'CONTACT_TYPE_PROPORTIONAL', 'True'),
    ('9.18', 'Dead Bus Close Request', 'Dead Bus Close Request', 'DEAD_BUS_CLOSE_REQUEST', 'True'),
    ('9.19', 'Decs Autosync Enable', 'Decs Autosync Enable', 'DECS_AUTOSYNC_ENABLE', 'True'),
    ('9.20', 'Dup Aem', 'Dup Aem', 'DUP_AEM', 'True'),
    ('9.21', 'Gen Breaker Fail To Close', 'Gen Breaker Fail To Close', 'GEN_BREAKER_FAIL_TO_CLOSE', 'True'),
    ('9.22', 'Gen Breaker Fail To Open', 'Gen Breaker Fail To Open', 'GEN_BREAKER_FAIL_TO_OPEN', 'True'),
    ('9.23', 'Gen Breaker Sync Fail', 'Gen Breaker Sync Fail', 'GEN_BREAKER_SYNC_FAIL', 'True'),
    ('9.24', 'Gen Dead', 'Gen Dead', 'GEN_DEAD', 'True'),
    ('9.25', 'Gen Failed', 'Gen Failed', 'GEN_FAILED', 'True'),
    ('9.26', 'Gen Stable', 'Gen Stable', 'GEN_STABLE', 'True'),
    ('9.27', 'Input11', 'Input11', 'INPUT11', 'True'),
    ('9.28', 'Input12', 'Input12', 'INPUT12', 'True'),
    ('9.29', 'Input13', 'Input13', 'INPUT13', 'True'),
    ('9.30', 'Input14', 'Input14', 'INPUT14', 'True'),
    ('9.31', 'Input15', 'Input15', 'INPUT15', 'True'),
    ('9.32', 'Input16', 'Input16', 'INPUT16', 'True'),
    ('9.33', 'Input17', 'Input17', 'INPUT17', 'True'),
    ('9.34', 'Input18', 'Input18', 'INPUT18', 'True'),
    ('9.35', 'Input19', 'Input19', 'INPUT19', 'True'),
    ('9.36', 'Input20', 'Input20', 'INPUT20', 'True'),
    ('9.37', 'Input21', 'Input21', 'INPUT21', 'True'),
    ('9.38', 'Input22', 'Input22', 'INPUT22', 'True'),
    ('9.39', 'Input23', 'Input23', 'INPUT23', 'True'),
    ('9.40', 'Input24', 'Input24', 'INPUT24', 'True'),
    ('9.41', 'Output10', 'Output10', 'OUTPUT10', 'True'),
    ('9.42', 'Output11', 'Output11', 'OUTPUT11', 'True'),
    ('9.43', 'Output12', 'Output12', 'OUTPUT12', 'True'),
    ('9.44', 'Output13', 'Output13', 'OUTPUT13', 'True'),
    ('9.45', 'Output14', 'Output14', 'OUTPUT14', 'True'),
    ('9.46', 'Output15', 'Output15', 'OUTPUT15', 'True'),
    ('9.47', 'Output16', 'Output16', 'OUTPUT16', 'True'),
    ('9.48', 'Output17', 'Output17', 'OUTPUT17', 'True'),
    ('9.49', 'Output18', 'Output18', 'OUTPUT18', 'True'),
    ('9.50', 'Output19', 'Output19', 'OUTPUT19', 'True'),
    ('9.51', 'Output20', 'Output20', 'OUTPUT20', 'True'),
    ('9.52', 'Output21', 'Output21', 'OUTPUT21', 'True'),
    ('9.53', 'Output22', 'Output22', 'OUTPUT22', 'True'),
    ('9.54', 'Output23', 'Output23', 'OUTPUT23', 'True'),
    ('9.55', 'Output24', 'Output24', 'OUTPUT24', 'True'),
    ('9.56', 'Output25', 'Output25', 'OUTPUT25', 'True'),
    ('9.57', 'Output26', 'Output26', 'OUTPUT26', 'True'),
    ('9.58', 'Output27', 'Output27', 'OUTPUT27', 'True'),
    ('9.59', 'Output28', 'Output28', 'OUTPUT28', 'True'),
    ('9.60', 'Output29', 'Output29', 'OUTPUT29', 'True'),
    ('9.61', 'Output30', 'Output30', 'OUTPUT30', 'True'),
    ('9.62', 'Output31', 'Output31', 'OUTPUT31', 'True'),
    ('9.63', 'Output32', 'Output32', 'OUTPUT32', 'True'),
    ('9.64', 'Output33', 'Output33', 'OUTPUT33', 'True'),
    ('9.65', 'Output34', 'Output34', 'OUTPUT34', 'True'),
    ('9.66', 'Output35', 'Output35', 'OUTPUT35', 'True'),
    ('9.67', 'Pll Sync Selected', 'Pll Sync Selected', 'PLL_SYNC_SELECTED', 'True'),
    ('9.68', 'Pole Slip Alarm', 'Pole Slip Alarm', 'POLE_SLIP_ALARM', 'True'),
    ('9.69', 'Prot1 Out Of Range', 'Prot1 Out Of Range', 'PROT1_OUT_OF_RANGE', 'True'),
    ('9.70', 'Prot1 Thresh1 Pickup', 'Prot1 Thresh1 Pickup', 'PROT1_THRESH1_PICKUP', 'True'),
    ('9.71', 'Prot1 Thresh1 Trip', 'Prot1 Thresh1 Trip', 'PROT1_THRESH1_TRIP', 'True'),
    ('9.72', 'Prot1 Thresh2 Pickup', 'Prot1 Thresh2 Pickup', 'PROT1_THRESH2_PICKUP', 'True'),
    ('9.73', 'Prot1 Thresh2 Trip', 'Prot1 Thresh2 Trip', 'PROT1_THRESH2_TRIP', 'True'),
    ('9.74', 'Prot1 Thresh3 Pickup', 'Prot1 Thresh3 Pickup', 'PROT1_THRESH3_PICKUP', 'True'),
    ('9.75', 'Prot1 Thresh3 Trip', 'Prot1 Thresh3 Trip', 'PROT1_THRESH3_TRIP', 'True'),
    ('9.76', 'Prot1 Thresh4 Pickup', 'Prot1 Thresh4 Pickup', 'PROT1_THRESH4_PICKUP', 'True'),
    ('9.77', 'Prot1 Thresh4 Trip', 'Prot1 Thresh4 Trip', 'PROT1_THRESH4_TRIP', 'True'),
    ('9.78', 'Prot2 Out Of Range', 'Prot2 Out Of Range', 'PROT2_OUT_OF_RANGE', 'True'),
    ('9.79', 'Prot2 Thresh1 Pickup', 'Prot2 Thresh1 Pickup', 'PROT2_THRESH1_PICKUP', 'True'),
    ('9.80', 'Prot2 Thresh1 Trip', 'Prot2 Thresh1 Trip', 'PROT2_THRESH1_TRIP', 'True'),
    ('9.81', 'Prot2 Thresh2 Pickup', 'Prot2 Thresh2 Pickup', 'PROT2_THRESH2_PICKUP', 'True'),
    ('9.82', 'Prot2 Thresh2 Trip', 'Prot2 Thresh2 Trip', 'PROT2_THRESH2_TRIP', 'True'),
    ('9.83', 'Prot2 Thresh3 Pickup', 'Prot2 Thresh3 Pickup', 'PROT2_THRESH3_PICKUP', 'True'),
    ('9.84', 'Prot2 Thresh3 Trip', 'Prot2 Thresh3 Trip', 'PROT2_THRESH3_TRIP', 'True'),
    ('9.85', 'Prot2 Thresh4 Pickup', 'Prot2 Thresh4 Pickup', 'PROT2_THRESH4_PICKUP', 'True'),
    ('9.86', 'Prot2 Thresh4 Trip', 'Prot2 Thresh4 Trip', 'PROT2_THRESH4_TRIP', 'True'),
    ('9.87', 'Prot3 Out Of Range', 'Prot3 Out Of Range', 'PROT3_OUT_OF_RANGE', 'True'),
    ('9.88', 'Prot3 Thresh1 Pickup', 'Prot3 Thresh1 Pickup', 'PROT3_THRESH1_PICKUP', 'True'),
    ('9.89', 'Prot3 Thresh1 Trip', 'Prot3 Thresh1 Trip', 'PROT3_THRESH1_TRIP', 'True'),
    ('9.90', 'Prot3 Thresh2 Pickup', 'Prot3 Thresh2 Pickup', 'PROT3_THRESH2_PICKUP', 'True'),
    ('9.91', 'Prot3 Thresh2 Trip', 'Prot3 Thresh2 Trip', 'PROT3_THRESH2_TRIP', 'True'),
    ('9.92', 'Prot3 Thresh3 Pickup', 'Prot3 Thresh3 Pickup', 'PROT3_THRESH3_PICKUP', 'True'),
    ('9.93', 'Prot3 Thresh3 Trip', 'Prot3 Thresh3 Trip', 'PROT3_THRESH3_TRIP', 'True'),
    ('9.94', 'Prot3 Thresh4 Pickup', 'Prot3 Thresh4 Pickup', 'PROT3_THRESH4_PICKUP', 'True'),
    ('9.95', 'Prot3 Thresh4 Trip', 'Prot3 Thresh4 Trip', 'PROT3_THRESH4_TRIP', 'True'),
    ('9.96', 'Prot4 Out Of Range', 'Prot4 Out Of Range', 'PROT4_OUT_OF_RANGE', 'True'),
    ('9.97', 'Prot4 Thresh1 Pickup', 'Prot4 Thresh1 Pickup', 'PROT4_THRESH1_PICKUP', 'True'),
    ('9.98', 'Prot4 Thresh1 Trip', 'Prot4 Thresh1 Trip', 'PROT4_THRESH1_TRIP', 'True'),
    ('9.99', 'Prot4 Thresh2 Pickup', 'Prot4 Thresh2 Pickup', 'PROT4_THRESH2_PICKUP', 'True'),
    ('9.100', 'Prot4 Thresh2 Trip', 'Prot4 Thresh2 Trip', 'PROT4_THRESH2_TRIP', 'True'),
    ('9.101', 'Prot4 Thresh3 Pickup', 'Prot4 Thresh3 Pickup', 'PROT4_THRESH3_PICKUP', 'True'),
    ('9.102', 'Prot4 Thresh3 Trip', 'Prot4 Thresh3 Trip', 'PROT4_THRESH3_TRIP', 'True'),
    ('9.103', 'Prot4 Thresh4 Pickup', 'Prot4 Thresh4 Pickup', 'PROT4_THRESH4_PICKUP', 'True'),
    ('9.104', 'Prot4 Thresh4 Trip', 'Prot4 Thresh4 Trip', 'PROT4_THRESH4_TRIP', 'True'),
    ('9.105', 'Prot5 Out Of Range', 'Prot5 Out Of Range', 'PROT5_OUT_OF_RANGE', 'True'),
    ('9.106', 'Prot5 Thresh1 Pickup', 'Prot5 Thresh1 Pickup', 'PROT5_THRESH1_PICKUP', 'True'),
    ('9.107', 'Prot5 Thresh1 Trip', 'Prot5 Thresh1 Trip', 'PROT5_THRESH1_TRIP', 'True'),
    ('9.108', 'Prot5 Thresh2 Pickup', 'Prot5 Thresh2 Pickup', 'PROT5_THRESH2_PICKUP', 'True'),
    ('9.109', 'Prot5 Thresh2 Trip', 'Prot5 Thresh2 Trip', 'PROT5_THRESH2_TRIP', 'True'),
    ('9.110', 'Prot5 Thresh3 Pickup', 'Prot5 Thresh3 Pickup', 'PROT5_THRESH3_PICKUP', 'True'),
    ('9.111', 'Prot5 Thresh3 Trip', 'Prot5 Thresh3 Trip', 'PROT5_THRESH3_TRIP', 'True'),
    ('9.112', 'Prot5 Thresh4 Pickup', 'Prot5 Thresh4 Pickup', 'PROT5_THRESH4_PICKUP', 'True'),
    ('9.113', 'Prot5 Thresh4 Trip', 'Prot5 Thresh4 Trip', 'PROT5_THRESH4_TRIP', 'True'),
    ('9.114', 'Prot6 Out Of Range', 'Prot6 Out Of Range', 'PROT6_OUT_OF_RANGE', 'True'),
    ('9.115', 'Prot6 Thresh1 Pickup', 'Prot6 Thresh1 Pickup', 'PROT6_THRESH1_PICKUP', 'True'),
    ('9.116', 'Prot6 Thresh1 Trip', 'Prot6 Thresh1 Trip', 'PROT6_THRESH1_TRIP', 'True'),
    ('9.117', 'Prot6 Thresh2 Pickup', 'Prot6 Thresh2 Pickup', 'PROT6_THRESH2_PICKUP', 'True'),
    ('9.118', 'Prot6 Thresh2 Trip', 'Prot6 Thresh2 Trip', 'PROT6_THRESH2_TRIP', 'True'),
    ('9.119', 'Prot6 Thresh3 Pickup', 'Prot6 Thresh3 Pickup', 'PROT6_THRESH3_PICKUP', 'True'),
    ('9.120', 'Prot6 Thresh3 Trip', 'Prot6 Thresh3 Trip', 'PROT6_THRESH3_TRIP', 'True'),
    ('9.121', 'Prot6 Thresh4 Pickup', 'Prot6 Thresh4 Pickup', 'PROT6_THRESH4_PICKUP', 'True'),
    ('9.122', 'Prot6 Thresh4 Trip', 'Prot6 Thresh4 Trip', 'PROT6_THRESH4_TRIP', 'True'),
    ('9.123', 'Prot7 Out Of Range', 'Prot7 Out Of Range', 'PROT7_OUT_OF_RANGE', 'True'),
    ('9.124', 'Prot7 Thresh1 Pickup', 'Prot7 Thresh1 Pickup', 'PROT7_THRESH1_PICKUP', 'True'),
    ('9.125', 'Prot7 Thresh1 Trip', 'Prot7 Thresh1 Trip', 'PROT7_THRESH1_TRIP', 'True'),
    ('9.126', 'Prot7 Thresh2 Pickup', 'Prot7 Thresh2 Pickup', 'PROT7_THRESH2_PICKUP', 'True'),
    ('9.127', 'Prot7 Thresh2 Trip', 'Prot7 Thresh2 Trip', 'PROT7_THRESH2_TRIP', 'True'),
    ('9.128', 'Prot7 Thresh3 Pickup', 'Prot7 Thresh3 Pickup', 'PROT7_THRESH3_PICKUP', 'True'),
    ('9.129', 'Prot7 Thresh3 Trip', 'Prot7 Thresh3 Trip', 'PROT7_THRESH3_TRIP', 'True'),
    ('9.130', 'Prot7 Thresh4 Pickup', 'Prot7 Thresh4 Pickup', 'PROT7_THRESH4_PICKUP', 'True'),
    ('9.131', 'Prot7 Thresh4 Trip', 'Prot7 Thresh4 Trip', 'PROT7_THRESH4_TRIP', 'True'),
    ('9.132', 'Prot8 Out Of Range', 'Prot8 Out Of Range', 'PROT8_OUT_OF_RANGE', 'True'),
    ('9.133', 'Prot8 Thresh1 Pickup', 'Prot8 Thresh1 Pickup', 'PROT8_THRESH1_PICKUP', 'True'),
    ('9.134', 'Prot8 Thresh1 Trip', 'Prot8 Thresh1 Trip', 'PROT8_THRESH1_TRIP', 'True'),
    ('9.135', 'Prot8 Thresh2 Pickup', 'Prot8 Thresh2 Pickup', 'PROT8_THRESH2_PICKUP', 'True'),
    ('9.136', 'Prot8 Thresh2 Trip', 'Prot8 Thresh2 Trip', 'PROT8_THRESH2_TRIP', 'True'),
    ('9.137', 'Prot8 Thresh3 Pickup', 'Prot8 Thresh3 Pickup', 'PROT8_THRESH3_PICKUP', 'True'),
    ('9.138', 'Prot8 Thresh3 Trip', 'Prot8 Thresh3 Trip', 'PROT8_THRESH3_TRIP', 'True'),
    ('9.139', 'Prot8 Thresh4 Pickup', 'Prot8 Thresh4 Pickup', 'PROT8_THRESH4_PICKUP', 'True'),
    ('9.140', 'Prot8 Thresh4 Trip', 'Prot8 Thresh4 Trip', 'PROT8_THRESH4_TRIP', 'True'),
    ('9.141', 'Protection25Status', 'Protection25Status', 'PROTECTION25STATUS', 'True'),
    ('9.142', 'Psscurrentunbalanced', 'Psscurrentunbalanced', 'PSSCURRENTUNBALANCED', 'True'),
    ('9.143', 'Psspowerbelowthreshold', 'Psspowerbelowthreshold', 'PSSPOWERBELOWTHRESHOLD', 'True'),
    ('9.144', 'Pssspeedfailed', 'Pssspeedfailed', 'PSSSPEEDFAILED', 'True'),
    ('9.145', 'Pssvoltagelimit', 'Pssvoltagelimit', 'PSSVOLTAGELIMIT', 'True'),
    ('9.146', 'Pssvoltageunbalanced', 'Pssvoltageunbalanced', 'PSSVOLTAGEUNBALANCED', 'True'),
    ('9.147', 'Pss Active', 'Pss Active', 'PSS_ACTIVE', 'True'),
    ('9.148', 'Pss Using Sec Settings', 'Pss Using Sec Settings', 'PSS_USING_SEC_SETTINGS', 'True'),
    ('9.149', 'Rtdprot1 Thresh1 Pu', 'Rtdprot1 Thresh1 Pu', 'RTDPROT1_THRESH1_PU', 'True'),
    ('9.150', 'Rtdprot1 Thresh1 Trip', 'Rtdprot1 Thresh1 Trip', 'RTDPROT1_THRESH1_TRIP', 'True'),
    ('9.151', 'Rtdprot1 Thresh2 Pu', 'Rtdprot1 Thresh2 Pu', 'RTDPROT1_THRESH2_PU', 'True'),
    ('9.152', 'Rtdprot1 Thresh2 Trip', 'Rtdprot1 Thresh2 Trip', 'RTDPROT1_THRESH2_TRIP', 'True'),
    ('9.153', 'Rtdprot1 Thresh3 Pu', 'Rtdprot1 Thresh3 Pu', 'RTDPROT1_THRESH3_PU', 'True'),
    ('9.154', 'Rtdprot1 Thresh3 Trip', 'Rtdprot1 Thresh3 Trip', 'RTDPROT1_THRESH3_TRIP', 'True'),
    ('9.155', 'Rtdprot1 Thresh4 Pu', 'Rtdprot1 Thresh4 Pu', 'RTDPROT1_THRESH4_PU', 'True'),
    ('9.156', 'Rtdprot1 Thresh4 Trip', 'Rtdprot1 Thresh4 Trip', 'RTDPROT1_THRESH4_TRIP', 'True'),
    ('9.157', 'Rtdprot2 Thresh1 Pu', 'Rtdprot2 Thresh1 Pu', 'RTDPROT2_THRESH1_PU', 'True'),
    ('9.158', 'Rtdprot2 Thresh1 Trip', 'Rtdprot2 Thresh1 Trip', 'RTDPROT2_THRESH1_TRIP', 'True'),
    ('9.159', 'Rtdprot2 Thresh2 Pu', 'Rtdprot2 Thresh2 Pu', 'RTDPROT2_THRESH2_PU', 'True'),
    ('9.160', 'Rtdprot2 Thresh2 Trip', 'Rtdprot2 Thresh2 Trip', 'RTDPROT2_THRESH2_TRIP', 'True'),
    ('9.161', 'Rtdprot2 Thresh3 Pu', 'Rtdprot2 Thresh3 Pu', 'RTDPROT2_THRESH3_PU', 'True'),
    ('9.162', 'Rtdprot2 Thresh3 Trip', 'Rtdprot2 Thresh3 Trip', 'RTDPROT2_THRESH3_TRIP', 'True'),
    ('9.163', 'Rtdprot2 Thresh4 Pu', 'Rtdprot2 Thresh4 Pu', 'RTDPROT2_THRESH4_PU', 'True'),
    ('9.164', 'Rtdprot2 Thresh4 Trip', 'Rtdprot2 Thresh4 Trip', 'RTDPROT2_THRESH4_TRIP', 'True'),
    ('9.165', 'Rtdprot3 Thresh1 Pu', 'Rtdprot3 Thresh1 Pu', 'RTDPROT3_THRESH1_PU', 'True'),
    ('9.166', 'Rtdprot3 Thresh1 Trip', 'Rtdprot3 Thresh1 Trip', 'RTDPROT3_THRESH1_TRIP', 'True'),
    ('9.167', 'Rtdprot3 Thresh2 Pu', 'Rtdprot3 Thresh2 Pu', 'RTDPROT3_THRESH2_PU', 'True'),
    ('9.168', 'Rtdprot3 Thresh2 Trip', 'Rtdprot3 Thresh2 Trip', 'RTDPROT3_THRESH2_TRIP', 'True'),
    ('9.169', 'Rtdprot3 Thresh3 Pu', 'Rtdprot3 Thresh3 Pu', 'RTDPROT3_THRESH3_PU', 'True'),
    ('9.170', 'Rtdprot3 Thresh3 Trip', 'Rtdprot3 Thresh3 Trip', 'RTDPROT3_THRESH3_TRIP', 'True'),
    ('9.171', 'Rtdprot3 Thresh4 Pu', 'Rtdprot3 Thresh4 Pu', 'RTDPROT3_THRESH4_PU', 'True'),
    ('9.172', 'Rtdprot3 Thresh4 Trip', 'Rtdprot3 Thresh4 Trip', 'RTDPROT3_THRESH4_TRIP', 'True'),
    ('9.173', 'Rtdprot4 Thresh1 Pu', 'Rtdprot4 Thresh1 Pu', 'RTDPROT4_THRESH1_PU', 'True'),
    ('9.174', 'Rtdprot4 Thresh1 Trip', 'Rtdprot4 Thresh1 Trip', 'RTDPROT4_THRESH1_TRIP', 'True'),
    ('9.175', 'Rtdprot4 Thresh2 Pu', 'Rtdprot4 Thresh2 Pu', 'RTDPROT4_THRESH2_PU', 'True'),
    ('9.176', 'Rtdprot4 Thresh2 Trip', 'Rtdprot4 Thresh2 Trip', 'RTDPROT4_THRESH2_TRIP', 'True'),
    ('9.177', 'Rtdprot4 Thresh3 Pu', 'Rtdprot4 Thresh3 Pu', 'RTDPROT4_THRESH3_PU', 'True'),
    ('9.178', 'Rtdprot4 Thresh3 Trip', 'Rtdprot4 Thresh3 Trip', 'RTDPROT4_THRESH3_TRIP', 'True'),
    ('9.179', 'Rtdprot4 Thresh4 Pu', 'Rtdprot4 Thresh4 Pu', 'RTDPROT4_THRESH4_PU', 'True'),
    ('9.180', 'Rtdprot4 Thresh4 Trip', 'Rtdprot4 Thresh4 Trip', 'RTDPROT4_THRESH4_TRIP', 'True'),
    ('9.181', 'Rtdprot5 Thresh1 Pu', 'Rtdprot5 Thresh1 Pu', 'RTDPROT5_THRESH1_PU', 'True'),
    ('9.182', 'Rtdprot5 Thresh1 Trip', 'Rtdprot5 Thresh1 Trip', 'RTDPROT5_THRESH1_TRIP', 'True'),
    ('9.183', 'Rtdprot5 Thresh2 Pu', 'Rtdprot5 Thresh2 Pu', 'RTDPROT5_THRESH2_PU', 'True'),
    ('9.184', 'Rtdprot5 Thresh2 Trip', 'Rtdprot5 Thresh2 Trip', 'RTDPROT5_THRESH2_TRIP', 'True'),
    ('9.185', 'Rtdprot5 Thresh3 Pu', 'Rtdprot5 Thresh3 Pu', 'RTDPROT5_THRESH3_PU', 'True'),
    ('9.186', 'Rtdprot5 Thresh3 Trip', 'Rtdprot5 Thresh3 Trip', 'RTDPROT5_THRESH3_TRIP', 'True'),
    ('9.187', 'Rtdprot5 Thresh4 Pu', 'Rtdprot5 Thresh4 Pu', 'RTDPROT5_THRESH4_PU', 'True'),
    ('9.188', 'Rtdprot5 Thresh4 Trip', 'Rtdprot5 Thresh4 Trip', 'RTDPROT5_THRESH4_TRIP', 'True'),
    ('9.189', 'Rtdprot6 Thresh1 Pu', 'Rtdprot6 Thresh1 Pu', 'RTDPROT6_THRESH1_PU', 'True'),
    ('9.190', 'Rtdprot6 Thresh1 Trip', 'Rtdprot6 Thresh1 Trip', 'RTDPROT6_THRESH1_TRIP', 'True'),
    ('9.191', 'Rtdprot6 Thresh2 Pu', 'Rtdprot6 Thresh2 Pu', 'RTDPROT6_THRESH2_PU', 'True'),
    ('9.192', 'Rtdprot6 Thresh2 Trip', 'Rtdprot6 Thresh2 Trip', 'RTDPROT6_THRESH2_TRIP', 'True'),
    ('9.193', 'Rtdprot6 Thresh3 Pu', 'Rtdprot6 Thresh3 Pu', 'RTDPROT6_THRESH3_PU', 'True'),
    ('9.194', 'Rtdprot6 Thresh3 Trip', 'Rtdprot6 Thresh3 Trip', 'RTDPROT6_THRESH3_TRIP', 'True'),
    ('9.195', 'Rtdprot6 Thresh4 Pu', 'Rtdprot6 Thresh4 Pu', 'RTDPROT6_THRESH4_PU', 'True'),
    ('9.196', 'Rtdprot6 Thresh4 Trip', 'Rtdprot6 Thresh4 Trip', 'RTDPROT6_THRESH4_TRIP', 'True'),
    ('9.197', 'Rtdprot7 Thresh1 Pu', 'Rtdprot7 Thresh1 Pu', 'RTDPROT7_THRESH1_PU', 'True'),
    ('9.198', 'Rtdprot7 Thresh1 Trip', 'Rtdprot7 Thresh1 Trip', 'RTDPROT7_THRESH1_TRIP', 'True'),
    ('9.199', 'Rtdprot7 Thresh2 Pu', 'Rtdprot7 Thresh2 Pu', 'RTDPROT7_THRESH2_PU', 'True'),
    ('9.200', 'Rtdprot7 Thresh2 Trip', 'Rtdprot7 Thresh2 Trip', 'RTDPROT7_THRESH2_TRIP', 'True'),
    ('9.201', 'Rtdprot7 Thresh3 Pu', 'Rtdprot7 Thresh3 Pu', 'RTDPROT7_THRESH3_PU', 'True'),
    ('9.202', 'Rtdprot7 Thresh3 Trip', 'Rtdprot7 Thresh3 Trip', 'RTDPROT7_THRESH3_TRIP', 'True'),
    ('9.203', 'Rtdprot7 Thresh4 Pu', 'Rtdprot7 Thresh4 Pu', 'RTDPROT7_THRESH4_PU', 'True'),
    ('9.204', 'Rtdprot7 Thresh4 Trip', 'Rtdprot7 Thresh4 Trip', 'RTDPROT7_THRESH4_TRIP', 'True'),
    ('9.205', 'Rtdprot8 Thresh1 Pu', 'Rtdprot8 Thresh1 Pu', 'RTDPROT8_THRESH1_PU', 'True'),
    ('9.206', 'Rtdprot8 Thresh1 Trip', 'Rtdprot8 Thresh1 Trip', 'RTDPROT8_THRESH1_TRIP', 'True'),
    ('9.207', 'Rtdprot8 Thresh2 Pu', 'Rtdprot8 Thresh2 Pu', 'RTDPROT8_THRESH2_PU', 'True'),
    ('9.208', 'Rtdprot8 Thresh2 Trip', 'Rtdprot8 Thresh2 Trip', 'RTDPROT8_THRESH2_TRIP', 'True'),
    ('9.209', 'Rtdprot8 Thresh3 Pu', 'Rtdprot8 Thresh3 Pu', 'RTDPROT8_THRESH3_PU', 'True'),
    ('9.210', 'Rtdprot8 Thresh3 Trip', 'Rtdprot8 Thresh3 Trip', 'RTDPROT8_THRESH3_TRIP', 'True'),
    ('9.211', 'Rtdprot8 Thresh4 Pu', 'Rtdprot8 Thresh4 Pu', 'RTDPROT8_THRESH4_PU', 'True'),
    ('9.212', 'Rtdprot8 Thresh4 Trip', 'Rtdprot8 Thresh4 Trip', 'RTDPROT8_THRESH4_TRIP', 'True'),
    ('9.213', 'Rtd Input 1 Out Of Range', 'Rtd Input 1 Out Of Range', 'RTD_INPUT_1_OUT_OF_RANGE', 'True'),
    ('9.214', 'Rtd Input 2 Out Of Range', 'Rtd Input 2 Out Of Range', 'RTD_INPUT_2_OUT_OF_RANGE', 'True'),
    ('9.215', 'Rtd Input 3 Out Of Range', 'Rtd Input 3 Out Of Range', 'RTD_INPUT_3_OUT_OF_RANGE', 'True'),
    ('9.216', 'Rtd Input 4 Out Of Range', 'Rtd Input 4 Out Of Range', 'RTD_INPUT_4_OUT_OF_RANGE', 'True'),
    ('9.217', 'Rtd Input 5 Out Of Range', 'Rtd Input 5 Out Of Range', 'RTD_INPUT_5_OUT_OF_RANGE', 'True'),
    ('9.218', 'Rtd Input 6 Out Of Range', 'Rtd Input 6 Out Of Range', 'RTD_INPUT_6_OUT_OF_RANGE', 'True'),
    ('9.219', 'Rtd Input 7 Out Of Range', 'Rtd Input 7 Out Of Range', 'RTD_INPUT_7_OUT_OF_RANGE', 'True'),
    ('9.220', 'Rtd Input 8 Out Of Range', 'Rtd Input 8 Out Of Range', 'RTD_INPUT_8_OUT_OF_RANGE', 'True'),
    ('9.221', 'Sync Active', 'Sync Active', 'SYNC_ACTIVE', 'True'),
    ('9.222', 'Thermal 1 Out Of Range', 'Thermal 1 Out Of Range', 'THERMAL_1_OUT_OF_RANGE', 'True'),
    ('9.223', 'Thermal 2 Out Of Range', 'Thermal 2 Out Of Range', 'THERMAL_2_OUT_OF_RANGE', 'True'),
    ('9.224', 'Thermprot1 Thresh1 Pickup', 'Thermprot1 Thresh1 Pickup', 'THERMPROT1_THRESH1_PICKUP', 'True'),
    ('9.225', 'Thermprot1 Thresh1 Trip', 'Thermprot1 Thresh1 Trip', 'THERMPROT1_THRESH1_TRIP', 'True'),
    ('9.226', 'Thermprot1 Thresh2 Pickup', 'Thermprot1 Thresh2 Pickup', 'THERMPROT1_THRESH2_PICKUP', 'True'),
    ('9.227', 'Thermprot1 Thresh2 Trip', 'Thermprot1 Thresh2 Trip', 'THERMPROT1_THRESH2_TRIP', 'True'),
    ('9.228', 'Thermprot1 Thresh3 Pickup', 'Thermprot1 Thresh3 Pickup', 'THERMPROT1_THRESH3_PICKUP', 'True'),
    ('9.229', 'Thermprot1 Thresh3 Trip', 'Thermprot1 Thresh3 Trip', 'THERMPROT1_THRESH3_TRIP', 'True'),
    ('9.230', 'Thermprot1 Thresh4 Pickup', 'Thermprot1 Thresh4 Pickup', 'THERMPROT1_THRESH4_PICKUP', 'True'),
    ('9.231', 'Thermprot1 Thresh4 Trip', 'Thermprot1 Thresh4 Trip', 'THERMPROT1_THRESH4_TRIP', 'True'),
    ('9.232', 'Thermprot2 Thresh1 Pickup', 'Thermprot2 Thresh1 Pickup', 'THERMPROT2_THRESH1_PICKUP', 'True'),
    ('9.233', 'Thermprot2 Thresh1 Trip', 'Thermprot2 Thresh1 Trip', 'THERMPROT2_THRESH1_TRIP', 'True'),
    ('9.234', 'Thermprot2 Thresh2 Pickup', 'Thermprot2 Thresh2 Pickup', 'THERMPROT2_THRESH2_PICKUP', 'True'),
    ('9.235', 'Thermprot2 Thresh2 Trip', 'Thermprot2 Thresh2 Trip', 'THERMPROT2_THRESH2_TRIP', 'True'),
    ('9.236', 'Thermprot2 Thresh3 Pickup', 'Thermprot2 Thresh3 Pickup', 'THERMPROT2_THRESH3_PICKUP', 'True'),
    ('9.237', 'Thermprot2 Thresh3 Trip', 'Thermprot2 Thresh3 Trip', 'THERMPROT2_THRESH3_TRIP', 'True'),
    ('9.238', 'Thermprot2 Thresh4 Pickup', 'Thermprot2 Thresh4 Pickup', 'THERMPROT2_THRESH4_PICKUP', 'True'),
    ('9.239', 'Thermprot2 Thresh4 Trip', 'Thermprot2 Thresh4 Trip', 'THERMPROT2_THRESH4_TRIP', 'True'),
    ('9.240', 'Transient Boost Active', 'Transient Boost Active', 'TRANSIENT_BOOST_ACTIVE', 'True');

-- Regulation setpoints (generated AVRFCRFVRView and VARPFView; AVRFCRFVRController, VARPFController).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('AVRFCRFVRView', '', 3, 1, 1), ('VARPFView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AVRFCRFVRView', 'AVRGroup', 'GroupBox', 0, 'AVR', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRSettingsSetpoint', 'NumericTextBox', 1, 'Setpoint', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRPreposition1Setpoint', 'NumericTextBox', 2, 'Preposition 1', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRPreposition2Setpoint', 'NumericTextBox', 3, 'Preposition 2', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRPreposition3Setpoint', 'NumericTextBox', 4, 'Preposition 3', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRSettingsMin', 'NumericTextBox', 5, 'Minimum', -1, 'M'),
    ('AVRFCRFVRView', 'AVRGroup.AVRSettingsMax', 'NumericTextBox', 6, 'Maximum', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup', 'GroupBox', 7, 'FCR', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRSettingsSetpoint', 'NumericTextBox', 8, 'Setpoint', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRPreposition1Setpoint', 'NumericTextBox', 9, 'Preposition 1', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRPreposition2Setpoint', 'NumericTextBox', 10, 'Preposition 2', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRPreposition3Setpoint', 'NumericTextBox', 11, 'Preposition 3', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRSettingsMin', 'NumericTextBox', 12, 'Minimum', -1, 'M'),
    ('AVRFCRFVRView', 'FCRGroup.FCRSettingsMax', 'NumericTextBox', 13, 'Maximum', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup', 'GroupBox', 14, 'FVR', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRSettingsSetpoint', 'NumericTextBox', 15, 'Setpoint', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRPreposition1Setpoint', 'NumericTextBox', 16, 'Preposition 1', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRPreposition2Setpoint', 'NumericTextBox', 17, 'Preposition 2', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRPreposition3Setpoint', 'NumericTextBox', 18, 'Preposition 3', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRSettingsMin', 'NumericTextBox', 19, 'Minimum', -1, 'M'),
    ('AVRFCRFVRView', 'FVRGroup.FVRSettingsMax', 'NumericTextBox', 20, 'Maximum', -1, 'M'),
    ('VARPFView', 'VARGroup', 'GroupBox', 0, 'Var', -1, 'M'),
    ('VARPFView', 'VARGroup.VARSettingsSetpoint', 'NumericTextBox', 1, 'Setpoint', -1, 'M'),
    ('VARPFView', 'VARGroup.VARPreposition1Setpoint', 'NumericTextBox', 2, 'Preposition 1', -1, 'M'),
    ('VARPFView', 'VARGroup.VARPreposition2Setpoint', 'NumericTextBox', 3, 'Preposition 2', -1, 'M'),
    ('VARPFView', 'VARGroup.VARPreposition3Setpoint', 'NumericTextBox', 4, 'Preposition 3', -1, 'M'),
    ('VARPFView', 'VARGroup.VARSettingsMin', 'NumericTextBox', 5, 'Minimum', -1, 'M'),
    ('VARPFView', 'VARGroup.VARSettingsMax', 'NumericTextBox', 6, 'Maximum', -1, 'M'),
    ('VARPFView', 'PFGroup', 'GroupBox', 7, 'Power Factor', -1, 'M'),
    ('VARPFView', 'PFGroup.PFSettingsSetpoint', 'NumericTextBox', 8, 'Setpoint', -1, 'M'),
    ('VARPFView', 'PFGroup.PFPreposition1Setpoint', 'NumericTextBox', 9, 'Preposition 1', -1, 'M'),
    ('VARPFView', 'PFGroup.PFPreposition2Setpoint', 'NumericTextBox', 10, 'Preposition 2', -1, 'M'),
    ('VARPFView', 'PFGroup.PFPreposition3Setpoint', 'NumericTextBox', 11, 'Preposition 3', -1, 'M'),
    ('VARPFView', 'PFGroup.PFSettingsPFLag', 'NumericTextBox', 12, 'Lagging Limit', -1, 'M'),
    ('VARPFView', 'PFGroup.PFSettingsPFLead', 'NumericTextBox', 13, 'Leading Limit', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.3', 'AVR/FCR/FVR', -1, 'AVRFCRFVRView', 'AVRFCRFVRController'),
    ('3.4', 'Var/Power Factor', -1, 'VARPFView', 'VARPFController');

-- Load share washout filter: AppRules.ClearLSWashoutFilterSettings zeroes both before each upload (AppVersionRules).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('LoadShare.WashoutFilterTimeConst', 2, 'LoadShare.WashoutFilterTimeConst', '300050003', 'Delay', 'Load Share Washout Filter Time Constant', 1, 6, 1),
    ('LoadShare.WashoutFilterGain', 2, 'LoadShare.WashoutFilterGain', '300050004', 'Gain', 'Load Share Washout Filter Gain', 1, 6, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LoadShare.WashoutFilterTimeConst', '0'), ('LoadShare.WashoutFilterGain', '0');

-- Programmable logic: BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (BaslerIXSATROLogicLibrary2 logic designer), its
-- pages, the compiler's limits (BaslerIXSATROLogicLibrary2 LogicConstraints), its gates, and a physical input and output to wire.
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('5', 'Programmable Logic', -1, 'LogicView2', 'LogicController2');
INSERT INTO LogicViews (ViewIDNumber, ViewName, ViewDescription, ViewType, UserChangeableName, DisplayOrderID) VALUES
    (0, 'Main Logic', 'Main Logic View', '0', 'True', 1), (1, 'Physical Output Logic', 'Physical Output Logic', '1', 'False', 2);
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
-- The designer's tree adds each point under its parent address: folders for the inputs, outputs and the variables (9.x).
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('1.1', 'INPUT1', 'Input 1', 'INPUT1', 'INPUT1', 'PhysicalInput', 1, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.1', 'OUTPUT1', 'Output 1', 'OUTPUT1', 'OUTPUT1', 'PhysicalOutput', 101, 'True'),
    ('9', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('OUTPUT1', '0', '1');

-- Stator current limiter (generated SCLLimiterView, SCLLimiterController): its levels shown in per unit of the
-- generator rated current when ThresholdDisplayMode is Per Unit.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SCLLimiterView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SCLLimiterView', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('SCLLimiterView', 'Primary.PanelPrimaryHighLevel', 'NumericTextBox', 1, 'High Level', -1, 'M'),
    ('SCLLimiterView', 'Primary.PanelPrimaryLowLevel', 'NumericTextBox', 2, 'Low Level', -1, 'M'),
    ('SCLLimiterView', 'Secondary', 'GroupBox', 3, 'Secondary', -1, 'M'),
    ('SCLLimiterView', 'Secondary.PanelSecondaryHighLevel', 'NumericTextBox', 4, 'High Level', -1, 'M'),
    ('SCLLimiterView', 'Secondary.PanelSecondaryLowLevel', 'NumericTextBox', 5, 'Low Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('SCLLimiterView_:PanelPrimaryHighLevel', 2, 'SCL.PrimaryHighLevel', '200030000', 'GenCurrent', 'SCL Primary High Level', 1, 6, 1),
    ('SCLLimiterView_:PanelPrimaryLowLevel', 2, 'SCL.PrimaryLowLevel', '200030001', 'GenCurrent', 'SCL Primary Low Level', 1, 6, 1),
    ('SCLLimiterView_:PanelSecondaryHighLevel', 2, 'SCL.SecondaryHighLevel', '200030002', 'GenCurrent', 'SCL Secondary High Level', 1, 6, 1),
    ('SCLLimiterView_:PanelSecondaryLowLevel', 2, 'SCL.SecondaryLowLevel', '200030003', 'GenCurrent', 'SCL Secondary Low Level', 1, 6, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SCL.PrimaryHighLevel', '900'), ('SCL.PrimaryLowLevel', '660'),
    ('SCL.SecondaryHighLevel', '900'), ('SCL.SecondaryLowLevel', '660');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.5', 'Stator Current Limiter (SCL)', -1, 'SCLLimiterView', 'SCLLimiterController');

-- Limiter scaling (generated LimiterScalingView, LimiterScalingController): a scaling signal above "Voltage" is a
-- temperature, its points shown in degrees (F or C by the system units).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ScaleSignal', 'ScaleSignal', 'Single', '-10', '10', '0.01', 'V', 'V');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ScaleSignalList', 0, '0', 'Disabled'), ('ScaleSignalList', 1, '1', 'Voltage'), ('ScaleSignalList', 2, '2', 'Temperature');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LimiterScalingView', '', 3, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('LimiterScalingView', 'SummingPointScale', 'GroupBox', 0, 'OEL Summing Point Scaling', -1, 'M'),
    ('LimiterScalingView', 'SummingPointScale.OELScaleEnable', 'ComboBox', 1, 'Scaling Signal', -1, 'M'),
    ('LimiterScalingView', 'SummingPointScale.SummingPointScalePoint1Signal', 'NumericTextBox', 2, 'Point 1 Signal', -1, 'M'),
    ('LimiterScalingView', 'SummingPointScale.SummingPointScalePoint2Signal', 'NumericTextBox', 3, 'Point 2 Signal', -1, 'M'),
    ('LimiterScalingView', 'SummingPointScale.SummingPointScalePoint3Signal', 'NumericTextBox', 4, 'Point 3 Signal', -1, 'M'),
    ('LimiterScalingView', 'TakeoverScale', 'GroupBox', 5, 'OEL Takeover Scaling', -1, 'M'),
    ('LimiterScalingView', 'TakeoverScale.TakeoverScalePoint1Signal', 'NumericTextBox', 6, 'Point 1 Signal', -1, 'M'),
    ('LimiterScalingView', 'TakeoverScale.TakeoverScalePoint2Signal', 'NumericTextBox', 7, 'Point 2 Signal', -1, 'M'),
    ('LimiterScalingView', 'TakeoverScale.TakeoverScalePoint3Signal', 'NumericTextBox', 8, 'Point 3 Signal', -1, 'M'),
    ('LimiterScalingView', 'SCLScale', 'GroupBox', 9, 'SCL Scaling', -1, 'M'),
    ('LimiterScalingView', 'SCLScale.SCLScaleEnable', 'ComboBox', 10, 'Scaling Signal', -1, 'M'),
    ('LimiterScalingView', 'SCLScale.SCLScalePoint1Signal', 'NumericTextBox', 11, 'Point 1 Signal', -1, 'M'),
    ('LimiterScalingView', 'SCLScale.SCLScalePoint2Signal', 'NumericTextBox', 12, 'Point 2 Signal', -1, 'M'),
    ('LimiterScalingView', 'SCLScale.SCLScalePoint3Signal', 'NumericTextBox', 13, 'Point 3 Signal', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LimiterScalingV:OELScaleEnable', 2, 'LimiterScaling.OELSignal', '200040000', 'List', 'OEL Scaling Signal', 1, 6, 'ScaleSignalList', 1),
    ('LimiterScalingV:SummingPointScalePoint1Signal', 2, 'LimiterScaling.SummingPoint1Signal', '200040001', 'ScaleSignal', 'OEL Summing Point Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SummingPointScalePoint2Signal', 2, 'LimiterScaling.SummingPoint2Signal', '200040002', 'ScaleSignal', 'OEL Summing Point Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SummingPointScalePoint3Signal', 2, 'LimiterScaling.SummingPoint3Signal', '200040003', 'ScaleSignal', 'OEL Summing Point Scaling Point 3 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint1Signal', 2, 'LimiterScaling.Takeover1Signal', '200040004', 'ScaleSignal', 'OEL Takeover Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint2Signal', 2, 'LimiterScaling.Takeover2Signal', '200040005', 'ScaleSignal', 'OEL Takeover Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint3Signal', 2, 'LimiterScaling.Takeover3Signal', '200040006', 'ScaleSignal', 'OEL Takeover Scaling Point 3 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScaleEnable', 2, 'LimiterScaling.SCLSignal', '200040010', 'List', 'SCL Scaling Signal', 1, 6, 'ScaleSignalList', 1),
    ('LimiterScalingV:SCLScalePoint1Signal', 2, 'LimiterScaling.SCL1Signal', '200040011', 'ScaleSignal', 'SCL Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScalePoint2Signal', 2, 'LimiterScaling.SCL2Signal', '200040012', 'ScaleSignal', 'SCL Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScalePoint3Signal', 2, 'LimiterScaling.SCL3Signal', '200040013', 'ScaleSignal', 'SCL Scaling Point 3 Signal', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LimiterScaling.OELSignal', '0'), ('LimiterScaling.SummingPoint1Signal', '0'),
    ('LimiterScaling.SummingPoint2Signal', '5'), ('LimiterScaling.SummingPoint3Signal', '10'), ('LimiterScaling.Takeover1Signal', '0'),
    ('LimiterScaling.Takeover2Signal', '5'), ('LimiterScaling.Takeover3Signal', '10'), ('LimiterScaling.SCLSignal', '0'),
    ('LimiterScaling.SCL1Signal', '0'), ('LimiterScaling.SCL2Signal', '5'), ('LimiterScaling.SCL3Signal', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.6', 'Limiter Scaling', -1, 'LimiterScalingView', 'LimiterScalingController');

-- Frequency protection (generated _81View, the plug-in's _81Controller): primary and secondary settings, a Mode of
-- Disabled disabling the other settings of its group.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Frequency81', 'Frequency81', 'Single', '30', '70', '0.01', 'Hz', 'Hz');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('Mode81List', 0, '0', 'Disabled'), ('Mode81List', 1, '1', 'Over'), ('Mode81List', 2, '2', 'Under');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_81View', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_81View', 'Primary', 'GroupBox', 0, 'Primary Settings', -1, 'M'),
    ('_81View', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_81View', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_81View', 'Primary.PrimaryDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_81View', 'Secondary', 'GroupBox', 4, 'Secondary Settings', -1, 'M'),
    ('_81View', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_81View', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_81View', 'Secondary.SecondaryDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_81View________:PrimaryMode', 2, 'Prot81.PrimaryMode', '201810000', 'List', '81 Primary Mode', 1, 6, 'Mode81List', 1),
    ('_81View________:PrimaryPickup', 2, 'Prot81.PrimaryPickup', '201810001', 'Frequency81', '81 Primary Pickup', 1, 6, '', 1),
    ('_81View________:PrimaryDelay', 2, 'Prot81.PrimaryDelay', '201810002', 'Delay', '81 Primary Time Delay', 1, 6, '', 1),
    ('_81View________:SecondaryMode', 2, 'Prot81.SecondaryMode', '201810010', 'List', '81 Secondary Mode', 1, 6, 'Mode81List', 1),
    ('_81View________:SecondaryPickup', 2, 'Prot81.SecondaryPickup', '201810011', 'Frequency81', '81 Secondary Pickup', 1, 6, '', 1),
    ('_81View________:SecondaryDelay', 2, 'Prot81.SecondaryDelay', '201810012', 'Delay', '81 Secondary Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Prot81.PrimaryMode', '0'), ('Prot81.PrimaryPickup', '61.5'),
    ('Prot81.PrimaryDelay', '10'), ('Prot81.SecondaryMode', '0'), ('Prot81.SecondaryPickup', '61.5'), ('Prot81.SecondaryDelay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4.3', 'Frequency (81)', -1, '_81View', '_81Controller');

-- Style number screen (BaslerIXSATROScreenLibrary StyleNumber view, the plug-in's StyleNumberController): the style chart's parts, their
-- options the ListMapping lists named in SettingAndListMapping (Abbreviation = the option's characters); an option's
-- StyleIndex is its place, from 1, in the number's third field, where StyleNumberController writes a choice.
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled TEXT NOT NULL DEFAULT 'False', Editable TEXT NOT NULL DEFAULT 'True', SettingAndListMapping TEXT NOT NULL);
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'DeviceType', 'Device Type', 5, 3, 'StyleNumber.DeviceType'),
    (2, 'PowerSupply', 'Power Supply', 1, 1, 'StyleNumber.PowerSupply'),
    (3, 'PSS', 'Power System Stabilizer', 2, 1, 'StyleNumber.PSS'),
    (4, 'Autotracking', 'Autotracking', 3, 1, 'StyleNumber.Autotracking'),
    (5, 'PowerInputFreq', 'Power Input', 3, 1, 'StyleNumber.PowerInputFreq'),
    (6, 'Terminals', 'Terminals', 4, 1, 'StyleNumber.Terminals'),
    (7, 'AutoSync', 'Auto Synchronizer', 5, 1, 'StyleNumber.AutoSync'),
    (8, 'Ethernet', 'Ethernet', 6, 1, 'StyleNumber.Ethernet'),
    (9, 'CommProtocol', 'Communication Protocol', 7, 1, 'StyleNumber.CommProtocol'),
    (10, 'ExcitationCurrent', 'Excitation Current', 8, 1, 'StyleNumber.ExcitationCurrent');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('StyleNumber.PowerSupply', 0, 'L', 'L', '24 Vdc'), ('StyleNumber.PowerSupply', 1, 'C', 'C', '125 Vdc'),
    ('StyleNumber.Autotracking', 0, '1', '1', 'Internal only'), ('StyleNumber.Autotracking', 1, '2', '2', 'Internal and external'),
    ('StyleNumber.PowerInputFreq', 0, '1', '1', 'Low'), ('StyleNumber.PowerInputFreq', 1, '2', '2', 'High'),
    ('StyleNumber.PowerInputFreq', 2, '3', '3', 'High voltage'),
    ('StyleNumber.Terminals', 0, 'S', 'S', 'Spring'), ('StyleNumber.Terminals', 1, 'C', 'C', 'Compression'),
    ('StyleNumber.Ethernet', 0, '1', '1', 'Copper'), ('StyleNumber.Ethernet', 1, '2', '2', 'Fiber'),
    ('StyleNumber.ExcitationCurrent', 0, 'A', 'A', '50 Adc'), ('StyleNumber.ExcitationCurrent', 1, 'B', 'B', '100 Adc'),
    ('StyleNumber.ExcitationCurrent', 2, 'C', 'C', '200 Adc');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.2', 'Style Number', -1, 'StyleNumber', 'StyleNumberController');

-- Reverse power (32) and loss of excitation (40Q) (generated _32View and _40QView, the plug-in's _32Controller and
-- _40QController): primary and secondary settings, a Mode of Disabled disabling the other settings of its group.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PowerPickup', 'PowerPickup', 'Single', '0', '150', '0.1', '%', '%');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_32View', '', 2, 1, 1), ('_40QView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_32View', 'Primary', 'GroupBox', 0, 'Primary Settings', -1, 'M'),
    ('_32View', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_32View', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_32View', 'Primary.PrimaryDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_32View', 'Secondary', 'GroupBox', 4, 'Secondary Settings', -1, 'M'),
    ('_32View', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_32View', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_32View', 'Secondary.SecondaryDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M'),
    ('_40QView', 'Primary', 'GroupBox', 0, 'Primary Settings', -1, 'M'),
    ('_40QView', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_40QView', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_40QView', 'Primary.PrimaryDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_40QView', 'Secondary', 'GroupBox', 4, 'Secondary Settings', -1, 'M'),
    ('_40QView', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_40QView', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_40QView', 'Secondary.SecondaryDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_32View________:PrimaryMode', 2, 'Prot32.PrimaryMode', '201320000', 'List', '32 Primary Mode', 1, 6, 'EnableList', 1),
    ('_32View________:PrimaryPickup', 2, 'Prot32.PrimaryPickup', '201320001', 'PowerPickup', '32 Primary Pickup', 1, 6, '', 1),
    ('_32View________:PrimaryDelay', 2, 'Prot32.PrimaryDelay', '201320002', 'Delay', '32 Primary Time Delay', 1, 6, '', 1),
    ('_32View________:SecondaryMode', 2, 'Prot32.SecondaryMode', '201320010', 'List', '32 Secondary Mode', 1, 6, 'EnableList', 1),
    ('_32View________:SecondaryPickup', 2, 'Prot32.SecondaryPickup', '201320011', 'PowerPickup', '32 Secondary Pickup', 1, 6, '', 1),
    ('_32View________:SecondaryDelay', 2, 'Prot32.SecondaryDelay', '201320012', 'Delay', '32 Secondary Time Delay', 1, 6, '', 1),
    ('_40QView_______:PrimaryMode', 2, 'Prot40Q.PrimaryMode', '201400000', 'List', '40Q Primary Mode', 1, 6, 'EnableList', 1),
    ('_40QView_______:PrimaryPickup', 2, 'Prot40Q.PrimaryPickup', '201400001', 'PowerPickup', '40Q Primary Pickup', 1, 6, '', 1),
    ('_40QView_______:PrimaryDelay', 2, 'Prot40Q.PrimaryDelay', '201400002', 'Delay', '40Q Primary Time Delay', 1, 6, '', 1),
    ('_40QView_______:SecondaryMode', 2, 'Prot40Q.SecondaryMode', '201400010', 'List', '40Q Secondary Mode', 1, 6, 'EnableList', 1),
    ('_40QView_______:SecondaryPickup', 2, 'Prot40Q.SecondaryPickup', '201400011', 'PowerPickup', '40Q Secondary Pickup', 1, 6, '', 1),
    ('_40QView_______:SecondaryDelay', 2, 'Prot40Q.SecondaryDelay', '201400012', 'Delay', '40Q Secondary Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Prot32.PrimaryMode', '0'), ('Prot32.PrimaryPickup', '10'),
    ('Prot32.PrimaryDelay', '5'), ('Prot32.SecondaryMode', '0'), ('Prot32.SecondaryPickup', '10'), ('Prot32.SecondaryDelay', '5'),
    ('Prot40Q.PrimaryMode', '0'), ('Prot40Q.PrimaryPickup', '60'), ('Prot40Q.PrimaryDelay', '5'), ('Prot40Q.SecondaryMode', '0'),
    ('Prot40Q.SecondaryPickup', '60'), ('Prot40Q.SecondaryDelay', '5');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4.4', 'Reverse Power (32)', -1, '_32View', '_32Controller'),
    ('4.5', 'Loss of Excitation (40Q)', -1, '_40QView', '_40QController');

-- Sync check (25) (generated _25View, the plug-in's _25Controller): Mode Disabled disables the element's other
-- settings; the frequency condition is worded for the generator or the motor.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_25View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_25View', 'Sync', 'GroupBox', 0, 'Sync Check (25)', -1, 'M'),
    ('_25View', 'Sync.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_25View', 'Sync.SlipFrequency', 'NumericTextBox', 2, 'Slip Frequency', -1, 'M'),
    ('_25View', 'Sync.GenF>BusF', 'CheckBox', 3, 'Gen Freq > Bus Freq', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25View________:Mode', 2, 'Prot25.Mode', '201250000', 'List', '25 Mode', 1, 6, 'EnableList', 1),
    ('_25View________:SlipFrequency', 2, 'Prot25.SlipFrequency', '201250001', 'SlipFreq', '25 Slip Frequency', 1, 6, '', 1),
    ('_25View________:GenF>BusF', 2, 'Prot25.GenFreqAboveBus', '201250002', 'OnOff', '25 Frequency Above Bus', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Prot25.Mode', '0'), ('Prot25.SlipFrequency', '0.2'), ('Prot25.GenFreqAboveBus', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4.6', 'Sync Check (25)', -1, '_25View', '_25Controller');

-- Undervoltage (27) and overvoltage (59) (generated _27View and _59View, the plug-in's _27Controller and
-- _59Controller): titled for the generator or motor, a Mode of Disabled disabling its group's settings, pickups
-- shown in per unit of the rated voltage when ThresholdDisplayMode is Per Unit. Volts per hertz (24, generated
-- _24View, the plug-in's _24Controller): one element, Mode Disabled disabling its settings.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('VoltsPerHertz', 'VoltsPerHertz', 'Single', '0.5', '6', '0.01', 'NoUnit', 'NoUnit');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('_27View', '', 2, 2, 1), ('_59View', '', 2, 2, 1), ('_24View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_27View', 'Title', 'Title', 0, 'Generator Undervoltage', -1, 'M'),
    ('_27View', 'Primary', 'GroupBox', 1, 'Primary Settings', -1, 'M'),
    ('_27View', 'Primary.PrimaryMode', 'ComboBox', 2, 'Mode', -1, 'M'),
    ('_27View', 'Primary.PrimaryPickup', 'NumericTextBox', 3, 'Pickup', -1, 'M'),
    ('_27View', 'Primary.PrimaryDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M'),
    ('_27View', 'Secondary', 'GroupBox', 5, 'Secondary Settings', -1, 'M'),
    ('_27View', 'Secondary.SecondaryMode', 'ComboBox', 6, 'Mode', -1, 'M'),
    ('_27View', 'Secondary.SecondaryPickup', 'NumericTextBox', 7, 'Pickup', -1, 'M'),
    ('_27View', 'Secondary.SecondaryDelay', 'NumericTextBox', 8, 'Time Delay', -1, 'M'),
    ('_59View', 'Title', 'Title', 0, 'Generator Overvoltage', -1, 'M'),
    ('_59View', 'Primary', 'GroupBox', 1, 'Primary Settings', -1, 'M'),
    ('_59View', 'Primary.PrimaryMode', 'ComboBox', 2, 'Mode', -1, 'M'),
    ('_59View', 'Primary.PrimaryPickup', 'NumericTextBox', 3, 'Pickup', -1, 'M'),
    ('_59View', 'Primary.PrimaryDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M'),
    ('_59View', 'Secondary', 'GroupBox', 5, 'Secondary Settings', -1, 'M'),
    ('_59View', 'Secondary.SecondaryMode', 'ComboBox', 6, 'Mode', -1, 'M'),
    ('_59View', 'Secondary.SecondaryPickup', 'NumericTextBox', 7, 'Pickup', -1, 'M'),
    ('_59View', 'Secondary.SecondaryDelay', 'NumericTextBox', 8, 'Time Delay', -1, 'M'),
    ('_24View', 'VoltsHz', 'GroupBox', 0, 'Volts per Hertz (24)', -1, 'M'),
    ('_24View', 'VoltsHz.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_24View', 'VoltsHz.Pickup', 'NumericTextBox', 2, 'Pickup (PU)', -1, 'M'),
    ('_24View', 'VoltsHz.TimeDial', 'NumericTextBox', 3, 'Time Dial', -1, 'M'),
    ('_24View', 'VoltsHz.ResetDial', 'NumericTextBox', 4, 'Reset Dial', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________:PrimaryMode', 2, 'Prot27.PrimaryMode', '201270000', 'List', '27 Primary Mode', 1, 6, 'EnableList', 1),
    ('_27View________:PrimaryPickup', 2, 'Prot27.PrimaryPickup', '201270001', 'GenVoltage', '27 Primary Pickup', 1, 6, '', 1),
    ('_27View________:PrimaryDelay', 2, 'Prot27.PrimaryDelay', '201270002', 'Delay', '27 Primary Time Delay', 1, 6, '', 1),
    ('_27View________:SecondaryMode', 2, 'Prot27.SecondaryMode', '201270010', 'List', '27 Secondary Mode', 1, 6, 'EnableList', 1),
    ('_27View________:SecondaryPickup', 2, 'Prot27.SecondaryPickup', '201270011', 'GenVoltage', '27 Secondary Pickup', 1, 6, '', 1),
    ('_27View________:SecondaryDelay', 2, 'Prot27.SecondaryDelay', '201270012', 'Delay', '27 Secondary Time Delay', 1, 6, '', 1),
    ('_59View________:PrimaryMode', 2, 'Prot59.PrimaryMode', '201590000', 'List', '59 Primary Mode', 1, 6, 'EnableList', 1),
    ('_59View________:PrimaryPickup', 2, 'Prot59.PrimaryPickup', '201590001', 'GenVoltage', '59 Primary Pickup', 1, 6, '', 1),
    ('_59View________:PrimaryDelay', 2, 'Prot59.PrimaryDelay', '201590002', 'Delay', '59 Primary Time Delay', 1, 6, '', 1),
    ('_59View________:SecondaryMode', 2, 'Prot59.SecondaryMode', '201590010', 'List', '59 Secondary Mode', 1, 6, 'EnableList', 1),
    ('_59View________:SecondaryPickup', 2, 'Prot59.SecondaryPickup', '201590011', 'GenVoltage', '59 Secondary Pickup', 1, 6, '', 1),
    ('_59View________:SecondaryDelay', 2, 'Prot59.SecondaryDelay', '201590012', 'Delay', '59 Secondary Time Delay', 1, 6, '', 1),
    ('_24View________:Mode', 2, 'Prot24.Mode', '201240000', 'List', '24 Mode', 1, 6, 'EnableList', 1),
    ('_24View________:Pickup', 2, 'Prot24.Pickup', '201240001', 'VoltsPerHertz', '24 Pickup', 1, 6, '', 1),
    ('_24View________:TimeDial', 2, 'Prot24.TimeDial', '201240002', 'TimeDial', '24 Time Dial', 1, 6, '', 1),
    ('_24View________:ResetDial', 2, 'Prot24.ResetDial', '201240003', 'TimeDial', '24 Reset Dial', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Prot27.PrimaryMode', '0'), ('Prot27.PrimaryPickup', '384'),
    ('Prot27.PrimaryDelay', '10'), ('Prot27.SecondaryMode', '0'), ('Prot27.SecondaryPickup', '384'), ('Prot27.SecondaryDelay', '10'),
    ('Prot59.PrimaryMode', '0'), ('Prot59.PrimaryPickup', '576'), ('Prot59.PrimaryDelay', '10'), ('Prot59.SecondaryMode', '0'),
    ('Prot59.SecondaryPickup', '576'), ('Prot59.SecondaryDelay', '10'),
    ('Prot24.Mode', '0'), ('Prot24.Pickup', '1.1'), ('Prot24.TimeDial', '1'), ('Prot24.ResetDial', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4.7', 'Generator Undervoltage (27)', 5016, '_27View', '_27Controller'),
    ('4.8', 'Generator Overvoltage (59)', 5015, '_59View', '_59Controller'),
    ('4.9', 'Volts per Hertz (24)', -1, '_24View', '_24Controller');

-- AVR gains (generated AFGainView, the plug-in's AFGainController): a gain option other than Custom (the last) takes
-- Kp, Ki (and, for the exciter field, Kd) from the controller's gain tables and locks them; the recommended Ka is the
-- no-load field voltage over 1.35 x the operating power input voltage. The options' lists are chosen by field type
-- (Domain.UpdateCustomWorkObject: GainOption for the exciter field, MainFieldGainOption for the main field).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('GainOption', 0, '0', 'Option 1'),
    ('GainOption', 1, '1', 'Option 2'),
    ('GainOption', 2, '2', 'Option 3'),
    ('GainOption', 3, '3', 'Option 4'),
    ('GainOption', 4, '4', 'Option 5'),
    ('GainOption', 5, '5', 'Option 6'),
    ('GainOption', 6, '6', 'Option 7'),
    ('GainOption', 7, '7', 'Option 8'),
    ('GainOption', 8, '8', 'Option 9'),
    ('GainOption', 9, '9', 'Option 10'),
    ('GainOption', 10, '10', 'Option 11'),
    ('GainOption', 11, '11', 'Option 12'),
    ('GainOption', 12, '12', 'Option 13'),
    ('GainOption', 13, '13', 'Option 14'),
    ('GainOption', 14, '14', 'Option 15'),
    ('GainOption', 15, '15', 'Option 16'),
    ('GainOption', 16, '16', 'Option 17'),
    ('GainOption', 17, '17', 'Option 18'),
    ('GainOption', 18, '18', 'Option 19'),
    ('GainOption', 19, '19', 'Option 20'),
    ('GainOption', 20, '20', 'Custom'),
    ('MainFieldGainOption', 0, '0', 'Option 1'),
    ('MainFieldGainOption', 1, '1', 'Option 2'),
    ('MainFieldGainOption', 2, '2', 'Option 3'),
    ('MainFieldGainOption', 3, '3', 'Option 4'),
    ('MainFieldGainOption', 4, '4', 'Option 5'),
    ('MainFieldGainOption', 5, '5', 'Option 6'),
    ('MainFieldGainOption', 6, '6', 'Option 7'),
    ('MainFieldGainOption', 7, '7', 'Option 8'),
    ('MainFieldGainOption', 8, '8', 'Option 9'),
    ('MainFieldGainOption', 9, '9', 'Option 10'),
    ('MainFieldGainOption', 10, '10', 'Option 11'),
    ('MainFieldGainOption', 11, '11', 'Option 12'),
    ('MainFieldGainOption', 12, '12', 'Option 13'),
    ('MainFieldGainOption', 13, '13', 'Option 14'),
    ('MainFieldGainOption', 14, '14', 'Option 15'),
    ('MainFieldGainOption', 15, '15', 'Option 16'),
    ('MainFieldGainOption', 16, '16', 'Option 17'),
    ('MainFieldGainOption', 17, '17', 'Option 18'),
    ('MainFieldGainOption', 18, '18', 'Option 19'),
    ('MainFieldGainOption', 19, '19', 'Option 20'),
    ('MainFieldGainOption', 20, '20', 'Custom');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AFGainView', '', 2, 2, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AFGainView', 'PIDPri', 'GroupBox', 0, 'Primary PID', -1, 'M'),
    ('AFGainView', 'PIDPri.PIDPriGain', 'ComboBox', 1, 'Gain Option', -1, 'M'),
    ('AFGainView', 'PIDPri.PIDPriCalcButton', 'Button', 2, 'Primary PID Calculator', -1, 'M'),
    ('AFGainView', 'PIDPri.AutoTune', 'Button', 3, 'Auto Tune', -1, 'M'),
    ('AFGainView', 'AVRPri', 'GroupBox', 4, 'AVR Primary Gains', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKp', 'NumericTextBox', 5, 'Kp - Proportional Gain', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKi', 'NumericTextBox', 6, 'Ki - Integral Gain', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKd', 'NumericTextBox', 7, 'Kd - Derivative Gain', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriTd', 'NumericTextBox', 8, 'Td - Derivative Time Constant', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKa', 'NumericTextBox', 9, 'Ka - Loop Gain', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriRecommendedKa', 'NumericTextBox', 10, 'Recommended Ka', -1, 'M'),
    ('AFGainView', 'PIDSec', 'GroupBox', 11, 'Secondary PID', -1, 'M'),
    ('AFGainView', 'PIDSec.PIDSecGain', 'ComboBox', 12, 'Gain Option', -1, 'M'),
    ('AFGainView', 'PIDSec.PIDSecCalcButton', 'Button', 13, 'Secondary PID Calculator', -1, 'M'),
    ('AFGainView', 'AVRSec', 'GroupBox', 14, 'AVR Secondary Gains', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKp', 'NumericTextBox', 15, 'Kp - Proportional Gain', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKi', 'NumericTextBox', 16, 'Ki - Integral Gain', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKd', 'NumericTextBox', 17, 'Kd - Derivative Gain', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecTd', 'NumericTextBox', 18, 'Td - Derivative Time Constant', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKa', 'NumericTextBox', 19, 'Ka - Loop Gain', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecRecommendedKa', 'NumericTextBox', 20, 'Recommended Ka', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AFGainView_____:PIDPriGain', 2, 'DecsGains.GainOptionPri', '200010000', 'List', 'AVR Primary Gain Option', 1, 6, 'GainOption', 1),
    ('AFGainView_____:AVRPriKp', 2, 'DecsGains.AvrKpPri', '200010001', 'Gain', 'AVR Primary Kp', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKi', 2, 'DecsGains.AvrKiPri', '200010002', 'Gain', 'AVR Primary Ki', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKa', 2, 'DecsGains.AvrKaPri', '200010003', 'Gain', 'AVR Primary Ka', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKd', 2, 'DecsGains.AvrKdPri', '200010004', 'Gain', 'AVR Primary Kd', 1, 6, '', 1),
    ('AFGainView_____:AVRPriTd', 2, 'DecsGains.AvrTdPri', '200010005', 'Gain', 'AVR Primary Td', 1, 6, '', 1),
    ('AFGainView_____:AVRPriRecommendedKa', 1, 'DecsGains.RecommendedKaPri', '', 'Gain', 'AVR Primary Recommended Ka', 1, 0, '', 0),
    ('AFGainView_____:PIDSecGain', 2, 'DecsGains.GainOptionSec', '200010035', 'List', 'AVR Secondary Gain Option', 1, 6, 'GainOption', 1),
    ('AFGainView_____:AVRSecKp', 2, 'DecsGains.AvrKpSec', '200010036', 'Gain', 'AVR Secondary Kp', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKi', 2, 'DecsGains.AvrKiSec', '200010037', 'Gain', 'AVR Secondary Ki', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKd', 2, 'DecsGains.AvrKdSec', '200010039', 'Gain', 'AVR Secondary Kd', 1, 6, '', 1),
    ('AFGainView_____:AVRSecTd', 2, 'DecsGains.AvrTdSec', '200010040', 'Gain', 'AVR Secondary Td', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKa', 2, 'DecsGains.AvrKgSec', '200010041', 'Gain', 'AVR Secondary Ka', 1, 6, '', 1),
    ('AFGainView_____:AVRSecRecommendedKa', 1, 'DecsGains.RecommendedKaSec', '', 'Gain', 'AVR Secondary Recommended Ka', 1, 0, '', 0),
    ('DecsGains.AvrKaSec', 2, 'DecsGains.AvrKaSec', '200010045', 'Gain', 'AVR Secondary Ka (main)', 1, 6, '', 1),
    ('SystemConfig.OperatingPowerInput', 2, 'SystemConfig.OperatingPowerInput', '500000023', 'GenVoltage', 'Operating Power Input Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsGains.GainOptionPri', '20'), ('DecsGains.AvrKpPri', '80'),
    ('DecsGains.AvrKiPri', '20'), ('DecsGains.AvrKaPri', '10'), ('DecsGains.AvrKdPri', '10'), ('DecsGains.AvrTdPri', '0.01'),
    ('DecsGains.RecommendedKaPri', '0'), ('DecsGains.GainOptionSec', '20'), ('DecsGains.AvrKpSec', '80'), ('DecsGains.AvrKiSec', '20'),
    ('DecsGains.AvrKdSec', '10'), ('DecsGains.AvrTdSec', '0.01'), ('DecsGains.AvrKgSec', '10'), ('DecsGains.RecommendedKaSec', '0'),
    ('DecsGains.AvrKaSec', '10'), ('SystemConfig.OperatingPowerInput', '120');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.7', 'AVR Gains', -1, 'AFGainView', 'AFGainController');

-- Overexcitation, underexcitation and var limiters (generated OELView, UELView, VarLimiterView, the plug-in's
-- OELController, UELimiterController, VarLimiterController): each a group of levels and times.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('LimiterTime', 'LimiterTime', 'Single', '0', '60', '0.1', 's', 's'),
    ('UELPower', 'UELPower', 'Single', '0', '100', '0.1', '%', '%'),
    ('VarLimit', 'VarLimit', 'Single', '0', '200', '0.1', '%', '%');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('OELView', '', 2, 1, 1), ('UELView', '', 1, 1, 0), ('VarLimiterView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('OELView', 'Online', 'GroupBox', 0, 'Online', -1, 'M'),
    ('OELView', 'Online.OnlineHighLevel', 'NumericTextBox', 1, 'High Level', -1, 'M'),
    ('OELView', 'Online.OnlineHighTime', 'NumericTextBox', 2, 'High Time', -1, 'M'),
    ('OELView', 'Online.OnlineLowLevel', 'NumericTextBox', 3, 'Low Level', -1, 'M'),
    ('OELView', 'Offline', 'GroupBox', 4, 'Offline', -1, 'M'),
    ('OELView', 'Offline.OfflineHighLevel', 'NumericTextBox', 5, 'High Level', -1, 'M'),
    ('OELView', 'Offline.OfflineHighTime', 'NumericTextBox', 6, 'High Time', -1, 'M'),
    ('OELView', 'Offline.OfflineLowLevel', 'NumericTextBox', 7, 'Low Level', -1, 'M'),
    ('UELView', 'UEL', 'GroupBox', 0, 'Underexcitation Limiter', -1, 'M'),
    ('UELView', 'UEL.Enable', 'ComboBox', 1, 'Enable', -1, 'M'),
    ('UELView', 'UEL.RealPowerFilter', 'NumericTextBox', 2, 'Real Power Filter Time Constant', -1, 'M'),
    ('UELView', 'UEL.VoltageDependency', 'NumericTextBox', 3, 'Voltage Dependency Exponent', -1, 'M'),
    ('VarLimiterView', 'VarLimiter', 'GroupBox', 0, 'Var Limiter', -1, 'M'),
    ('VarLimiterView', 'VarLimiter.Enable', 'ComboBox', 1, 'Enable', -1, 'M'),
    ('VarLimiterView', 'VarLimiter.Delay', 'NumericTextBox', 2, 'Delay', -1, 'M'),
    ('VarLimiterView', 'VarLimiter.Setpoint', 'NumericTextBox', 3, 'Setpoint', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OELView________:OnlineHighLevel', 2, 'OEL.OnlineHighLevel', '200070000', 'TakeoverLevel', 'OEL Online High Level', 1, 6, '', 1),
    ('OELView________:OnlineHighTime', 2, 'OEL.OnlineHighTime', '200070001', 'LimiterTime', 'OEL Online High Time', 1, 6, '', 1),
    ('OELView________:OnlineLowLevel', 2, 'OEL.OnlineLowLevel', '200070002', 'TakeoverLevel', 'OEL Online Low Level', 1, 6, '', 1),
    ('OELView________:OfflineHighLevel', 2, 'OEL.OfflineHighLevel', '200070010', 'TakeoverLevel', 'OEL Offline High Level', 1, 6, '', 1),
    ('OELView________:OfflineHighTime', 2, 'OEL.OfflineHighTime', '200070011', 'LimiterTime', 'OEL Offline High Time', 1, 6, '', 1),
    ('OELView________:OfflineLowLevel', 2, 'OEL.OfflineLowLevel', '200070012', 'TakeoverLevel', 'OEL Offline Low Level', 1, 6, '', 1),
    ('UELView________:Enable', 2, 'UEL.Enable', '200080000', 'List', 'UEL Enable', 1, 6, 'EnableList', 1),
    ('UELView________:RealPowerFilter', 2, 'UEL.RealPowerFilter', '200080001', 'LimiterTime', 'UEL Real Power Filter', 1, 6, '', 1),
    ('UELView________:VoltageDependency', 2, 'UEL.VoltageDependency', '200080002', 'UELPower', 'UEL Voltage Dependency', 1, 6, '', 1),
    ('VarLimiterView_:Enable', 2, 'VarLimiter.Enable', '200090000', 'List', 'Var Limiter Enable', 1, 6, 'EnableList', 1),
    ('VarLimiterView_:Delay', 2, 'VarLimiter.Delay', '200090001', 'LimiterTime', 'Var Limiter Delay', 1, 6, '', 1),
    ('VarLimiterView_:Setpoint', 2, 'VarLimiter.Setpoint', '200090002', 'VarLimit', 'Var Limiter Setpoint', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('OEL.OnlineHighLevel', '10'), ('OEL.OnlineHighTime', '10'),
    ('OEL.OnlineLowLevel', '3'), ('OEL.OfflineHighLevel', '8'), ('OEL.OfflineHighTime', '10'), ('OEL.OfflineLowLevel', '3'),
    ('UEL.Enable', '0'), ('UEL.RealPowerFilter', '5'), ('UEL.VoltageDependency', '2'),
    ('VarLimiter.Enable', '0'), ('VarLimiter.Delay', '10'), ('VarLimiter.Setpoint', '100');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.8', 'Overexcitation Limiter (OEL)', -1, 'OELView', 'OELController'),
    ('3.9', 'Underexcitation Limiter (UEL)', -1, 'UELView', 'UELimiterController'),
    ('3.10', 'Var Limiter', -1, 'VarLimiterView', 'VarLimiterController');

-- Power system stabilizer (generated PSSConfigView and PSSParaView, the plug-in's PSSConfigController and
-- PSSParaController): locked when the style number has no PSS; the power level settings follow the Enable box.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('PSSConfigView', '', 1, 1, 0), ('PSSParaView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PSSConfigView', 'PowerLevelGroup', 'GroupBox', 0, 'Power Level', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.Enable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.PowerLevelGroupThreshold', 'NumericTextBox', 2, 'Threshold', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.PowerLevelGroupHysteresis', 'NumericTextBox', 3, 'Hysteresis', -1, 'M'),
    ('PSSParaView', 'Filters', 'GroupBox', 0, 'Phase Compensation', -1, 'M'),
    ('PSSParaView', 'Filters.LeadTime1', 'NumericTextBox', 1, 'Lead Time Constant 1', -1, 'M'),
    ('PSSParaView', 'Filters.LagTime1', 'NumericTextBox', 2, 'Lag Time Constant 1', -1, 'M'),
    ('PSSParaView', 'Filters.StabilizerGain', 'NumericTextBox', 3, 'Stabilizer Gain', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PSSConfigView__:Enable', 2, 'PSS.PowerLevelEnable', '400000000', 'OnOff', 'PSS Power Level Enable', 1, 6, 'EnableList', 1),
    ('PSSConfigView__:PowerLevelGroupThreshold', 2, 'PSS.PowerLevelThreshold', '400000001', 'Percent', 'PSS Power Level Threshold', 1, 6, '', 1),
    ('PSSConfigView__:PowerLevelGroupHysteresis', 2, 'PSS.PowerLevelHysteresis', '400000002', 'Percent', 'PSS Power Level Hysteresis', 1, 6, '', 1),
    ('PSSParaView____:LeadTime1', 2, 'PSS.LeadTime1', '400000010', 'LimiterTime', 'PSS Lead Time Constant 1', 1, 6, '', 1),
    ('PSSParaView____:LagTime1', 2, 'PSS.LagTime1', '400000011', 'LimiterTime', 'PSS Lag Time Constant 1', 1, 6, '', 1),
    ('PSSParaView____:StabilizerGain', 2, 'PSS.StabilizerGain', '400000012', 'Gain', 'PSS Stabilizer Gain', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PSS.PowerLevelEnable', '0'), ('PSS.PowerLevelThreshold', '50'),
    ('PSS.PowerLevelHysteresis', '5'), ('PSS.LeadTime1', '1'), ('PSS.LagTime1', '0.1'), ('PSS.StabilizerGain', '5');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.11', 'PSS Configuration', -1, 'PSSConfigView', 'PSSConfigController'),
    ('3.12', 'PSS Parameters', -1, 'PSSParaView', 'PSSParaController');

-- Data log setup (generated DataLogConfigView, the plug-in's DataLogConfigController): pre-trigger points of the
-- 1200 a record holds, the sample interval a multiple of the 60 Hz (4.166 ms) or 50 Hz (5 ms) base (CUSTOMCOMBODATA),
-- the post-trigger points and the durations worked out from them; Disabled disables the rest.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TrigPoints', 'TrigPoints', 'UINT16', '0', '1200', '1', 'NoUnit', 'NoUnit'),
    ('SampleMultiple', 'SampleMultiple', 'UINT16', '1', '2500', '1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('DataLogParamList', 0, '0', 'Generator Vab'), ('DataLogParamList', 1, '1', 'Generator Ia'),
    ('DataLogParamList', 2, '2', 'Field Voltage'), ('DataLogParamList', 3, '3', 'Field Current');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DataLogConfigView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DataLogConfigView', 'DataLogConfig', 'GroupBox', 0, 'Data Log Setup', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.DataLogEnabled', 'ComboBox', 1, 'Data Logger', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.PreTrigPoints', 'NumericTextBox', 2, 'Pre-Trigger Points', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.PostTrigPoints', 'ReadOnlyTextBox', 3, 'Post-Trigger Points', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.SampleInterval', 'ComboBox', 4, 'Sample Interval (ms)', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.PreTrigDuration', 'ReadOnlyTextBox', 5, 'Pre-Trigger Duration (s)', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.PostTrigDuration', 'ReadOnlyTextBox', 6, 'Post-Trigger Duration (s)', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfig.TotalDuration', 'ReadOnlyTextBox', 7, 'Total Duration (s)', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfigParams', 'GroupBox', 8, 'Logged Parameters', -1, 'M'),
    ('DataLogConfigView', 'DataLogConfigParams.DataLogConfigParamsParam1', 'ComboBox', 9, 'Parameter 1', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, ControlSpecificData, PrintSetting) VALUES
    ('DataLogConfigVi:DataLogEnabled', 2, 'DataLogSettings.logEnable', '401600000', 'List', 'Data Logger Enable', 1, 6, 'EnableList', '', 1),
    ('DataLogConfigVi:PreTrigPoints', 2, 'DataLogSettings.logselectPreTrigPts', '600400001', 'TrigPoints', 'Pre-Trigger Points', 1, 6, '', '', 1),
    ('DataLogConfigVi:SampleInterval', 2, 'DataLogSettings.logselectSampTime', '600400002', 'SampleMultiple', 'Sample Interval', 1, 6, '', 'CUSTOMCOMBODATA-2500', 1),
    ('DataLogConfigVi:PostTrigPoints', 1, 'DataLogSettings.PostTrigPoints', '', 'Text', 'Post-Trigger Points', 1, 0, '', '', 0),
    ('DataLogConfigVi:PreTrigDuration', 1, 'DataLogSettings.PreTrigDuration', '', 'Text', 'Pre-Trigger Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:PostTrigDuration', 1, 'DataLogSettings.PostTrigDuration', '', 'Text', 'Post-Trigger Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:TotalDuration', 1, 'DataLogSettings.TotalDuration', '', 'Text', 'Total Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:DataLogConfigParamsParam1', 2, 'DataLogSettings.Param1', '600400010', 'List', 'Data Log Parameter 1', 1, 6, 'DataLogParamList', '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DataLogSettings.logEnable', '0'), ('DataLogSettings.logselectPreTrigPts', '200'),
    ('DataLogSettings.logselectSampTime', '1'), ('DataLogSettings.PostTrigPoints', ''), ('DataLogSettings.PreTrigDuration', ''),
    ('DataLogSettings.PostTrigDuration', ''), ('DataLogSettings.TotalDuration', ''), ('DataLogSettings.Param1', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.3', 'Data Log', -1, 'DataLogConfigView', 'DataLogConfigController');

-- Real-time monitor (BaslerIXSATROScreenLibrary AnalysisView and AnalysisViewController on the Domain's IRTM, from the metering explorer):
-- its time-per-division list (uiTimePerDivValue); six graphs, each plotting the parameter its uiParameterN selects (RTMParameterList, the ID the device streams);
-- power factor (17) is plotted on the folded axis (Domain.SpecialPointsProcessing / GetSpecialScaleLabel), on its fixed
-- Y range; a parameter without a row here auto-scales (AnalysisViewController.GraphParameterChangeHandler: a row's
-- limits are set even when blank, 0 to 0, which leaves the plot empty).
CREATE TABLE RTMParameterMappingItems (ParameterDeviceData INTEGER NOT NULL PRIMARY KEY, Parameter TEXT NOT NULL,
    YAxisMax TEXT NOT NULL DEFAULT '', YAxisMin TEXT NOT NULL DEFAULT '');
INSERT INTO RTMParameterMappingItems (ParameterDeviceData, Parameter, YAxisMax, YAxisMin) VALUES
    (17, 'Power Factor', '1', '-1');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('RTMParameterList', 0, '0', 'None'),
    ('RTMParameterList', 1, '1', 'Gen Vab'),
    ('RTMParameterList', 2, '2', 'Gen Vbc'),
    ('RTMParameterList', 3, '3', 'Gen Vca'),
    ('RTMParameterList', 4, '4', 'Gen Ia'),
    ('RTMParameterList', 5, '5', 'Gen Ib'),
    ('RTMParameterList', 6, '6', 'Gen Ic'),
    ('RTMParameterList', 7, '7', 'Field Voltage'),
    ('RTMParameterList', 8, '8', 'Field Current'),
    ('RTMParameterList', 9, '9', 'Bus Voltage'),
    ('RTMParameterList', 10, '10', 'Frequency'),
    ('RTMParameterList', 11, '11', 'kW'),
    ('RTMParameterList', 12, '12', 'kvar'),
    ('RTMParameterList', 13, '13', 'kVA'),
    ('RTMParameterList', 14, '14', 'Aux Input'),
    ('RTMParameterList', 15, '15', 'AVR Setpoint'),
    ('RTMParameterList', 16, '16', 'Control Output'),
    ('RTMParameterList', 17, '17', 'Power Factor');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RTMBuffer', 'RTMBuffer', 'FileStream', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AnalysisView___:uiParameter0', 2, 'RealTimeMonitor.ParameterSelection0', '432100300', 'List', 'RTM Graph 1 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter1', 2, 'RealTimeMonitor.ParameterSelection1', '432100301', 'List', 'RTM Graph 2 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter2', 2, 'RealTimeMonitor.ParameterSelection2', '432100302', 'List', 'RTM Graph 3 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter3', 2, 'RealTimeMonitor.ParameterSelection3', '432100303', 'List', 'RTM Graph 4 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter4', 2, 'RealTimeMonitor.ParameterSelection4', '432100304', 'List', 'RTM Graph 5 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter5', 2, 'RealTimeMonitor.ParameterSelection5', '432100305', 'List', 'RTM Graph 6 Parameter', 1, 6, 'RTMParameterList', 0),
    ('RealTimeMonitor.ReadBuffer', 0, 'RealTimeMonitor.ReadBuffer', '432100310', 'RTMBuffer', 'RTM Data Points', 1, 6, '', 0),
    ('AnalysisView___:uiTimePerDivValue', 2, 'RealTimeMonitor.TimeDiv', '432100311', 'List', 'RTM Time Division', 1, 6, 'RTMTimeDivList', 0);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('RTMTimeDivList', 0, '1', '1 s'), ('RTMTimeDivList', 1, '2', '2 s'),
    ('RTMTimeDivList', 2, '5', '5 s'), ('RTMTimeDivList', 3, '10', '10 s'), ('RTMTimeDivList', 4, '30', '30 s'), ('RTMTimeDivList', 5, '60', '60 s');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('RealTimeMonitor.ParameterSelection0', '1'), ('RealTimeMonitor.ParameterSelection1', '4'), ('RealTimeMonitor.ParameterSelection2', '7'), ('RealTimeMonitor.ParameterSelection3', '8'), ('RealTimeMonitor.ParameterSelection4', '10'), ('RealTimeMonitor.ParameterSelection5', '17'), ('RealTimeMonitor.TimeDiv', '1');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4', 'Real Time Monitor', -1, 'AnalysisView', 'AnalysisViewController');
-- Its Step Response (BaslerIXSATROScreenLibrary StepResponseView, StepResponseController): a page a regulation mode steps the device's
-- setpoint (ranges from Domain.UpdateSetpointRange) to its raise or lower value, the setpoint plus or minus a percent
-- of the rating (kept in the file), or (var, PF) to one of two step points; the PF bands from the PF limits; Trigger
-- Data Log first starts a data log record (uiStartLogging). Meters: the generator's average voltage, var and PF and the
-- field's voltage and current (primary, per unit), and the setpoints as the device meters them (their own keys).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterVar', 'MeterVar', 'Single', '', '', '', 'kvar', 'kvar');
WITH c(Ctl, Name, Key, Attr, Descr) AS (VALUES
    ('uiAVRSetPoint', 'AVR.Setpoint', '200000008', 'SetpointVoltage', 'AVR Setpoint'),
    ('uiFCRSetPoint', 'FCR.Setpoint', '200000000', 'SetpointCurrent', 'FCR Setpoint'),
    ('uiFVRSetPoint', 'FVR.Setpoint', '200000032', 'SetpointFieldVoltage', 'FVR Setpoint'),
    ('uiVarSetPoint', 'VAR.Setpoint', '200000016', 'SetpointVar', 'Var Setpoint'),
    ('uiPFSetPoint', 'PF.Setpoint', '200000024', 'PF', 'PF Setpoint'),
    ('PFSettingsPFLag', 'PF.Lag', '200000030', 'PF', 'PF Lagging Limit'),
    ('PFSettingsPFLead', 'PF.Lead', '200000031', 'PF', 'PF Leading Limit'),
    ('uiStartLogging', 'DataLog.ManualStart', '401800002', 'Command', 'Trigger Data Log Record'),
    ('uiAVRRaisePercent', 'StepResponse.AVRRaisePercent', '', 'Percent', 'AVR Raise Percent'),
    ('uiAVRLowerPercent', 'StepResponse.AVRLowerPercent', '', 'Percent', 'AVR Lower Percent'),
    ('uiFCRRaisePercent', 'StepResponse.FCRRaisePercent', '', 'Percent', 'FCR Raise Percent'),
    ('uiFCRLowerPercent', 'StepResponse.FCRLowerPercent', '', 'Percent', 'FCR Lower Percent'),
    ('uiFVRRaisePercent', 'StepResponse.FVRRaisePercent', '', 'Percent', 'FVR Raise Percent'),
    ('uiFVRLowerPercent', 'StepResponse.FVRLowerPercent', '', 'Percent', 'FVR Lower Percent'),
    ('uiVARPoint1', 'StepResponse.VarPoint1', '', 'SetpointVar', 'Var Step Point 1'),
    ('uiVARPoint2', 'StepResponse.VarPoint2', '', 'SetpointVar', 'Var Step Point 2'),
    ('uiPFPoint1', 'StepResponse.PFPoint1', '', 'PF', 'PF Step Point 1'),
    ('uiPFPoint2', 'StepResponse.PFPoint2', '', 'PF', 'PF Step Point 2'),
    ('uiMeterVave', 'GenMetering.Vavg', '300000006', 'MeterVoltage', 'Vavg'),
    ('uiMeterkVar', 'GenMetering.Kvar', '300000012', 'MeterVar', 'kvar'),
    ('uiMeterPF', 'GenMetering.PF', '300000016', 'MeterPU', 'PF'),
    ('uiMeterVfd', 'FieldMetering.Vfd', '300000020', 'MeterVoltage', 'Field Voltage'),
    ('uiMeterIfd', 'FieldMetering.Ifd', '300000021', 'MeterCurrent', 'Field Current'),
    ('uiMeterVavePU', 'GenMetering.VavgPU', '300000106', 'MeterPU', 'Vavg'),
    ('uiMeterkVarPU', 'GenMetering.KvarPU', '300000112', 'MeterPU', 'kvar'),
    ('uiMeterPFPU', 'GenMetering.PF', '300000016', 'MeterPU', 'PF'),
    ('uiMeterVfdPU', 'FieldMetering.VfdPU', '300000120', 'MeterPU', 'Field Voltage'),
    ('uiMeterIfdPU', 'FieldMetering.IfdPU', '300000121', 'MeterPU', 'Field Current'),
    ('uiAVRSetPointMetered', 'AVR.Setpoint', '200000008', 'SetpointVoltage', 'AVR Setpoint'),
    ('uiFCRSetPointMetered', 'FCR.Setpoint', '200000000', 'SetpointCurrent', 'FCR Setpoint'),
    ('uiFVRSetPointMetered', 'FVR.Setpoint', '200000032', 'SetpointFieldVoltage', 'FVR Setpoint'),
    ('uiVarSetPointMetered', 'VAR.Setpoint', '200000016', 'SetpointVar', 'Var Setpoint'),
    ('uiPFSetPointMetered', 'PF.Setpoint', '200000024', 'PF', 'PF Setpoint'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'StepResponseVie:' || Ctl, CASE WHEN Key = '' THEN 1 WHEN Ctl LIKE 'uiMeter%' THEN 5 ELSE 2 END, Name, Key, Attr, Descr, 1,
        CASE WHEN Key = '' THEN 1 WHEN Ctl LIKE 'uiMeter%' OR Ctl LIKE '%Metered' THEN 0 ELSE 6 END, 0 FROM c;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('StepResponse.AVRRaisePercent', '5'), ('StepResponse.AVRLowerPercent', '5'),
    ('StepResponse.FCRRaisePercent', '5'), ('StepResponse.FCRLowerPercent', '5'), ('StepResponse.FVRRaisePercent', '5'),
    ('StepResponse.FVRLowerPercent', '5'), ('StepResponse.VarPoint1', '0'), ('StepResponse.VarPoint2', '0'),
    ('StepResponse.PFPoint1', '1'), ('StepResponse.PFPoint2', '-1');
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'StepResponseVie:uiMeter%' AND ObjectID NOT LIKE '%PFPU'
    UNION ALL SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('AVR.Setpoint', 'FCR.Setpoint', 'FVR.Setpoint', 'VAR.Setpoint', 'PF.Setpoint');
-- Its Frequency Response (BaslerIXSATROScreenLibrary FrequencyResponseView, FrequencyResponseController): the test's mode and the frequencies
-- it tests (kept in the file; the auto test steps down from the highest to the lowest), and where the device injects
-- the test signal and the transfer function's signals (the quantities the monitor plots), the test signal's magnitude
-- (per unit, shown in volts in primary display) and the manual test's delay, written to the device as typed.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('FRModeList', 0, '0', 'Manual'), ('FRModeList', 1, '1', 'Auto'),
    ('FRSignalLocationList', 0, '0', 'AVR'), ('FRSignalLocationList', 1, '1', 'FCR'), ('FRSignalLocationList', 2, '2', 'FVR'),
    ('FRFrequencyList', 0, '0', '0.1'), ('FRFrequencyList', 1, '1', '0.2'), ('FRFrequencyList', 2, '2', '0.5'),
    ('FRFrequencyList', 3, '3', '1'), ('FRFrequencyList', 4, '4', '2'), ('FRFrequencyList', 5, '5', '5'), ('FRFrequencyList', 6, '6', '10');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FrequencyRespon:uiFRMode', 1, 'FreqResponse.Mode', '', 'List', 'Mode', 1, 1, 'FRModeList', 0),
    ('FrequencyRespon:uiTestFreqManual', 1, 'FreqResponse.TestFreq', '', 'List', 'Test Frequency (Hz)', 1, 1, 'FRFrequencyList', 0),
    ('FrequencyRespon:uiAutoMinFreq', 1, 'FreqResponse.MinFreq', '', 'List', 'Minimum Frequency (Hz)', 1, 1, 'FRFrequencyList', 0),
    ('FrequencyRespon:uiAutoMaxFreq', 1, 'FreqResponse.MaxFreq', '', 'List', 'Maximum Frequency (Hz)', 1, 1, 'FRFrequencyList', 0),
    ('FrequencyRespon:uiSignalLocation', 2, 'FreqResponse.SignalLocation', '432100320', 'List', 'Test Signal Location', 1, 6, 'FRSignalLocationList', 1),
    ('FrequencyRespon:uiOutputSignal', 2, 'FreqResponse.OutputSignal', '432100321', 'List', 'Output Signal', 1, 6, 'RTMParameterList', 1),
    ('FrequencyRespon:uiInputSignal', 2, 'FreqResponse.InputSignal', '432100322', 'List', 'Input Signal', 1, 6, 'RTMParameterList', 1),
    ('FrequencyRespon:uiTestMagnitudeManual', 2, 'FreqResponse.TestMagnitudeManual', '432100323', 'TestMagnitude', 'Test Magnitude', 1, 6, '', 1),
    ('FrequencyRespon:uiTestMagnitudeAuto', 2, 'FreqResponse.TestMagnitudeAuto', '432100324', 'TestMagnitude', 'Test Magnitude', 1, 6, '', 1),
    ('FrequencyRespon:uiTestDelayManual', 2, 'FreqResponse.TestDelayManual', '432100325', 'Delay', 'Test Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('FreqResponse.Mode', '0'), ('FreqResponse.TestFreq', '3'), ('FreqResponse.MinFreq', '0'),
    ('FreqResponse.MaxFreq', '6'), ('FreqResponse.SignalLocation', '0'), ('FreqResponse.OutputSignal', '1'), ('FreqResponse.InputSignal', '15'),
    ('FreqResponse.TestMagnitudeManual', '0.05'), ('FreqResponse.TestMagnitudeAuto', '0.05'), ('FreqResponse.TestDelayManual', '2');
-- The device's system test (the monitor's uiSysTestEnable and uiTestMode, which Frequency and Time Response write:
-- 2 time response, 3 frequency response, 0 ends the test). A frequency response point: the test frequency written, the
-- device sets its ready flag and holds ten measurements of the gain (output over input) and the phase (degrees) at that
-- frequency; the last result stays in the file.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TestFrequency', 'TestFrequency', 'Single', '0', '100', '0.01', 'Hz', 'Hz'),
    ('ResponseGain', 'ResponseGain', 'Single', '0', '1000', '0.001', 'NoUnit', 'NoUnit'),
    ('ResponsePhase', 'ResponsePhase', 'Single', '-360', '360', '0.1', 'deg', 'deg');
WITH n(i) AS (VALUES (1), (2), (3), (4), (5), (6), (7), (8), (9), (10))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'AnalysisView___:uiSysTestEnable', 2, 'SystemTest.SysTestEnable', '432100330', 'OnOff', 'System Test Enable', 1, 6, 0
    UNION ALL SELECT 'AnalysisView___:uiTestMode', 2, 'SystemTest.TestMode', '432100331', 'Command', 'System Test Mode', 1, 6, 0
    UNION ALL SELECT 'FrequencyRespon:uiTestFreq', 2, 'FreqResponse.TestFrequency', '432100332', 'TestFrequency', 'Test Frequency', 1, 6, 0
    UNION ALL SELECT 'FrequencyRespon:FreqRespCalMagAndPhaseReady', 2, 'FreqResponse.FreqRespCalMagAndPhaseReady', '432100333', 'OnOff', 'Response Ready', 1, 6, 0
    UNION ALL SELECT 'FrequencyRespon:FreqRespCalMag' || i, 2, 'FreqResponse.FreqRespCalMag' || i, CAST(432100339 + i AS TEXT), 'ResponseGain', 'Response Gain ' || i, 1, 6, 0 FROM n
    UNION ALL SELECT 'FrequencyRespon:FreqRespCalPhase' || i, 2, 'FreqResponse.FreqRespCalPhase' || i, CAST(432100349 + i AS TEXT), 'ResponsePhase', 'Response Phase ' || i, 1, 6, 0 FROM n
    UNION ALL SELECT 'FrequencyRespon:uiResponseMag', 1, 'FreqResponse.ResultMag', '', 'ResponseGain', 'Response Magnitude', 1, 1, 0
    UNION ALL SELECT 'FrequencyRespon:uiResponsePhase', 1, 'FreqResponse.ResultPhase', '', 'ResponsePhase', 'Response Phase', 1, 1, 0
    UNION ALL SELECT 'FrequencyRespon:uiResponseFreq', 1, 'FreqResponse.ResultFreq', '', 'TestFrequency', 'Response Frequency', 1, 1, 0;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SystemTest.SysTestEnable', '0'), ('SystemTest.TestMode', '0'),
    ('FreqResponse.TestFrequency', '1'), ('FreqResponse.FreqRespCalMagAndPhaseReady', '0'), ('FreqResponse.ResultMag', '0'),
    ('FreqResponse.ResultPhase', '0'), ('FreqResponse.ResultFreq', '0');
-- Its Time Response (BaslerIXSATROScreenLibrary TimeResponseView, TimeResponseController): where the test signal goes in, the signal (none,
-- step, sine, swept sine), its magnitude (per unit, shown in percent), frequency, offset (V), duration, the sweep, and
-- the delay before it; the device applies it until the test ends. uiTriggerStepEnabled 2 first starts a data log record.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TestMagnitude', 'TestMagnitude', 'Single', '0', '1', '0.001', 'NoUnit', 'NoUnit'),
    ('TestOffset', 'TestOffset', 'Single', '-1000', '1000', '0.1', 'V', 'V');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('TestSignalList', 0, '0', 'None'), ('TestSignalList', 1, '1', 'Step'),
    ('TestSignalList', 2, '2', 'Sine'), ('TestSignalList', 3, '3', 'Swept Sine'), ('SweepTypeList', 0, '0', 'Linear'), ('SweepTypeList', 1, '1', 'Logarithmic');
WITH c(Ctl, Name, Key, Attr, Descr, List) AS (VALUES
    ('uiSIAVRSumming', 'TimeResponse.InputAVRSumming', '432100370', 'OnOff', 'AVR Summing Point', 'EnableList'),
    ('uiSIPSSCompFreq', 'TimeResponse.InputPSSCompFreq', '432100371', 'OnOff', 'PSS Compensated Frequency', 'EnableList'),
    ('uiSIPSSElectPwr', 'TimeResponse.InputPSSElectPwr', '432100372', 'OnOff', 'PSS Electrical Power', 'EnableList'),
    ('usSIPSSDerivedSpeed', 'TimeResponse.InputPSSDerivedSpeed', '432100373', 'OnOff', 'PSS Derived Speed', 'EnableList'),
    ('uiSIPSSManualSum', 'TimeResponse.InputPSSManualSum', '432100374', 'OnOff', 'PSS Manual Summing', 'EnableList'),
    ('uiSIVarPF', 'TimeResponse.InputVarPF', '432100375', 'OnOff', 'Var/PF Summing Point', 'EnableList'),
    ('uiSTSSignal', 'TimeResponse.TestSignal', '432100376', 'List', 'Test Signal', 'TestSignalList'),
    ('uiSTSMagnitude', 'TimeResponse.TestMagnitude', '432100377', 'TestMagnitude', 'Magnitude', ''),
    ('uiSTSFrequency', 'TimeResponse.TestSignalFrequency', '432100378', 'TestFrequency', 'Frequency', ''),
    ('uiSTSOffset', 'TimeResponse.TestOffset', '432100379', 'TestOffset', 'Offset', ''),
    ('uiSTSDuration', 'TimeResponse.TestDuration', '432100380', 'Delay', 'Duration', ''),
    ('uiSSFSweepType', 'TimeResponse.SweepType', '432100381', 'List', 'Sweep Type', 'SweepTypeList'),
    ('uiSSFStartFreq', 'TimeResponse.SweepStartFreq', '432100382', 'TestFrequency', 'Start Frequency', ''),
    ('uiSSFStopFreq', 'TimeResponse.SweepStopFreq', '432100383', 'TestFrequency', 'Stop Frequency', ''),
    ('uiSSFFreqStep', 'TimeResponse.SweepFreqStep', '432100384', 'TestFrequency', 'Frequency Step', ''),
    ('uiTRTimeDelay', 'TimeResponse.TestTimeDelay', '432100385', 'Delay', 'Time Delay', ''),
    ('uiTriggerStepEnabled', 'TimeResponse.TriggerStepEnabled', '432100386', 'Command', 'Trigger Data Log', ''),
    ('uiStartLogging', 'DataLog.ManualStart', '401800002', 'Command', 'Trigger Data Log Record', ''))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'TimeResponseVie:' || Ctl, 2, Name, Key, Attr, Descr, 1, 6, List, 0 FROM c;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('TimeResponse.InputAVRSumming', '1'), ('TimeResponse.InputPSSCompFreq', '0'),
    ('TimeResponse.InputPSSElectPwr', '0'), ('TimeResponse.InputPSSDerivedSpeed', '0'), ('TimeResponse.InputPSSManualSum', '0'),
    ('TimeResponse.InputVarPF', '0'), ('TimeResponse.TestSignal', '1'), ('TimeResponse.TestMagnitude', '0.05'),
    ('TimeResponse.TestSignalFrequency', '0'), ('TimeResponse.TestOffset', '0'), ('TimeResponse.TestDuration', '5'),
    ('TimeResponse.SweepType', '0'), ('TimeResponse.SweepStartFreq', '1'), ('TimeResponse.SweepStopFreq', '10'),
    ('TimeResponse.SweepFreqStep', '0.5'), ('TimeResponse.TestTimeDelay', '2'), ('TimeResponse.TriggerStepEnabled', '0');

-- Sequence of events (BaslerIXSATROScreenLibrary SOEConfigView, the plug-in's SOEConfigController over BaslerIXSATROScreenLibrary BaseSOEConfigController): the
-- points it may record, headers and their binary points (SOEFilterList), checked by the bits of the record mask
-- (one bit a binary point index, the most significant bit first).
CREATE TABLE SOEFilterList (ID INTEGER NOT NULL PRIMARY KEY, ParentID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO SOEFilterList (ID, ParentID, Name, Description) VALUES
    (1, 0, 'header', 'Alarms'), (2, 1, 'FIELDOC_ALARM', ''), (3, 1, 'EDM_OPENDIODE_ALARM', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('SOEConfigView__:uiSOEPoints', 2, 'SOE.RecordMask', '600300000', 'File', 'Sequence of Events Record Mask', 1, 6, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SOE.RecordMask', '0000000000000000000000000000000000000000000000000080');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.4', 'Sequence of Events', -1, 'SOEConfigView', 'SOEConfigController');

-- Expansion module setup (generated RemoteSetupView, the plug-in's RemoteSetupController): a module's address and
-- outputs editable only while it is enabled (its Enable rows are with the module info above).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('J1939Address', 'J1939Address', 'Byte', '1', '253', '1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('CemOutputsList', 0, '0', '18 Outputs'), ('CemOutputsList', 1, '1', '24 Outputs');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteSetupView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('RemoteSetupView', 'Cem', 'GroupBox', 0, 'Contact Expansion Module (CEM)', -1, 'M'),
    ('RemoteSetupView', 'Cem.CemEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('RemoteSetupView', 'Cem.CemJ1939Addr', 'NumericTextBox', 2, 'J1939 Address', -1, 'M'),
    ('RemoteSetupView', 'Cem.CemOutputs', 'ComboBox', 3, 'Outputs', -1, 'M'),
    ('RemoteSetupView', 'Aem', 'GroupBox', 4, 'Analog Expansion Module (AEM)', -1, 'M'),
    ('RemoteSetupView', 'Aem.AemEnable', 'CheckBox', 5, 'Enable', -1, 'M'),
    ('RemoteSetupView', 'Aem.AemJ1939Addr', 'NumericTextBox', 6, 'J1939 Address', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteSetupView:CemJ1939Addr', 2, 'CEM.J1939Address', '600740003', 'J1939Address', 'CEM J1939 Address', 1, 6, '', 1),
    ('RemoteSetupView:AemJ1939Addr', 2, 'AEMConfig.J1939Address', '600680001', 'J1939Address', 'AEM J1939 Address', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('CEM.J1939Address', '234'), ('AEMConfig.J1939Address', '235');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.5', 'Expansion Modules', -1, 'RemoteSetupView', 'RemoteSetupController');

-- Trending (generated MeterTrendingView, the plug-in's MeterTrendingController): Download reads the device's trend
-- log (file key 402000010) into a .log file, once trending is enabled.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterTrendingView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterTrendingView', 'Trending', 'GroupBox', 0, 'Trending', -1, 'M'),
    ('MeterTrendingView', 'Trending.Download', 'Button', 1, 'Download', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DataLogSettings.trendSelectTrendEnable', 2, 'DataLogSettings.trendSelectTrendEnable', '600400020', 'List', 'Trending Enable', 1, 6, 'EnableList', 1),
    ('TrendLog', 0, 'TrendLog', '402000010', 'File', 'Trend Log', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DataLogSettings.trendSelectTrendEnable', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('5', 'Trending', -1, 'MeterTrendingView', 'MeterTrendingController');

-- Trending setup (generated TrendingView, the plug-in's TrendingConfigController): the enable the Trending download
-- asks for and the six trended parameters; outside test mode the controller takes the programmable diagnostics out
-- of each parameter's list.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('TrendParamList', 0, '0', 'None'), ('TrendParamList', 1, '1', 'Generator Vab'), ('TrendParamList', 2, '2', 'Generator Ia'),
    ('TrendParamList', 3, '3', 'Generator Frequency'), ('TrendParamList', 4, '4', 'Field Voltage'), ('TrendParamList', 5, '5', 'Field Current'),
    ('TrendParamList', 6, '6', 'ProgrammableDiagnostic1'), ('TrendParamList', 7, '7', 'ProgrammableDiagnostic2'),
    ('TrendParamList', 8, '8', 'ProgrammableDiagnostic3'), ('TrendParamList', 9, '9', 'ProgrammableDiagnostic4'),
    ('TrendParamList', 10, '10', 'ProgrammableDiagnostic5'), ('TrendParamList', 11, '11', 'ProgrammableDiagnostic6');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('TrendingView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('TrendingView', 'Trending', 'GroupBox', 0, 'Trending', -1, 'M'),
    ('TrendingView', 'Trending.Enable', 'ComboBox', 1, 'Trending', -1, 'M'),
    ('TrendingView', 'TrendingParams', 'GroupBox', 2, 'Trended Parameters', -1, 'M');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 6)
    SELECT 'TrendingView', 'TrendingParams.TrendingParamsParam' || i, 'ComboBox', 2 + i, 'Parameter ' || i, -1, 'M' FROM n;
UPDATE ObjectDefinitions SET ObjectID = 'TrendingView___:Enable' WHERE ObjectID = 'DataLogSettings.trendSelectTrendEnable';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 6)
    SELECT 'TrendingView___:TrendingParamsParam' || i, 2, 'DataLogSettings.trendParam' || i, CAST(600400020 + i AS TEXT), 'List',
           'Trending Parameter ' || i, 1, 6, 'TrendParamList', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 6) SELECT 'DataLogSettings.trendParam' || i, '0' FROM n;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.17', 'Trending', -1, 'TrendingView', 'TrendingConfigController');

-- Field overvoltage (generated FieldOVView, the plug-in's FieldOVController): a Mode of Disabled disables its
-- group's settings; pickups in per unit of the rated field voltage when ThresholdDisplayMode is Per Unit.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FieldOVView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FieldOVView', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('FieldOVView', 'Secondary', 'GroupBox', 4, 'Secondary', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FieldOVView____:PrimaryMode', 2, 'FieldOV.PrimaryMode', '200200000', 'List', 'Field OV Primary Mode', 1, 6, 'EnableList', 1),
    ('FieldOVView____:PrimaryPickup', 2, 'FieldOV.PrimaryPickup', '200200001', 'FieldVoltage', 'Field OV Primary Pickup', 1, 6, '', 1),
    ('FieldOVView____:PrimaryDelay', 2, 'FieldOV.PrimaryDelay', '200200002', 'Delay', 'Field OV Primary Delay', 1, 6, '', 1),
    ('FieldOVView____:SecondaryMode', 2, 'FieldOV.SecondaryMode', '200200010', 'List', 'Field OV Secondary Mode', 1, 6, 'EnableList', 1),
    ('FieldOVView____:SecondaryPickup', 2, 'FieldOV.SecondaryPickup', '200200011', 'FieldVoltage', 'Field OV Secondary Pickup', 1, 6, '', 1),
    ('FieldOVView____:SecondaryDelay', 2, 'FieldOV.SecondaryDelay', '200200012', 'Delay', 'Field OV Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('FieldOV.PrimaryMode', '0'), ('FieldOV.PrimaryPickup', '75'),
    ('FieldOV.PrimaryDelay', '10'), ('FieldOV.SecondaryMode', '0'), ('FieldOV.SecondaryPickup', '75'), ('FieldOV.SecondaryDelay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('4.10', 'Field Overvoltage (59F)', -1, 'FieldOVView', 'FieldOVController');

-- Droop and line drop (generated LineDropView, the plug-in's LineDropController): from CC 4 droop and line drop
-- exclude each other; from CC 5 the washout filter settings are hidden.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LineDropView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('LineDropView', 'Compensation', 'GroupBox', 0, 'Droop and Line Drop Compensation', -1, 'M'),
    ('LineDropView', 'Compensation.DroopEnable', 'CheckBox', 1, 'Droop Enable', -1, 'M'),
    ('LineDropView', 'Compensation.DroopValue', 'NumericTextBox', 2, 'Droop', -1, 'M'),
    ('LineDropView', 'Compensation.LineDropEnable', 'CheckBox', 3, 'Line Drop Enable', -1, 'M'),
    ('LineDropView', 'Compensation.LineDropValue', 'NumericTextBox', 4, 'Line Drop', -1, 'M'),
    ('LineDropView', 'Compensation.CrossCurrentValue', 'NumericTextBox', 5, 'Cross Current Gain', -1, 'M'),
    ('LineDropView', 'Compensation.WOFTimeConst', 'NumericTextBox', 6, 'Washout Filter Time Constant', -1, 'M'),
    ('LineDropView', 'Compensation.WOFGain', 'NumericTextBox', 7, 'Washout Filter Gain', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LineDropView___:DroopEnable', 2, 'LineDrop.DroopEnable', '200210000', 'OnOff', 'Droop Enable', 1, 6, 'EnableList', 1),
    ('LineDropView___:DroopValue', 2, 'LineDrop.Droop', '200210001', 'Percent', 'Droop', 1, 6, '', 1),
    ('LineDropView___:LineDropEnable', 2, 'LineDrop.LineDropEnable', '200210002', 'OnOff', 'Line Drop Enable', 1, 6, 'EnableList', 1),
    ('LineDropView___:LineDropValue', 2, 'LineDrop.LineDrop', '200210003', 'Percent', 'Line Drop', 1, 6, '', 1),
    ('LineDropView___:CrossCurrentValue', 2, 'LineDrop.CrossCurrentGain', '200210004', 'Percent', 'Cross Current Gain', 1, 6, '', 1),
    ('LineDropView___:WOFTimeConst', 2, 'LineDrop.WOFTimeConst', '200210005', 'LimiterTime', 'Washout Filter Time Constant', 1, 6, '', 1),
    ('LineDropView___:WOFGain', 2, 'LineDrop.WOFGain', '200210006', 'Gain', 'Washout Filter Gain', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LineDrop.DroopEnable', '0'), ('LineDrop.Droop', '5'),
    ('LineDrop.LineDropEnable', '0'), ('LineDrop.LineDrop', '5'), ('LineDrop.CrossCurrentGain', '0'),
    ('LineDrop.WOFTimeConst', '1'), ('LineDrop.WOFGain', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.13', 'Droop and Line Drop', -1, 'LineDropView', 'LineDropController');

-- Transient boost (generated TransientBoostView, the plug-in's TransientBoostController): its six settings follow
-- the Enable box.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('TransientBoostView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('TransientBoostView', 'TransientBoost', 'GroupBox', 0, 'Transient Boost', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostFaultVoltage', 'NumericTextBox', 2, 'Fault Voltage', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostFaultCurrent', 'NumericTextBox', 3, 'Fault Current', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostVoltSetLevel', 'NumericTextBox', 4, 'Voltage Setpoint Level', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostMinDuration', 'NumericTextBox', 5, 'Minimum Duration', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostClearVoltThld', 'NumericTextBox', 6, 'Clear Voltage Threshold', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostClearVoltDly', 'NumericTextBox', 7, 'Clear Voltage Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TransientBoostV:TransientEnable', 2, 'TransientBoost.Enable', '200220000', 'OnOff', 'Transient Boost Enable', 1, 6, 'EnableList', 1),
    ('TransientBoostV:TransientBoostFaultVoltage', 2, 'TransientBoost.FaultVoltage', '200220001', 'Percent', 'Transient Boost Fault Voltage', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostFaultCurrent', 2, 'TransientBoost.FaultCurrent', '200220002', 'Percent', 'Transient Boost Fault Current', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostVoltSetLevel', 2, 'TransientBoost.VoltSetLevel', '200220003', 'Percent', 'Transient Boost Voltage Setpoint Level', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostMinDuration', 2, 'TransientBoost.MinDuration', '200220004', 'Delay', 'Transient Boost Minimum Duration', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostClearVoltThld', 2, 'TransientBoost.ClearVoltThld', '200220005', 'Percent', 'Transient Boost Clear Voltage Threshold', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostClearVoltDly', 2, 'TransientBoost.ClearVoltDly', '200220006', 'Delay', 'Transient Boost Clear Voltage Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('TransientBoost.Enable', '0'), ('TransientBoost.FaultVoltage', '80'),
    ('TransientBoost.FaultCurrent', '150'), ('TransientBoost.VoltSetLevel', '110'), ('TransientBoost.MinDuration', '1'),
    ('TransientBoost.ClearVoltThld', '90'), ('TransientBoost.ClearVoltDly', '0.5');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.14', 'Transient Boost', -1, 'TransientBoostView', 'TransientBoostController');

-- PROFIBUS (generated ProfibusView, the plug-in's ProfibusController): all its settings locked when the style
-- disables communications (Fn45_Communications).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ProfibusAddress', 'ProfibusAddress', 'Byte', '1', '125', '1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ByteOrderList', 0, '0', 'MSB First'), ('ByteOrderList', 1, '1', 'LSB First');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ProfibusView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('ProfibusView', 'Profibus', 'GroupBox', 0, 'PROFIBUS', -1, 'M'),
    ('ProfibusView', 'Profibus.ProfibusAddress', 'NumericTextBox', 1, 'Address', -1, 'M'),
    ('ProfibusView', 'Profibus.ProfibusByteOrder', 'ComboBox', 2, 'Byte Order', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ProfibusView___:ProfibusAddress', 2, 'Profibus.Address', '600910000', 'ProfibusAddress', 'PROFIBUS Address', 1, 6, '', 1),
    ('ProfibusView___:ProfibusByteOrder', 2, 'Profibus.ByteOrder', '600910001', 'List', 'PROFIBUS Byte Order', 1, 6, 'ByteOrderList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Profibus.Address', '1'), ('Profibus.ByteOrder', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.6', 'PROFIBUS', -1, 'ProfibusView', 'ProfibusController');
-- The alarm grid (BaslerIXSATROScreenLibrary GridSettingsView): one row per alarm of AlarmSettings, its report state per column.
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('1.7', 'Alarm Configuration', -1, 'GridSettingsView', 'AlarmListSettingsController');
-- Its cells name an alarm's report state (GridSettingsRules.GetComboNames: the state key's list).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AlarmReportStates', 0, '0', 'Disabled'), ('AlarmReportStates', 1, '1', 'Enabled');
UPDATE ObjectDefinitions SET ListMapping = 'AlarmReportStates' WHERE ObjectID = 'AlarmReport.Mode';

-- PSS control (generated PSSControlView, the plug-in's PSSControlController): locked with the other stabilizer
-- screens; its Model button opens the stabilizer's model diagram (PssModel).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PSSControlView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PSSControlView', 'PSSControl', 'GroupBox', 0, 'Stabilizer Control', -1, 'M'),
    ('PSSControlView', 'PSSControl.PSSControlEnable', 'ComboBox', 1, 'Stabilizer', -1, 'M'),
    ('PSSControlView', 'PSSControl.PSSControlModel', 'Button', 2, 'Model', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PSSControlView_:PSSControlEnable', 2, 'PSS.Enable', '400000020', 'List', 'PSS Enable', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PSS.Enable', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.15', 'PSS Control', -1, 'PSSControlView', 'PSSControlController');

-- Auto-tune (BaslerIXSATROScreenLibrary AutoTuneController through the plug-in's AppAutoTuneController, opened from AVR Gains): the
-- device's self-tune mode, its Vt and Vr sample streams (hex text, IEEE 754 big-endian singles), the loop gain
-- estimate, where the step starts counted back from the end, the step's voltage reference, the rising time and
-- the PID design method the gains are worked out with, the field type (IRegulation.FieldSelection) and power input
-- of the system tuned, and the AVR gains Save Gains writes.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SampleCount', 'SampleCount', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('PIDDesignList', 0, '0', 'Rising Time'), ('PIDDesignList', 1, '1', 'Pole Placement'),
    ('PowerInputTypeList', 0, '0', 'Shunt'), ('PowerInputTypeList', 1, '1', 'PMG');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SelfTuningData.Vt_Data_Stream', 0, 'SelfTuningData.Vt_Data_Stream', '432100120', 'Text', 'Auto-Tune Vt Data', 1, 0, '', 0),
    ('SelfTuningData.Vr_Data_Stream', 0, 'SelfTuningData.Vr_Data_Stream', '432100121', 'Text', 'Auto-Tune Vr Data', 1, 0, '', 0),
    ('AutoTuneView___:KgEstimate', 2, 'SelfTuningParams.KgEstimate', '432100113', 'Gain', 'Auto-Tune Kg Estimate', 1, 0, '', 0),
    ('AutoTuneView___:StepOffsetFromEnd', 2, 'SelfTuningParams.StepOffsetFromEnd', '432100114', 'SampleCount', 'Auto-Tune Step Offset', 1, 0, '', 0),
    ('AutoTuneView___:VrefForStep', 2, 'SelfTuningParams.VrefForStep', '432100115', 'Gain', 'Auto-Tune Step Reference', 1, 0, '', 0),
    ('AutoTuneView___:RisingTime', 2, 'SelfTuningParams.RisingTime', '432100116', 'LimiterTime', 'Auto-Tune Rising Time', 1, 6, '', 1),
    ('AutoTuneView___:uiConfigDesignMethod', 2, 'SelfTuningParams.DesignMethod', '432100117', 'List', 'Auto-Tune Design Method', 1, 6, 'PIDDesignList', 1),
    ('AutoTuneView___:uiConfigGeneratorExciter', 2, 'DecsGains.FieldType', '200010050', 'List', 'Field Type', 1, 6, 'FieldTypeList', 1),
    ('AutoTuneView___:uiConfigPowerInputType', 2, 'SelfTuningParams.PowerInputType', '432100118', 'List', 'Power Input Type', 1, 6, 'PowerInputTypeList', 1),
    ('AutoTuneView___:AvrKgPri', 2, 'DecsGains.AvrKaPri', '200010003', 'Gain', 'AVR Primary Ka', 1, 6, '', 0),
    ('AutoTuneView___:AvrKpPri', 2, 'DecsGains.AvrKpPri', '200010001', 'Gain', 'AVR Primary Kp', 1, 6, '', 0),
    ('AutoTuneView___:AvrKiPri', 2, 'DecsGains.AvrKiPri', '200010002', 'Gain', 'AVR Primary Ki', 1, 6, '', 0),
    ('AutoTuneView___:AvrKdPri', 2, 'DecsGains.AvrKdPri', '200010004', 'Gain', 'AVR Primary Kd', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SelfTuningData.Vt_Data_Stream', ''), ('SelfTuningData.Vr_Data_Stream', ''),
    ('SelfTuningParams.KgEstimate', '0'), ('SelfTuningParams.StepOffsetFromEnd', '0'), ('SelfTuningParams.VrefForStep', '0'),
    ('SelfTuningParams.RisingTime', '0.2'), ('SelfTuningParams.DesignMethod', '0'), ('SelfTuningParams.PowerInputType', '0');

-- FCR and FVR gains (generated FCRGainView, the plug-in's FCRGainController): the recommended Ka of each is the
-- no-load field voltage over 1.35 x the power input voltage; Kd and Td are locked for the main field (SerIEEEtfdv).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FCRGainView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FCRGainView', 'FCR', 'GroupBox', 0, 'FCR Gains', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKp', 'NumericTextBox', 1, 'Kp - Proportional Gain', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKi', 'NumericTextBox', 2, 'Ki - Integral Gain', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKd', 'NumericTextBox', 3, 'Kd - Derivative Gain', -1, 'M'),
    ('FCRGainView', 'FCR.FCRTd', 'NumericTextBox', 4, 'Td - Derivative Time Constant', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKa', 'NumericTextBox', 5, 'Ka - Loop Gain', -1, 'M'),
    ('FCRGainView', 'FCR.FCRRecommendedKa', 'NumericTextBox', 6, 'Recommended Ka', -1, 'M'),
    ('FCRGainView', 'FVR', 'GroupBox', 7, 'FVR Gains', -1, 'M'),
    ('FCRGainView', 'FVR.FVRKp', 'NumericTextBox', 8, 'Kp - Proportional Gain', -1, 'M'),
    ('FCRGainView', 'FVR.FVRKi', 'NumericTextBox', 9, 'Ki - Integral Gain', -1, 'M'),
    ('FCRGainView', 'FVR.FVRKd', 'NumericTextBox', 10, 'Kd - Derivative Gain', -1, 'M'),
    ('FCRGainView', 'FVR.FVRTd', 'NumericTextBox', 11, 'Td - Derivative Time Constant', -1, 'M'),
    ('FCRGainView', 'FVR.FVRKa', 'NumericTextBox', 12, 'Ka - Loop Gain', -1, 'M'),
    ('FCRGainView', 'FVR.FVRRecommendedKa', 'NumericTextBox', 13, 'Recommended Ka', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FCRGainView____:FCRKp', 2, 'DecsGains.FCRKp', '200010006', 'Gain', 'FCR Kp', 1, 6, '', 1),
    ('FCRGainView____:FCRKi', 2, 'DecsGains.FCRKi', '200010007', 'Gain', 'FCR Ki', 1, 6, '', 1),
    ('FCRGainView____:FCRKa', 2, 'DecsGains.FCRKa', '200010008', 'Gain', 'FCR Ka', 1, 6, '', 1),
    ('FCRGainView____:FCRRecommendedKa', 1, 'DecsGains.RecommendedKaFcr', '', 'Gain', 'FCR Recommended Ka', 1, 0, '', 0),
    ('FCRGainView____:FVRKp', 2, 'DecsGains.FVRKp', '200010011', 'Gain', 'FVR Kp', 1, 6, '', 1),
    ('FCRGainView____:FVRKi', 2, 'DecsGains.FVRKi', '200010012', 'Gain', 'FVR Ki', 1, 6, '', 1),
    ('FCRGainView____:FVRKa', 2, 'DecsGains.FVRKa', '200010013', 'Gain', 'FVR Ka', 1, 6, '', 1),
    ('FCRGainView____:FVRRecommendedKa', 1, 'DecsGains.RecommendedKaFvr', '', 'Gain', 'FVR Recommended Ka', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsGains.FCRKp', '5'), ('DecsGains.FCRKi', '1'), ('DecsGains.FCRKa', '1'),
    ('DecsGains.RecommendedKaFcr', '0'), ('DecsGains.FVRKp', '5'), ('DecsGains.FVRKi', '1'), ('DecsGains.FVRKa', '1'),
    ('DecsGains.RecommendedKaFvr', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.16', 'FCR/FVR Gains', -1, 'FCRGainView', 'FCRGainController');
-- Each recommended Ka stands in a second column of its group: the controllers (AFGainController, FCRGainController)
-- align its top with its Ka's, which in one column laid the two over each other.
UPDATE AutoGenControls SET Properties = 'ColumnNumber=2' WHERE ViewName IN ('AFGainView', 'FCRGainView') AND ControlName LIKE '%RecommendedKa';

-- ===================================================================================================
-- The rest of the plug-in's settings screens (generated views; the controllers named in each tree row).
-- Keys 710000000 and up are free numbers in this file (README: keys no code names).
-- ===================================================================================================

-- Access (generated AccessView, AccessController): Telnet enable, shown in test mode only, sent at once.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AccessView_____:TelnetEnable', 2, 'Access.TelnetEnable', '600191101', 'OnOff', 'Telnet Enable', 1, 6, 'EnableList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Access.TelnetEnable', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AccessView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AccessView', 'Access', 'GroupBox', 0, 'Access', -1, 'M'),
    ('AccessView', 'Access.TelnetEnable', 'CheckBox', 1, 'Telnet Enable', -1, 'M');

-- Data log triggers (generated DataLogModeTrigView, DataLogLevelTrigView; their controllers): all locked while
-- the data logger (401600000) is disabled; the level triggers worded for the operating mode.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ModeTrigList', 0, '0', 'Disabled'), ('ModeTrigList', 1, '1', 'Start'), ('ModeTrigList', 2, '2', 'Stop');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DataLogModeTrig:DataLogModeTrigAVR', 2, 'DataLogModeTrig.AVR', '710000000', 'List', 'AVR Mode Trigger', 1, 6, 'ModeTrigList', 1),
    ('DataLogModeTrig:DataLogModeTrigFCR', 2, 'DataLogModeTrig.FCR', '710000001', 'List', 'FCR Mode Trigger', 1, 6, 'ModeTrigList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DataLogModeTrig.AVR', '0'), ('DataLogModeTrig.FCR', '0');
WITH RECURSIVE n(i) AS (SELECT 19 UNION ALL SELECT i + 1 FROM n WHERE i < 31)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'DataLogLevelTri:LevelTrigger' || i || 'Enable', 2, 'DataLogLevelTrig.Enable' || i, CAST(710000100 + i AS TEXT), 'OnOff', 'Level Trigger ' || i || ' Enable', 1, 6, 'EnableList', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'DataLogLevelTri:%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('DataLogModeTrigView', '', 1, 1, 0), ('DataLogLevelTrigView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DataLogModeTrigView', 'DataLogModeTrigGroup', 'GroupBox', 0, 'Mode Triggers', -1, 'M'),
    ('DataLogModeTrigView', 'DataLogModeTrigGroup.DataLogModeTrigAVR', 'ComboBox', 1, 'AVR', -1, 'M'),
    ('DataLogModeTrigView', 'DataLogModeTrigGroup.DataLogModeTrigFCR', 'ComboBox', 2, 'FCR', -1, 'M');
WITH RECURSIVE n(i) AS (SELECT 19 UNION ALL SELECT i + 1 FROM n WHERE i < 31)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'DataLogLevelTrigView', 'LevelTrigger' || i, 'GroupBox', 2 * i, 'Level Trigger ' || i, -1, 'M' FROM n
    UNION ALL SELECT 'DataLogLevelTrigView', 'LevelTrigger' || i || '.LevelTrigger' || i || 'Enable', 'CheckBox', 2 * i + 1, 'Enable', -1, 'M' FROM n;

-- Sensing transformers (generated SensingTransformersView, SensingTransformersController): the generator PT and
-- CT groups and the generator voltage, worded for the operating mode.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('SensingConnectionList', 0, '0', '1-Phase AC'), ('SensingConnectionList', 1, '1', '3-Phase ABC'), ('SensingConnectionList', 2, '2', '3-Phase ACB');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SensingTransfor:STConfigVoltage', 2, 'GenVoltConfig.Connection', '501000000', 'List', 'Generator Sensing Connection', 1, 6, 'SensingConnectionList', 1),
    ('SensingTransfor:STGenPtPrimary', 2, 'GenVoltConfig.PT Primary', '501000001', 'GenVoltage', 'Generator PT Primary', 1, 6, '', 1),
    ('SensingTransfor:STGenPtSecondary', 2, 'GenVoltConfig.PT Secondary', '501000002', 'GenVoltage', 'Generator PT Secondary', 1, 6, '', 1),
    ('SensingTransfor:STGenCtPrimary', 2, 'GenCurrConfig.CT Primary', '503000001', 'GenCurrent', 'Generator CT Primary', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenVoltConfig.Connection', '1'), ('GenVoltConfig.PT Primary', '480'),
    ('GenVoltConfig.PT Secondary', '120'), ('GenCurrConfig.CT Primary', '600');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SensingTransformersView', '', 3, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SensingTransformersView', 'STConfig', 'GroupBox', 0, 'Configuration', -1, 'M'),
    ('SensingTransformersView', 'STConfig.STConfigVoltage', 'ComboBox', 1, 'Generator Voltage', -1, 'M'),
    ('SensingTransformersView', 'STGenPt', 'GroupBox', 2, 'Generator PT', -1, 'M'),
    ('SensingTransformersView', 'STGenPt.STGenPtPrimary', 'NumericTextBox', 3, 'Primary', -1, 'M'),
    ('SensingTransformersView', 'STGenPt.STGenPtSecondary', 'NumericTextBox', 4, 'Secondary', -1, 'M'),
    ('SensingTransformersView', 'STGenCt', 'GroupBox', 5, 'Generator CT', -1, 'M'),
    ('SensingTransformersView', 'STGenCt.STGenCtPrimary', 'NumericTextBox', 6, 'Primary', -1, 'M');

-- Operating mode (generated OperatingModeView, OperatingModeController): generator or motor (renames the trees),
-- and the raise/lower configuration, open in motor mode from CC 6.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('RaiseLowerConfigList', 0, '0', 'Setpoint'), ('RaiseLowerConfigList', 1, '1', 'Var/PF');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OperatingModeVi:Mode', 2, 'SystemConfig.OperatingMode', '500000030', 'List', 'Operating Mode', 1, 6, 'OperatingModeList', 1),
    ('OperatingModeVi:RaiseLowerConfig', 2, 'SystemConfig.RaiseLowerConfig', '710000200', 'List', 'Raise/Lower Configuration', 1, 6, 'RaiseLowerConfigList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SystemConfig.RaiseLowerConfig', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('OperatingModeView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('OperatingModeView', 'OperatingMode', 'GroupBox', 0, 'Operating Mode', -1, 'M'),
    ('OperatingModeView', 'OperatingMode.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('OperatingModeView', 'OperatingMode.RaiseLowerConfig', 'ComboBox', 2, 'Raise/Lower Configuration', -1, 'M');

-- Bridge (generated BridgeView, BridgeViewController): phases (DC on the base model only), phase selection on a
-- 1-phase 250N/250E, and the power input voltage, frequency and overspeed of the 250N/250E.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BridgeFreq', 'BridgeFreq', 'Single', '50', '500', '1', 'Hz', 'Hz');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('BridgePhaseList', 0, '0', '3-Phase'), ('BridgePhaseList', 1, '1', '1-Phase'), ('BridgePhaseList', 2, '2', 'DC'),
    ('BridgePhaseSelList', 0, '0', 'A-B'), ('BridgePhaseSelList', 1, '1', 'B-C'), ('BridgePhaseSelList', 2, '2', 'C-A'),
    ('BridgeVoltageList', 0, '0', '60 - 120'), ('BridgeVoltageList', 1, '1', '120 - 240');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BridgeView_____:Phase', 2, 'Bridge.Phase', '710000300', 'List', 'Bridge Power Input Phases', 1, 6, 'BridgePhaseList', 1),
    ('BridgeView_____:PhaseSelection', 2, 'Bridge.PhaseSelection', '710000301', 'List', 'Bridge Phase Selection', 1, 6, 'BridgePhaseSelList', 1),
    ('BridgeView_____:Voltage', 2, 'Bridge.Voltage', '710000302', 'List', 'Bridge Power Input Voltage', 1, 6, 'BridgeVoltageList', 1),
    ('BridgeView_____:Freq', 2, 'Bridge.Freq', '710000303', 'BridgeFreq', 'Bridge Power Input Frequency', 1, 6, '', 1),
    ('BridgeView_____:MaxOverSpeed', 2, 'Bridge.MaxOverSpeed', '710000304', 'Percent', 'Bridge Maximum Overspeed', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Bridge.Phase', '0'), ('Bridge.PhaseSelection', '0'), ('Bridge.Voltage', '0'),
    ('Bridge.Freq', '60'), ('Bridge.MaxOverSpeed', '110');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BridgeView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('BridgeView', 'Bridge', 'GroupBox', 0, 'Bridge', -1, 'M'),
    ('BridgeView', 'Bridge.Phase', 'ComboBox', 1, 'Power Input Phases', -1, 'M'),
    ('BridgeView', 'Bridge.PhaseSelection', 'ComboBox', 2, 'Phase Selection', -1, 'M'),
    ('BridgeView', 'Bridge.Voltage', 'ComboBox', 3, 'Power Input Voltage', -1, 'M'),
    ('BridgeView', 'Bridge.Freq', 'NumericTextBox', 4, 'Power Input Frequency', -1, 'M'),
    ('BridgeView', 'Bridge.MaxOverSpeed', 'NumericTextBox', 5, 'Maximum Overspeed', -1, 'M');

-- Bus condition detection (generated BusStatusView, BusStatusDetectionSettingsController): generator and bus dead
-- and stable levels, in per unit of their rated voltages when thresholds are per unit; worded for the mode.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'BusStatusView__:' || c, 2, 'BusStatus.' || c, CAST(710000400 + rowid AS TEXT), a, c, 1, 6, '', 1 FROM (
        SELECT 1 AS rowid, 'GenConditionDeadThreshold' AS c, 'GenVoltage' AS a UNION ALL SELECT 2, 'GenConditionDeadActDelay', 'Delay'
        UNION ALL SELECT 3, 'GenConditionFailedActDelay', 'Delay' UNION ALL SELECT 4, 'GenStableOverVoltPickup', 'GenVoltage'
        UNION ALL SELECT 5, 'GenStableOverVoltDropout', 'GenVoltage' UNION ALL SELECT 6, 'GenStableUnderVoltPickup', 'GenVoltage'
        UNION ALL SELECT 7, 'GenStableUnderVoltDropout', 'GenVoltage' UNION ALL SELECT 8, 'GenStableStableActDelay', 'Delay'
        UNION ALL SELECT 9, 'BusConditionDeadThreshold', 'GenVoltage' UNION ALL SELECT 10, 'BusStableOverVoltPickup', 'GenVoltage'
        UNION ALL SELECT 11, 'BusStableOverVoltDropout', 'GenVoltage' UNION ALL SELECT 12, 'BusStableUnderVoltPickup', 'GenVoltage'
        UNION ALL SELECT 13, 'BusStableUnderVoltDropout', 'GenVoltage');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('BusStatus.GenConditionDeadThreshold', '50'), ('BusStatus.GenConditionDeadActDelay', '1'),
    ('BusStatus.GenConditionFailedActDelay', '1'), ('BusStatus.GenStableOverVoltPickup', '528'), ('BusStatus.GenStableOverVoltDropout', '518'),
    ('BusStatus.GenStableUnderVoltPickup', '432'), ('BusStatus.GenStableUnderVoltDropout', '442'), ('BusStatus.GenStableStableActDelay', '1'),
    ('BusStatus.BusConditionDeadThreshold', '60'), ('BusStatus.BusStableOverVoltPickup', '528'), ('BusStatus.BusStableOverVoltDropout', '518'),
    ('BusStatus.BusStableUnderVoltPickup', '432'), ('BusStatus.BusStableUnderVoltDropout', '442');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BusStatusView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('BusStatusView', 'Gen', 'GroupBox', 0, 'Generator Sensing', -1, 'M'),
    ('BusStatusView', 'Gen.GenCondition', 'GroupBox', 1, 'Generator Condition', -1, 'M'),
    ('BusStatusView', 'GenCondition.GenConditionDeadThreshold', 'NumericTextBox', 2, 'Dead Gen Threshold', -1, 'M'),
    ('BusStatusView', 'GenCondition.GenConditionDeadActDelay', 'NumericTextBox', 3, 'Dead Gen Activation Delay', -1, 'M'),
    ('BusStatusView', 'GenCondition.GenConditionFailedActDelay', 'NumericTextBox', 4, 'Gen Failed Activation Delay', -1, 'M'),
    ('BusStatusView', 'Gen.GenStable', 'GroupBox', 5, 'Generator Stable', -1, 'M'),
    ('BusStatusView', 'GenStable.GenStableOverVoltPickup', 'NumericTextBox', 6, 'Overvoltage Pickup', -1, 'M'),
    ('BusStatusView', 'GenStable.GenStableOverVoltDropout', 'NumericTextBox', 7, 'Overvoltage Dropout', -1, 'M'),
    ('BusStatusView', 'GenStable.GenStableUnderVoltPickup', 'NumericTextBox', 8, 'Undervoltage Pickup', -1, 'M'),
    ('BusStatusView', 'GenStable.GenStableUnderVoltDropout', 'NumericTextBox', 9, 'Undervoltage Dropout', -1, 'M'),
    ('BusStatusView', 'GenStable.GenStableStableActDelay', 'NumericTextBox', 10, 'Gen Stable Activation Delay', -1, 'M'),
    ('BusStatusView', 'Bus', 'GroupBox', 11, 'Bus Sensing', -1, 'M'),
    ('BusStatusView', 'Bus.BusConditionDeadThreshold', 'NumericTextBox', 12, 'Dead Bus Threshold', -1, 'M'),
    ('BusStatusView', 'Bus.BusStableOverVoltPickup', 'NumericTextBox', 13, 'Overvoltage Pickup', -1, 'M'),
    ('BusStatusView', 'Bus.BusStableOverVoltDropout', 'NumericTextBox', 14, 'Overvoltage Dropout', -1, 'M'),
    ('BusStatusView', 'Bus.BusStableUnderVoltPickup', 'NumericTextBox', 15, 'Undervoltage Pickup', -1, 'M'),
    ('BusStatusView', 'Bus.BusStableUnderVoltDropout', 'NumericTextBox', 16, 'Undervoltage Dropout', -1, 'M');

-- Breaker hardware (generated BrkrMngmtConfigView, BrkrMngmtConfigSettingsController): the generator breaker
-- always configured, its contact type, pulse times and dead-bus close; worded for the operating mode.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('BkrConfiguredList', 0, '0', 'NOT Configured'), ('BkrConfiguredList', 1, '1', 'Configured'),
    ('BkrContactTypeList', 0, '0', 'Pulse'), ('BkrContactTypeList', 1, '1', 'Continuous');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BrkrMngmtConfig:GenBkrConfigured', 2, 'GenBreaker.Configured', '710000500', 'List', 'Gen Breaker Configured', 1, 6, 'BkrConfiguredList', 1),
    ('BrkrMngmtConfig:GenBkrContactType', 2, 'GenBreaker.ContactType', '710000501', 'List', 'Gen Breaker Contact Type', 1, 6, 'BkrContactTypeList', 1),
    ('BrkrMngmtConfig:GenBkrPanelOpenPulseTime', 2, 'GenBreaker.OpenPulseTime', '710000502', 'Delay', 'Gen Breaker Open Pulse Time', 1, 6, '', 1),
    ('BrkrMngmtConfig:GenBkrPanelClosePulseTime', 2, 'GenBreaker.ClosePulseTime', '710000503', 'Delay', 'Gen Breaker Close Pulse Time', 1, 6, '', 1),
    ('BrkrMngmtConfig:GenBkrDeadGenClose', 2, 'GenBreaker.DeadGenClose', '710000504', 'OnOff', 'Dead Gen Close Enable', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenBreaker.Configured', '1'), ('GenBreaker.ContactType', '0'),
    ('GenBreaker.OpenPulseTime', '0.1'), ('GenBreaker.ClosePulseTime', '0.1'), ('GenBreaker.DeadGenClose', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BrkrMngmtConfigView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('BrkrMngmtConfigView', 'GenAndMainsBkr', 'GroupBox', 0, 'Gen Breaker', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenAndMainsBkr.GenBkr', 'GroupBox', 1, 'Generator Breaker Hardware', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkr.GenBkrConfigured', 'GroupBox', 2, 'Gen Breaker', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkrConfigured.GenBkrConfiguredNotConfigured', 'RadioControl', 3, 'NOT Configured', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigView', 'GenBkrConfigured.GenBkrConfiguredConfigured', 'RadioControl', 4, 'Configured', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigView', 'GenBkr.GenBkrContactType', 'GroupBox', 5, 'Contact Type', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkrContactType.GenBkrContactTypePulse', 'RadioControl', 6, 'Pulse', -1, 'M', 'Index=0'),
    ('BrkrMngmtConfigView', 'GenBkrContactType.GenBkrContactTypeContinuous', 'RadioControl', 7, 'Continuous', -1, 'M', 'Index=1'),
    ('BrkrMngmtConfigView', 'GenBkr.GenBkrPanel', 'GroupBox', 8, 'Pulse Times', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkrPanel.GenBkrPanelOpenPulseTime', 'NumericTextBox', 9, 'Open Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkrPanel.GenBkrPanelClosePulseTime', 'NumericTextBox', 10, 'Close Pulse Time', -1, 'M', ''),
    ('BrkrMngmtConfigView', 'GenBkr.GenBkrDeadGenClose', 'CheckBox', 11, 'Dead Gen Close Enable', -1, 'M', '');

-- CANbus (generated CanbusSettingsView, CanbusSettingsController): the J1939 address.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('CanbusSettingsV:CanbusEnable', 2, 'Canbus.Enable', '710000600', 'OnOff', 'CANbus Enable', 1, 6, 'EnableList', 1),
    ('CanbusSettingsV:CanbusAddress', 2, 'Canbus.Address', '710000601', 'J1939Address', 'CANbus J1939 Address', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Canbus.Enable', '0'), ('Canbus.Address', '234');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CanbusSettingsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('CanbusSettingsView', 'Canbus', 'GroupBox', 0, 'CANbus', -1, 'M'),
    ('CanbusSettingsView', 'Canbus.CanbusEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('CanbusSettingsView', 'Canbus.CanbusAddress', 'NumericTextBox', 2, 'J1939 Address', -1, 'M');

-- Contact inputs and outputs (generated ConfigurableInputsView, OutputView; their controllers): a group an
-- input/output, those the style has not hidden (the 250E has 10 inputs and 9 outputs).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 14)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ConfigurableInp:Input' || i || 'Label', 2, 'ContactInput.Label' || i, CAST(600500000 + i - 1 AS TEXT), 'Text', 'Input ' || i || ' Label', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'OutputView_____:Output' || i || 'Label', 2, 'ContactOutput.Label' || i, CAST(600600000 + i - 1 AS TEXT), 'Text', 'Output ' || i || ' Label', 1, 6, '', 1 FROM n WHERE i <= 11;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN ObjectID LIKE 'Output%' THEN 'OUTPUT ' ELSE 'INPUT ' END || substr(SettingName, instr(SettingName, 'Label') + 5)
    FROM ObjectDefinitions WHERE ObjectID LIKE 'ConfigurableInp:%' OR ObjectID LIKE 'OutputView_____:%';
-- The labels are the device's (AppCommonKeys.InputLabels/OutputLabels), also read live (Domain.NumInputs).
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName LIKE 'ContactInput.Label%' OR SettingName LIKE 'ContactOutput.Label%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('ConfigurableInputsView', '', 2, 1, 0), ('OutputView', '', 2, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 14)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'ConfigurableInputsView', 'Input' || i, 'GroupBox', 2 * i, 'Input ' || i, -1, 'M' FROM n
    UNION ALL SELECT 'ConfigurableInputsView', 'Input' || i || '.Input' || i || 'Label', 'TextBox', 2 * i + 1, 'Label', -1, 'M' FROM n
    UNION ALL SELECT 'OutputView', 'Output' || i, 'GroupBox', 2 * i, 'Output ' || i, -1, 'M' FROM n WHERE i <= 11
    UNION ALL SELECT 'OutputView', 'Output' || i || '.Output' || i || 'Label', 'TextBox', 2 * i + 1, 'Label', -1, 'M' FROM n WHERE i <= 11;

-- Remote RTD and thermocouple inputs (generated views; their controllers): editable only with the AEM enabled.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RemoteRTDInputs:RTD1Label', 2, 'AEMRtd.Label1', '710000700', 'Text', 'RTD Input 1 Label', 1, 6, '', 1),
    ('RemoteThermoInp:Thermo1Label', 2, 'AEMThermo.Label1', '710000701', 'Text', 'Thermocouple Input 1 Label', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AEMRtd.Label1', 'RTD INPUT 1'), ('AEMThermo.Label1', 'THRM INPUT 1');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('RemoteRTDInputsView', '', 1, 1, 0), ('RemoteThermoInputsView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('RemoteRTDInputsView', 'RTD1', 'GroupBox', 0, 'RTD Input 1', -1, 'M'),
    ('RemoteRTDInputsView', 'RTD1.RTD1Label', 'TextBox', 1, 'Label', -1, 'M'),
    ('RemoteThermoInputsView', 'Thermo1', 'GroupBox', 0, 'Thermocouple Input 1', -1, 'M'),
    ('RemoteThermoInputsView', 'Thermo1.Thermo1Label', 'TextBox', 1, 'Label', -1, 'M');

-- PMG and PSS output (generated PMGView, PSSOutputView; their controllers, the PSS output locked without the
-- PSS option).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PMGView________:PMGEnable', 2, 'PMG.Enable', '710000800', 'OnOff', 'PMG Enable', 1, 6, 'EnableList', 1),
    ('PSSOutputView__:PSSOutputLimitUpper', 2, 'PSSOutput.LimitUpper', '710000810', 'Percent', 'PSS Output Upper Limit', 1, 6, '', 1),
    ('PSSOutputView__:PSSOutputLimitLower', 2, 'PSSOutput.LimitLower', '710000811', 'Percent', 'PSS Output Lower Limit', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PMG.Enable', '0'), ('PSSOutput.LimitUpper', '10'), ('PSSOutput.LimitLower', '10');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PMGView', '', 1, 1, 0), ('PSSOutputView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PMGView', 'PMG', 'GroupBox', 0, 'PMG', -1, 'M'),
    ('PMGView', 'PMG.PMGEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('PSSOutputView', 'PSSOutputLimit', 'GroupBox', 0, 'Output Limiter', -1, 'M'),
    ('PSSOutputView', 'PSSOutputLimit.PSSOutputLimitUpper', 'NumericTextBox', 1, 'Upper Limit', -1, 'M'),
    ('PSSOutputView', 'PSSOutputLimit.PSSOutputLimitLower', 'NumericTextBox', 2, 'Lower Limit', -1, 'M');

-- Auto tracking (generated AutoTrackingView, AutoTrackingController): each tracking's delay and traverse rate
-- editable only while it is enabled; external tracking as the style allows.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AutoTrackingView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AutoTrackingView', 'InternalTrackingGroup', 'GroupBox', 0, 'Internal Tracking', -1, 'M'),
    ('AutoTrackingView', 'InternalTrackingGroup.InternalTrackingGroupEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('AutoTrackingView', 'InternalTrackingGroup.InternalTrackingGroupDelay', 'NumericTextBox', 2, 'Delay', -1, 'M'),
    ('AutoTrackingView', 'InternalTrackingGroup.InternalTrackingGroupTraverseRate', 'NumericTextBox', 3, 'Traverse Rate', -1, 'M'),
    ('AutoTrackingView', 'ExternalTrackingGroup', 'GroupBox', 4, 'External Tracking', -1, 'M'),
    ('AutoTrackingView', 'ExternalTrackingGroup.ExternalTrackingGroupEnable', 'CheckBox', 5, 'Enable', -1, 'M'),
    ('AutoTrackingView', 'ExternalTrackingGroup.ExternalTrackingGroupDelay', 'NumericTextBox', 6, 'Delay', -1, 'M'),
    ('AutoTrackingView', 'ExternalTrackingGroup.ExternalTrackingGroupTraverseRate', 'NumericTextBox', 7, 'Traverse Rate', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AutoTrackingVie:InternalTrackingGroupEnable', 2, 'AutoTracking.InternalEnable', '710000900', 'OnOff', 'Internal Tracking Enable', 1, 6, 'EnableList', 1),
    ('AutoTrackingVie:InternalTrackingGroupDelay', 2, 'AutoTracking.InternalDelay', '710000901', 'Delay', 'Internal Tracking Delay', 1, 6, '', 1),
    ('AutoTrackingVie:InternalTrackingGroupTraverseRate', 2, 'AutoTracking.InternalTraverseRate', '710000902', 'Delay', 'Internal Tracking Traverse Rate', 1, 6, '', 1),
    ('AutoTrackingVie:ExternalTrackingGroupEnable', 2, 'AutoTracking.ExternalEnable', '710000903', 'OnOff', 'External Tracking Enable', 1, 6, 'EnableList', 1),
    ('AutoTrackingVie:ExternalTrackingGroupDelay', 2, 'AutoTracking.ExternalDelay', '710000904', 'Delay', 'External Tracking Delay', 1, 6, '', 1),
    ('AutoTrackingVie:ExternalTrackingGroupTraverseRate', 2, 'AutoTracking.ExternalTraverseRate', '710000905', 'Delay', 'External Tracking Traverse Rate', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AutoTracking.InternalEnable', '0'), ('AutoTracking.InternalDelay', '0.1'),
    ('AutoTracking.InternalTraverseRate', '20'), ('AutoTracking.ExternalEnable', '0'), ('AutoTracking.ExternalDelay', '0.1'),
    ('AutoTracking.ExternalTraverseRate', '20');

-- Summing point (generated SummingPointView, SummingPointController): OEL levels in per unit of the rated current
-- when thresholds are per unit.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'SummingPointVie:' || c, 2, 'SummingPointOEL.' || c, CAST(710001000 + rowid AS TEXT), 'GenCurrent', c, 1, 6, '', 1 FROM (
        SELECT 1 AS rowid, 'PriOffLineHighLevel' AS c UNION ALL SELECT 2, 'PriOffLineLowLevel' UNION ALL SELECT 3, 'SecOffLineHighLevel'
        UNION ALL SELECT 4, 'SecOffLineLowLevel' UNION ALL SELECT 5, 'PriOnLineHighLevel' UNION ALL SELECT 6, 'PriOnLineMediumLevel'
        UNION ALL SELECT 7, 'PriOnLineLowLevel' UNION ALL SELECT 8, 'SecOnLineHighLevel' UNION ALL SELECT 9, 'SecOnLineMediumLevel'
        UNION ALL SELECT 10, 'SecOnLineLowLevel');
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '600' FROM ObjectDefinitions WHERE ObjectID LIKE 'SummingPointVie:%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SummingPointView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'SummingPointView', 'OffLine', 'GroupBox', 0, 'Off-Line', -1, 'M'
    UNION ALL SELECT 'SummingPointView', 'OnLine', 'GroupBox', 5, 'On-Line', -1, 'M'
    UNION ALL SELECT 'SummingPointView', CASE WHEN SettingName LIKE '%OffLine%' THEN 'OffLine.' ELSE 'OnLine.' END || substr(ObjectID, 17),
        'NumericTextBox', 10 + CAST(SettingKey AS INTEGER) - 710001000, substr(ObjectID, 17), -1, 'M'
    FROM ObjectDefinitions WHERE ObjectID LIKE 'SummingPointVie:%';

-- Governor bias (generated GovernorBiasView, GovernorBiasController): pulse interval and width only for a
-- pulsed contact.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ControlContactTypeList', 0, '0', 'Continuous'), ('ControlContactTypeList', 1, '1', 'Proportional');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('GovernorBiasVie:ControlContactType', 2, 'SpeedController.ControlContactType', '710001100', 'List', 'Contact Type', 1, 6, 'ControlContactTypeList', 1),
    ('GovernorBiasVie:PanelPulseInterval', 2, 'SpeedController.PulseInterval', '710001101', 'Delay', 'Pulse Interval', 1, 6, '', 1),
    ('GovernorBiasVie:PanelPulseWidth', 2, 'SpeedController.PulseWidth', '710001102', 'Delay', 'Pulse Width', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SpeedController.ControlContactType', '0'), ('SpeedController.PulseInterval', '1'),
    ('SpeedController.PulseWidth', '0.5');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('GovernorBiasView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('GovernorBiasView', 'Panel', 'GroupBox', 0, 'Governor Bias Control', -1, 'M'),
    ('GovernorBiasView', 'Panel.ControlContactType', 'ComboBox', 1, 'Contact Type', -1, 'M'),
    ('GovernorBiasView', 'Panel.PanelPulseInterval', 'NumericTextBox', 2, 'Pulse Interval', -1, 'M'),
    ('GovernorBiasView', 'Panel.PanelPulseWidth', 'NumericTextBox', 3, 'Pulse Width', -1, 'M');

-- Configurable protection (generated ConfigProtectionView, ConfigProtectionController; one element): a setup
-- parameter of the device's list (an unknown one falls back to the first) and four thresholds.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ConfigProtThreshold', 'ConfigProtThreshold', 'Single', '-99999', '99999', '0.01', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ConfigProtParamList', 0, '0', 'Gen Vab'), ('ConfigProtParamList', 1, '8', 'Gen Hz'), ('ConfigProtParamList', 2, '20', 'Field V');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ConfigProtectio1:ElementSetupParameter', 2, 'ConfigProt1.ParamSelection', '710001200', 'List', 'Config Protection 1 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio1:ElementThreshold1Threshold', 2, 'ConfigProt1.Threshold1', '710001201', 'ConfigProtThreshold', 'Config Protection 1 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold2Threshold', 2, 'ConfigProt1.Threshold2', '710001202', 'ConfigProtThreshold', 'Config Protection 1 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold3Threshold', 2, 'ConfigProt1.Threshold3', '710001203', 'ConfigProtThreshold', 'Config Protection 1 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold4Threshold', 2, 'ConfigProt1.Threshold4', '710001204', 'ConfigProtThreshold', 'Config Protection 1 Threshold 4', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ConfigProt1.ParamSelection', '0'), ('ConfigProt1.Threshold1', '0'),
    ('ConfigProt1.Threshold2', '0'), ('ConfigProt1.Threshold3', '0'), ('ConfigProt1.Threshold4', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ConfigProtectionView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('ConfigProtectionView', 'Element', 'GroupBox', 0, 'Element', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementSetupParameter', 'ComboBox', 1, 'Parameter', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold1Threshold', 'NumericTextBox', 2, 'Threshold 1', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold2Threshold', 'NumericTextBox', 3, 'Threshold 2', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold3Threshold', 'NumericTextBox', 4, 'Threshold 3', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold4Threshold', 'NumericTextBox', 5, 'Threshold 4', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.8', 'Access', -1, 'AccessView', '', 'AccessController'),
    ('1.9', 'Data Log Mode Triggers', -1, 'DataLogModeTrigView', '', 'DataLogModeTrigController'),
    ('1.10', 'Data Log Level Triggers', -1, 'DataLogLevelTrigView', '', 'DataLogLevelTrigController'),
    ('1.11', 'CANbus', -1, 'CanbusSettingsView', '', 'CanbusSettingsController'),
    ('1.12', 'Remote RTD Inputs', -1, 'RemoteRTDInputsView', '', 'RemoteRTDInputsController'),
    ('1.13', 'Remote Thermocouple Inputs', -1, 'RemoteThermoInputsView', '', 'RemoteThermoInputsController'),
    ('2.2', 'Sensing Transformers', -1, 'SensingTransformersView', '', 'SensingTransformersController'),
    ('2.3', 'Operating Mode', -1, 'OperatingModeView', '', 'OperatingModeController'),
    ('2.4', 'Bridge', -1, 'BridgeView', '', 'BridgeViewController'),
    ('2.5', 'Bus Condition Detection', -1, 'BusStatusView', '', 'BusStatusDetectionSettingsController'),
    ('2.6', 'Breaker Hardware', -1, 'BrkrMngmtConfigView', '', 'BrkrMngmtConfigSettingsController'),
    ('2.7', 'Contact Inputs', -1, 'ConfigurableInputsView', '', 'ConfigurableInputsController'),
    ('2.8', 'Contact Outputs', -1, 'OutputView', '', 'OutputController'),
    ('2.9', 'PMG', -1, 'PMGView', '', 'PMGController'),
    ('3.17', 'Auto Tracking', -1, 'AutoTrackingView', '', 'AutoTrackingController'),
    ('3.18', 'Summing Point', -1, 'SummingPointView', '', 'SummingPointController'),
    ('3.19', 'Governor Bias Control', -1, 'GovernorBiasView', '', 'GovernorBiasController'),
    ('3.20', 'PSS Output Limiter', -1, 'PSSOutputView', '', 'PSSOutputController'),
    ('4.11', 'Configurable Protection 1', -1, 'ConfigProtectionView', '1', 'ConfigProtectionController');

-- Voltage matching (generated VMView, the plug-in's VMController): the matching band, whose minimum is the
-- synchronizer's voltage window while auto-sync is on, and the generator (motor) to bus PT match level the
-- Synchronizer screen shows too.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('VMView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('VMView', 'VoltageMatching', 'GroupBox', 0, 'Voltage Matching', -1, 'M'),
    ('VMView', 'VoltageMatching.Band', 'NumericTextBox', 1, 'Band', -1, 'M'),
    ('VMView', 'VoltageMatching.GentoBusPT', 'NumericTextBox', 2, 'Gen to Bus PT Match Level', -1, 'M');
UPDATE ObjectDefinitions SET ObjectID = 'VMView_________:Band' WHERE ObjectID = 'DecsControl.SysOptionVolMatchBand';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('VMView_________:GentoBusPT', 2, 'Synchronizer.GenToBusPTMatch', '300010005', 'Percent', 'Gen to Bus PT Match Level', 1, 6, '', 1);
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('3.21', 'Voltage Matching', -1, 'VMView', 'VMController');

-- ===================================================================================================
-- The rest of the metering explorer (generated meter views; the plug-in's meter controllers).
-- ===================================================================================================

-- Status meters (generated MeterSummary, MeterSummaryPU, MeterTracking, MeterPSS; their controllers): On/Off of
-- external and internal tracking, null balance and the stabilizer, each from its binary point (the PSS meter
-- closed without the PSS option).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterSummary', '', 1, 1, 0), ('MeterSummaryPU', '', 1, 1, 0), ('MeterTracking', '', 1, 1, 0), ('MeterPSS', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT v, 'Status', 'GroupBox', 0, 'Status', -1, 'M' FROM (SELECT 'MeterSummary' AS v UNION ALL SELECT 'MeterSummaryPU' UNION ALL SELECT 'MeterTracking')
    UNION ALL SELECT v, 'Status.' || c, 'MeterValue', o, t, -1, 'M' FROM
        (SELECT 'MeterSummary' AS v UNION ALL SELECT 'MeterSummaryPU' UNION ALL SELECT 'MeterTracking'),
        (SELECT 'ExternalTrackStatus' AS c, 1 AS o, 'External Tracking' AS t UNION ALL SELECT 'InternalTrackStatus', 2, 'Internal Tracking'
         UNION ALL SELECT 'NullBalanceStatus', 3, 'Null Balance')
    UNION ALL SELECT v, 'Status.PSSActiveStatus', 'MeterValue', 4, 'PSS Active', -1, 'M' FROM (SELECT 'MeterSummary' AS v UNION ALL SELECT 'MeterSummaryPU')
    UNION ALL SELECT 'MeterPSS', 'PSS', 'GroupBox', 0, 'Power System Stabilizer', -1, 'M'
    UNION ALL SELECT 'MeterPSS', 'PSS.ActiveStatus', 'MeterValue', 1, 'Status', -1, 'M';

-- Synchronizer and network load share meters (generated MeterSync, MeterNLS; their controllers): the generator
-- (motor) dead, stable and failed lights and the units online, worded for the live operating mode.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterCount', 'MeterCount', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterNLS_______:NLSStatusNumGen', 2, 'NLSMetering.GensOnline', '710002000', 'MeterCount', 'Generators Online', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('NLSMetering.GensOnline', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('NLSMetering.GensOnline', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterSync', '', 1, 1, 0), ('MeterNLS', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSync', 'Sync', 'GroupBox', 0, 'Synchronizer', -1, 'M'),
    ('MeterSync', 'Sync.LED3', 'LED', 1, 'Gen Dead', -1, 'M'),
    ('MeterSync', 'Sync.LED4', 'LED', 2, 'Gen Stable', -1, 'M'),
    ('MeterSync', 'Sync.LED5', 'LED', 3, 'Gen Failed', -1, 'M'),
    ('MeterNLS', 'NLS', 'GroupBox', 0, 'Network Load Share', -1, 'M'),
    ('MeterNLS', 'NLS.NLSStatusNumGen', 'MeterValue', 1, 'Generators Online', -1, 'M');

-- Contact inputs and outputs, system status and configurable protection (generated MeterInputs, MeterOutputs,
-- MeterSystemStatus, MeterConfigProtection; their controllers): LED containers on the live bit field
-- (AllBitsBitmap), each LED given its binary point by its controller (the status lights by their Bit) and named by
-- the point's description among all points (**ALLBINARYPOINTS**); inputs and outputs the style hides (the 250E has 10
-- and 9) and the 250E's own status lights (LED27-29) shown by model.
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Bitmap', 'Bitmap', 'ByteArray', '', '', '', '', '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting)
    SELECT 'MeterInputs____:Inputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Inputs', 1, 0, '**ALLBINARYPOINTS**', 0
    UNION ALL SELECT 'MeterOutputs___:Outputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Outputs', 1, 0, '**ALLBINARYPOINTS**', 0
    UNION ALL SELECT 'MeterSystemStat:SystemStatus', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'System Status', 1, 0, '**ALLBINARYPOINTS**', 0
    UNION ALL SELECT 'MeterConfigProt:Element' || i, 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Configurable Protection ' || i, 1, 0, '**ALLBINARYPOINTS**', 0 FROM n;
-- The points' names: a contact by its live label; a protection element's threshold n trip two points after
-- threshold n - 1's (MeterConfigProtectionController); the 250E's status lights (its own logic points).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8), t(j) AS (VALUES (1), (2), (3), (4))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 120 + 8 * (i - 1) + 2 * (j - 1), 'CONFIGPROT' || i || '_CONFPROTTHRESH' || j || 'TRIP', 'Threshold ' || j || ' Trip', 'CONFIGPROT' || i FROM n, t
    UNION ALL VALUES (184, 'BRIDGE_OVER_TEMP_WARNING', 'Bridge Over Temp Warning', 'SYSTEMSTATUS'),
        (185, 'BRIDGE_OVER_TEMP_ALARM', 'Bridge Over Temp Alarm', 'SYSTEMSTATUS'), (186, 'POLE_SLIP_ALARM', 'Pole Slip Alarm', 'SYSTEMSTATUS');
UPDATE AllBinaryPoints SET Description = CASE Name WHEN 'CONTACTINPUTS_STARTINPUT' THEN 'Start' WHEN 'CONTACTINPUTS_STOPINPUT' THEN 'Stop'
    WHEN 'CONTACTOUTPUTS_WATCHDOGOUTPUT' THEN 'Watchdog'
    ELSE replace(replace(Name, 'CONTACTINPUTS_INPUT', '**ContactInput.Label'), 'CONTACTOUTPUTS_OUTPUT', '**ContactOutput.Label') || '**' END
WHERE Name GLOB 'CONTACT*';
-- Each protection element's label, read live (AppCommonKeys.ConfigProtectionLabels).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'ConfigProt' || i || '.Label', 2, 'ConfigProt' || i || '.Label', CAST(700020016 + 100 * (i - 1) AS TEXT), 'Text', 'Config Protection ' || i || ' Label', 1, 6, 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'CONFIG PROT ' || substr(SettingName, 11, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'ConfigProt_.Label';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName LIKE 'ConfigProt_.Label';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterInputs', '', 1, 1, 0), ('MeterOutputs', '', 1, 1, 0), ('MeterSystemStatus', '', 1, 1, 0), ('MeterConfigProtection', '', 4, 2, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 14)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterInputs', 'Inputs', 'LEDcontainer', 0, 'Contact Inputs'
    UNION ALL SELECT 'MeterInputs', 'Inputs.Start', 'LED', 1, 'Start'
    UNION ALL SELECT 'MeterInputs', 'Inputs.Stop', 'LED', 2, 'Stop'
    UNION ALL SELECT 'MeterInputs', 'Inputs.Input' || i, 'LED', 2 + i, 'Input ' || i FROM n
    UNION ALL SELECT 'MeterOutputs', 'Outputs', 'LEDcontainer', 0, 'Contact Outputs'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.Watchdog', 'LED', 1, 'Watchdog'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.Output' || i, 'LED', 1 + i, 'Output ' || i FROM n WHERE i <= 11
    UNION ALL SELECT 'MeterSystemStatus', 'SystemStatus', 'LEDcontainer', 0, 'System Status'
    UNION ALL SELECT 'MeterSystemStatus', 'SystemStatus.LED' || (26 + i), 'LED', i, 'Status ' || (26 + i) FROM n WHERE i <= 3
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i, 'LEDcontainer', 10 * i, 'Configurable Protection ' || i FROM n WHERE i <= 8
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || '.Element' || i || 'Threshold' || t, 'LED', 10 * i + t, 'Threshold ' || t
        FROM n, (SELECT 1 AS t UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4) WHERE i <= 8;
UPDATE AutoGenControls SET Properties = 'Bit=' || (157 + substr(ControlName, 17)) WHERE ViewName = 'MeterSystemStatus' AND ControlType = 'LED';
-- The lights follow the device: the metering's custom read asks it for the bit field.
UPDATE DefaultRTSettings SET CustomReadItem = 1, CustomReadCCRange = '0+' WHERE SettingName = 'AllBitsBitmap';

-- Device info metering (generated MeterDeviceInfo, MeterDeviceInfoController): the live style number and device ID,
-- and the firmware versions, in full in test mode, else major.minor.build.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterText', 'MeterText', 'String', '', '', '', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterDeviceInfo:AppVersion', 2, 'AppVersionInfo', '2147549220', 'MeterText', 'Application Version', 1, 0, 1),
    ('MeterDeviceInfo:BootCodeVersion', 2, 'BootVersionInfo', '2147549222', 'MeterText', 'Boot Code Version', 1, 0, 1),
    ('MeterDeviceInfo:StyleNumber', 2, 'StyleNum', '600230000', 'MeterText', 'Style Number', 1, 0, 1),
    ('MeterDeviceInfo:DeviceID', 2, 'DeviceName', '600390000', 'MeterText', 'Device ID', 1, 0, 1);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('DeviceName', '');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfo', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDeviceInfo', 'DeviceInfo', 'GroupBox', 0, 'Device Information', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceID', 'Label', 1, 'Device ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.StyleNumber', 'MeterValue', 2, 'Style Number', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.AppVersion', 'MeterValue', 3, 'Application Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.BootCodeVersion', 'MeterValue', 4, 'Boot Code Version', -1, 'M');

-- Energy metering (generated MeterEnergy, MeterEnergyController) and its editor (generated MeterEnergyEditor,
-- MeterEnergyEditorController, a dialog opened by the meter's Edit button).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('EnergyKWH', 'EnergyKWH', 'Single', '0', '1000000000', '1', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterEnergy____:EnergyKWH', 2, 'EnergyMetering.KWH', '710002100', 'EnergyKWH', 'kWh', 1, 6, 0),
    ('MeterEnergyEdit:EnergyKWH', 2, 'EnergyMetering.KWH', '710002100', 'EnergyKWH', 'kWh', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('EnergyMetering.KWH', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('EnergyMetering.KWH', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterEnergy', '', 1, 1, 0), ('MeterEnergyEditor', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterEnergy', 'Energy', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergy', 'Energy.EnergyKWH', 'MeterValue', 1, 'kWh', -1, 'M'),
    ('MeterEnergy', 'Energy.Edit', 'Button', 2, 'Edit', -1, 'M'),
    ('MeterEnergyEditor', 'Energy', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergyEditor', 'Energy.EnergyKWH', 'NumericTextBox', 1, 'kWh', -1, 'M');

-- Data log metering (BaslerIXSATROScreenLibrary MeterDataLogView, MeterDataLogController): the device's summary report, record choice,
-- commands and record files (keys 4018000nn the controller names).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RecordNumber', 'RecordNumber', 'UINT16', '0', '65535', '1', 'NoUnit', 'NoUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DataLog.ReportId', 0, 'DataLog.ReportId', '401800000', 'RecordNumber', 'Data Log Record Selection', 1, 1, '', 0),
    ('DataLog.ResetLogs', 0, 'DataLog.ResetLogs', '401800001', 'Command', 'Reset Total Data Log Records', 1, 6, '', 0),
    ('DataLog.ManualStart', 0, 'DataLog.ManualStart', '401800002', 'Command', 'Trigger Data Log Record', 1, 6, '', 0),
    ('DataLog.ManualStop', 0, 'DataLog.ManualStop', '401800003', 'Command', 'Stop Data Logging', 1, 6, '', 0),
    ('DataLog.NewLogCounter', 0, 'DataLog.NewLogCounter', '401800004', 'RecordNumber', 'New Data Log Records', 1, 6, '', 0),
    ('DataLog.RecordSummary', 0, 'DataLog.RecordSummary', '401800005', 'File', 'Data Log Summary Report', 1, 0, '', 0),
    ('DataLog.LogSummary', 0, 'DataLog.LogSummary', '401800006', 'File', 'Data Log Record Summary', 1, 0, '', 0),
    ('DataLog.ComtradeFormat', 0, 'DataLog.ComtradeFormat', '401800007', 'Command', 'Data Log COMTRADE Format', 1, 1, '', 0),
    ('DataLog.ComtradeConfig', 0, 'DataLog.ComtradeConfig', '401800008', 'File', 'Data Log COMTRADE Configuration', 1, 0, '', 0),
    ('DataLog.ComtradeData', 0, 'DataLog.ComtradeData', '401800009', 'File', 'Data Log COMTRADE Data', 1, 0, '', 0),
    ('DataLog.AsciiRecord', 0, 'DataLog.AsciiRecord', '401800010', 'File', 'Data Log ASCII Record', 1, 0, '', 0);
-- The device's one data log record, as the Data Log screen reads it (the device stand-in answers with these; file keys
-- hold the hex of their text): the summary report (the summary, a blank line, then a header line and one line a record
-- with its fields two spaces apart) and the record as COMTRADE configuration and data, and as ASCII.
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('DataLog.RecordSummary', hex('DATA LOG SUMMARY' || char(13, 10) || 'NEW RECORDS: 1' || char(13, 10) || 'TOTAL RECORDS: 1' || char(13, 10) ||
        char(13, 10) || 'LOG  POINTS  DATE  TIME  TYPE' || char(10) || '1  4  01/15/26  10:15:00.000  Manual' || char(10))),
    ('DataLog.ComtradeConfig', hex('DECS-250,1,1999' || char(13, 10) || '1,1A,0D' || char(13, 10) || '1,VAB,,,V,1,0,0,-32767,32767,1,1,P' || char(13, 10) ||
        '60' || char(13, 10) || '1' || char(13, 10) || '20,4' || char(13, 10) || '15/01/2026,10:15:00.000000' || char(13, 10) ||
        '15/01/2026,10:15:00.000000' || char(13, 10) || 'ASCII' || char(13, 10))),
    ('DataLog.ComtradeData', hex('1,0,120' || char(13, 10) || '2,50000,121' || char(13, 10) || '3,100000,119' || char(13, 10) || '4,150000,120' || char(13, 10))),
    ('DataLog.AsciiRecord', hex('DATA LOG RECORD 1' || char(13, 10) || 'TYPE: Manual' || char(13, 10) ||
        'POINT  TIME  GENERATOR VAB' || char(13, 10) || '1  0.00  120.0' || char(13, 10) || '2  0.05  121.0' || char(13, 10) ||
        '3  0.10  119.0' || char(13, 10) || '4  0.15  120.0' || char(13, 10)));

INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('6', 'Summary', -1, 'MeterSummary', 'MeterSummaryController'),
    ('7', 'Summary (Per Unit)', -1, 'MeterSummaryPU', 'MeterSummaryPUController'),
    ('8', 'Tracking', -1, 'MeterTracking', 'MeterTrackingController'),
    ('9', 'PSS', -1, 'MeterPSS', 'MeterPSSController'),
    ('10', 'Synchronizer', -1, 'MeterSync', 'MeterSyncController'),
    ('11', 'Network Load Share', -1, 'MeterNLS', 'MeterNLSController'),
    ('12', 'Contact Inputs', -1, 'MeterInputs', 'MeterInputsController'),
    ('13', 'Contact Outputs', -1, 'MeterOutputs', 'MeterOutputsController'),
    ('14', 'System Status', -1, 'MeterSystemStatus', 'MeterSystemStatusController'),
    ('15', 'Configurable Protection', -1, 'MeterConfigProtection', 'MeterConfigProtectionController'),
    ('16', 'Device Info', -1, 'MeterDeviceInfo', 'MeterDeviceInfoController'),
    ('17', 'Energy', -1, 'MeterEnergy', 'MeterEnergyController'),
    ('18', 'Data Log', -1, 'MeterDataLogView', 'MeterDataLogController');

-- Data log logic triggers (generated DataLogLogicTrigView, DataLogLogicTrigController): locked while the data
-- logger is disabled; the voltage alarms worded for the operating mode, the 250E's own alarms (23-25) shown on
-- it only, and the inputs and outputs the style hides.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 25),
     t(g, c, i, txt) AS (SELECT 'DataLogLogicAlarms', 'Alarm', i, 'Alarm ' || i FROM n WHERE i IN (1, 2, 23, 24, 25)
        UNION ALL SELECT 'DataLogLogicInputs', 'Input', i, 'Input ' || i FROM n WHERE i <= 14
        UNION ALL SELECT 'DataLogLogicOutputs', 'Output', i, 'Output ' || i FROM n WHERE i <= 11)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'DataLogLogicTri:' || g || c || i, 2, 'DataLogLogicTrig.' || c || i,
        CAST(710003000 + CASE c WHEN 'Alarm' THEN 0 WHEN 'Input' THEN 100 ELSE 200 END + i AS TEXT), 'OnOff', 'Logic Trigger ' || txt, 1, 6, 'EnableList', 1 FROM t;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE ObjectID LIKE 'DataLogLogicTri:%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('DataLogLogicTrigView', '', 3, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'DataLogLogicTrigView', 'DataLogLogicAlarms', 'GroupBox', 0, 'Alarms', -1, 'M'
    UNION ALL SELECT 'DataLogLogicTrigView', 'DataLogLogicInputs', 'GroupBox', 100, 'Inputs', -1, 'M'
    UNION ALL SELECT 'DataLogLogicTrigView', 'DataLogLogicOutputs', 'GroupBox', 200, 'Outputs', -1, 'M'
    UNION ALL SELECT 'DataLogLogicTrigView', CASE WHEN CAST(SettingKey AS INTEGER) - 710003000 < 100 THEN 'DataLogLogicAlarms' WHEN CAST(SettingKey AS INTEGER) - 710003000 < 200
        THEN 'DataLogLogicInputs' ELSE 'DataLogLogicOutputs' END || '.' || substr(ObjectID, 17), 'CheckBox',
        CAST(SettingKey AS INTEGER) - 710003000, substr(Description, 15), -1, 'M'
    FROM ObjectDefinitions WHERE ObjectID LIKE 'DataLogLogicTri:%';

-- Clock (BaslerIXSATROScreenLibrary ClockView, ClockController): NTP and IRIG-B ranked for time updates (ClockNtpPriority,
-- ClockIrigBPriority), the IRIG standard, the time and date formats, UTC offset and DST rule.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('UtcHour', 'UtcHour', 'Single', '-12', '14', '1', 'NoUnit', 'NoUnit'),
    ('UtcMinute', 'UtcMinute', 'Single', '-59', '59', '1', 'NoUnit', 'NoUnit'),
    ('TimePriority', 'TimePriority', 'Byte', '0', '9', '1', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('TimeFormatList', 0, '0', '12 Hour'), ('TimeFormatList', 1, '1', '24 Hour'),
    ('DateFormatList', 0, '0', 'MM-dd-yyyy'), ('DateFormatList', 1, '1', 'dd-MM-yyyy'),
    ('DstList', 0, '0', 'Disabled'), ('DstList', 1, '1', 'Floating Dates'), ('DstList', 2, '2', 'Fixed Dates'),
    ('TimeRefList', 0, '0', 'Local'), ('TimeRefList', 1, '1', 'UTC'),
    ('IrigList', 0, '0', 'Without Year'), ('IrigList', 1, '1', 'With Year');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('ClockView______:uiTimeFormat', 2, 'Clock.TimeFormat', '710004000', 'List', 'Time Format', 1, 6, 'TimeFormatList', '', 1),
    ('ClockView______:uiDateFormat', 2, 'Clock.DateFormat', '710004001', 'List', 'Date Format', 1, 6, 'DateFormatList', '', 1),
    ('ClockView______:uiUtcOffsetHour', 2, 'Clock.UtcOffsetHour', '710004002', 'UtcHour', 'UTC Offset Hours', 1, 6, '', '', 1),
    ('ClockView______:uiUtcOffsetMinute', 2, 'Clock.UtcOffsetMinute', '710004003', 'UtcMinute', 'UTC Offset Minutes', 1, 6, '', '', 1),
    ('ClockView______:uiDstConfig', 2, 'Clock.DstConfig', '710004004', 'List', 'Daylight Saving Time', 1, 6, 'DstList', '', 1),
    ('ClockView______:uiLocal', 2, 'Clock.TimeReference', '710004005', 'List', 'DST Time Reference Local', 1, 6, 'TimeRefList', '0', 1),
    ('ClockView______:uiUtc', 2, 'Clock.TimeReference', '710004005', 'List', 'DST Time Reference UTC', 1, 6, 'TimeRefList', '1', 1),
    ('ClockView______:uiIRIGwithoutYear', 2, 'Clock.IrigStandard', '710004006', 'List', 'IRIG-B Without Year', 1, 6, 'IrigList', '0', 1),
    ('ClockView______:uiIRIGwithYear', 2, 'Clock.IrigStandard', '710004006', 'List', 'IRIG-B With Year', 1, 6, 'IrigList', '1', 1),
    ('ClockNtpPriority', 2, 'ClockNtpPriority', '710004010', 'TimePriority', 'NTP Time Priority', 1, 6, '', '', 1),
    ('ClockIrigBPriority', 2, 'ClockIrigBPriority', '710004011', 'TimePriority', 'IRIG-B Time Priority', 1, 6, '', '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Clock.TimeFormat', '1'), ('Clock.DateFormat', '0'), ('Clock.UtcOffsetHour', '0'),
    ('Clock.UtcOffsetMinute', '0'), ('Clock.DstConfig', '0'), ('Clock.TimeReference', '0'), ('Clock.IrigStandard', '0'),
    ('ClockNtpPriority', '1'), ('ClockIrigBPriority', '2');

-- Front panel (generated FrontPanelView, FrontPanelSettingsController): the scrolling screens tree (HMIScrollList;
-- NodeData = the bit of FrontPanel.ScrollList), generator or motor primary values named for the operating mode.
CREATE TABLE HMIScrollList (TreeAddress TEXT NOT NULL PRIMARY KEY, NodeData TEXT NOT NULL DEFAULT '',
    ApplicationField TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1);
INSERT INTO HMIScrollList (TreeAddress, NodeData, TreeNodeName) VALUES
    ('1', '0', 'GV Primary Vab'), ('2', '1', 'GC Primary Ia'), ('3', '2', 'Field Voltage');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BpiMask', 'BpiMask', 'ByteArray', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FrontPanelView_:ScrollSettings', 2, 'FrontPanel.ScrollList', '710004100', 'BpiMask', 'Front Panel Scrolling Screens', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('FrontPanel.ScrollList', 'E0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FrontPanelView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FrontPanelView', 'Scroll', 'GroupBox', 0, 'Scrolling Screens', -1, 'M'),
    ('FrontPanelView', 'Scroll.ScrollSettings', 'HMICheckedTreeView', 1, '', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.14', 'Data Log Logic Triggers', -1, 'DataLogLogicTrigView', '', 'DataLogLogicTrigController'),
    ('1.15', 'Clock', -1, 'ClockView', '', 'ClockController'),
    ('1.16', 'Front Panel', -1, 'FrontPanelView', '', 'FrontPanelSettingsController');

-- Expansion module meters (generated MeterAnalogInputs, MeterRTDInputs, MeterAnalogOutputs, MeterRemoteInputs,
-- MeterRemoteOutputs; their controllers over BaslerIXSATROScreenLibrary's): per AEM input its value and a status container of the
-- out-of-range light and the four threshold lights of its protection (threshold n two points after n - 1, each
-- protection on eight points of its own from 256 of the 512-point field), named by their points (**ALLBINARYPOINTS**)
-- and labelled by the input's label setting (AppCommonKeys.AEMInputLabels, AEMRTDLabels); per AEM output its value,
-- raw value and out-of-range light, labelled by its parameter (AEMOutputParameters); the CEM's inputs and outputs
-- numbered after the unit's own 14 and 11, each on its CEM point and labelled by RemoteInputLabels/RemoteOutputLabels.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8), t(j) AS (VALUES (1), (2), (3), (4)),
        p(k, name) AS (VALUES (0, 'AEMPROTECTION'), (1, 'RTDPROTECTION'))
    SELECT 201 + i, 'AEMCONFIG_AEM_INPUT_' || i || '_OUT_OF_RANGE', 'AEM Input ' || i || ' Out Of Range', 'AEMCONFIG' FROM n
    UNION ALL SELECT 209 + i, 'AEMCONFIG_RTD_INPUT_' || i || '_OUT_OF_RANGE', 'RTD Input ' || i || ' Out Of Range', 'AEMCONFIG' FROM n
    UNION ALL SELECT 217 + i, 'AEMCONFIG_AEM_OUTPUT_' || i || '_OUT_OF_RANGE', 'AEM Output ' || i || ' Out Of Range', 'AEMCONFIG' FROM n WHERE i <= 4
    UNION ALL SELECT 256 + 64 * k + 8 * (i - 1) + 2 * (j - 1), name || i || '_THRESH' || j || '_TRIP', 'Threshold ' || j || ' Trip', name || i FROM n, t, p;
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterAnalog', 'MeterAnalog', 'Single', '-99999', '99999', '0.01', 'NoUnit', 'NoUnit');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('AEMOutputParamList', 0, '0', 'Gen VAB'), ('AEMOutputParamList', 1, '1', 'Gen IA'), ('AEMOutputParamList', 2, '2', 'Gen Freq'),
    ('AEMOutputParamList', 3, '3', 'Gen PF');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 24)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'AEMInput' || i || '.Label', 2, 'AEMInput' || i || '.Label', CAST(600690000 + i - 1 AS TEXT), 'Text', 'AEM Input ' || i || ' Label', 1, 6, '', 1 FROM n WHERE i <= 8
    UNION ALL SELECT 'AEMRtd' || i || '.Label', 2, 'AEMRtd' || i || '.Label', CAST(600690008 + i - 1 AS TEXT), 'Text', 'RTD Input ' || i || ' Label', 1, 6, '', 1 FROM n WHERE i <= 8
    UNION ALL SELECT 'AEMOutput' || i || '.Parameter', 2, 'AEMOutput' || i || '.Parameter', CAST(600800000 + 100 * (i - 1) AS TEXT), 'List', 'AEM Output ' || i || ' Parameter', 1, 6, 'AEMOutputParamList', 1 FROM n WHERE i <= 4
    UNION ALL SELECT 'CEMInput' || i || '.Label', 2, 'CEMInput' || i || '.Label', CAST(600750000 + i - 1 AS TEXT), 'Text', 'CEM Input ' || i || ' Label', 1, 6, '', 1 FROM n WHERE i <= 10
    UNION ALL SELECT 'CEMOutput' || i || '.Label', 2, 'CEMOutput' || i || '.Label', CAST(600750010 + i - 1 AS TEXT), 'Text', 'CEM Output ' || i || ' Label', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'MeterAnalogInpu:Input' || i || 'Value', 2, 'AEMMetering.Input' || i, CAST(710005000 + i AS TEXT), 'MeterAnalog', 'AEM Input ' || i, 1, 0, '', 1 FROM n WHERE i <= 8
    UNION ALL SELECT 'MeterRTDInputs_:Input' || i || 'Value', 2, 'AEMMetering.Rtd' || i, CAST(710005100 + i AS TEXT), 'MeterAnalog', 'RTD Input ' || i, 1, 0, '', 1 FROM n WHERE i <= 8
    UNION ALL SELECT 'MeterAnalogOutp:AnalogOutput' || i, 2, 'AEMMetering.Output' || i, CAST(710005200 + i AS TEXT), 'MeterAnalog', 'AEM Output ' || i, 1, 0, '', 1 FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterAnalogOutp:AnalogRawOutput' || i, 2, 'AEMMetering.RawOutput' || i, CAST(710005300 + i AS TEXT), 'MeterAnalog', 'AEM Raw Output ' || i, 1, 0, '', 1 FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterAnalogInpu:Input' || i || 'Status', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'AEM Input ' || i || ' Status', 1, 0, '', 0 FROM n WHERE i <= 8
    UNION ALL SELECT 'MeterRTDInputs_:Input' || i || 'Status', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'RTD Input ' || i || ' Status', 1, 0, '', 0 FROM n WHERE i <= 8
    UNION ALL SELECT 'MeterAnalogOutp:OutOfRange', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'AEM Outputs Out Of Range', 1, 0, '', 0
    UNION ALL SELECT 'MeterRemoteInpu:StatusInputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'CEM Inputs', 1, 0, '', 0
    UNION ALL SELECT 'MeterRemoteOutp:Outputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'CEM Outputs', 1, 0, '', 0;
UPDATE ObjectDefinitions SET ControlSpecificData = '**ALLBINARYPOINTS**' WHERE ObjectID GLOB 'Meter[AR][nT]*:Input*Status';
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN SettingName LIKE '%.Parameter' THEN '0' ELSE upper(replace(substr(SettingName, 1, instr(SettingName, '.') - 1), 'AEM', 'AEM ')) END
    FROM ObjectDefinitions WHERE SettingName LIKE 'AEMInput%.Label' OR SettingName LIKE 'AEMRtd%.Label' OR SettingName LIKE 'AEMOutput%.Parameter'
        OR SettingName LIKE 'CEMInput%.Label' OR SettingName LIKE 'CEMOutput%.Label'
    UNION ALL SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'AEMMetering.%';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE 'AEMMetering.%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterAnalogInputs', '', 2, 4, 1), ('MeterRTDInputs', '', 2, 4, 1), ('MeterAnalogOutputs', '', 2, 2, 1),
    ('MeterRemoteInputs', '', 1, 1, 0), ('MeterRemoteOutputs', '', 1, 1, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 36),
     v(view) AS (VALUES ('MeterAnalogInputs'), ('MeterRTDInputs')),
     b(name, pos) AS (VALUES ('OutOfRange', 2), ('Threshold1', 3), ('Threshold2', 4), ('Threshold3', 5), ('Threshold4', 6))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT view, 'Input' || i, 'GroupBox', i * 10, 'Input ' || i, -1, 'M' FROM v, n WHERE i <= 8
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || 'Value', 'MeterValue', i * 10 + 1, 'Value', -1, 'M' FROM v, n WHERE i <= 8
    UNION ALL SELECT view, 'Input' || i || '.Input' || i || 'Status', 'LEDcontainer', i * 10 + 2, 'Status', -1, 'M' FROM v, n WHERE i <= 8
    UNION ALL SELECT view, 'Input' || i || 'Status.Input' || i || 'Status' || b.name, 'LED', i * 10 + b.pos + 1, b.name, -1, 'M' FROM v, n, b WHERE i <= 8
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i, 'GroupBox', i * 10, 'Output ' || i, -1, 'M' FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.AnalogOutput' || i, 'MeterValue', i * 10 + 1, 'Value', -1, 'M' FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterAnalogOutputs', 'Output' || i || '.AnalogRawOutput' || i, 'MeterValue', i * 10 + 2, 'Raw Value', -1, 'M' FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterAnalogOutputs', 'OutOfRange', 'LEDcontainer', 100, 'Out of Range', -1, 'M'
    UNION ALL SELECT 'MeterAnalogOutputs', 'OutOfRange.OutOfRangeStatusOutput' || i, 'LED', 100 + i, 'Output ' || i, -1, 'M' FROM n WHERE i <= 4
    UNION ALL SELECT 'MeterRemoteInputs', 'StatusInputs', 'LEDcontainer', 0, 'CEM Inputs', -1, 'M'
    UNION ALL SELECT 'MeterRemoteInputs', 'StatusInputs.StatusInput' || (14 + i), 'LED', i, 'Input ' || (14 + i), -1, 'M' FROM n WHERE i <= 10
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs', 'LEDcontainer', 0, 'CEM Outputs', -1, 'M'
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs.StatusOutput' || (11 + i), 'LED', i, 'Output ' || (11 + i), -1, 'M' FROM n WHERE i <= 24;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, TreeNodeNameID, ViewName, ControllerName) VALUES
    ('19', 'AEM Analog Inputs', -1, 'MeterAnalogInputs', 'MeterAnalogInputsController'),
    ('20', 'AEM RTD Inputs', -1, 'MeterRTDInputs', 'MeterRTDInputsController'),
    ('21', 'AEM Analog Outputs', -1, 'MeterAnalogOutputs', 'MeterAnalogOutputsController'),
    ('22', 'CEM Inputs', -1, 'MeterRemoteInputs', 'MeterRemoteInputsController'),
    ('23', 'CEM Outputs', -1, 'MeterRemoteOutputs', 'MeterRemoteOutputsController');

-- The status points (9.x) the designer can place: each one the device's binary point table names (Name is
-- <CategoryName>_<point>) becomes a Status Input on that point's own BPI; the rest keep 'NA' and -1, which the designer leaves out.
UPDATE LogicInputsOutputs SET GoObjectName = 'StatusInput',
    EmbeddedPointName = (SELECT b.Name FROM AllBinaryPoints b WHERE b.Name IN (PointName, b.CategoryName || '_' || PointName)),
    BinaryPointIndex = (SELECT b.BPI FROM AllBinaryPoints b WHERE b.Name IN (PointName, b.CategoryName || '_' || PointName))
WHERE TreeAddress LIKE '9.%' AND IsLogicVariable = 'True'
    AND EXISTS (SELECT 1 FROM AllBinaryPoints b WHERE b.Name IN (PointName, b.CategoryName || '_' || PointName));
