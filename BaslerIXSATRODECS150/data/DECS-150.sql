-- Device database of the DECS-150 plug-in (ProgramData.DATABASE_FILENAME = DECS-150.dat).
-- The build runs this text through sqlite3 into bin/Data/DECS-150.dat (Directory.Build.targets), which the
-- plug-in reads through the SQL CE stand-in. The pattern: README.md, "Device databases".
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

-- BaslerIXSATROMainLibrary GridSettingsCollection (Domain.InitializeAlarmRules / InitializeTargetRules): the alarm and target lists,
-- one row a binary point (NodeAddress dotted, parents first; Description empty takes the binary point's name).
CREATE TABLE AlarmSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');
CREATE TABLE TargetSettings (NodeAddress TEXT NOT NULL PRIMARY KEY, Name TEXT NOT NULL, BinaryPoint INTEGER NOT NULL DEFAULT 0,
    DescriptionID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', ApplicationField TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+');

-- BaslerIXSATRODataLibrary BinaryPointCollection (BaseDac at start; AppCommonBinaryPoints, alarms): the device's binary points by name.
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');

-- BaslerIXSATROLogicLibrary2 LogicIOData / DeviceBPIData / DeviceLogicVariables: the logic designer's inputs and outputs.
CREATE TABLE LogicInputsOutputs (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    PointName TEXT NOT NULL DEFAULT '', PointType TEXT NOT NULL DEFAULT '', EmbeddedPointName TEXT NOT NULL DEFAULT '',
    GoObjectName TEXT NOT NULL DEFAULT 'NA', HasGoPort TEXT NOT NULL DEFAULT 'False', BinaryPointIndex INTEGER NOT NULL DEFAULT -1,
    IsLogicVariable TEXT NOT NULL DEFAULT 'False', LogicPLCCodeCCRange TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '');

-- The rest of the logic designer's tables (BaslerIXSATROLogicLibrary2 DeviceData readers, with the columns they order by); no logic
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
-- Rows: the DECS-150
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V'), ('Amps', 'A', 'A'), ('Hertz', 'Hz', 'Hz'),
    ('KiloVA', 'kVA', 'kVA'), ('KiloWatts', 'kW', 'kW'), ('KiloVar', 'kvar', 'kvar'), ('Percent', '%', '%'), ('None', '', '');
INSERT INTO Strings (Name, English) VALUES ('V', 'V'), ('A', 'A'), ('Hz', 'Hz'), ('kVA', 'kVA'), ('kW', 'kW'),
    ('kvar', 'kvar'), ('%', '%');

-- Display of the numeric settings: a range group per unit (ElementAttributes.DisplayRangeAttribute), shown in
-- that unit with up to 7 significant digits (FormatUtils "R7"). Every numeric attribute and range names a Units
-- row (BaslerIXSATROCustomControls NumericTextBoxAndLabel reads the unit's multiplier and abbreviation); 'None' is the unitless one.
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Volts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Volts'),
    ('Amps', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Amps'),
    ('KiloVA', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'KiloVA'),
    ('KiloWatts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'KiloWatts'),
    ('KiloVar', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'KiloVar'),
    ('Percent', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Percent'),
    ('None', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'None');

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
    ('GenVoltage', 'GenVoltage', 'Single', '1', '15000', '1', 'Volts', 'Volts'),
    ('FieldVoltage', 'FieldVoltage', 'Single', '1', '75', '0.1', 'Volts', 'Volts'),
    ('FieldCurrent', 'FieldCurrent', 'Single', '0.1', '15', '0.01', 'Amps', 'Amps'),
    ('GenCurrent', 'GenCurrent', 'Single', '0', '60000', '0.1', 'Amps', 'Amps'),
    ('Rating', 'Rating', 'Single', '1', '99999', '1', 'KiloVA', 'KiloVA'),
    ('Power', 'Power', 'Single', '0', '99999', '0.1', 'KiloWatts', 'KiloWatts'),
    ('ReactivePower', 'ReactivePower', 'Single', '0', '99999', '0.1', 'KiloVar', 'KiloVar'),
    ('PF', 'PF', 'Single', '-1', '1', '0.001', 'None', 'None'),
    ('Percent', 'Percent', 'Single', '0', '200', '0.1', 'Percent', 'Percent'),
    ('SetpointVoltage', 'SetpointVoltage', 'Single', '0', '18000', '0.1', 'Volts', 'Volts'),
    ('SetpointCurrent', 'SetpointCurrent', 'Single', '0', '30', '0.01', 'Amps', 'Amps'),
    ('SetpointVar', 'SetpointVar', 'Single', '-99999', '99999', '0.1', 'KiloVar', 'KiloVar'),
    ('SampleTime', 'SampleTime', 'Byte', '1', '10', '1', 'None', ''),
    ('TakeoverLevel', 'TakeoverLevel', 'Single', '0', '30', '0.01', 'Amps', 'Amps'),
    ('TimeDial', 'TimeDial', 'Single', '0.1', '20', '0.1', 'None', 'None'),
    ('ResetCoeff', 'ResetCoeff', 'Single', '0.01', '100', '0.01', 'None', 'None');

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

-- BaslerIXSATROScreenLibrary BaseStyleNumberController: the options of "DECS-150-ccccccccc" (StyleIndex counts the characters after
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
    -- Regulation setpoints and their limits (generated AVRFCRFVRView, AVRFCRFVRController; VARPFController; AppCommonKeys)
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
    ('VARPFView______:VARSettingsSetpoint', 2, 'VAR.Setpoint', '200000016', 'SetpointVar', 'Var Setpoint', 1, 6, '', 1),
    ('VARPFView______:VARSettingsMin', 2, 'VAR.Min', '200000022', 'SignedPercent', 'Var Minimum', 1, 6, '', 1),
    ('VARPFView______:VARSettingsMax', 2, 'VAR.Max', '200000023', 'SignedPercent', 'Var Maximum', 1, 6, '', 1),
    ('VARPFView______:PFSettingsSetpoint', 2, 'PF.Setpoint', '200000024', 'PF', 'PF Setpoint', 1, 6, '', 1),
    ('VARPFView______:PFSettingsPFLag', 2, 'PF.Lag', '200000030', 'PF', 'PF Lagging Limit', 1, 6, '', 1),
    ('VARPFView______:PFSettingsPFLead', 2, 'PF.Lead', '200000031', 'PF', 'PF Leading Limit', 1, 6, '', 1),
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
    -- The device's logic (PLC code text) and its picture, file keys (BaslerIXSATROMainLibrary BEProtocol.AccessLogicItem); a new device's
    -- picture key holds "DEFAULT" (hex in DefaultSettings, as file keys are): the picture of DefaultLogicData.
    ('LogicSettings', 0, 'LogicSettings', '600800000', 'File', 'Logic', 1, 6, '', 0),
    ('LogicSettingsPic', 0, 'LogicSettingsPic', '600800001', 'File', 'Logic Picture', 1, 6, '', 0);

-- The application firmware file of a device package (manifest id UploadFirmware, AppRules.PreFirmwareUploadRules),
-- looked up by the uploader (BaslerDeviceLibrary PackageUploadManager.SetFMArgsKeys): no keys of its own, as the image goes to the
-- boot loader over USB (FirmwareUploadController), and no post-upload status or reboot requests.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('UploadFirmware', 0, 'UploadFirmware', '', 'Command', 'Application Firmware', 0, 6, 0);

-- Registered (fast) metering commands of the USB and serial ports (Domain IRegisteredMetering keys, 6002401xx over USB,
-- 6002402xx over serial; no setting of the file): a connected window registers its meters' keys through them.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('FastMetering.UsbReset', 0, 'FastMetering.UsbReset', '600240100', 'Command', 'Usb fast metering Reset', 0, 1, 0),
    ('FastMetering.UsbClear', 0, 'FastMetering.UsbClear', '600240104', 'Command', 'Usb fast metering Clear', 0, 1, 0),
    ('FastMetering.UsbAdd', 0, 'FastMetering.UsbAdd', '600240108', 'Text', 'Usb fast metering Add', 0, 1, 0),
    ('FastMetering.UsbAddHigh', 0, 'FastMetering.UsbAddHigh', '600240109', 'Text', 'Usb fast metering AddHigh', 0, 1, 0),
    ('FastMetering.UsbAddMed', 0, 'FastMetering.UsbAddMed', '600240110', 'Text', 'Usb fast metering AddMed', 0, 1, 0),
    ('FastMetering.UsbAddLow', 0, 'FastMetering.UsbAddLow', '600240111', 'Text', 'Usb fast metering AddLow', 0, 1, 0),
    ('FastMetering.UsbRemove', 0, 'FastMetering.UsbRemove', '600240112', 'Text', 'Usb fast metering Remove', 0, 1, 0),
    ('FastMetering.UsbRemoveHigh', 0, 'FastMetering.UsbRemoveHigh', '600240113', 'Text', 'Usb fast metering RemoveHigh', 0, 1, 0),
    ('FastMetering.UsbRemoveMed', 0, 'FastMetering.UsbRemoveMed', '600240114', 'Text', 'Usb fast metering RemoveMed', 0, 1, 0),
    ('FastMetering.UsbRemoveLow', 0, 'FastMetering.UsbRemoveLow', '600240115', 'Text', 'Usb fast metering RemoveLow', 0, 1, 0),
    ('FastMetering.UsbSetBinaryPointMap', 0, 'FastMetering.UsbSetBinaryPointMap', '600240116', 'Text', 'Usb fast metering SetBinaryPointMap', 0, 1, 0),
    ('FastMetering.UsbClearBinaryPointMap', 0, 'FastMetering.UsbClearBinaryPointMap', '600240117', 'Command', 'Usb fast metering ClearBinaryPointMap', 0, 1, 0),
    ('FastMetering.SerialReset', 0, 'FastMetering.SerialReset', '600240200', 'Command', 'Serial fast metering Reset', 0, 1, 0),
    ('FastMetering.SerialClear', 0, 'FastMetering.SerialClear', '600240204', 'Command', 'Serial fast metering Clear', 0, 1, 0),
    ('FastMetering.SerialAdd', 0, 'FastMetering.SerialAdd', '600240208', 'Text', 'Serial fast metering Add', 0, 1, 0),
    ('FastMetering.SerialAddHigh', 0, 'FastMetering.SerialAddHigh', '600240209', 'Text', 'Serial fast metering AddHigh', 0, 1, 0),
    ('FastMetering.SerialAddMed', 0, 'FastMetering.SerialAddMed', '600240210', 'Text', 'Serial fast metering AddMed', 0, 1, 0),
    ('FastMetering.SerialAddLow', 0, 'FastMetering.SerialAddLow', '600240211', 'Text', 'Serial fast metering AddLow', 0, 1, 0),
    ('FastMetering.SerialRemove', 0, 'FastMetering.SerialRemove', '600240212', 'Text', 'Serial fast metering Remove', 0, 1, 0),
    ('FastMetering.SerialRemoveHigh', 0, 'FastMetering.SerialRemoveHigh', '600240213', 'Text', 'Serial fast metering RemoveHigh', 0, 1, 0),
    ('FastMetering.SerialRemoveMed', 0, 'FastMetering.SerialRemoveMed', '600240214', 'Text', 'Serial fast metering RemoveMed', 0, 1, 0),
    ('FastMetering.SerialRemoveLow', 0, 'FastMetering.SerialRemoveLow', '600240215', 'Text', 'Serial fast metering RemoveLow', 0, 1, 0),
    ('FastMetering.SerialSetBinaryPointMap', 0, 'FastMetering.SerialSetBinaryPointMap', '600240216', 'Text', 'Serial fast metering SetBinaryPointMap', 0, 1, 0),
    ('FastMetering.SerialClearBinaryPointMap', 0, 'FastMetering.SerialClearBinaryPointMap', '600240217', 'Command', 'Serial fast metering ClearBinaryPointMap', 0, 1, 0);

-- Live settings (program RT settings: the real-time monitor sample time the graphs read).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('RealTimeMonitor.RealTimeMonitorSampleTime_GG', 2, 'RealTimeMonitor.RealTimeMonitorSampleTime_GG', '432100200', 'SampleTime', 'RTM Sample Time', 1, 6, 0),
    ('MeterGenerator_:GenFrequency', 2, 'Metering.Frequency', '300000010', 'MeterFrequency', 'Generator Frequency', 1, 0, 0),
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
    ('OEMPassword', 'OEM'), ('EngineerPassword', 'ENG'), ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54'),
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

-- Thresholds shown in primary units or per unit (AppController.UseSpecialDisplayUnit, UELCustomCurveController).
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ThresholdDisplayModeList', 0, '0', 'Primary'), ('ThresholdDisplayModeList', 1, '1', 'Per Unit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ThresholdDisplayMode', 1, 'ThresholdDisplayMode', '', 'List', 'Threshold Display', 1, 1, 'ThresholdDisplayModeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ThresholdDisplayMode', '0');

-- UEL custom curve (CustomCurve view, UELCustomCurveController): five points of kW (X) and absorbed kvar (Y) for
-- the primary and secondary curves; point 2 at 0,0 selects the internal curve, whose kvar is Y1 (shown in uiKVar). The selection
-- itself is kept in the file as CustomCurve<suffix>.uiCurveSelection.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DecsLimiters.UelPriCurveX1', 2, 'DecsLimiters.UelPriCurveX1', '200040001', 'ReactivePower', 'UEL Pri Curve X1', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveX2', 2, 'DecsLimiters.UelPriCurveX2', '200040002', 'ReactivePower', 'UEL Pri Curve X2', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveX3', 2, 'DecsLimiters.UelPriCurveX3', '200040003', 'ReactivePower', 'UEL Pri Curve X3', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveX4', 2, 'DecsLimiters.UelPriCurveX4', '200040004', 'ReactivePower', 'UEL Pri Curve X4', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveX5', 2, 'DecsLimiters.UelPriCurveX5', '200040005', 'ReactivePower', 'UEL Pri Curve X5', 1, 6, '', 1),
    ('CustomCurve____:uiKVar', 2, 'DecsLimiters.UelPriCurveY1', '200040006', 'ReactivePower', 'UEL Pri Curve Y1', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveY2', 2, 'DecsLimiters.UelPriCurveY2', '200040007', 'ReactivePower', 'UEL Pri Curve Y2', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveY3', 2, 'DecsLimiters.UelPriCurveY3', '200040008', 'ReactivePower', 'UEL Pri Curve Y3', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveY4', 2, 'DecsLimiters.UelPriCurveY4', '200040009', 'ReactivePower', 'UEL Pri Curve Y4', 1, 6, '', 1),
    ('DecsLimiters.UelPriCurveY5', 2, 'DecsLimiters.UelPriCurveY5', '200040010', 'ReactivePower', 'UEL Pri Curve Y5', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveX1', 2, 'DecsLimiters.UelSecCurveX1', '200040011', 'ReactivePower', 'UEL Sec Curve X1', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveX2', 2, 'DecsLimiters.UelSecCurveX2', '200040012', 'ReactivePower', 'UEL Sec Curve X2', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveX3', 2, 'DecsLimiters.UelSecCurveX3', '200040013', 'ReactivePower', 'UEL Sec Curve X3', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveX4', 2, 'DecsLimiters.UelSecCurveX4', '200040014', 'ReactivePower', 'UEL Sec Curve X4', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveX5', 2, 'DecsLimiters.UelSecCurveX5', '200040015', 'ReactivePower', 'UEL Sec Curve X5', 1, 6, '', 1),
    ('CustomCurve____2:uiKVar', 2, 'DecsLimiters.UelSecCurveY1', '200040016', 'ReactivePower', 'UEL Sec Curve Y1', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveY2', 2, 'DecsLimiters.UelSecCurveY2', '200040017', 'ReactivePower', 'UEL Sec Curve Y2', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveY3', 2, 'DecsLimiters.UelSecCurveY3', '200040018', 'ReactivePower', 'UEL Sec Curve Y3', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveY4', 2, 'DecsLimiters.UelSecCurveY4', '200040019', 'ReactivePower', 'UEL Sec Curve Y4', 1, 6, '', 1),
    ('DecsLimiters.UelSecCurveY5', 2, 'DecsLimiters.UelSecCurveY5', '200040020', 'ReactivePower', 'UEL Sec Curve Y5', 1, 6, '', 1),
    ('CustomCurve____:uiCurveSelection', 1, 'CustomCurve.uiCurveSelection', '', 'Text', 'UEL Curve Selection', 1, 1, 'UELCurveTypeList', 0),
    ('CustomCurve____2:uiCurveSelection', 1, 'CustomCurve2.uiCurveSelection', '', 'Text', 'UEL Curve Selection', 1, 1, 'UELCurveTypeList', 0);
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('UELCurveTypeList', 0, 'Custom', 'Custom'), ('UELCurveTypeList', 1, 'Internal', 'Internal');
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsLimiters.UelPriCurveX1', '0'), ('DecsLimiters.UelPriCurveX2', '0'), ('DecsLimiters.UelPriCurveX3', '0'), ('DecsLimiters.UelPriCurveX4', '0'), ('DecsLimiters.UelPriCurveX5', '0'), ('DecsLimiters.UelPriCurveY1', '50'), ('DecsLimiters.UelPriCurveY2', '0'), ('DecsLimiters.UelPriCurveY3', '0'), ('DecsLimiters.UelPriCurveY4', '0'), ('DecsLimiters.UelPriCurveY5', '0'), ('DecsLimiters.UelSecCurveX1', '0'), ('DecsLimiters.UelSecCurveX2', '25'), ('DecsLimiters.UelSecCurveX3', '50'), ('DecsLimiters.UelSecCurveX4', '75'), ('DecsLimiters.UelSecCurveX5', '100'), ('DecsLimiters.UelSecCurveY1', '40'), ('DecsLimiters.UelSecCurveY2', '38'), ('DecsLimiters.UelSecCurveY3', '33'), ('DecsLimiters.UelSecCurveY4', '25'), ('DecsLimiters.UelSecCurveY5', '15'),
    ('CustomCurve.uiCurveSelection', 'Internal'), ('CustomCurve2.uiCurveSelection', 'Custom');

INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1, 'ALARMREPORT_ALARMOUTPUT', 'Alarmreport Alarmoutput', 'ALARMREPORT'),
    (10, 'CONTACTINPUTS_INPUT1', 'Contactinputs Input1', 'CONTACTINPUTS'),
    (11, 'CONTACTINPUTS_INPUT2', 'Contactinputs Input2', 'CONTACTINPUTS'),
    (12, 'CONTACTINPUTS_INPUT3', 'Contactinputs Input3', 'CONTACTINPUTS'),
    (13, 'CONTACTINPUTS_INPUT4', 'Contactinputs Input4', 'CONTACTINPUTS'),
    (14, 'CONTACTINPUTS_INPUT5', 'Contactinputs Input5', 'CONTACTINPUTS'),
    (15, 'CONTACTINPUTS_INPUT6', 'Contactinputs Input6', 'CONTACTINPUTS'),
    (16, 'CONTACTINPUTS_INPUT7', 'Contactinputs Input7', 'CONTACTINPUTS'),
    (17, 'CONTACTINPUTS_INPUT8', 'Contactinputs Input8', 'CONTACTINPUTS'),
    (18, 'CONTACTOUTPUTS_BREAKERSHUNTTRIPOUTPUT', 'Breaker Shunt Trip', 'CONTACTOUTPUTS'),
    (19, 'CONTACTOUTPUTS_OUTPUT1', '**OutputLabels.Output1**', 'CONTACTOUTPUTS'),
    (20, 'CONTACTOUTPUTS_OUTPUT2', '**OutputLabels.Output2**', 'CONTACTOUTPUTS'),
    (21, 'CONTACTOUTPUTS_WATCHDOGOUTPUT', 'Watchdog', 'CONTACTOUTPUTS'),
    (22, 'DECSCONTROL_DECS_AUTO_MODE_ENABLE', 'Decscontrol Decs Auto Mode Enable', 'DECSCONTROL'),
    (23, 'DECSCONTROL_DECS_FCR_CONTROLLER_ACTIVE', 'Decscontrol Decs Fcr Controller Active', 'DECSCONTROL'),
    (24, 'DECSCONTROL_DECS_FVR_CONTROLLER_ACTIVE', 'Decscontrol Decs Fvr Controller Active', 'DECSCONTROL'),
    (25, 'DECSCONTROL_DECS_MANUAL_AUTO', 'Decscontrol Decs Manual Auto', 'DECSCONTROL'),
    (26, 'DECSCONTROL_DECS_MANUAL_MODE_ENABLE', 'Decscontrol Decs Manual Mode Enable', 'DECSCONTROL'),
    (27, 'DECSCONTROL_DECS_NULL_BALANCE', 'Decscontrol Decs Null Balance', 'DECSCONTROL'),
    (28, 'DECSCONTROL_DECS_PF_CONTROLLER_ACTIVE', 'Decscontrol Decs Pf Controller Active', 'DECSCONTROL'),
    (29, 'DECSCONTROL_DECS_PREPOSITION_1_ACTIVE', 'Decscontrol Decs Preposition 1 Active', 'DECSCONTROL'),
    (30, 'DECSCONTROL_DECS_PREPOSITION_2_ACTIVE', 'Decscontrol Decs Preposition 2 Active', 'DECSCONTROL'),
    (31, 'DECSCONTROL_DECS_PREPOSITION_3_ACTIVE', 'Decscontrol Decs Preposition 3 Active', 'DECSCONTROL'),
    (32, 'DECSCONTROL_DECS_START_STOP', 'Decscontrol Decs Start Stop', 'DECSCONTROL'),
    (33, 'DECSCONTROL_DECS_VAR_CONTROLLER_ACTIVE', 'Decscontrol Decs Var Controller Active', 'DECSCONTROL'),
    (34, 'DECSPSSMETER_DECS_PSS_ACTIVE', 'Decspssmeter Decs Pss Active', 'DECSPSSMETER'),
    (35, 'DECSREGULATORMETER_DECS_EXTERNAL_TRACKING_ACTIVE', 'Decsregulatormeter Decs External Tracking Active', 'DECSREGULATORMETER'),
    (36, 'DECSREGULATORMETER_DECS_INTERNAL_TRACKING_ACTIVE', 'Decsregulatormeter Decs Internal Tracking Active', 'DECSREGULATORMETER'),
    (37, 'DECSREGULATORMETER_SETPOINT_AT_LOWER_LIMIT', 'Setpoint At Lower Limit', 'DECSREGULATORMETER'),
    (38, 'DECSREGULATORMETER_SETPOINT_AT_UPPER_LIMIT', 'Setpoint At Upper Limit', 'DECSREGULATORMETER'),
    (39, 'VIRTUALSWITCH_VIRTUALSWITCH1', 'Virtualswitch Virtualswitch1', 'VIRTUALSWITCH'),
    (40, 'VIRTUALSWITCH_VIRTUALSWITCH2', 'Virtualswitch Virtualswitch2', 'VIRTUALSWITCH'),
    (41, 'VIRTUALSWITCH_VIRTUALSWITCH3', 'Virtualswitch Virtualswitch3', 'VIRTUALSWITCH'),
    (42, 'VIRTUALSWITCH_VIRTUALSWITCH4', 'Virtualswitch Virtualswitch4', 'VIRTUALSWITCH'),
    (43, 'VIRTUALSWITCH_VIRTUALSWITCH5', 'Virtualswitch Virtualswitch5', 'VIRTUALSWITCH'),
    (44, 'VIRTUALSWITCH_VIRTUALSWITCH6', 'Virtualswitch Virtualswitch6', 'VIRTUALSWITCH');

-- Alarm list (Domain.InitializeAlarmRules, BaslerIXSATROMainLibrary GridSettingsRules): one row a binary point, its Report column kept in
-- the file as DynamicAlarms.<Name> and exchanged with the device through the queue keys (BPI, then state).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BPI', 'BPI', 'UINT16', '0', '65535', '1', 'None', '');
INSERT INTO AlarmSettings (NodeAddress, Name, BinaryPoint) VALUES
    ('1', 'ConfigProt1Trip', 64), ('2', 'ConfigProt2Trip', 72), ('3', 'Watchdog', 21);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DynamicAlarms.Bpi', 0, 'DynamicAlarms.Bpi', '600290002', 'BPI', 'Alarm Binary Point', 1, 6, '', 0),
    ('DynamicAlarms.State', 0, 'DynamicAlarms.State', '600290000', 'OnOff', 'Alarm Report', 1, 6, '', 0),
    ('DynamicAlarms.QueueBpi', 0, 'DynamicAlarms.QueueBpi', '600290005', 'BPI', 'Alarm Queue Binary Point', 1, 6, '', 0),
    ('DynamicAlarms.QueueState', 0, 'DynamicAlarms.QueueState', '600290006', 'OnOff', 'Alarm Queue Report', 1, 6, '', 0),
    ('DynamicAlarms.ConfigProt1Trip', 1, 'DynamicAlarms.ConfigProt1Trip', '', 'Text', 'Configurable Protection 1 Alarm', 1, 6, '', 1),
    ('DynamicAlarms.ConfigProt2Trip', 1, 'DynamicAlarms.ConfigProt2Trip', '', 'Text', 'Configurable Protection 2 Alarm', 1, 6, '', 1),
    ('DynamicAlarms.Watchdog', 1, 'DynamicAlarms.Watchdog', '', 'Text', 'Watchdog Alarm', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DynamicAlarms.Bpi', '0'), ('DynamicAlarms.State', '0'),
    ('DynamicAlarms.QueueBpi', '0'), ('DynamicAlarms.QueueState', '0'),
    ('DynamicAlarms.ConfigProt1Trip', '1'), ('DynamicAlarms.ConfigProt2Trip', '0'), ('DynamicAlarms.Watchdog', '1');

-- Live metering (generated MeterGenerator and MeterGeneratorPU views, MeterGenerator(PU)Controller): values read
-- from the device through the metering punts, never written. AppMeterController also registers StyleNum,
-- SystemConfig.SystemUnits and DeviceName, so the live collection holds them too.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('PerUnit', 'pu', 'pu');
INSERT INTO Strings (Name, English) VALUES ('pu', 'pu');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Hertz', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Hertz'),
    ('PerUnit', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'PerUnit');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterVoltage', 'MeterVoltage', 'Single', '', '', '', 'Volts', 'Volts'),
    ('MeterCurrent', 'MeterCurrent', 'Single', '', '', '', 'Amps', 'Amps'),
    ('MeterFrequency', 'MeterFrequency', 'Single', '', '', '', 'Hertz', 'Hertz'),
    ('MeterPU', 'MeterPU', 'Single', '', '', '', 'PerUnit', 'PerUnit');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterGenerator_:GenVab', 2, 'GenMetering.Vab', '300000000', 'MeterVoltage', 'Vab', 1, 0, 1),
    ('MeterGenerator_:GenIa', 2, 'GenMetering.Ia', '300000003', 'MeterCurrent', 'Ia', 1, 0, 1),
    ('MeterGeneratorP:GenVabPU', 2, 'GenMetering.VabPU', '300000100', 'MeterPU', 'Vab', 1, 0, 1),
    ('MeterGeneratorP:GenIaPU', 2, 'GenMetering.IaPU', '300000103', 'MeterPU', 'Ia', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenMetering.Vab', '0'), ('GenMetering.Ia', '0'),
    ('GenMetering.VabPU', '0'), ('GenMetering.IaPU', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('GenMetering.Vab', '0'), ('GenMetering.Ia', '0'),
    ('GenMetering.VabPU', '0'), ('GenMetering.IaPU', '0'), ('Metering.Frequency', '0'),
    ('StyleNum', 'DECS-150-5PAUA2B2S'), ('SystemConfig.SystemUnits', '0'), ('DeviceName', 'DECS-150');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterGenerator', '', 3, 1, 1), ('MeterGeneratorPU', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterGenerator', 'Generator Voltage', 'GroupBox', 0, 'Generator Voltage', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.GenVab', 'MeterValue', 1, 'Vab', -1, 'M'),
    ('MeterGenerator', 'Generator Line Current', 'GroupBox', 2, 'Generator Line Current', -1, 'M'),
    ('MeterGenerator', 'Generator Line Current.GenIa', 'MeterValue', 3, 'Ia', -1, 'M'),
    ('MeterGenerator', 'Generator Frequency', 'GroupBox', 4, 'Generator Frequency', -1, 'M'),
    ('MeterGenerator', 'Generator Frequency.GenFrequency', 'MeterValue', 5, 'Frequency', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Voltage', 'GroupBox', 0, 'Generator Voltage', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Voltage.GenVabPU', 'MeterValue', 1, 'Vab', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Line Current', 'GroupBox', 2, 'Generator Line Current', -1, 'M'),
    ('MeterGeneratorPU', 'Generator Line Current.GenIaPU', 'MeterValue', 3, 'Ia', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Generator', '', ''),
    ('1.1', 'Generator Primary', 'MeterGenerator', 'MeterGeneratorController'),
    ('1.2', 'Generator Per Unit', 'MeterGeneratorPU', 'MeterGeneratorPUController');

-- Field overcurrent (generated FieldOCView, FieldOCController): two groups, each definite-time or inverse, and
-- the trip curve of the group the radio buttons pick.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Seconds', 's', 's');
INSERT INTO Strings (Name, English) VALUES ('s', 's');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Seconds', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Seconds');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Delay', 'Delay', 'Single', '0', '300', '0.1', 'Seconds', 'Seconds');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('EnableList', 0, '0', 'Disabled'), ('EnableList', 1, '1', 'Enabled'),
    ('TimingModeList', 0, '0', 'Definite'), ('TimingModeList', 1, '1', 'Inverse');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FieldOCView____:PrimaryMode', 2, 'FieldOC.PrimaryMode', '200060000', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('FieldOCView____:PrimaryPickup', 2, 'FieldOC.PrimaryPickup', '200060001', 'FieldCurrent', 'Primary Pickup', 1, 6, '', 1),
    ('FieldOCView____:PrimaryTimingMode', 2, 'FieldOC.PrimaryTimingMode', '200060002', 'List', 'Primary Timing Mode', 1, 6, 'TimingModeList', 1),
    ('FieldOCView____:PrimaryActDelay', 2, 'FieldOC.PrimaryActDelay', '200060003', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('FieldOCView____:PrimaryTimeDial', 2, 'FieldOC.PrimaryTimeDial', '200060004', 'TimeDial', 'Primary Time Dial', 1, 6, '', 1),
    ('FieldOCView____:SecondaryMode', 2, 'FieldOC.SecondaryMode', '200060010', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('FieldOCView____:SecondaryPickup', 2, 'FieldOC.SecondaryPickup', '200060011', 'FieldCurrent', 'Secondary Pickup', 1, 6, '', 1),
    ('FieldOCView____:SecondaryTimingMode', 2, 'FieldOC.SecondaryTimingMode', '200060012', 'List', 'Secondary Timing Mode', 1, 6, 'TimingModeList', 1),
    ('FieldOCView____:SecondaryActDelay', 2, 'FieldOC.SecondaryActDelay', '200060013', 'Delay', 'Secondary Delay', 1, 6, '', 1),
    ('FieldOCView____:SecondaryTimeDial', 2, 'FieldOC.SecondaryTimeDial', '200060014', 'TimeDial', 'Secondary Time Dial', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('FieldOC.PrimaryMode', '1'), ('FieldOC.PrimaryPickup', '4'), ('FieldOC.PrimaryTimingMode', '1'),
    ('FieldOC.PrimaryActDelay', '10'), ('FieldOC.PrimaryTimeDial', '1'),
    ('FieldOC.SecondaryMode', '1'), ('FieldOC.SecondaryPickup', '4'), ('FieldOC.SecondaryTimingMode', '0'),
    ('FieldOC.SecondaryActDelay', '10'), ('FieldOC.SecondaryTimeDial', '1');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FieldOCView', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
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
    ('FieldOCView', 'CurveZedgraph', 'ZedGraph', 15, '', -1, 'L');

-- AF gains (generated AFGainView, AFGainController): the AVR PID gains of the primary and secondary groups, a
-- gain option choosing one of the controller's 20 presets or Custom (the last item, which unlocks the gains), and
-- the recommended Ka = no-load field voltage / (1.35 x power input voltage).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Gain', 'Gain', 'Single', '0', '1000', '0.001', 'None', 'None'),
    ('InputVoltage', 'InputVoltage', 'Single', '1', '300', '1', 'Volts', 'Volts');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('PIDGainList', 0, '0', 'Gain 1'), ('PIDGainList', 1, '1', 'Gain 2'), ('PIDGainList', 2, '2', 'Gain 3'), ('PIDGainList', 3, '3', 'Gain 4'), ('PIDGainList', 4, '4', 'Gain 5'), ('PIDGainList', 5, '5', 'Gain 6'), ('PIDGainList', 6, '6', 'Gain 7'), ('PIDGainList', 7, '7', 'Gain 8'), ('PIDGainList', 8, '8', 'Gain 9'), ('PIDGainList', 9, '9', 'Gain 10'), ('PIDGainList', 10, '10', 'Gain 11'), ('PIDGainList', 11, '11', 'Gain 12'), ('PIDGainList', 12, '12', 'Gain 13'), ('PIDGainList', 13, '13', 'Gain 14'), ('PIDGainList', 14, '14', 'Gain 15'), ('PIDGainList', 15, '15', 'Gain 16'), ('PIDGainList', 16, '16', 'Gain 17'), ('PIDGainList', 17, '17', 'Gain 18'), ('PIDGainList', 18, '18', 'Gain 19'), ('PIDGainList', 19, '19', 'Gain 20'), ('PIDGainList', 20, '20', 'Custom');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AFGainView_____:PIDPriGain', 2, 'DecsGains.AvrGainOptionPri', '200070000', 'List', 'Primary Gain Option', 1, 6, 'PIDGainList', 1),
    ('AFGainView_____:AVRPriKp', 2, 'DecsGains.AvrKpPri', '200070001', 'Gain', 'AVR Primary Kp', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKi', 2, 'DecsGains.AvrKiPri', '200070002', 'Gain', 'AVR Primary Ki', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKd', 2, 'DecsGains.AvrKdPri', '200070003', 'Gain', 'AVR Primary Kd', 1, 6, '', 1),
    ('AFGainView_____:AVRPriTd', 2, 'DecsGains.AvrTdPri', '200070004', 'Gain', 'AVR Primary Td', 1, 6, '', 1),
    ('AFGainView_____:AVRPriKa', 2, 'DecsGains.AvrKaPri', '200070005', 'Gain', 'AVR Primary Ka', 1, 6, '', 1),
    ('AFGainView_____:AVRPriRecommendedKa', 1, 'DecsGains.AvrRecommendedKaPri', '', 'Gain', 'AVR Primary Recommended Ka', 1, 0, '', 0),
    ('AFGainView_____:PIDSecGain', 2, 'DecsGains.AvrGainOptionSec', '200070006', 'List', 'Secondary Gain Option', 1, 6, 'PIDGainList', 1),
    ('AFGainView_____:AVRSecKp', 2, 'DecsGains.AvrKpSec', '200070007', 'Gain', 'AVR Secondary Kp', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKi', 2, 'DecsGains.AvrKiSec', '200070008', 'Gain', 'AVR Secondary Ki', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKd', 2, 'DecsGains.AvrKdSec', '200070009', 'Gain', 'AVR Secondary Kd', 1, 6, '', 1),
    ('AFGainView_____:AVRSecTd', 2, 'DecsGains.AvrTdSec', '200070010', 'Gain', 'AVR Secondary Td', 1, 6, '', 1),
    ('AFGainView_____:AVRSecKa', 2, 'DecsGains.AvrKaSec', '200070011', 'Gain', 'AVR Secondary Ka', 1, 6, '', 1),
    ('AFGainView_____:AVRSecRecommendedKa', 1, 'DecsGains.AvrRecommendedKaSec', '', 'Gain', 'AVR Secondary Recommended Ka', 1, 0, '', 0),
    ('SystemConfig.PowerInputVoltage', 2, 'SystemConfig.PowerInputVoltage', '500000023', 'InputVoltage', 'Power Input Voltage', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsGains.AvrGainOptionPri', '20'), ('DecsGains.AvrKpPri', '80'), ('DecsGains.AvrKiPri', '20'), ('DecsGains.AvrKdPri', '10'), ('DecsGains.AvrTdPri', '0.01'), ('DecsGains.AvrKaPri', '1'), ('DecsGains.AvrRecommendedKaPri', '0'), ('DecsGains.AvrGainOptionSec', '20'), ('DecsGains.AvrKpSec', '80'), ('DecsGains.AvrKiSec', '20'), ('DecsGains.AvrKdSec', '10'), ('DecsGains.AvrTdSec', '0.01'), ('DecsGains.AvrKaSec', '1'), ('DecsGains.AvrRecommendedKaSec', '0'),
    ('SystemConfig.PowerInputVoltage', '20');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AFGainView', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AFGainView', 'PIDPri', 'GroupBox', 0, 'Primary Gains', -1, 'M'),
    ('AFGainView', 'PIDPri.PIDPriGain', 'ComboBox', 1, 'Gain Option', -1, 'M'),
    ('AFGainView', 'PIDPri.PIDPriCalcButton', 'Button', 2, 'Primary PID Calculator', -1, 'M'),
    ('AFGainView', 'PIDPri.AutoTune', 'Button', 3, 'Auto Tune', -1, 'M'),
    ('AFGainView', 'PIDSec', 'GroupBox', 4, 'Secondary Gains', -1, 'M'),
    ('AFGainView', 'PIDSec.PIDSecGain', 'ComboBox', 5, 'Gain Option', -1, 'M'),
    ('AFGainView', 'PIDSec.PIDSecCalcButton', 'Button', 6, 'Secondary PID Calculator', -1, 'M'),
    ('AFGainView', 'AVRPri', 'GroupBox', 7, 'AVR Primary', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKp', 'NumericTextBox', 8, 'Kp', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKi', 'NumericTextBox', 9, 'Ki', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKd', 'NumericTextBox', 10, 'Kd', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriTd', 'NumericTextBox', 11, 'Td', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriKa', 'NumericTextBox', 12, 'Ka', -1, 'M'),
    ('AFGainView', 'AVRPri.AVRPriRecommendedKa', 'NumericTextBox', 13, 'Recommended Ka', -1, 'M'),
    ('AFGainView', 'AVRSec', 'GroupBox', 14, 'AVR Secondary', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKp', 'NumericTextBox', 15, 'Kp', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKi', 'NumericTextBox', 16, 'Ki', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKd', 'NumericTextBox', 17, 'Kd', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecTd', 'NumericTextBox', 18, 'Td', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecKa', 'NumericTextBox', 19, 'Ka', -1, 'M'),
    ('AFGainView', 'AVRSec.AVRSecRecommendedKa', 'NumericTextBox', 20, 'Recommended Ka', -1, 'M');
-- Each recommended Ka stands in a fourth column, beside its Ka (the group wraps its gains into three columns of two):
-- the controller (AFGainController) aligns its top with its Ka's, which in the Ka's column laid the two over each other.
UPDATE AutoGenControls SET Properties = 'ColumnNumber=4' WHERE ViewName = 'AFGainView' AND ControlName LIKE '%RecommendedKa';

-- Transient boost (generated TransientBoostView, TransientBoostController): its six settings are editable only
-- while it is enabled (a check box's off/on values are the first two of its ListMapping).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('TransientBoostV:TransientEnable', 2, 'TransientBoost.Enable', '200080000', 'OnOff', 'Transient Boost Enable', 1, 6, 'EnableList', 1),
    ('TransientBoostV:TransientBoostClearVoltDly', 2, 'TransientBoost.ClearVoltDly', '200080001', 'Delay', 'Clear Voltage Delay', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostClearVoltThld', 2, 'TransientBoost.ClearVoltThld', '200080002', 'Percent', 'Clear Voltage Threshold', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostFaultCurrent', 2, 'TransientBoost.FaultCurrent', '200080003', 'Percent', 'Fault Current', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostFaultVoltage', 2, 'TransientBoost.FaultVoltage', '200080004', 'Percent', 'Fault Voltage', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostMinDuration', 2, 'TransientBoost.MinDuration', '200080005', 'Delay', 'Minimum Duration', 1, 6, '', 1),
    ('TransientBoostV:TransientBoostVoltSetLevel', 2, 'TransientBoost.VoltSetLevel', '200080006', 'Percent', 'Voltage Setpoint Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('TransientBoost.Enable', '0'), ('TransientBoost.ClearVoltDly', '0.5'), ('TransientBoost.ClearVoltThld', '95'), ('TransientBoost.FaultCurrent', '150'), ('TransientBoost.FaultVoltage', '80'), ('TransientBoost.MinDuration', '0.2'), ('TransientBoost.VoltSetLevel', '110');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('TransientBoostView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('TransientBoostView', 'TransientBoost', 'GroupBox', 0, 'Transient Boost', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientEnable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostClearVoltDly', 'NumericTextBox', 2, 'Clear Voltage Delay', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostClearVoltThld', 'NumericTextBox', 3, 'Clear Voltage Threshold', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostFaultCurrent', 'NumericTextBox', 4, 'Fault Current', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostFaultVoltage', 'NumericTextBox', 5, 'Fault Voltage', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostMinDuration', 'NumericTextBox', 6, 'Minimum Duration', -1, 'M'),
    ('TransientBoostView', 'TransientBoost.TransientBoostVoltSetLevel', 'NumericTextBox', 7, 'Voltage Setpoint Level', -1, 'M');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '3'), ('StyleNumber.StyleNumber', 'DECS-150-5PAUA2B2S'),
    ('AppVersionInfo', ''), ('AppBuildInfo', ''), ('BootVersionInfo', ''), ('AppPartNum', ''), ('ModelNum', ''), ('SerialNum', ''),
    ('RealTimeMonitor.RealTimeMonitorSampleTime_GG', '1'), ('InUsbMode', '0');

-- The default logic picture: the plainest diagram the logic readers load (BaslerIXSATROLogicLibrary2 XMLLogicFileRoutines.Load), zlib-deflated
-- as BaslerUtilities ZipTools.CompressByteArray stores it: <LogicGraph Device="DECS-150 Logic" Version="VER=01" />
-- Its logic version is the one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (3 -> 3).
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 3,
    X'789CB3F1C94FCF4C762F4A2CC85070492DCB4C4EB5557271750ED63534355000CB292984A5161567E6E7D92A85B906D91A182A29E8DB0100EFB9109D');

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
    ('DeviceInfoView', '', 1, 1, 0), ('RatedDataView', '', 1, 2, 0), ('AVRFCRFVRView', '', 1, 2, 0);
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
    ('RatedDataView', 'FieldData.FieldDataCurrentNoLoad', 'NumericTextBox', 11, 'No Load Current', -1, 'M'),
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
    ('AVRFCRFVRView', 'FCRGroup.FCRSettingsMax', 'NumericTextBox', 13, 'Maximum', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1', 'General Settings', '', '', '', 0),
    ('1.1', 'Device Info', 'DeviceInfoView', '', 'DeviceInfoController', 0),
    ('1.2', 'Style Number', 'StyleNumber', '', 'StyleNumberController', 0),
    ('2', 'System Parameters', '', '', '', 0),
    ('2.1', 'Rated Data', 'RatedDataView', '', 'RatedDataController', 0),
    ('3', 'Operating Settings', '', '', '', 0),
    ('3.1', 'AVR/FCR/FVR', 'AVRFCRFVRView', '', 'AVRFCRFVRController', 0),
    ('3.2', 'Takeover', 'TakeoverView', '', 'TakeoverController', 0),
    ('3.3', 'UEL Custom Curve', 'CustomCurve', '', 'UELCustomCurveController', 0),
    ('3.4', 'UEL Custom Curve 2', 'CustomCurve', '2', 'UELCustomCurveController', 0),
    ('3.5', 'AF Gains', 'AFGainView', '', 'AFGainController', 0),
    ('3.6', 'Transient Boost', 'TransientBoostView', '', 'TransientBoostController', 0),
    ('4', 'Protection', '', '', '', 0),
    ('4.1', 'Field Overcurrent', 'FieldOCView', '', 'FieldOCController', 0);

-- Programmable logic: BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (BaslerIXSATROLogicLibrary2 logic designer), its
-- pages, the compiler's limits (BaslerIXSATROLogicLibrary2 LogicConstraints), its gates, and a contact input and output to wire
-- (binary points CONTACTINPUTS_INPUT1 and CONTACTOUTPUTS_OUTPUT1).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('5', 'Programmable Logic', 'LogicView2', '', 'LogicController2', 0);
INSERT INTO LogicViews (ViewIDNumber, ViewName, ViewDescription, ViewType, UserChangeableName, DisplayOrderID) VALUES
    (0, 'Main Logic', 'Main Logic View', '0', 'True', 1), (1, 'Physical Output Logic', 'Physical Output Logic', '1', 'False', 2);
INSERT INTO LogicSetupData (ID, PropertyName, PropertyData) VALUES
    (1, 'FeedbackStartingBPI', '900'), (2, 'LogicCountersAvailable', '0'), (3, 'LogicLatchesAvailable', '4'),
    (4, 'LogicTimersAvailable', '8'), (5, 'MaxFeedbackAllowed', '16'), (6, 'MaxGatesAllowedPerDiagram', '100'),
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
    ('1.1', 'INPUT1', 'Input 1', 'INPUT1', 'INPUT1', 'PhysicalInput', 10, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.1', 'OUTPUT1', 'Output 1', 'OUTPUT1', 'OUTPUT1', 'PhysicalOutput', 19, 'True'),
    ('9', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('OUTPUT1', '0', '1');

-- Ranges the regulation and limiter screens below add.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SignedPercent', 'SignedPercent', 'Single', '-200', '200', '0.1', 'Percent', 'Percent'),
    ('Frequency', 'Frequency', 'Single', '15', '90', '0.1', 'Hertz', 'Hertz'),
    ('Slope', 'Slope', 'Single', '0', '3', '0.01', 'None', 'None'),
    ('ScaleSignal', 'ScaleSignal', 'Single', '-10', '10', '0.01', 'Volts', 'Volts'),
    ('UnitID', 'UnitID', 'Byte', '1', '16', '1', 'None', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('UFModeList', 0, '0', 'Underfrequency'), ('UFModeList', 1, '1', 'Volts per Hertz'),
    ('ScaleSignalList', 0, '0', 'Disabled'), ('ScaleSignalList', 1, '1', 'Voltage'), ('ScaleSignalList', 2, '2', 'Temperature');

-- Var/PF (generated VARPFView, VARPFController): the var setpoints span VAR.Min..VAR.Max percent of the rated kVA,
-- the PF setpoints the bands the lead and lag limits leave (Domain IRegulation); setpoint, minimum, maximum and
-- the PF setpoint and limits are declared with the regulation settings above.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('VARPFView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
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
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('VARPFView______:VARPreposition1Setpoint', 2, 'VAR.Preposition1', '200000019', 'SetpointVar', 'Var Preposition 1', 1, 6, '', 1),
    ('VARPFView______:VARPreposition2Setpoint', 2, 'VAR.Preposition2', '200000021', 'SetpointVar', 'Var Preposition 2', 1, 6, '', 1),
    ('VARPFView______:VARPreposition3Setpoint', 2, 'VAR.Preposition3', '200000055', 'SetpointVar', 'Var Preposition 3', 1, 6, '', 1),
    ('VARPFView______:PFPreposition1Setpoint', 2, 'PF.Preposition1', '200000027', 'PF', 'PF Preposition 1', 1, 6, '', 1),
    ('VARPFView______:PFPreposition2Setpoint', 2, 'PF.Preposition2', '200000029', 'PF', 'PF Preposition 2', 1, 6, '', 1),
    ('VARPFView______:PFPreposition3Setpoint', 2, 'PF.Preposition3', '200000057', 'PF', 'PF Preposition 3', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('VAR.Preposition1', '0'), ('VAR.Preposition2', '0'), ('VAR.Preposition3', '0'),
    ('PF.Preposition1', '1'), ('PF.Preposition2', '1'), ('PF.Preposition3', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.7', 'Var/PF', 'VARPFView', '', 'VARPFController', 0);

-- Auto tracking (generated AutoTrackingView, AutoTrackingController): each tracking's delay and traverse rate
-- are editable only while it is enabled; external tracking follows the style.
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
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AutoTrackingVie:InternalTrackingGroupEnable', 2, 'AutoTracking.InternalEnable', '200110000', 'OnOff', 'Internal Tracking Enable', 1, 6, 'EnableList', 1),
    ('AutoTrackingVie:InternalTrackingGroupDelay', 2, 'AutoTracking.InternalDelay', '200110001', 'Delay', 'Internal Tracking Delay', 1, 6, '', 1),
    ('AutoTrackingVie:InternalTrackingGroupTraverseRate', 2, 'AutoTracking.InternalTraverseRate', '200110002', 'Delay', 'Internal Tracking Traverse Rate', 1, 6, '', 1),
    ('AutoTrackingVie:ExternalTrackingGroupEnable', 2, 'AutoTracking.ExternalEnable', '200110003', 'OnOff', 'External Tracking Enable', 1, 6, 'EnableList', 1),
    ('AutoTrackingVie:ExternalTrackingGroupDelay', 2, 'AutoTracking.ExternalDelay', '200110004', 'Delay', 'External Tracking Delay', 1, 6, '', 1),
    ('AutoTrackingVie:ExternalTrackingGroupTraverseRate', 2, 'AutoTracking.ExternalTraverseRate', '200110005', 'Delay', 'External Tracking Traverse Rate', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AutoTracking.InternalEnable', '0'), ('AutoTracking.InternalDelay', '0.1'), ('AutoTracking.InternalTraverseRate', '20'), ('AutoTracking.ExternalEnable', '0'), ('AutoTracking.ExternalDelay', '0.1'), ('AutoTracking.ExternalTraverseRate', '20');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.8', 'Auto Tracking', 'AutoTrackingView', '', 'AutoTrackingController', 0);

-- Droop, line drop and load sharing (generated LineDropView, LineDropController): droop and line drop exclude each
-- other; the load-share fields follow its Enable.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LineDropView', '', 2, 2, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('LineDropView', 'DroopGroup', 'GroupBox', 0, 'Droop', -1, 'M'),
    ('LineDropView', 'DroopGroup.DroopEnable', 'CheckBox', 1, 'Droop Enable', -1, 'M'),
    ('LineDropView', 'DroopGroup.DroopValue', 'NumericTextBox', 2, 'Droop', -1, 'M'),
    ('LineDropView', 'LineDropGroup', 'GroupBox', 3, 'Line Drop', -1, 'M'),
    ('LineDropView', 'LineDropGroup.LineDropEnable', 'CheckBox', 4, 'Line Drop Enable', -1, 'M'),
    ('LineDropView', 'LineDropGroup.LineDropValue', 'NumericTextBox', 5, 'Line Drop', -1, 'M'),
    ('LineDropView', 'CrossCurrentGroup', 'GroupBox', 6, 'Cross Current', -1, 'M'),
    ('LineDropView', 'CrossCurrentGroup.CrossCurrentValue', 'NumericTextBox', 7, 'Cross Current Gain', -1, 'M'),
    ('LineDropView', 'LoadShareGroup', 'GroupBox', 8, 'Load Share', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Enable', 'CheckBox', 9, 'Enable', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.DroopPercent', 'NumericTextBox', 10, 'Droop Percent', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Gain', 'NumericTextBox', 11, 'Gain', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.ID', 'NumericTextBox', 12, 'ID', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.MismatchDelay', 'NumericTextBox', 13, 'Mismatch Delay', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit1', 'CheckBox', 14, 'Unit 1', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit2', 'CheckBox', 15, 'Unit 2', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit3', 'CheckBox', 16, 'Unit 3', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit4', 'CheckBox', 17, 'Unit 4', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit5', 'CheckBox', 18, 'Unit 5', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit6', 'CheckBox', 19, 'Unit 6', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit7', 'CheckBox', 20, 'Unit 7', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit8', 'CheckBox', 21, 'Unit 8', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit9', 'CheckBox', 22, 'Unit 9', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit10', 'CheckBox', 23, 'Unit 10', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit11', 'CheckBox', 24, 'Unit 11', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit12', 'CheckBox', 25, 'Unit 12', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit13', 'CheckBox', 26, 'Unit 13', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit14', 'CheckBox', 27, 'Unit 14', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit15', 'CheckBox', 28, 'Unit 15', -1, 'M'),
    ('LineDropView', 'LoadShareGroup.Unit16', 'CheckBox', 29, 'Unit 16', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LineDropView___:DroopEnable', 2, 'Droop.Enable', '200120000', 'OnOff', 'Droop Enable', 1, 6, 'EnableList', 1),
    ('LineDropView___:DroopValue', 2, 'Droop.Value', '200120001', 'Percent', 'Droop', 1, 6, '', 1),
    ('LineDropView___:LineDropEnable', 2, 'LineDrop.Enable', '200120002', 'OnOff', 'Line Drop Enable', 1, 6, 'EnableList', 1),
    ('LineDropView___:LineDropValue', 2, 'LineDrop.Value', '200120003', 'Percent', 'Line Drop', 1, 6, '', 1),
    ('LineDropView___:CrossCurrentValue', 2, 'CrossCurrent.Value', '200120004', 'Percent', 'Cross Current Gain', 1, 6, '', 1),
    ('LineDropView___:Enable', 2, 'LoadShare.Enable', '200120005', 'OnOff', 'Load Share Enable', 1, 6, 'EnableList', 1),
    ('LineDropView___:DroopPercent', 2, 'LoadShare.DroopPercent', '200120006', 'Percent', 'Load Share Droop', 1, 6, '', 1),
    ('LineDropView___:Gain', 2, 'LoadShare.Gain', '200120007', 'Gain', 'Load Share Gain', 1, 6, '', 1),
    ('LineDropView___:ID', 2, 'LoadShare.ID', '200120008', 'UnitID', 'Load Share ID', 1, 6, '', 1),
    ('LineDropView___:MismatchDelay', 2, 'LoadShare.MismatchDelay', '200120009', 'Delay', 'Load Share Mismatch Delay', 1, 6, '', 1),
    ('LineDropView___:Unit1', 2, 'LoadShare.Unit1', '200120011', 'OnOff', 'Load Share Unit 1', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit2', 2, 'LoadShare.Unit2', '200120012', 'OnOff', 'Load Share Unit 2', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit3', 2, 'LoadShare.Unit3', '200120013', 'OnOff', 'Load Share Unit 3', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit4', 2, 'LoadShare.Unit4', '200120014', 'OnOff', 'Load Share Unit 4', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit5', 2, 'LoadShare.Unit5', '200120015', 'OnOff', 'Load Share Unit 5', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit6', 2, 'LoadShare.Unit6', '200120016', 'OnOff', 'Load Share Unit 6', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit7', 2, 'LoadShare.Unit7', '200120017', 'OnOff', 'Load Share Unit 7', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit8', 2, 'LoadShare.Unit8', '200120018', 'OnOff', 'Load Share Unit 8', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit9', 2, 'LoadShare.Unit9', '200120019', 'OnOff', 'Load Share Unit 9', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit10', 2, 'LoadShare.Unit10', '200120020', 'OnOff', 'Load Share Unit 10', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit11', 2, 'LoadShare.Unit11', '200120021', 'OnOff', 'Load Share Unit 11', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit12', 2, 'LoadShare.Unit12', '200120022', 'OnOff', 'Load Share Unit 12', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit13', 2, 'LoadShare.Unit13', '200120023', 'OnOff', 'Load Share Unit 13', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit14', 2, 'LoadShare.Unit14', '200120024', 'OnOff', 'Load Share Unit 14', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit15', 2, 'LoadShare.Unit15', '200120025', 'OnOff', 'Load Share Unit 15', 1, 6, 'EnableList', 1),
    ('LineDropView___:Unit16', 2, 'LoadShare.Unit16', '200120026', 'OnOff', 'Load Share Unit 16', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Droop.Enable', '0'), ('Droop.Value', '4'), ('LineDrop.Enable', '0'), ('LineDrop.Value', '5'), ('CrossCurrent.Value', '0'), ('LoadShare.Enable', '0'), ('LoadShare.DroopPercent', '5'), ('LoadShare.Gain', '1'), ('LoadShare.ID', '1'), ('LoadShare.MismatchDelay', '10'), ('LoadShare.Unit1', '0'), ('LoadShare.Unit2', '0'), ('LoadShare.Unit3', '0'), ('LoadShare.Unit4', '0'), ('LoadShare.Unit5', '0'), ('LoadShare.Unit6', '0'), ('LoadShare.Unit7', '0'), ('LoadShare.Unit8', '0'), ('LoadShare.Unit9', '0'), ('LoadShare.Unit10', '0'), ('LoadShare.Unit11', '0'), ('LoadShare.Unit12', '0'), ('LoadShare.Unit13', '0'), ('LoadShare.Unit14', '0'), ('LoadShare.Unit15', '0'), ('LoadShare.Unit16', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.9', 'Line Drop', 'LineDropView', '', 'LineDropController', 0);

-- Over-excitation limiter (generated OELView, OELController): offline and online levels and times of the field current.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('OELView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('OELView', 'Offline', 'GroupBox', 0, 'Offline', -1, 'M'),
    ('OELView', 'Offline.OELPriOffHighLevel', 'NumericTextBox', 1, 'High Level', -1, 'M'),
    ('OELView', 'Offline.OELPriOffHighTime', 'NumericTextBox', 2, 'High Time', -1, 'M'),
    ('OELView', 'Offline.OELPriOffLowLevel', 'NumericTextBox', 3, 'Low Level', -1, 'M'),
    ('OELView', 'Online', 'GroupBox', 4, 'Online', -1, 'M'),
    ('OELView', 'Online.OELPriOnHighLevel', 'NumericTextBox', 5, 'High Level', -1, 'M'),
    ('OELView', 'Online.OELPriOnHighTime', 'NumericTextBox', 6, 'High Time', -1, 'M'),
    ('OELView', 'Online.OELPriOnLowLevel', 'NumericTextBox', 7, 'Low Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('OELView________:OELPriOffHighLevel', 2, 'OEL.PriOffHighLevel', '200010000', 'FieldCurrent', 'OEL Offline High Level', 1, 6, '', 1),
    ('OELView________:OELPriOffHighTime', 2, 'OEL.PriOffHighTime', '200010001', 'Delay', 'OEL Offline High Time', 1, 6, '', 1),
    ('OELView________:OELPriOffLowLevel', 2, 'OEL.PriOffLowLevel', '200010002', 'FieldCurrent', 'OEL Offline Low Level', 1, 6, '', 1),
    ('OELView________:OELPriOnHighLevel', 2, 'OEL.PriOnHighLevel', '200010003', 'FieldCurrent', 'OEL Online High Level', 1, 6, '', 1),
    ('OELView________:OELPriOnHighTime', 2, 'OEL.PriOnHighTime', '200010004', 'Delay', 'OEL Online High Time', 1, 6, '', 1),
    ('OELView________:OELPriOnLowLevel', 2, 'OEL.PriOnLowLevel', '200010005', 'FieldCurrent', 'OEL Online Low Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('OEL.PriOffHighLevel', '4.5'), ('OEL.PriOffHighTime', '10'), ('OEL.PriOffLowLevel', '3.3'), ('OEL.PriOnHighLevel', '4.5'), ('OEL.PriOnHighTime', '10'), ('OEL.PriOnLowLevel', '3.3');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.10', 'OEL', 'OELView', '', 'OELController', 0);

-- Stator current limiter (generated SCLLimiterView, SCLLimiterController): its levels shown in per unit of the
-- generator rated current when ThresholdDisplayMode is Per Unit.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SCLLimiterView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SCLLimiterView', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('SCLLimiterView', 'Primary.PanelPrimaryHighLevel', 'NumericTextBox', 1, 'High Level', -1, 'M'),
    ('SCLLimiterView', 'Primary.PanelPrimaryLowLevel', 'NumericTextBox', 2, 'Low Level', -1, 'M'),
    ('SCLLimiterView', 'Secondary', 'GroupBox', 3, 'Secondary', -1, 'M'),
    ('SCLLimiterView', 'Secondary.PanelSecondaryHighLevel', 'NumericTextBox', 4, 'High Level', -1, 'M'),
    ('SCLLimiterView', 'Secondary.PanelSecondaryLowLevel', 'NumericTextBox', 5, 'Low Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SCLLimiterView_:PanelPrimaryHighLevel', 2, 'SCL.PrimaryHighLevel', '200030000', 'GenCurrent', 'SCL Primary High Level', 1, 6, '', 1),
    ('SCLLimiterView_:PanelPrimaryLowLevel', 2, 'SCL.PrimaryLowLevel', '200030001', 'GenCurrent', 'SCL Primary Low Level', 1, 6, '', 1),
    ('SCLLimiterView_:PanelSecondaryHighLevel', 2, 'SCL.SecondaryHighLevel', '200030002', 'GenCurrent', 'SCL Secondary High Level', 1, 6, '', 1),
    ('SCLLimiterView_:PanelSecondaryLowLevel', 2, 'SCL.SecondaryLowLevel', '200030003', 'GenCurrent', 'SCL Secondary Low Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SCL.PrimaryHighLevel', '180'), ('SCL.PrimaryLowLevel', '132'), ('SCL.SecondaryHighLevel', '180'), ('SCL.SecondaryLowLevel', '132');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.11', 'SCL', 'SCLLimiterView', '', 'SCLLimiterController', 0);

-- Underfrequency limiter (generated UFLimiterView, this plug-in's UfLimiterController over BaslerIXSATROScreenLibrary's): the second corner
-- frequency may not exceed the first, the V/Hz high limit not go below the low one; the mode picks the group.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('UFLimiterView', '', 3, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('UFLimiterView', 'ModeGroup', 'GroupBox', 0, 'Mode', -1, 'M'),
    ('UFLimiterView', 'ModeGroup.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('UFLimiterView', 'UFGroup', 'GroupBox', 2, 'Underfrequency', -1, 'M'),
    ('UFLimiterView', 'UFGroup.Corner', 'NumericTextBox', 3, 'Corner Frequency', -1, 'M'),
    ('UFLimiterView', 'UFGroup.Corner2', 'NumericTextBox', 4, 'Corner Frequency 2', -1, 'M'),
    ('UFLimiterView', 'UFGroup.Slope', 'NumericTextBox', 5, 'Slope', -1, 'M'),
    ('UFLimiterView', 'V2HGroup', 'GroupBox', 6, 'Volts per Hertz', -1, 'M'),
    ('UFLimiterView', 'V2HGroup.LowLimiter', 'NumericTextBox', 7, 'Low Limiter', -1, 'M'),
    ('UFLimiterView', 'V2HGroup.HighLimiter', 'NumericTextBox', 8, 'High Limiter', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('UFLimiterView__:Mode', 2, 'UFLimiter.Mode', '200050007', 'List', 'UF Limiter Mode', 1, 6, 'UFModeList', 1),
    ('UFLimiterView__:Corner', 2, 'UFLimiter.Corner', '200050001', 'Frequency', 'UF Corner Frequency', 1, 6, '', 1),
    ('UFLimiterView__:Corner2', 2, 'UFLimiter.Corner2', '200050008', 'Frequency', 'UF Corner Frequency 2', 1, 6, '', 1),
    ('UFLimiterView__:Slope', 2, 'UFLimiter.Slope', '200050003', 'Slope', 'UF Slope', 1, 6, '', 1),
    ('UFLimiterView__:LowLimiter', 2, 'UFLimiter.LowLimiter', '200050030', 'Slope', 'V/Hz Low Limiter', 1, 6, '', 1),
    ('UFLimiterView__:HighLimiter', 2, 'UFLimiter.HighLimiter', '200050031', 'Slope', 'V/Hz High Limiter', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('UFLimiter.Mode', '0'), ('UFLimiter.Corner', '57'), ('UFLimiter.Corner2', '55'), ('UFLimiter.Slope', '1'), ('UFLimiter.LowLimiter', '1'), ('UFLimiter.HighLimiter', '1.1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.12', 'Underfrequency', 'UFLimiterView', '', 'UfLimiterController', 0);

-- Limiter scaling (generated LimiterScalingView, LimiterScalingController): a scaling signal above "Voltage" is a
-- temperature, its points shown in degrees (F or C by the system units).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LimiterScalingView', '', 3, 1, 0);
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
    ('LimiterScalingV:OELScaleEnable', 2, 'LimiterScaling.OELSignal', '200090000', 'List', 'OEL Scaling Signal', 1, 6, 'ScaleSignalList', 1),
    ('LimiterScalingV:SummingPointScalePoint1Signal', 2, 'LimiterScaling.SummingPoint1Signal', '200090001', 'ScaleSignal', 'OEL Summing Point Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SummingPointScalePoint2Signal', 2, 'LimiterScaling.SummingPoint2Signal', '200090002', 'ScaleSignal', 'OEL Summing Point Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SummingPointScalePoint3Signal', 2, 'LimiterScaling.SummingPoint3Signal', '200090003', 'ScaleSignal', 'OEL Summing Point Scaling Point 3 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint1Signal', 2, 'LimiterScaling.Takeover1Signal', '200090004', 'ScaleSignal', 'OEL Takeover Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint2Signal', 2, 'LimiterScaling.Takeover2Signal', '200090005', 'ScaleSignal', 'OEL Takeover Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:TakeoverScalePoint3Signal', 2, 'LimiterScaling.Takeover3Signal', '200090006', 'ScaleSignal', 'OEL Takeover Scaling Point 3 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScaleEnable', 2, 'LimiterScaling.SCLSignal', '200090010', 'List', 'SCL Scaling Signal', 1, 6, 'ScaleSignalList', 1),
    ('LimiterScalingV:SCLScalePoint1Signal', 2, 'LimiterScaling.SCL1Signal', '200090011', 'ScaleSignal', 'SCL Scaling Point 1 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScalePoint2Signal', 2, 'LimiterScaling.SCL2Signal', '200090012', 'ScaleSignal', 'SCL Scaling Point 2 Signal', 1, 6, '', 1),
    ('LimiterScalingV:SCLScalePoint3Signal', 2, 'LimiterScaling.SCL3Signal', '200090013', 'ScaleSignal', 'SCL Scaling Point 3 Signal', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LimiterScaling.OELSignal', '0'), ('LimiterScaling.SummingPoint1Signal', '0'), ('LimiterScaling.SummingPoint2Signal', '5'), ('LimiterScaling.SummingPoint3Signal', '10'), ('LimiterScaling.Takeover1Signal', '0'), ('LimiterScaling.Takeover2Signal', '5'), ('LimiterScaling.Takeover3Signal', '10'), ('LimiterScaling.SCLSignal', '0'), ('LimiterScaling.SCL1Signal', '0'), ('LimiterScaling.SCL2Signal', '5'), ('LimiterScaling.SCL3Signal', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.13', 'Limiter Scaling', 'LimiterScalingView', '', 'LimiterScalingController', 0);

-- OEL summing point (generated SummingPointView, SummingPointController): its levels shown in per unit of the
-- rated field current when ThresholdDisplayMode is Per Unit.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SummingPointView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SummingPointView', 'Offline', 'GroupBox', 0, 'Offline', -1, 'M'),
    ('SummingPointView', 'Offline.PriOffLineHighLevel', 'NumericTextBox', 1, 'High Level', -1, 'M'),
    ('SummingPointView', 'Offline.PriOffLineLowLevel', 'NumericTextBox', 2, 'Low Level', -1, 'M'),
    ('SummingPointView', 'Offline.SecOffLineHighLevel', 'NumericTextBox', 3, 'High Level', -1, 'M'),
    ('SummingPointView', 'Offline.SecOffLineLowLevel', 'NumericTextBox', 4, 'Low Level', -1, 'M'),
    ('SummingPointView', 'Online', 'GroupBox', 5, 'Online', -1, 'M'),
    ('SummingPointView', 'Online.PriOnLineHighLevel', 'NumericTextBox', 6, 'High Level', -1, 'M'),
    ('SummingPointView', 'Online.PriOnLineMediumLevel', 'NumericTextBox', 7, 'Medium Level', -1, 'M'),
    ('SummingPointView', 'Online.PriOnLineLowLevel', 'NumericTextBox', 8, 'Low Level', -1, 'M'),
    ('SummingPointView', 'Online.SecOnLineHighLevel', 'NumericTextBox', 9, 'High Level', -1, 'M'),
    ('SummingPointView', 'Online.SecOnLineMediumLevel', 'NumericTextBox', 10, 'Medium Level', -1, 'M'),
    ('SummingPointView', 'Online.SecOnLineLowLevel', 'NumericTextBox', 11, 'Low Level', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SummingPointVie:PriOffLineHighLevel', 2, 'SummingPoint.PriOffLineHighLevel', '200100000', 'FieldCurrent', 'Summing Point Primary Offline High Level', 1, 6, '', 1),
    ('SummingPointVie:PriOffLineLowLevel', 2, 'SummingPoint.PriOffLineLowLevel', '200100001', 'FieldCurrent', 'Summing Point Primary Offline Low Level', 1, 6, '', 1),
    ('SummingPointVie:SecOffLineHighLevel', 2, 'SummingPoint.SecOffLineHighLevel', '200100002', 'FieldCurrent', 'Summing Point Secondary Offline High Level', 1, 6, '', 1),
    ('SummingPointVie:SecOffLineLowLevel', 2, 'SummingPoint.SecOffLineLowLevel', '200100003', 'FieldCurrent', 'Summing Point Secondary Offline Low Level', 1, 6, '', 1),
    ('SummingPointVie:PriOnLineHighLevel', 2, 'SummingPoint.PriOnLineHighLevel', '200100004', 'FieldCurrent', 'Summing Point Primary Online High Level', 1, 6, '', 1),
    ('SummingPointVie:PriOnLineMediumLevel', 2, 'SummingPoint.PriOnLineMediumLevel', '200100005', 'FieldCurrent', 'Summing Point Primary Online Medium Level', 1, 6, '', 1),
    ('SummingPointVie:PriOnLineLowLevel', 2, 'SummingPoint.PriOnLineLowLevel', '200100006', 'FieldCurrent', 'Summing Point Primary Online Low Level', 1, 6, '', 1),
    ('SummingPointVie:SecOnLineHighLevel', 2, 'SummingPoint.SecOnLineHighLevel', '200100007', 'FieldCurrent', 'Summing Point Secondary Online High Level', 1, 6, '', 1),
    ('SummingPointVie:SecOnLineMediumLevel', 2, 'SummingPoint.SecOnLineMediumLevel', '200100008', 'FieldCurrent', 'Summing Point Secondary Online Medium Level', 1, 6, '', 1),
    ('SummingPointVie:SecOnLineLowLevel', 2, 'SummingPoint.SecOnLineLowLevel', '200100009', 'FieldCurrent', 'Summing Point Secondary Online Low Level', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SummingPoint.PriOffLineHighLevel', '6'), ('SummingPoint.PriOffLineLowLevel', '3.3'), ('SummingPoint.SecOffLineHighLevel', '6'), ('SummingPoint.SecOffLineLowLevel', '3.3'), ('SummingPoint.PriOnLineHighLevel', '6'), ('SummingPoint.PriOnLineMediumLevel', '4.5'), ('SummingPoint.PriOnLineLowLevel', '3.3'), ('SummingPoint.SecOnLineHighLevel', '6'), ('SummingPoint.SecOnLineMediumLevel', '4.5'), ('SummingPoint.SecOnLineLowLevel', '3.3');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES ('3.14', 'Summing Point', 'SummingPointView', '', 'SummingPointController', 0);

-- Control panel (ControlView / ControlViewPU, opened from the metering explorer): its lights follow the device's
-- binary points, read live as one bit field (AllBitsBitmap, hex, bit n = binary point n; BaseController.GetBpiValue).
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Bitmap', 'Bitmap', 'ByteArray', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('AllBitsBitmap', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'All Binary Points', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES
    ('AllBitsBitmap', '0000000000000000000000000000000000000000000000000000000000000000', 1, '0+');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2', 'Control Panel', 'ControlView', 'ControlViewController'),
    ('3', 'Control Panel (Per Unit)', 'ControlViewPU', 'ControlViewPUController');
-- The main window docks the control panel at the right when it opens (MainMDIViewController.CONTROL_VIEW_TREE_ADDR);
-- its CC field '-1' includes no CC, so the explorer leaves it out (TreeItemEnabled) and lists the panel under '2' only.
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, CCField) VALUES
    ('00.09.00', 'Control Panel', 'ControlView', 'ControlViewController', '-1');
-- Its command buttons (BaslerIXSATROMainLibrary BaseController.SendButton): each writes its list value (SelectedListMapping) to its command
-- key (start/stop, manual and PF/var as AppCommonKeys names them), the device then showing it in the binary points the
-- lights read: start/stop, AVR/manual, off/var/PF, preposition 1-3, raise/lower of the active setpoint, virtual
-- switches 1-6 open/close; the setpoints it shows as the device meters them.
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
        ('uiFCRSetpoint', 'FCR.Setpoint', '200000000', 'SetpointCurrent'),
        ('uiVARSetpoint', 'VAR.Setpoint', '200000016', 'SetpointVar'), ('uiPFSetpoint', 'PF.Setpoint', '200000024', 'PF'))
    SELECT View || ':' || Ctl, 2, Name, Key, 'List', (SELECT Description FROM ListMapping l WHERE l.Name = List AND EnumValue = Value)
        || CASE WHEN Name LIKE 'VirtualSwitch%' THEN ' Virtual Switch ' || substr(Name, -1) ELSE '' END, 1, 6, List, Value, 0 FROM v, b
    UNION ALL SELECT 'ControlView____:' || Ctl, 2, Name, Key, Attr, replace(Name, '.', ' '), 1, 0, '', '', 0 FROM sp;
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT DISTINCT SettingName, '0' FROM ObjectDefinitions
    WHERE ObjectID LIKE 'ControlView____:ui%Btn' AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings)
    UNION ALL SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('AVR.Setpoint', 'FCR.Setpoint', 'VAR.Setpoint', 'PF.Setpoint')
        AND SettingName NOT IN (SELECT SettingName FROM DefaultRTSettings);
-- Its Stop reads the self-tune mode and turns a running self-tune off (ControlViewController.ControlClick).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SelfTuningParams.Self_Tune_Mode', 2, 'SelfTuningParams.Self_Tune_Mode', '432100112', 'Command', 'Auto-Tune Mode', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SelfTuningParams.Self_Tune_Mode', '0');

-- Data log setup (generated DataLogConfigView, the plug-in's DataLogConfigController): pre-trigger points of the
-- 600 a record holds, the sample interval a multiple of the 60 Hz (4.166 ms) or 50 Hz (5 ms) base (CUSTOMCOMBODATA,
-- after SystemConfig.NOM_FREQ), the post-trigger points and the durations worked out from them; Disabled disables the
-- rest. The enable key is the one the data log meter and trigger screens read (401600000).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TrigPoints', 'TrigPoints', 'UINT16', '0', '600', '1', 'None', 'None'),
    ('SampleMultiple', 'SampleMultiple', 'UINT16', '1', '2500', '1', 'None', 'None');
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
    ('DataLogConfigVi:PreTrigPoints', 2, 'DataLogSettings.logselectPreTrigPts', '401600001', 'TrigPoints', 'Pre-Trigger Points', 1, 6, '', '', 1),
    ('DataLogConfigVi:SampleInterval', 2, 'DataLogSettings.logselectSampTime', '401600002', 'SampleMultiple', 'Sample Interval', 1, 6, '', 'CUSTOMCOMBODATA-2500', 1),
    ('DataLogConfigVi:PostTrigPoints', 1, 'DataLogSettings.PostTrigPoints', '', 'Text', 'Post-Trigger Points', 1, 0, '', '', 0),
    ('DataLogConfigVi:PreTrigDuration', 1, 'DataLogSettings.PreTrigDuration', '', 'Text', 'Pre-Trigger Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:PostTrigDuration', 1, 'DataLogSettings.PostTrigDuration', '', 'Text', 'Post-Trigger Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:TotalDuration', 1, 'DataLogSettings.TotalDuration', '', 'Text', 'Total Duration', 1, 0, '', '', 0),
    ('DataLogConfigVi:DataLogConfigParamsParam1', 2, 'DataLogSettings.Param1', '401600010', 'List', 'Data Log Parameter 1', 1, 6, 'DataLogParamList', '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DataLogSettings.logEnable', '0'), ('DataLogSettings.logselectPreTrigPts', '200'),
    ('DataLogSettings.logselectSampTime', '1'), ('DataLogSettings.PostTrigPoints', ''), ('DataLogSettings.PreTrigDuration', ''),
    ('DataLogSettings.PostTrigDuration', ''), ('DataLogSettings.TotalDuration', ''), ('DataLogSettings.Param1', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.3', 'Data Log', 'DataLogConfigView', '', 'DataLogConfigController', 0);

-- Data log triggers (generated DataLogLevelTrigView, DataLogLogicTrigView, DataLogModeTrigView; the plug-in's
-- DataLogLevelTrigController, DataLogLogicTrigController, DataLogModeTrigController), as the DECS-250's: every control
-- locked while the data logger (401600000) is disabled; the level triggers on the generator quantities, in one group
-- (this controller words none of them), the logic triggers on the contact inputs and outputs, the mode triggers' combos
-- in DataLogModeTrigGroup. Beside the setup in the tree's text order.
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ModeTrigList', 0, '0', 'Disabled'), ('ModeTrigList', 1, '1', 'Start'), ('ModeTrigList', 2, '2', 'Stop');
WITH q(i, txt) AS (VALUES (19, 'Generator Apparent Power'), (20, 'Generator Average Current'), (21, 'Generator Average Voltage'),
    (22, 'Generator Current Ia'), (23, 'Generator Current Ib'), (24, 'Generator Current Ic'), (25, 'Generator Frequency'),
    (26, 'Generator Power Factor'), (27, 'Generator Reactive Power'), (28, 'Generator Real Power'), (29, 'Generator Voltage Vab'),
    (30, 'Generator Voltage Vbc'), (31, 'Generator Voltage Vca'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'DataLogLevelTri:LevelTrigger' || i || 'Enable', 2, 'DataLogLevelTrig.Enable' || i, CAST(710000100 + i AS TEXT), 'OnOff', txt || ' Level Trigger', 1, 6, 'EnableList', 1 FROM q;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'DataLogLevelTrigView', 'LevelTriggers', 'GroupBox', 0, 'Level Triggers', -1, 'M'
    UNION ALL SELECT 'DataLogLevelTrigView', 'LevelTriggers.' || substr(ObjectID, 17), 'CheckBox', CAST(SettingKey AS INTEGER) - 710000100, Description, -1, 'M'
    FROM ObjectDefinitions WHERE ObjectID LIKE 'DataLogLevelTri:%';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('DataLogModeTrig:DataLogModeTrigAVR', 2, 'DataLogModeTrig.AVR', '710000000', 'List', 'AVR Mode Trigger', 1, 6, 'ModeTrigList', 1),
    ('DataLogModeTrig:DataLogModeTrigFCR', 2, 'DataLogModeTrig.FCR', '710000001', 'List', 'FCR Mode Trigger', 1, 6, 'ModeTrigList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput1', 2, 'DataLogLogicTrig.Input1', '710003101', 'OnOff', 'Logic Trigger Input 1', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput2', 2, 'DataLogLogicTrig.Input2', '710003102', 'OnOff', 'Logic Trigger Input 2', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput3', 2, 'DataLogLogicTrig.Input3', '710003103', 'OnOff', 'Logic Trigger Input 3', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput4', 2, 'DataLogLogicTrig.Input4', '710003104', 'OnOff', 'Logic Trigger Input 4', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput5', 2, 'DataLogLogicTrig.Input5', '710003105', 'OnOff', 'Logic Trigger Input 5', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput6', 2, 'DataLogLogicTrig.Input6', '710003106', 'OnOff', 'Logic Trigger Input 6', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput7', 2, 'DataLogLogicTrig.Input7', '710003107', 'OnOff', 'Logic Trigger Input 7', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicInputsInput8', 2, 'DataLogLogicTrig.Input8', '710003108', 'OnOff', 'Logic Trigger Input 8', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicOutputsOutput1', 2, 'DataLogLogicTrig.Output1', '710003201', 'OnOff', 'Logic Trigger Output 1', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicOutputsOutput2', 2, 'DataLogLogicTrig.Output2', '710003202', 'OnOff', 'Logic Trigger Output 2', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicOutputsWatchdog', 2, 'DataLogLogicTrig.Watchdog', '710003203', 'OnOff', 'Logic Trigger Watchdog', 1, 6, 'EnableList', 1),
    ('DataLogLogicTri:DataLogLogicOutputsBreakerShunt', 2, 'DataLogLogicTrig.BreakerShunt', '710003204', 'OnOff', 'Logic Trigger Breaker Shunt Trip', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, '0' FROM ObjectDefinitions
    WHERE ObjectID LIKE 'DataLogLevelTri:%' OR ObjectID LIKE 'DataLogLogicTri:%' OR ObjectID LIKE 'DataLogModeTrig:%';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('DataLogLevelTrigView', '', 1, 1, 1), ('DataLogLogicTrigView', '', 2, 1, 1), ('DataLogModeTrigView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DataLogLogicTrigView', 'DataLogLogicInputs', 'GroupBox', 100, 'Inputs', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput1', 'CheckBox', 101, 'Input 1', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput2', 'CheckBox', 102, 'Input 2', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput3', 'CheckBox', 103, 'Input 3', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput4', 'CheckBox', 104, 'Input 4', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput5', 'CheckBox', 105, 'Input 5', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput6', 'CheckBox', 106, 'Input 6', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput7', 'CheckBox', 107, 'Input 7', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicInputs.DataLogLogicInputsInput8', 'CheckBox', 108, 'Input 8', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicOutputs', 'GroupBox', 200, 'Outputs', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicOutputs.DataLogLogicOutputsOutput1', 'CheckBox', 201, 'Output 1', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicOutputs.DataLogLogicOutputsOutput2', 'CheckBox', 202, 'Output 2', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicOutputs.DataLogLogicOutputsWatchdog', 'CheckBox', 203, 'Watchdog', -1, 'M'),
    ('DataLogLogicTrigView', 'DataLogLogicOutputs.DataLogLogicOutputsBreakerShunt', 'CheckBox', 204, 'Breaker Shunt Trip', -1, 'M'),
    ('DataLogModeTrigView', 'DataLogModeTrigGroup', 'GroupBox', 0, 'Mode Triggers', -1, 'M'),
    ('DataLogModeTrigView', 'DataLogModeTrigGroup.DataLogModeTrigAVR', 'ComboBox', 1, 'AVR', -1, 'M'),
    ('DataLogModeTrigView', 'DataLogModeTrigGroup.DataLogModeTrigFCR', 'ComboBox', 2, 'FCR', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.31', 'Data Log Level Triggers', 'DataLogLevelTrigView', '', 'DataLogLevelTrigController', 0),
    ('1.32', 'Data Log Logic Triggers', 'DataLogLogicTrigView', '', 'DataLogLogicTrigController', 0),
    ('1.33', 'Data Log Mode Triggers', 'DataLogModeTrigView', '', 'DataLogModeTrigController', 0);

-- Sequence of events (BaslerIXSATROScreenLibrary SOEConfigView, the plug-in's SOEConfigController over BaslerIXSATROScreenLibrary BaseSOEConfigController): the
-- points it may record under their headers (SOEFilterList, names of AllBinaryPoints), checked by the bits of the
-- record mask (bit n = binary point n, the most significant bit of each byte first).
CREATE TABLE SOEFilterList (ID INTEGER NOT NULL PRIMARY KEY, ParentID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO SOEFilterList (ID, ParentID, Name, Description) VALUES
    (1, 0, 'header', 'Configurable Protection'), (2, 1, 'CONFIGPROT1_CONFPROTTHRESH1TRIP', 'Configurable Protection 1 Trip'),
    (3, 1, 'CONFIGPROT2_CONFPROTTHRESH1TRIP', 'Configurable Protection 2 Trip');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('SOEConfigView__:uiSOEPoints', 2, 'SOE.RecordMask', '600320000', 'File', 'Sequence of Events Record Mask', 1, 6, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SOE.RecordMask', '0000000000000000800000000000000000000000000000000000000000000000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.4', 'Sequence of Events', 'SOEConfigView', '', 'SOEConfigController', 0);

-- Power system stabilizer (generated PSSConfigView, PSSControlView and PSSParaView, the plug-in's PSSConfigController,
-- PSSControlController and PSSParaController): the power level settings follow the Enable box; the control screen's
-- button shows the stabilizer's model (PssModel).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('PSSConfigView', '', 1, 1, 0), ('PSSControlView', '', 1, 1, 0), ('PSSParaView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PSSConfigView', 'PowerLevelGroup', 'GroupBox', 0, 'Power Level', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.Enable', 'CheckBox', 1, 'Enable', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.PowerLevelGroupThreshold', 'NumericTextBox', 2, 'Threshold', -1, 'M'),
    ('PSSConfigView', 'PowerLevelGroup.PowerLevelGroupHysteresis', 'NumericTextBox', 3, 'Hysteresis', -1, 'M'),
    ('PSSControlView', 'PSSControl', 'GroupBox', 0, 'Stabilizer', -1, 'M'),
    ('PSSControlView', 'PSSControl.PSSControlEnable', 'CheckBox', 1, 'PSS Enable', -1, 'M'),
    ('PSSControlView', 'PSSControl.PSSControlModel', 'Button', 2, 'PSS Model', -1, 'M'),
    ('PSSParaView', 'Filters', 'GroupBox', 0, 'Phase Compensation', -1, 'M'),
    ('PSSParaView', 'Filters.LeadTime1', 'NumericTextBox', 1, 'Lead Time Constant 1', -1, 'M'),
    ('PSSParaView', 'Filters.LagTime1', 'NumericTextBox', 2, 'Lag Time Constant 1', -1, 'M'),
    ('PSSParaView', 'Filters.StabilizerGain', 'NumericTextBox', 3, 'Stabilizer Gain', -1, 'M');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PSSTime', 'PSSTime', 'Single', '0.001', '6', '0.001', 'Seconds', 'Seconds');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PSSConfigView__:Enable', 2, 'PSS.PowerLevelEnable', '400000000', 'OnOff', 'PSS Power Level Enable', 1, 6, 'EnableList', 1),
    ('PSSConfigView__:PowerLevelGroupThreshold', 2, 'PSS.PowerLevelThreshold', '400000001', 'Percent', 'PSS Power Level Threshold', 1, 6, '', 1),
    ('PSSConfigView__:PowerLevelGroupHysteresis', 2, 'PSS.PowerLevelHysteresis', '400000002', 'Percent', 'PSS Power Level Hysteresis', 1, 6, '', 1),
    ('PSSControlView_:PSSControlEnable', 2, 'PSS.Enable', '400000005', 'OnOff', 'PSS Enable', 1, 6, 'EnableList', 1),
    ('PSSParaView____:LeadTime1', 2, 'PSS.LeadTime1', '400000010', 'PSSTime', 'PSS Lead Time Constant 1', 1, 6, '', 1),
    ('PSSParaView____:LagTime1', 2, 'PSS.LagTime1', '400000011', 'PSSTime', 'PSS Lag Time Constant 1', 1, 6, '', 1),
    ('PSSParaView____:StabilizerGain', 2, 'PSS.StabilizerGain', '400000012', 'Gain', 'PSS Stabilizer Gain', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PSS.PowerLevelEnable', '0'), ('PSS.PowerLevelThreshold', '50'),
    ('PSS.PowerLevelHysteresis', '5'), ('PSS.Enable', '0'), ('PSS.LeadTime1', '1'), ('PSS.LagTime1', '0.1'), ('PSS.StabilizerGain', '5');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.15', 'PSS Configuration', 'PSSConfigView', '', 'PSSConfigController', 0),
    ('3.16', 'PSS Control', 'PSSControlView', '', 'PSSControlController', 0),
    ('3.17', 'PSS Parameters', 'PSSParaView', '', 'PSSParaController', 0);

-- PSS output limiter (generated PSSOutputView, the plug-in's PSSOutputController, with the PSS parameters' style
-- check), as the DECS-250's; beside the PSS screens in the tree's text order.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('PSSOutputView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('PSSOutputView', 'PSSOutputLimit', 'GroupBox', 0, 'Output Limiter', -1, 'M'),
    ('PSSOutputView', 'PSSOutputLimit.PSSOutputLimitUpper', 'NumericTextBox', 1, 'Upper Limit', -1, 'M'),
    ('PSSOutputView', 'PSSOutputLimit.PSSOutputLimitLower', 'NumericTextBox', 2, 'Lower Limit', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('PSSOutputView__:PSSOutputLimitUpper', 2, 'PSSOutput.LimitUpper', '710000810', 'Percent', 'PSS Output Upper Limit', 1, 6, '', 1),
    ('PSSOutputView__:PSSOutputLimitLower', 2, 'PSSOutput.LimitLower', '710000811', 'Percent', 'PSS Output Lower Limit', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PSSOutput.LimitUpper', '10'), ('PSSOutput.LimitLower', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.171', 'PSS Output Limiter', 'PSSOutputView', '', 'PSSOutputController', 0);

-- Sync check (25) (generated _25View, the plug-in's _25Controller; BaslerIXSATROScreenLibrary's over I25App._25EnableList is not used):
-- Mode Disabled disables the other settings of its group (AppController.ModeChanged).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SlipFreq', 'SlipFreq', 'Single', '0.01', '0.5', '0.01', 'Hertz', 'Hertz'),
    ('Angle', 'Angle', 'Single', '1', '99', '0.1', 'None', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_25View', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_25View', 'Sync', 'GroupBox', 0, 'Sync Check (25)', -1, 'M'),
    ('_25View', 'Sync.Mode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_25View', 'Sync.SlipFrequency', 'NumericTextBox', 2, 'Slip Frequency', -1, 'M'),
    ('_25View', 'Sync.VoltageDiff', 'NumericTextBox', 3, 'Voltage Difference (%)', -1, 'M'),
    ('_25View', 'Sync.PhaseAngle', 'NumericTextBox', 4, 'Phase Angle (deg)', -1, 'M'),
    ('_25View', 'Sync.GenV>BusV', 'CheckBox', 5, 'Gen Voltage > Bus Voltage', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_25View________:Mode', 2, 'Prot25.Mode', '201250000', 'List', '25 Mode', 1, 6, 'EnableList', 1),
    ('_25View________:SlipFrequency', 2, 'Prot25.SlipFrequency', '201250001', 'SlipFreq', '25 Slip Frequency', 1, 6, '', 1),
    ('_25View________:VoltageDiff', 2, 'Prot25.VoltageDiff', '201250002', 'Percent', '25 Voltage Difference', 1, 6, '', 1),
    ('_25View________:PhaseAngle', 2, 'Prot25.PhaseAngle', '201250003', 'Angle', '25 Phase Angle', 1, 6, '', 1),
    ('_25View________:GenV>BusV', 2, 'Prot25.GenVoltAboveBus', '201250004', 'OnOff', '25 Voltage Above Bus', 1, 6, 'EnableList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Prot25.Mode', '0'), ('Prot25.SlipFrequency', '0.2'),
    ('Prot25.VoltageDiff', '10'), ('Prot25.PhaseAngle', '10'), ('Prot25.GenVoltAboveBus', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.2', 'Sync Check (25)', '_25View', '', '_25Controller', 0);

-- Modbus (generated ModbusView, the plug-in's ModbusController): the unit's address on the RS-485 port, its baud
-- rate, parity and response delay.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Milliseconds', 'ms', 'ms');
INSERT INTO Strings (Name, English) VALUES ('ms', 'ms');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Milliseconds', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Milliseconds');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ModbusAddress', 'ModbusAddress', 'Byte', '1', '247', '1', 'None', 'None'),
    ('ModbusDelay', 'ModbusDelay', 'UINT16', '0', '200', '10', 'Milliseconds', 'Milliseconds');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ModbusBaudList', 0, '0', '9600'), ('ModbusBaudList', 1, '1', '19200'), ('ModbusBaudList', 2, '2', '38400'),
    ('ModbusParityList', 0, '0', 'None'), ('ModbusParityList', 1, '1', 'Odd'), ('ModbusParityList', 2, '2', 'Even');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ModbusView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('ModbusView', 'ModbusGroup', 'GroupBox', 0, 'Modbus', -1, 'M'),
    ('ModbusView', 'ModbusGroup.ModbusAddress', 'NumericTextBox', 1, 'Address', -1, 'M'),
    ('ModbusView', 'ModbusGroup.ModbusBaud', 'ComboBox', 2, 'Baud Rate', -1, 'M'),
    ('ModbusView', 'ModbusGroup.ModbusParity', 'ComboBox', 3, 'Parity', -1, 'M'),
    ('ModbusView', 'ModbusGroup.ModbusDelay', 'NumericTextBox', 4, 'Response Delay', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ModbusView_____:ModbusAddress', 2, 'Modbus.Address', '600510000', 'ModbusAddress', 'Modbus Address', 1, 6, '', 1),
    ('ModbusView_____:ModbusBaud', 2, 'Modbus.Baud', '600510001', 'List', 'Modbus Baud Rate', 1, 6, 'ModbusBaudList', 1),
    ('ModbusView_____:ModbusParity', 2, 'Modbus.Parity', '600510002', 'List', 'Modbus Parity', 1, 6, 'ModbusParityList', 1),
    ('ModbusView_____:ModbusDelay', 2, 'Modbus.Delay', '600510003', 'ModbusDelay', 'Modbus Response Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Modbus.Address', '1'), ('Modbus.Baud', '0'), ('Modbus.Parity', '0'), ('Modbus.Delay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.5', 'Modbus', 'ModbusView', '', 'ModbusController', 0);

-- PSS and synchronizer metering (generated MeterPSS and MeterSync, the plug-in's MeterPSSController and
-- MeterSyncController): the stabilizer's state from its binary point (DECSPSSMETER_DECS_PSS_ACTIVE) and output, and
-- the slip, voltage and angle differences between generator and bus.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterPercent', 'MeterPercent', 'Single', '', '', '', 'Percent', 'Percent'),
    ('MeterAngle', 'MeterAngle', 'Single', '', '', '', 'None', 'None');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterPSS', '', 1, 1, 0), ('MeterSync', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterPSS', 'PSS', 'GroupBox', 0, 'Power System Stabilizer', -1, 'M'),
    ('MeterPSS', 'PSS.ActiveStatus', 'MeterValue', 1, 'Status', -1, 'M'),
    ('MeterPSS', 'PSS.PSSOutput', 'MeterValue', 2, 'Output', -1, 'M'),
    ('MeterSync', 'Sync', 'GroupBox', 0, 'Synchronizer', -1, 'M'),
    ('MeterSync', 'Sync.SlipFrequency', 'MeterValue', 1, 'Slip Frequency', -1, 'M'),
    ('MeterSync', 'Sync.VoltageDiff', 'MeterValue', 2, 'Voltage Difference', -1, 'M'),
    ('MeterSync', 'Sync.AngleDiff', 'MeterValue', 3, 'Slip Angle', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterPSS_______:PSSOutput', 2, 'PSSMetering.Output', '300000200', 'MeterPercent', 'PSS Output', 1, 0, 1),
    ('MeterSync______:SlipFrequency', 2, 'SyncMetering.SlipFrequency', '300000300', 'MeterFrequency', 'Slip Frequency', 1, 0, 1),
    ('MeterSync______:VoltageDiff', 2, 'SyncMetering.VoltageDiff', '300000301', 'MeterPercent', 'Voltage Difference', 1, 0, 1),
    ('MeterSync______:AngleDiff', 2, 'SyncMetering.AngleDiff', '300000302', 'MeterAngle', 'Slip Angle', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PSSMetering.Output', '0'), ('SyncMetering.SlipFrequency', '0'),
    ('SyncMetering.VoltageDiff', '0'), ('SyncMetering.AngleDiff', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('4', 'PSS', 'MeterPSS', 'MeterPSSController'),
    ('5', 'Synchronizer', 'MeterSync', 'MeterSyncController');

-- Data log metering (BaslerIXSATROScreenLibrary MeterDataLogView, the plug-in's MeterDataLogController): the summary report read from the
-- device (401800005, a blank line between the summary and the record table), the record chosen (401800000), the
-- commands (reset, trigger, stop, new-log counter, COMTRADE format) and the chosen record's files (COMTRADE .cfg/.dat,
-- ASCII log); opening it writes the user-interface language to the device (600191303).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RecordNumber', 'RecordNumber', 'UINT16', '0', '65535', '1', 'None', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('DeviceLanguageList', 0, '0', 'English'), ('DeviceLanguageList', 1, '1', 'Spanish'), ('DeviceLanguageList', 2, '2', 'German'),
    ('DeviceLanguageList', 3, '3', 'Russian'), ('DeviceLanguageList', 4, '4', 'Chinese');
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
    ('DataLog.AsciiRecord', 0, 'DataLog.AsciiRecord', '401800010', 'File', 'Data Log ASCII Record', 1, 0, '', 0),
    ('DeviceLanguage', 2, 'DeviceLanguage', '600191303', 'List', 'Device Language', 1, 1, 'DeviceLanguageList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DeviceLanguage', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('6', 'Data Log', 'MeterDataLogView', 'MeterDataLogController');

-- FCR gains (generated FCRGainView, the plug-in's FCRGainController): the field current regulator's PID gains, and
-- beside its Ka the recommended Ka = no-load field voltage / (1.35 x power input voltage).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FCRGainView____:FCRKp', 2, 'DecsGains.FcrKp', '200070020', 'Gain', 'FCR Kp', 1, 6, '', 1),
    ('FCRGainView____:FCRKi', 2, 'DecsGains.FcrKi', '200070021', 'Gain', 'FCR Ki', 1, 6, '', 1),
    ('FCRGainView____:FCRKd', 2, 'DecsGains.FcrKd', '200070022', 'Gain', 'FCR Kd', 1, 6, '', 1),
    ('FCRGainView____:FCRTd', 2, 'DecsGains.FcrTd', '200070023', 'Gain', 'FCR Td', 1, 6, '', 1),
    ('FCRGainView____:FCRKa', 2, 'DecsGains.FcrKa', '200070024', 'Gain', 'FCR Ka', 1, 6, '', 1),
    ('FCRGainView____:FCRRecommendedKa', 1, 'DecsGains.FcrRecommendedKa', '', 'Gain', 'FCR Recommended Ka', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsGains.FcrKp', '25'), ('DecsGains.FcrKi', '15'),
    ('DecsGains.FcrKd', '0'), ('DecsGains.FcrTd', '0'), ('DecsGains.FcrKa', '1'), ('DecsGains.FcrRecommendedKa', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FCRGainView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FCRGainView', 'FCR', 'GroupBox', 0, 'FCR Gains', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKp', 'NumericTextBox', 1, 'Kp', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKi', 'NumericTextBox', 2, 'Ki', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKd', 'NumericTextBox', 3, 'Kd', -1, 'M'),
    ('FCRGainView', 'FCR.FCRTd', 'NumericTextBox', 4, 'Td', -1, 'M'),
    ('FCRGainView', 'FCR.FCRKa', 'NumericTextBox', 5, 'Ka', -1, 'M'),
    ('FCRGainView', 'FCR.FCRRecommendedKa', 'NumericTextBox', 6, 'Recommended Ka', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.18', 'FCR Gains', 'FCRGainView', '', 'FCRGainController', 0);

-- Field overvoltage (generated FieldOVView, the plug-in's FieldOVController): two groups of mode, pickup and delay;
-- a group's Disabled mode disables its other settings (AppController.ModeChanged).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('FieldOVView____:PrimaryMode', 2, 'FieldOV.PrimaryMode', '200060030', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('FieldOVView____:PrimaryPickup', 2, 'FieldOV.PrimaryPickup', '200060031', 'FieldVoltage', 'Primary Pickup', 1, 6, '', 1),
    ('FieldOVView____:PrimaryActDelay', 2, 'FieldOV.PrimaryActDelay', '200060032', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('FieldOVView____:SecondaryMode', 2, 'FieldOV.SecondaryMode', '200060040', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('FieldOVView____:SecondaryPickup', 2, 'FieldOV.SecondaryPickup', '200060041', 'FieldVoltage', 'Secondary Pickup', 1, 6, '', 1),
    ('FieldOVView____:SecondaryActDelay', 2, 'FieldOV.SecondaryActDelay', '200060042', 'Delay', 'Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('FieldOV.PrimaryMode', '1'), ('FieldOV.PrimaryPickup', '50'), ('FieldOV.PrimaryActDelay', '10'),
    ('FieldOV.SecondaryMode', '0'), ('FieldOV.SecondaryPickup', '50'), ('FieldOV.SecondaryActDelay', '10');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('FieldOVView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('FieldOVView', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('FieldOVView', 'Primary.PrimaryActDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('FieldOVView', 'Secondary', 'GroupBox', 4, 'Secondary', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('FieldOVView', 'Secondary.SecondaryActDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.3', 'Field Overvoltage', 'FieldOVView', '', 'FieldOVController', 0);

-- Summary metering (generated MeterSummary, the plug-in's MeterSummaryController): On/Off of external and internal
-- tracking, null balance and the stabilizer, each from its binary point.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterSummary', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSummary', 'Summary', 'GroupBox', 0, 'Status', -1, 'M'),
    ('MeterSummary', 'Summary.ExternalTrackStatus', 'MeterValue', 1, 'External Tracking', -1, 'M'),
    ('MeterSummary', 'Summary.InternalTrackStatus', 'MeterValue', 2, 'Internal Tracking', -1, 'M'),
    ('MeterSummary', 'Summary.NullBalanceStatus', 'MeterValue', 3, 'Null Balance', -1, 'M'),
    ('MeterSummary', 'Summary.PSSActiveStatus', 'MeterValue', 4, 'PSS Active', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7', 'Summary', 'MeterSummary', 'MeterSummaryController');

-- Voltage and frequency protection (generated _27View/_59View/_81View, the plug-in's _27Controller/_59Controller/
-- _81Controller): two groups of mode, pickup and delay; a group's Disabled mode disables its other settings.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_27View________:PrimaryMode', 2, 'Undervoltage.PrimaryMode', '200060050', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('_27View________:PrimaryPickup', 2, 'Undervoltage.PrimaryPickup', '200060051', 'GenVoltage', 'Primary Pickup', 1, 6, '', 1),
    ('_27View________:PrimaryActDelay', 2, 'Undervoltage.PrimaryActDelay', '200060052', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('_27View________:SecondaryMode', 2, 'Undervoltage.SecondaryMode', '200060055', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('_27View________:SecondaryPickup', 2, 'Undervoltage.SecondaryPickup', '200060056', 'GenVoltage', 'Secondary Pickup', 1, 6, '', 1),
    ('_27View________:SecondaryActDelay', 2, 'Undervoltage.SecondaryActDelay', '200060057', 'Delay', 'Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Undervoltage.PrimaryMode', '1'), ('Undervoltage.PrimaryPickup', '100'), ('Undervoltage.PrimaryActDelay', '10'), ('Undervoltage.SecondaryMode', '0'), ('Undervoltage.SecondaryPickup', '90'), ('Undervoltage.SecondaryActDelay', '10');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_27View', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_27View', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('_27View', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_27View', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_27View', 'Primary.PrimaryActDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_27View', 'Secondary', 'GroupBox', 4, 'Secondary', -1, 'M'),
    ('_27View', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_27View', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_27View', 'Secondary.SecondaryActDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.4', 'Undervoltage (27)', '_27View', '', '_27Controller', 0);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_59View________:PrimaryMode', 2, 'Overvoltage.PrimaryMode', '200060060', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('_59View________:PrimaryPickup', 2, 'Overvoltage.PrimaryPickup', '200060061', 'GenVoltage', 'Primary Pickup', 1, 6, '', 1),
    ('_59View________:PrimaryActDelay', 2, 'Overvoltage.PrimaryActDelay', '200060062', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('_59View________:SecondaryMode', 2, 'Overvoltage.SecondaryMode', '200060065', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('_59View________:SecondaryPickup', 2, 'Overvoltage.SecondaryPickup', '200060066', 'GenVoltage', 'Secondary Pickup', 1, 6, '', 1),
    ('_59View________:SecondaryActDelay', 2, 'Overvoltage.SecondaryActDelay', '200060067', 'Delay', 'Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Overvoltage.PrimaryMode', '1'), ('Overvoltage.PrimaryPickup', '140'), ('Overvoltage.PrimaryActDelay', '10'), ('Overvoltage.SecondaryMode', '0'), ('Overvoltage.SecondaryPickup', '130'), ('Overvoltage.SecondaryActDelay', '10');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_59View', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_59View', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('_59View', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_59View', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_59View', 'Primary.PrimaryActDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_59View', 'Secondary', 'GroupBox', 4, 'Secondary', -1, 'M'),
    ('_59View', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_59View', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_59View', 'Secondary.SecondaryActDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.5', 'Overvoltage (59)', '_59View', '', '_59Controller', 0);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_81View________:PrimaryMode', 2, 'Frequency81.PrimaryMode', '200060070', 'List', 'Primary Mode', 1, 6, 'EnableList', 1),
    ('_81View________:PrimaryPickup', 2, 'Frequency81.PrimaryPickup', '200060071', 'Frequency', 'Primary Pickup', 1, 6, '', 1),
    ('_81View________:PrimaryActDelay', 2, 'Frequency81.PrimaryActDelay', '200060072', 'Delay', 'Primary Delay', 1, 6, '', 1),
    ('_81View________:SecondaryMode', 2, 'Frequency81.SecondaryMode', '200060075', 'List', 'Secondary Mode', 1, 6, 'EnableList', 1),
    ('_81View________:SecondaryPickup', 2, 'Frequency81.SecondaryPickup', '200060076', 'Frequency', 'Secondary Pickup', 1, 6, '', 1),
    ('_81View________:SecondaryActDelay', 2, 'Frequency81.SecondaryActDelay', '200060077', 'Delay', 'Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Frequency81.PrimaryMode', '1'), ('Frequency81.PrimaryPickup', '57'), ('Frequency81.PrimaryActDelay', '10'), ('Frequency81.SecondaryMode', '0'), ('Frequency81.SecondaryPickup', '58'), ('Frequency81.SecondaryActDelay', '10');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_81View', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_81View', 'Primary', 'GroupBox', 0, 'Primary', -1, 'M'),
    ('_81View', 'Primary.PrimaryMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_81View', 'Primary.PrimaryPickup', 'NumericTextBox', 2, 'Pickup', -1, 'M'),
    ('_81View', 'Primary.PrimaryActDelay', 'NumericTextBox', 3, 'Time Delay', -1, 'M'),
    ('_81View', 'Secondary', 'GroupBox', 4, 'Secondary', -1, 'M'),
    ('_81View', 'Secondary.SecondaryMode', 'ComboBox', 5, 'Mode', -1, 'M'),
    ('_81View', 'Secondary.SecondaryPickup', 'NumericTextBox', 6, 'Pickup', -1, 'M'),
    ('_81View', 'Secondary.SecondaryActDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.6', 'Frequency (81)', '_81View', '', '_81Controller', 0);

-- Configurable protection (generated ConfigProtectionView per element, the plug-in's ConfigProtectionController):
-- a setup parameter (ConfigProtN.ParamSelection) and four thresholds.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ConfigProtThreshold', 'ConfigProtThreshold', 'Single', '-99999', '99999', '0.01', 'None', 'None');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('ConfigProtParamList', 0, '0', 'Gen Vab'), ('ConfigProtParamList', 1, '1', 'Gen Vbc'), ('ConfigProtParamList', 2, '2', 'Gen Vca'), ('ConfigProtParamList', 3, '3', 'Gen Vavg'), ('ConfigProtParamList', 4, '4', 'Bus Hz'), ('ConfigProtParamList', 5, '8', 'Gen Hz'), ('ConfigProtParamList', 6, '9', 'Gen PF'), ('ConfigProtParamList', 7, '16', 'kW Total'), ('ConfigProtParamList', 8, '17', 'kVA Total'), ('ConfigProtParamList', 9, '18', 'kvar Total'), ('ConfigProtParamList', 10, '20', 'Field V'), ('ConfigProtParamList', 11, '21', 'Field I');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ConfigProtectio1:ElementSetupParameter', 2, 'ConfigProt1.ParamSelection', '700020000', 'List', 'Config Protection 1 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio1:ElementThreshold1Threshold', 2, 'ConfigProt1.Threshold1', '700020001', 'ConfigProtThreshold', 'Config Protection 1 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold2Threshold', 2, 'ConfigProt1.Threshold2', '700020002', 'ConfigProtThreshold', 'Config Protection 1 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold3Threshold', 2, 'ConfigProt1.Threshold3', '700020003', 'ConfigProtThreshold', 'Config Protection 1 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio1:ElementThreshold4Threshold', 2, 'ConfigProt1.Threshold4', '700020004', 'ConfigProtThreshold', 'Config Protection 1 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio2:ElementSetupParameter', 2, 'ConfigProt2.ParamSelection', '700020100', 'List', 'Config Protection 2 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio2:ElementThreshold1Threshold', 2, 'ConfigProt2.Threshold1', '700020101', 'ConfigProtThreshold', 'Config Protection 2 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio2:ElementThreshold2Threshold', 2, 'ConfigProt2.Threshold2', '700020102', 'ConfigProtThreshold', 'Config Protection 2 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio2:ElementThreshold3Threshold', 2, 'ConfigProt2.Threshold3', '700020103', 'ConfigProtThreshold', 'Config Protection 2 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio2:ElementThreshold4Threshold', 2, 'ConfigProt2.Threshold4', '700020104', 'ConfigProtThreshold', 'Config Protection 2 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio3:ElementSetupParameter', 2, 'ConfigProt3.ParamSelection', '700020200', 'List', 'Config Protection 3 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio3:ElementThreshold1Threshold', 2, 'ConfigProt3.Threshold1', '700020201', 'ConfigProtThreshold', 'Config Protection 3 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio3:ElementThreshold2Threshold', 2, 'ConfigProt3.Threshold2', '700020202', 'ConfigProtThreshold', 'Config Protection 3 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio3:ElementThreshold3Threshold', 2, 'ConfigProt3.Threshold3', '700020203', 'ConfigProtThreshold', 'Config Protection 3 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio3:ElementThreshold4Threshold', 2, 'ConfigProt3.Threshold4', '700020204', 'ConfigProtThreshold', 'Config Protection 3 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio4:ElementSetupParameter', 2, 'ConfigProt4.ParamSelection', '700020300', 'List', 'Config Protection 4 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio4:ElementThreshold1Threshold', 2, 'ConfigProt4.Threshold1', '700020301', 'ConfigProtThreshold', 'Config Protection 4 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio4:ElementThreshold2Threshold', 2, 'ConfigProt4.Threshold2', '700020302', 'ConfigProtThreshold', 'Config Protection 4 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio4:ElementThreshold3Threshold', 2, 'ConfigProt4.Threshold3', '700020303', 'ConfigProtThreshold', 'Config Protection 4 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio4:ElementThreshold4Threshold', 2, 'ConfigProt4.Threshold4', '700020304', 'ConfigProtThreshold', 'Config Protection 4 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio5:ElementSetupParameter', 2, 'ConfigProt5.ParamSelection', '700020400', 'List', 'Config Protection 5 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio5:ElementThreshold1Threshold', 2, 'ConfigProt5.Threshold1', '700020401', 'ConfigProtThreshold', 'Config Protection 5 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio5:ElementThreshold2Threshold', 2, 'ConfigProt5.Threshold2', '700020402', 'ConfigProtThreshold', 'Config Protection 5 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio5:ElementThreshold3Threshold', 2, 'ConfigProt5.Threshold3', '700020403', 'ConfigProtThreshold', 'Config Protection 5 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio5:ElementThreshold4Threshold', 2, 'ConfigProt5.Threshold4', '700020404', 'ConfigProtThreshold', 'Config Protection 5 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio6:ElementSetupParameter', 2, 'ConfigProt6.ParamSelection', '700020500', 'List', 'Config Protection 6 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio6:ElementThreshold1Threshold', 2, 'ConfigProt6.Threshold1', '700020501', 'ConfigProtThreshold', 'Config Protection 6 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio6:ElementThreshold2Threshold', 2, 'ConfigProt6.Threshold2', '700020502', 'ConfigProtThreshold', 'Config Protection 6 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio6:ElementThreshold3Threshold', 2, 'ConfigProt6.Threshold3', '700020503', 'ConfigProtThreshold', 'Config Protection 6 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio6:ElementThreshold4Threshold', 2, 'ConfigProt6.Threshold4', '700020504', 'ConfigProtThreshold', 'Config Protection 6 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio7:ElementSetupParameter', 2, 'ConfigProt7.ParamSelection', '700020600', 'List', 'Config Protection 7 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio7:ElementThreshold1Threshold', 2, 'ConfigProt7.Threshold1', '700020601', 'ConfigProtThreshold', 'Config Protection 7 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio7:ElementThreshold2Threshold', 2, 'ConfigProt7.Threshold2', '700020602', 'ConfigProtThreshold', 'Config Protection 7 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio7:ElementThreshold3Threshold', 2, 'ConfigProt7.Threshold3', '700020603', 'ConfigProtThreshold', 'Config Protection 7 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio7:ElementThreshold4Threshold', 2, 'ConfigProt7.Threshold4', '700020604', 'ConfigProtThreshold', 'Config Protection 7 Threshold 4', 1, 6, '', 1),
    ('ConfigProtectio8:ElementSetupParameter', 2, 'ConfigProt8.ParamSelection', '700020700', 'List', 'Config Protection 8 Parameter', 1, 6, 'ConfigProtParamList', 1),
    ('ConfigProtectio8:ElementThreshold1Threshold', 2, 'ConfigProt8.Threshold1', '700020701', 'ConfigProtThreshold', 'Config Protection 8 Threshold 1', 1, 6, '', 1),
    ('ConfigProtectio8:ElementThreshold2Threshold', 2, 'ConfigProt8.Threshold2', '700020702', 'ConfigProtThreshold', 'Config Protection 8 Threshold 2', 1, 6, '', 1),
    ('ConfigProtectio8:ElementThreshold3Threshold', 2, 'ConfigProt8.Threshold3', '700020703', 'ConfigProtThreshold', 'Config Protection 8 Threshold 3', 1, 6, '', 1),
    ('ConfigProtectio8:ElementThreshold4Threshold', 2, 'ConfigProt8.Threshold4', '700020704', 'ConfigProtThreshold', 'Config Protection 8 Threshold 4', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('ConfigProt1.ParamSelection', '0'), ('ConfigProt1.Threshold1', '0'), ('ConfigProt1.Threshold2', '0'), ('ConfigProt1.Threshold3', '0'), ('ConfigProt1.Threshold4', '0'),
    ('ConfigProt2.ParamSelection', '0'), ('ConfigProt2.Threshold1', '0'), ('ConfigProt2.Threshold2', '0'), ('ConfigProt2.Threshold3', '0'), ('ConfigProt2.Threshold4', '0'),
    ('ConfigProt3.ParamSelection', '0'), ('ConfigProt3.Threshold1', '0'), ('ConfigProt3.Threshold2', '0'), ('ConfigProt3.Threshold3', '0'), ('ConfigProt3.Threshold4', '0'),
    ('ConfigProt4.ParamSelection', '0'), ('ConfigProt4.Threshold1', '0'), ('ConfigProt4.Threshold2', '0'), ('ConfigProt4.Threshold3', '0'), ('ConfigProt4.Threshold4', '0'),
    ('ConfigProt5.ParamSelection', '0'), ('ConfigProt5.Threshold1', '0'), ('ConfigProt5.Threshold2', '0'), ('ConfigProt5.Threshold3', '0'), ('ConfigProt5.Threshold4', '0'),
    ('ConfigProt6.ParamSelection', '0'), ('ConfigProt6.Threshold1', '0'), ('ConfigProt6.Threshold2', '0'), ('ConfigProt6.Threshold3', '0'), ('ConfigProt6.Threshold4', '0'),
    ('ConfigProt7.ParamSelection', '0'), ('ConfigProt7.Threshold1', '0'), ('ConfigProt7.Threshold2', '0'), ('ConfigProt7.Threshold3', '0'), ('ConfigProt7.Threshold4', '0'),
    ('ConfigProt8.ParamSelection', '0'), ('ConfigProt8.Threshold1', '0'), ('ConfigProt8.Threshold2', '0'), ('ConfigProt8.Threshold3', '0'), ('ConfigProt8.Threshold4', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ConfigProtectionView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('ConfigProtectionView', 'Element', 'GroupBox', 0, 'Element', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementSetupParameter', 'ComboBox', 1, 'Parameter', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold1Threshold', 'NumericTextBox', 2, 'Threshold 1', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold2Threshold', 'NumericTextBox', 3, 'Threshold 2', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold3Threshold', 'NumericTextBox', 4, 'Threshold 3', -1, 'M'),
    ('ConfigProtectionView', 'Element.ElementThreshold4Threshold', 'NumericTextBox', 5, 'Threshold 4', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('4.7', 'Configurable Protection', '', '', '', 0),
    ('4.7.1', 'Configurable Protection 1', 'ConfigProtectionView', '1', 'ConfigProtectionController', 0),
    ('4.7.2', 'Configurable Protection 2', 'ConfigProtectionView', '2', 'ConfigProtectionController', 0),
    ('4.7.3', 'Configurable Protection 3', 'ConfigProtectionView', '3', 'ConfigProtectionController', 0),
    ('4.7.4', 'Configurable Protection 4', 'ConfigProtectionView', '4', 'ConfigProtectionController', 0),
    ('4.7.5', 'Configurable Protection 5', 'ConfigProtectionView', '5', 'ConfigProtectionController', 0),
    ('4.7.6', 'Configurable Protection 6', 'ConfigProtectionView', '6', 'ConfigProtectionController', 0),
    ('4.7.7', 'Configurable Protection 7', 'ConfigProtectionView', '7', 'ConfigProtectionController', 0),
    ('4.7.8', 'Configurable Protection 8', 'ConfigProtectionView', '8', 'ConfigProtectionController', 0);

-- UEL limiter (generated UELimiterView, the plug-in's UELimiterController with the base settings behaviour): the
-- real-power filter, the voltage dependency exponent and the primary and secondary delays; the curves are on the
-- UEL Custom Curve screens.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('UELimiterView__:PowerFilterTC', 2, 'DecsLimiters.UelPowerFilterTC', '200040030', 'Delay', 'UEL Power Filter Time Constant', 1, 6, '', 1),
    ('UELimiterView__:VoltageDependency', 2, 'DecsLimiters.UelVoltageDependency', '200040031', 'Slope', 'UEL Voltage Dependency Exponent', 1, 6, '', 1),
    ('UELimiterView__:PrimaryDelay', 2, 'DecsLimiters.UelPriDelay', '200040032', 'Delay', 'UEL Primary Delay', 1, 6, '', 1),
    ('UELimiterView__:SecondaryDelay', 2, 'DecsLimiters.UelSecDelay', '200040033', 'Delay', 'UEL Secondary Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsLimiters.UelPowerFilterTC', '5'),
    ('DecsLimiters.UelVoltageDependency', '2'), ('DecsLimiters.UelPriDelay', '0'), ('DecsLimiters.UelSecDelay', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('UELimiterView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('UELimiterView', 'UEL', 'GroupBox', 0, 'Underexcitation Limiter', -1, 'M'),
    ('UELimiterView', 'UEL.PowerFilterTC', 'NumericTextBox', 1, 'Power Filter TC', -1, 'M'),
    ('UELimiterView', 'UEL.VoltageDependency', 'NumericTextBox', 2, 'Voltage Dependency', -1, 'M'),
    ('UELimiterView', 'UEL.PrimaryDelay', 'NumericTextBox', 3, 'Primary Delay', -1, 'M'),
    ('UELimiterView', 'UEL.SecondaryDelay', 'NumericTextBox', 4, 'Secondary Delay', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.19', 'UEL', 'UELimiterView', '', 'UELimiterController', 0);

-- Control panel per unit (ControlViewPU, ControlViewPUController): the AVR, FCR and var setpoints in per unit of
-- the rated generator voltage, field current and kVA, read live through the metering punts; the power factor setpoint as is.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlViewPU__:uiAVRSetpoint', 2, 'ControlPanel.AvrSetpointPU', '300000400', 'MeterPU', 'AVR Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiFCRSetpoint', 2, 'ControlPanel.FcrSetpointPU', '300000401', 'MeterPU', 'FCR Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiVARSetpoint', 2, 'ControlPanel.VarSetpointPU', '300000402', 'MeterPU', 'Var Setpoint', 1, 0, 0),
    ('ControlViewPU__:uiPFSetpoint', 2, 'ControlPanel.PfSetpoint', '300000403', 'PF', 'PF Setpoint', 1, 0, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('ControlPanel.AvrSetpointPU', '1'), ('ControlPanel.FcrSetpointPU', '1'),
    ('ControlPanel.VarSetpointPU', '0'), ('ControlPanel.PfSetpoint', '1');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('ControlPanel.AvrSetpointPU', '0'), ('ControlPanel.FcrSetpointPU', '0'),
    ('ControlPanel.VarSetpointPU', '0'), ('ControlPanel.PfSetpoint', '0');
-- Both panels' raise/lower step size as the device holds it (a free key), read live each metering pass.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('ControlView____:uiStepSize', 2, 'DecsControl.StepSize', '200050009', 'Percent', 'Step Size', 1, 0, 0),
    ('ControlViewPU__:uiStepSize', 2, 'DecsControl.StepSize', '200050009', 'Percent', 'Step Size', 1, 0, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('DecsControl.StepSize', '0.2');
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange) VALUES ('DecsControl.StepSize', '0', 1, '0+');

-- Power metering (generated MeterPower, MeterPowerController: an AppMeterController, blank in USB-power-only mode).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterPower_____:PowerKW', 2, 'PowerMetering.KW', '300000020', 'Power', 'kW', 1, 0, 1),
    ('MeterPower_____:PowerKvar', 2, 'PowerMetering.Kvar', '300000021', 'ReactivePower', 'kvar', 1, 0, 1),
    ('MeterPower_____:PowerPF', 2, 'PowerMetering.PF', '300000022', 'PF', 'PF', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('PowerMetering.KW', '0'), ('PowerMetering.Kvar', '0'), ('PowerMetering.PF', '1');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('PowerMetering.KW', '0'), ('PowerMetering.Kvar', '0'), ('PowerMetering.PF', '1');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterPower', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterPower', 'Power', 'GroupBox', 0, 'Power', -1, 'M'),
    ('MeterPower', 'Power.PowerKW', 'MeterValue', 1, 'kW', -1, 'M'),
    ('MeterPower', 'Power.PowerKvar', 'MeterValue', 2, 'kvar', -1, 'M'),
    ('MeterPower', 'Power.PowerPF', 'MeterValue', 3, 'PF', -1, 'M');

-- Device info metering (generated MeterDeviceInfo, MeterDeviceInfoController): the style number of the settings,
-- the device ID, and the firmware versions in full in test mode, else major.minor.build (a meter value names a unit).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterText', 'MeterText', 'String', '', '', '', 'None', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterDeviceInfo:AppVersion', 2, 'AppVersionInfo', '2147549220', 'MeterText', 'Application Version', 1, 0, 1),
    ('MeterDeviceInfo:BootCodeVersion', 2, 'BootVersionInfo', '2147549222', 'MeterText', 'Boot Code Version', 1, 0, 1),
    ('MeterDeviceInfo:StyleNumber', 2, 'StyleNum', '600230000', 'MeterText', 'Style Number', 1, 0, 1),
    ('MeterDeviceInfo:DeviceID', 2, 'DeviceName', '600390000', 'MeterText', 'Device ID', 1, 0, 1);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfo', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDeviceInfo', 'DeviceInfo', 'GroupBox', 0, 'Device Information', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceID', 'Label', 1, 'Device ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.StyleNumber', 'MeterValue', 2, 'Style Number', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.AppVersion', 'MeterValue', 3, 'Application Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.BootCodeVersion', 'MeterValue', 4, 'Boot Code Version', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('8', 'Power', 'MeterPower', 'MeterPowerController'),
    ('9', 'Device Info', 'MeterDeviceInfo', 'MeterDeviceInfoController');

-- Access (generated AccessView, the plug-in's AccessController): Telnet enable, shown in test mode only, sent to the
-- device at once in live mode and kept out of the settings file.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AccessView_____:TelnetEnable', 2, 'Access.TelnetEnable', '600191101', 'OnOff', 'Telnet Enable', 1, 6, 'EnableList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Access.TelnetEnable', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('AccessView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('AccessView', 'Access', 'GroupBox', 0, 'Access', -1, 'M'),
    ('AccessView', 'Access.TelnetEnable', 'CheckBox', 1, 'Telnet Enable', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.6', 'Access', 'AccessView', '', 'AccessController', 0);

-- Energy metering (generated MeterEnergy, MeterEnergyController) and its editor (generated MeterEnergyEditor,
-- MeterEnergyEditorController, opened modal by the meter's Edit button): the editor keeps the new values apart
-- (<setting>_edit) and sends them to the device on Upload.
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('KiloWattHours', 'kWh', 'kWh'), ('KiloVarHours', 'kvarh', 'kvarh');
INSERT INTO Strings (Name, English) VALUES ('kWh', 'kWh'), ('kvarh', 'kvarh');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('KiloWattHours', 'R7', '-1000000000', 1, '1000000000', 1, 0, 'R7', 'R7', 'KiloWattHours'),
    ('KiloVarHours', 'R7', '-1000000000', 1, '1000000000', 1, 0, 'R7', 'R7', 'KiloVarHours');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('EnergyKWH', 'EnergyKWH', 'Single', '0', '1000000000', '1', 'KiloWattHours', 'KiloWattHours'),
    ('EnergyKvarh', 'EnergyKvarh', 'Single', '0', '1000000000', '1', 'KiloVarHours', 'KiloVarHours');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterEnergy____:EnergyKWH', 2, 'EnergyMetering.KWH', '300000030', 'EnergyKWH', 'kWh', 1, 6, 1),
    ('MeterEnergy____:EnergyKvarh', 2, 'EnergyMetering.Kvarh', '300000031', 'EnergyKvarh', 'kvarh', 1, 6, 1),
    ('MeterEnergyEdit:EnergyKWH', 2, 'EnergyMetering.KWH', '300000030', 'EnergyKWH', 'kWh', 1, 6, 0),
    ('MeterEnergyEdit:EnergyKvarh', 2, 'EnergyMetering.Kvarh', '300000031', 'EnergyKvarh', 'kvarh', 1, 6, 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('EnergyMetering.KWH', '0'), ('EnergyMetering.Kvarh', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('EnergyMetering.KWH', '0'), ('EnergyMetering.Kvarh', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterEnergy', '', 1, 1, 0), ('MeterEnergyEditor', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterEnergy', 'Energy', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergy', 'Energy.EnergyKWH', 'MeterValue', 1, 'kWh', -1, 'M'),
    ('MeterEnergy', 'Energy.EnergyKvarh', 'MeterValue', 2, 'kvarh', -1, 'M'),
    ('MeterEnergy', 'Energy.Edit', 'Button', 3, 'Edit', -1, 'M'),
    ('MeterEnergyEditor', 'Energy', 'GroupBox', 0, 'Energy', -1, 'M'),
    ('MeterEnergyEditor', 'Energy.EnergyKWH', 'NumericTextBox', 1, 'kWh', -1, 'M'),
    ('MeterEnergyEditor', 'Energy.EnergyKvarh', 'NumericTextBox', 2, 'kvarh', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('10', 'Energy', 'MeterEnergy', 'MeterEnergyController');

-- Clock (BaslerIXSATROScreenLibrary ClockView, the plug-in's ClockController): no NTP, time update priority, IRIG or IP address; the UTC
-- offset as hours and minutes, the time and date display formats, the DST rule (Disabled, Floating, Fixed) with
-- its start, end and bias, and the time reference.
INSERT INTO Types (Name, EnumValue) VALUES ('INT16', 3);
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Hours', 'h', 'h'), ('Minutes', 'min', 'min');
INSERT INTO Strings (Name, English) VALUES ('h', 'h'), ('min', 'min');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('UtcHour', 'UtcHour', 'INT16', '-12', '14', '1', 'Hours'),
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
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('TimeFormatList', 0, '', '0', '12 Hour'), ('TimeFormatList', 1, '', '1', '24 Hour'),
    ('DateFormatList', 0, '', '0', 'MM-DD-YY'), ('DateFormatList', 1, '', '1', 'DD-MM-YY'),
    ('TimeReferenceList', 0, '', '0', 'Local'), ('TimeReferenceList', 1, '', '1', 'UTC');
WITH c(name, attr, list, text, ord) AS (VALUES ('uiUtcOffsetHour', 'UtcHour', '', 'UTC Offset Hours', 0),
        ('uiUtcOffsetMinute', 'ClockMinute', '', 'UTC Offset Minutes', 1),
        ('uiDstConfig', 'List', 'DstConfigList', 'DST Configuration', 2),
        ('uiStartMonth', 'List', 'MonthList', 'DST Start Month', 3), ('uiFloatStartWeek', 'List', 'WeekList', 'DST Start Week', 4),
        ('uiFloatStartDay', 'List', 'WeekdayList', 'DST Start Weekday', 5), ('uiFixedStartDay', 'List', 'DayOfMonthList', 'DST Start Day', 6),
        ('uiStartHour', 'ClockHour', '', 'DST Start Hour', 7), ('uiStartMin', 'ClockMinute', '', 'DST Start Minute', 8),
        ('uiFinishMonth', 'List', 'MonthList', 'DST End Month', 9), ('uiFloatFinishWeek', 'List', 'WeekList', 'DST End Week', 10),
        ('uiFloatFinishDay', 'List', 'WeekdayList', 'DST End Weekday', 11), ('uiFixedFinishDay', 'List', 'DayOfMonthList', 'DST End Day', 12),
        ('uiFinishHour', 'ClockHour', '', 'DST End Hour', 13), ('uiFinishMin', 'ClockMinute', '', 'DST End Minute', 14),
        ('uiBiasHour', 'ClockHour', '', 'DST Bias Hours', 15), ('uiBiasMinute', 'ClockMinute', '', 'DST Bias Minutes', 16),
        ('uiTimeFormat', 'List', 'TimeFormatList', 'Time Format', 17), ('uiDateFormat', 'List', 'DateFormatList', 'Date Format', 18),
        ('uiTimeReferenceGroup', 'List', 'TimeReferenceList', 'Time Reference', 19))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ClockView______:' || name, 2, 'clockGroup.' || substr(name, 3), CAST(589880 + ord AS TEXT), attr, text, 1, 6, list, 1 FROM c;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'clockGroup.' || substr(name, 3), CASE name WHEN 'uiStartMonth' THEN '2' WHEN 'uiFinishMonth' THEN '10' WHEN 'uiBiasHour' THEN '1' ELSE '0' END
    FROM (SELECT substr(ObjectID, 17) AS name FROM ObjectDefinitions WHERE ObjectID LIKE 'ClockView______:%');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('1.7', 'Clock', 'ClockView', '', 'ClockController', 0);

-- Sensing transformers (generated SensingTransformersView, the plug-in's SensingTransformersController): the
-- generator sensing connection, open unless the style number gates it, and the generator and bus PT ratios.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PTPrimary', 'PTPrimary', 'Single', '1', '500000', '1', 'Volts', 'Volts'),
    ('PTSecondary', 'PTSecondary', 'Single', '1', '600', '1', 'Volts', 'Volts');
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('SensingConnectionList', 0, '0', '1-Phase AC'), ('SensingConnectionList', 1, '1', '3-Phase ABC'), ('SensingConnectionList', 2, '2', '3-Phase ACB');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SensingTransfor:STConfigConnection', 2, 'GenVoltConfig.Connection', '501000000', 'List', 'Generator Sensing Connection', 1, 6, 'SensingConnectionList', 1),
    ('SensingTransfor:GenPTPrimary', 2, 'GenVoltConfig.PT Primary', '501000001', 'PTPrimary', 'Generator PT Primary', 1, 6, '', 1),
    ('SensingTransfor:GenPTSecondary', 2, 'GenVoltConfig.PT Secondary', '501000002', 'PTSecondary', 'Generator PT Secondary', 1, 6, '', 1),
    ('SensingTransfor:BusPTPrimary', 2, 'BusVoltConfig.PT Primary', '502000001', 'PTPrimary', 'Bus PT Primary', 1, 6, '', 1),
    ('SensingTransfor:BusPTSecondary', 2, 'BusVoltConfig.PT Secondary', '502000002', 'PTSecondary', 'Bus PT Secondary', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenVoltConfig.Connection', '1'), ('GenVoltConfig.PT Primary', '480'),
    ('GenVoltConfig.PT Secondary', '120'), ('BusVoltConfig.PT Primary', '480'), ('BusVoltConfig.PT Secondary', '120');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SensingTransformersView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('SensingTransformersView', 'STConfig', 'GroupBox', 0, 'Sensing Transformers', -1, 'M'),
    ('SensingTransformersView', 'STConfig.STConfigConnection', 'ComboBox', 1, 'Generator Sensing Connection', -1, 'M'),
    ('SensingTransformersView', 'STConfig.GenPTPrimary', 'NumericTextBox', 2, 'Generator PT Primary', -1, 'M'),
    ('SensingTransformersView', 'STConfig.GenPTSecondary', 'NumericTextBox', 3, 'Generator PT Secondary', -1, 'M'),
    ('SensingTransformersView', 'STConfig.BusPTPrimary', 'NumericTextBox', 4, 'Bus PT Primary', -1, 'M'),
    ('SensingTransformersView', 'STConfig.BusPTSecondary', 'NumericTextBox', 5, 'Bus PT Secondary', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('2.2', 'Sensing Transformers', 'SensingTransformersView', '', 'SensingTransformersController', 0);

-- Bus, auxiliary input and field output metering, each with its per-unit form beside it as the generator's
-- (generated MeterBus/MeterBusPU, MeterAux, MeterOutput/MeterOutputPU, MeterPowerPU, MeterSyncPU; the plug-in's
-- AppMeterController subclasses, blank in USB-power-only mode), and the system status lights (MeterSystemStatus:
-- an LED container on the live bit field, each light its binary point).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('MeterBus_______:BusVab', 2, 'BusMetering.Vab', '300000500', 'MeterVoltage', 'Bus Vab', 1, 0, '', 1),
    ('MeterBus_______:BusFrequency', 2, 'BusMetering.Frequency', '300000501', 'MeterFrequency', 'Bus Frequency', 1, 0, '', 1),
    ('MeterBusPU_____:BusVabPU', 2, 'BusMetering.VabPU', '300000600', 'MeterPU', 'Bus Vab', 1, 0, '', 1),
    ('MeterAux_______:AuxInput', 2, 'AuxMetering.Voltage', '300000700', 'MeterVoltage', 'Auxiliary Input', 1, 0, '', 1),
    ('MeterOutput____:FieldVoltage', 2, 'OutputMetering.FieldVoltage', '300000800', 'MeterVoltage', 'Field Voltage', 1, 0, '', 1),
    ('MeterOutput____:FieldCurrent', 2, 'OutputMetering.FieldCurrent', '300000801', 'MeterCurrent', 'Field Current', 1, 0, '', 1),
    ('MeterOutputPU__:FieldVoltagePU', 2, 'OutputMetering.FieldVoltagePU', '300000900', 'MeterPU', 'Field Voltage', 1, 0, '', 1),
    ('MeterOutputPU__:FieldCurrentPU', 2, 'OutputMetering.FieldCurrentPU', '300000901', 'MeterPU', 'Field Current', 1, 0, '', 1),
    ('MeterPowerPU___:PowerKWPU', 2, 'PowerMetering.KWPU', '300001000', 'MeterPU', 'kW', 1, 0, '', 1),
    ('MeterPowerPU___:PowerKvarPU', 2, 'PowerMetering.KvarPU', '300001001', 'MeterPU', 'kvar', 1, 0, '', 1),
    ('MeterSyncPU____:SlipFrequency', 2, 'SyncMetering.SlipFrequency', '300000300', 'MeterFrequency', 'Slip Frequency', 1, 0, '', 1),
    ('MeterSyncPU____:VoltageDiffPU', 2, 'SyncMetering.VoltageDiffPU', '300001100', 'MeterPU', 'Voltage Difference', 1, 0, '', 1),
    ('MeterSystemStat:SystemStatus', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'System Status', 1, 0, '**ALLBINARYPOINTS**', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('BusMetering.Vab', '0'), ('BusMetering.Frequency', '0'), ('BusMetering.VabPU', '0'),
    ('AuxMetering.Voltage', '0'), ('OutputMetering.FieldVoltage', '0'), ('OutputMetering.FieldCurrent', '0'),
    ('OutputMetering.FieldVoltagePU', '0'), ('OutputMetering.FieldCurrentPU', '0'), ('PowerMetering.KWPU', '0'),
    ('PowerMetering.KvarPU', '0'), ('SyncMetering.VoltageDiffPU', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('BusMetering.Vab', '0'), ('BusMetering.Frequency', '0'), ('BusMetering.VabPU', '0'),
    ('AuxMetering.Voltage', '0'), ('OutputMetering.FieldVoltage', '0'), ('OutputMetering.FieldCurrent', '0'),
    ('OutputMetering.FieldVoltagePU', '0'), ('OutputMetering.FieldCurrentPU', '0'), ('PowerMetering.KWPU', '0'),
    ('PowerMetering.KvarPU', '0'), ('SyncMetering.VoltageDiffPU', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterBus', '', 1, 1, 0), ('MeterBusPU', '', 1, 1, 0), ('MeterAux', '', 1, 1, 0), ('MeterOutput', '', 1, 1, 0),
    ('MeterOutputPU', '', 1, 1, 0), ('MeterPowerPU', '', 1, 1, 0), ('MeterSyncPU', '', 1, 1, 0), ('MeterSystemStatus', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('MeterBus', 'Bus', 'GroupBox', 0, 'Bus', -1, 'M', ''),
    ('MeterBus', 'Bus.BusVab', 'MeterValue', 1, 'Vab', -1, 'M', ''),
    ('MeterBus', 'Bus.BusFrequency', 'MeterValue', 2, 'Frequency', -1, 'M', ''),
    ('MeterBusPU', 'Bus', 'GroupBox', 0, 'Bus', -1, 'M', ''),
    ('MeterBusPU', 'Bus.BusVabPU', 'MeterValue', 1, 'Vab', -1, 'M', ''),
    ('MeterAux', 'Aux', 'GroupBox', 0, 'Auxiliary Input', -1, 'M', ''),
    ('MeterAux', 'Aux.AuxInput', 'MeterValue', 1, 'Aux Input', -1, 'M', ''),
    ('MeterOutput', 'Field', 'GroupBox', 0, 'Field', -1, 'M', ''),
    ('MeterOutput', 'Field.FieldVoltage', 'MeterValue', 1, 'Field Voltage', -1, 'M', ''),
    ('MeterOutput', 'Field.FieldCurrent', 'MeterValue', 2, 'Field Current', -1, 'M', ''),
    ('MeterOutputPU', 'Field', 'GroupBox', 0, 'Field', -1, 'M', ''),
    ('MeterOutputPU', 'Field.FieldVoltagePU', 'MeterValue', 1, 'Field Voltage', -1, 'M', ''),
    ('MeterOutputPU', 'Field.FieldCurrentPU', 'MeterValue', 2, 'Field Current', -1, 'M', ''),
    ('MeterPowerPU', 'Power', 'GroupBox', 0, 'Power', -1, 'M', ''),
    ('MeterPowerPU', 'Power.PowerKWPU', 'MeterValue', 1, 'kW', -1, 'M', ''),
    ('MeterPowerPU', 'Power.PowerKvarPU', 'MeterValue', 2, 'kvar', -1, 'M', ''),
    ('MeterSyncPU', 'Sync', 'GroupBox', 0, 'Synchronizer', -1, 'M', ''),
    ('MeterSyncPU', 'Sync.SlipFrequency', 'MeterValue', 1, 'Slip Frequency', -1, 'M', ''),
    ('MeterSyncPU', 'Sync.VoltageDiffPU', 'MeterValue', 2, 'Voltage Difference', -1, 'M', ''),
    ('MeterSystemStatus', 'SystemStatus', 'LEDcontainer', 0, 'System Status', -1, 'M', ''),
    ('MeterSystemStatus', 'SystemStatus.SetpointAtLowerLimit', 'LED', 1, 'Setpoint At Lower Limit', -1, 'M', 'Bit=37'),
    ('MeterSystemStatus', 'SystemStatus.SetpointAtUpperLimit', 'LED', 2, 'Setpoint At Upper Limit', -1, 'M', 'Bit=38');

-- Tracking and the per-unit summary (generated MeterTracking and MeterSummaryPU, the plug-in's MeterTrackingController
-- and MeterSummaryPUController): On/Off of external and internal tracking and null balance (and the stabilizer),
-- each from its binary point, as on the summary; and the network load share meter (generated MeterNLS, the plug-in's
-- MeterNLSController over BaslerIXSATROMainLibrary BaseMeterController: shown whatever the power mode).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterCount', 'MeterCount', 'UINT16', '', '', '', 'None', 'None');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterNLS_______:NLSStatusNumGen', 2, 'NLSMetering.GensOnline', '300001200', 'MeterCount', 'Generators Online', 1, 0, 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('NLSMetering.GensOnline', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('NLSMetering.GensOnline', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterTracking', '', 1, 1, 0), ('MeterSummaryPU', '', 1, 1, 0), ('MeterNLS', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterTracking', 'Tracking', 'GroupBox', 0, 'Tracking', -1, 'M'),
    ('MeterTracking', 'Tracking.ExternalTrackStatus', 'MeterValue', 1, 'External Tracking', -1, 'M'),
    ('MeterTracking', 'Tracking.InternalTrackStatus', 'MeterValue', 2, 'Internal Tracking', -1, 'M'),
    ('MeterTracking', 'Tracking.NullBalanceStatus', 'MeterValue', 3, 'Null Balance', -1, 'M'),
    ('MeterSummaryPU', 'Summary', 'GroupBox', 0, 'Status', -1, 'M'),
    ('MeterSummaryPU', 'Summary.ExternalTrackStatus', 'MeterValue', 1, 'External Tracking', -1, 'M'),
    ('MeterSummaryPU', 'Summary.InternalTrackStatus', 'MeterValue', 2, 'Internal Tracking', -1, 'M'),
    ('MeterSummaryPU', 'Summary.NullBalanceStatus', 'MeterValue', 3, 'Null Balance', -1, 'M'),
    ('MeterSummaryPU', 'Summary.PSSActiveStatus', 'MeterValue', 4, 'PSS Active', -1, 'M'),
    ('MeterNLS', 'NLS', 'GroupBox', 0, 'Network Load Share', -1, 'M'),
    ('MeterNLS', 'NLS.NLSStatusNumGen', 'MeterValue', 1, 'Generators Online', -1, 'M');

-- Contact inputs and outputs, configurable elements and configurable protection metering (generated MeterInputs,
-- MeterOutputs, MeterConfigElements, MeterConfigProtection; the plug-in's controllers over BaslerIXSATROScreenLibrary's): LED containers
-- on the live bit field (AllBitsBitmap), each LED given its binary point by its controller (inputs, outputs,
-- CONFIGELEMENTn_OUTPUT/_ALARM, each protection element's threshold n trip two points after threshold n - 1's, on
-- the element's own eight points from 64) and its label: inputs, outputs and protection elements read live
-- (AppCommonKeys.InputLabels, OutputLabels, ConfigProtectionLabels), the configurable elements from the settings
-- (ConfigurableElementLabels); the inputs, outputs and protection containers stand on the whole field
-- (**ALLBINARYPOINTS**: the registered metering registers their lights' points), the outputs and protection lights
-- named by their points.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8), t(j) AS (VALUES (1), (2), (3), (4))
    SELECT 44 + i, 'CONFIGELEMENT' || i || '_OUTPUT', 'Configelement' || i || ' Output', 'CONFIGELEMENT' || i FROM n
    UNION ALL SELECT 52 + i, 'CONFIGELEMENT' || i || '_ALARM', 'Configelement' || i || ' Alarm', 'CONFIGELEMENT' || i FROM n
    UNION ALL SELECT 64 + 8 * (i - 1) + 2 * (j - 1), 'CONFIGPROT' || i || '_CONFPROTTHRESH' || j || 'TRIP', 'Threshold ' || j || ' Trip', 'CONFIGPROT' || i FROM n, t;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('MeterInputs____:Inputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Inputs', 1, 0, 0),
    ('MeterOutputs___:Outputs', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Contact Outputs', 1, 0, 0),
    ('MeterConfigElem:ConfigElements', 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Configurable Elements', 1, 0, 0);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'MeterConfigProt:Element' || i, 5, 'AllBitsBitmap', '600160007', 'Bitmap', 'Configurable Protection ' || i, 1, 0, 0 FROM n
    UNION ALL SELECT 'InputLabels.Input' || i, 2, 'InputLabels.Input' || i, CAST(600500000 + i - 1 AS TEXT), 'Text', 'Input ' || i || ' Label', 1, 6, 1 FROM n
    UNION ALL SELECT 'ConfigElement' || i || '.Label', 2, 'ConfigElement' || i || '.Label', CAST(1902700 + i - 1 AS TEXT), 'Text', 'Configurable Element ' || i || ' Label', 1, 6, 1 FROM n
    UNION ALL SELECT 'ConfigProt' || i || '.Label', 2, 'ConfigProt' || i || '.Label', CAST(700020016 + 100 * (i - 1) AS TEXT), 'Text', 'Config Protection ' || i || ' Label', 1, 6, 1 FROM n
    UNION ALL SELECT 'OutputLabels.Output' || i, 2, 'OutputLabels.Output' || i, CAST(600600000 + i - 1 AS TEXT), 'Text', 'Output ' || i || ' Label', 1, 6, 1 FROM n WHERE i <= 2;
UPDATE ObjectDefinitions SET ControlSpecificData = '**ALLBINARYPOINTS**' WHERE ObjectID GLOB 'MeterInputs____:Inputs' OR ObjectID GLOB 'MeterOutputs___:Outputs' OR ObjectID GLOB 'MeterConfigProt:Element*';
-- Read with the all-points field: the states of the points registered with the unit (Domain.ReadBinaryPointsKey).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('FastMetering.BinaryPoints', 5, 'FastMetering.BinaryPoints', '600240000', 'Bitmap', 'Registered Binary Points', 1, 0, 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('FastMetering.BinaryPoints', '');
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, 'IN' || substr(SettingName, 18) FROM ObjectDefinitions WHERE SettingName LIKE 'InputLabels.Input%'
    UNION ALL SELECT SettingName, 'OUT' || substr(SettingName, 20) FROM ObjectDefinitions WHERE SettingName LIKE 'OutputLabels.Output%'
    UNION ALL SELECT SettingName, 'CONFIG ELEMENT ' || substr(SettingName, 14, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'ConfigElement_.Label'
    UNION ALL SELECT SettingName, 'CONFIG PROT ' || substr(SettingName, 11, 1) FROM ObjectDefinitions WHERE SettingName LIKE 'ConfigProt_.Label';
INSERT INTO DefaultRTSettings (SettingName, Data, CustomReadItem, CustomReadCCRange)
    SELECT SettingName, Data, 1, '0+' FROM DefaultSettings
    WHERE SettingName LIKE 'InputLabels.Input%' OR SettingName LIKE 'OutputLabels.Output%' OR SettingName LIKE 'ConfigProt_.Label';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterInputs', '', 1, 1, 0), ('MeterOutputs', '', 1, 1, 0), ('MeterConfigElements', '', 2, 1, 1), ('MeterConfigProtection', '', 4, 2, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText)
    SELECT 'MeterInputs', 'Inputs', 'LEDcontainer', 0, 'Contact Inputs'
    UNION ALL SELECT 'MeterInputs', 'Inputs.Input' || i, 'LED', i, 'Input ' || i FROM n
    UNION ALL SELECT 'MeterOutputs', 'Outputs', 'LEDcontainer', 0, 'Contact Outputs'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.Watchdog', 'LED', 1, 'Watchdog'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.BreakerShunt', 'LED', 2, 'Breaker Shunt Trip'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.Output' || i, 'LED', 2 + i, 'Output ' || i FROM n WHERE i <= 2
    UNION ALL SELECT 'MeterConfigElements', 'ConfigElements', 'LEDcontainer', 0, 'Configurable Elements'
    UNION ALL SELECT 'MeterConfigElements', 'ConfigElements.StatusElement' || i, 'LED', 2 * i - 1, 'Element ' || i FROM n
    UNION ALL SELECT 'MeterConfigElements', 'ConfigElements.AlarmElement' || i, 'LED', 2 * i, 'Element ' || i || ' Alarm' FROM n
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i, 'LEDcontainer', 10 * i, 'Configurable Protection ' || i FROM n
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i || '.Element' || i || 'Threshold' || t, 'LED', 10 * i + t, 'Threshold ' || t
        FROM n, (SELECT 1 AS t UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);

-- Sequence of events report (BaslerIXSATROScreenLibrary ReportView, the plug-in's ReportController, suffix SOE): the event log read from
-- the device's report file (a row per event: time, binary point, state; the point shown by its description),
-- cleared with its reset command; opening it writes the user-interface language to the device (600191303). The same
-- screen with suffix LS shows the network load share status report (read only, unsorted).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting) VALUES
    ('EventLog.ReadAll', 0, 'EventLog.ReadAll', '401000001', 'File', 'Event Log', 1, 0, 0),
    ('EventLog.Reset', 0, 'EventLog.Reset', '401000006', 'Command', 'Reset Event Log', 1, 6, 0),
    ('LoadShare.StatusReport', 0, 'LoadShare.StatusReport', '300051000', 'File', 'Network Load Share Status', 1, 0, 0);

-- Alarms (the plug-in's designer MeterAlarmsView, MeterAlarmsController): the active alarms, each read from the device
-- as its binary point (the next one on each read, 0 after the last) and shown by the point's description; with
-- registered metering it also registers every alarm source's label (the inputs', outputs' and elements' above).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('MeterAlarmsView:uiAlarmsList', 5, 'Alarms.ActiveAlarm', '600290010', 'BPI', 'Active Alarm', 1, 0, '**ALLBINARYPOINTS**', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Alarms.ActiveAlarm', '0');
-- The programmable alarms' labels, read with the alarm screen (AppCommonKeys.ProgrammableAlarmLabels).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, PrintSetting)
    SELECT 'ProgrammableAlarm' || i || '.Label', 2, 'ProgrammableAlarm' || i || '.Label', CAST(600310000 + i - 1 AS TEXT), 'Text', 'Programmable Alarm ' || i || ' Label', 1, 6, 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, 'ALARM ' || replace(substr(SettingName, 18), '.Label', '') FROM ObjectDefinitions WHERE SettingName LIKE 'ProgrammableAlarm%.Label';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName LIKE 'ProgrammableAlarm%.Label';
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('Alarms.ActiveAlarm', '0');

INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('11', 'Bus', '', '', ''),
    ('11.1', 'Bus Primary', 'MeterBus', '', 'MeterBusController'),
    ('11.2', 'Bus Per Unit', 'MeterBusPU', '', 'MeterBusPUController'),
    ('12', 'Field Output', '', '', ''),
    ('12.1', 'Field Output Primary', 'MeterOutput', '', 'MeterOutputController'),
    ('12.2', 'Field Output Per Unit', 'MeterOutputPU', '', 'MeterOutputPUController'),
    ('13', 'Power (Per Unit)', 'MeterPowerPU', '', 'MeterPowerPUController'),
    ('14', 'Synchronizer (Per Unit)', 'MeterSyncPU', '', 'MeterSyncPUController'),
    ('15', 'Summary (Per Unit)', 'MeterSummaryPU', '', 'MeterSummaryPUController'),
    ('16', 'Auxiliary Input', 'MeterAux', '', 'MeterAuxController'),
    ('17', 'Tracking', 'MeterTracking', '', 'MeterTrackingController'),
    ('18', 'Network Load Share', 'MeterNLS', '', 'MeterNLSController'),
    ('19', 'System Status', 'MeterSystemStatus', '', 'MeterSystemStatusController'),
    ('20', 'Alarms', 'MeterAlarmsView', '', 'MeterAlarmsController'),
    ('21', 'Inputs', 'MeterInputs', '', 'MeterInputsController'),
    ('22', 'Outputs', 'MeterOutputs', '', 'MeterOutputsController'),
    ('23', 'Configurable Elements', 'MeterConfigElements', '', 'MeterConfigElementsController'),
    ('24', 'Configurable Protection', 'MeterConfigProtection', '', 'MeterConfigProtectionController'),
    ('25', 'Sequence of Events', 'ReportView', 'SOE', 'ReportController'),
    ('26', 'Network Load Share Status', 'ReportView', 'LS', 'ReportController');

-- Startup (generated StartupView, the plug-in's StartupController): the soft-start level and time of the primary and
-- secondary groups side by side, their tops lined up.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SoftStartLevel', 'SoftStartLevel', 'Single', '0', '90', '1', 'Percent', 'Percent'),
    ('SoftStartTime', 'SoftStartTime', 'Single', '1', '7200', '1', 'Seconds', 'Seconds');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('StartupView____:SoftStartPrimaryLevel', 2, 'SoftStart.PriLevel', '200200000', 'SoftStartLevel', 'Primary Soft Start Level', 1, 6, '', 1),
    ('StartupView____:SoftStartPrimaryTime', 2, 'SoftStart.PriTime', '200200001', 'SoftStartTime', 'Primary Soft Start Time', 1, 6, '', 1),
    ('StartupView____:SoftStartSecondaryLevel', 2, 'SoftStart.SecLevel', '200200002', 'SoftStartLevel', 'Secondary Soft Start Level', 1, 6, '', 1),
    ('StartupView____:SoftStartSecondaryTime', 2, 'SoftStart.SecTime', '200200003', 'SoftStartTime', 'Secondary Soft Start Time', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SoftStart.PriLevel', '5'), ('SoftStart.PriTime', '5'),
    ('SoftStart.SecLevel', '5'), ('SoftStart.SecTime', '5');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('StartupView', '', 2, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('StartupView', 'SoftStartPrimary', 'GroupBox', 0, 'Primary Soft Start', -1, 'M', ''),
    ('StartupView', 'SoftStartPrimary.SoftStartPrimaryLevel', 'NumericTextBox', 1, 'Level', -1, 'M', ''),
    ('StartupView', 'SoftStartPrimary.SoftStartPrimaryTime', 'NumericTextBox', 2, 'Time', -1, 'M', ''),
    ('StartupView', 'SoftStartSecondary', 'GroupBox', 3, 'Secondary Soft Start', -1, 'M', ''),
    ('StartupView', 'SoftStartSecondary.SoftStartSecondaryLevel', 'NumericTextBox', 4, 'Level', -1, 'M', ''),
    ('StartupView', 'SoftStartSecondary.SoftStartSecondaryTime', 'NumericTextBox', 5, 'Time', -1, 'M', '');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName, UsesSettingGroups) VALUES
    ('3.20', 'Startup', 'StartupView', '', 'StartupController', 0);

-- Real-time monitor (BaslerIXSATROScreenLibrary AnalysisView and AnalysisViewController on the Domain's IRTM, from the metering explorer), as
-- the DECS-250's: its time-per-division list (uiTimePerDivValue); four graphs, graph n plotting the parameter its
-- uiParameter(n-1) selects (ParameterSelection1-4, Domain.GetRTMParamSettingValue; RTMParameterList, the ID the device
-- streams), power factor (17) on the folded axis on its fixed Y range (the others auto-scale); the samples read from
-- ReadBuffer.
CREATE TABLE RTMParameterMappingItems (ParameterDeviceData INTEGER NOT NULL PRIMARY KEY, Parameter TEXT NOT NULL,
    YAxisMax TEXT NOT NULL DEFAULT '', YAxisMin TEXT NOT NULL DEFAULT '');
INSERT INTO RTMParameterMappingItems (ParameterDeviceData, Parameter, YAxisMax, YAxisMin) VALUES (17, 'Power Factor', '1', '-1');
WITH p(i, Name) AS (VALUES (0, 'None'), (1, 'Gen Vab'), (2, 'Gen Vbc'), (3, 'Gen Vca'), (4, 'Gen Ia'), (5, 'Gen Ib'),
    (6, 'Gen Ic'), (7, 'Field Voltage'), (8, 'Field Current'), (9, 'Bus Voltage'), (10, 'Frequency'), (11, 'kW'),
    (12, 'kvar'), (13, 'kVA'), (14, 'Aux Input'), (15, 'AVR Setpoint'), (16, 'Control Output'), (17, 'Power Factor'))
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) SELECT 'RTMParameterList', i, CAST(i AS TEXT), Name FROM p;
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES ('RTMTimeDivList', 0, '1', '1 s'), ('RTMTimeDivList', 1, '2', '2 s'),
    ('RTMTimeDivList', 2, '5', '5 s'), ('RTMTimeDivList', 3, '10', '10 s'), ('RTMTimeDivList', 4, '30', '30 s'), ('RTMTimeDivList', 5, '60', '60 s');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('RTMBuffer', 'RTMBuffer', 'FileStream', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AnalysisView___:uiParameter0', 2, 'RealTimeMonitor.ParameterSelection1', '432100301', 'List', 'RTM Graph 1 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter1', 2, 'RealTimeMonitor.ParameterSelection2', '432100302', 'List', 'RTM Graph 2 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter2', 2, 'RealTimeMonitor.ParameterSelection3', '432100303', 'List', 'RTM Graph 3 Parameter', 1, 6, 'RTMParameterList', 0),
    ('AnalysisView___:uiParameter3', 2, 'RealTimeMonitor.ParameterSelection4', '432100304', 'List', 'RTM Graph 4 Parameter', 1, 6, 'RTMParameterList', 0),
    ('RealTimeMonitor.ReadBuffer', 0, 'RealTimeMonitor.ReadBuffer', '432100310', 'RTMBuffer', 'RTM Data Points', 1, 6, '', 0),
    ('AnalysisView___:uiTimePerDivValue', 2, 'RealTimeMonitor.TimeDiv', '432100311', 'List', 'RTM Time Division', 1, 6, 'RTMTimeDivList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('RealTimeMonitor.ParameterSelection1', '1'), ('RealTimeMonitor.ParameterSelection2', '4'),
    ('RealTimeMonitor.ParameterSelection3', '7'), ('RealTimeMonitor.ParameterSelection4', '10'), ('RealTimeMonitor.TimeDiv', '1');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('27', 'Real Time Monitor', 'AnalysisView', 'AnalysisViewController');
