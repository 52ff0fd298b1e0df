-- Device database of the DGC-2020HD plug-in (ProgramData.DATABASE_FILENAME = DGC-2020HD.dat).
-- The build runs BaslerIXSATROMainLibrary/data/DeviceTables.sql and then this text through sqlite3 into
-- bin/Data/DGC-2020HD.dat (Directory.Build.targets, MakeDeviceDatabase), which the plug-in reads through the
-- SQL CE stand-in. Pattern, table by table: the BaslerIXSATROLoadShareModule plug-in's data/LoadShareModule.sql.
-- Bit columns hold 1/0; text is compared case-sensitively, so names are written in the code's case.

-- The metering explorer (same columns as SettingsTreeView).
CREATE TABLE MeteringTreeView (TreeAddress TEXT NOT NULL PRIMARY KEY, TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1, ViewName TEXT NOT NULL DEFAULT '', ViewNameSuffix TEXT NOT NULL DEFAULT '',
    ControllerName TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    IsScreenReady bit NOT NULL DEFAULT 1, PrintScreen bit NOT NULL DEFAULT 1, UsesSettingGroups bit NOT NULL DEFAULT 0);

-- ===================================================================================================
-- Rows: the DGC-2020HD
-- ===================================================================================================

INSERT INTO Types (Name, EnumValue) VALUES ('Byte', 0), ('UINT16', 2), ('UINT32', 4), ('Single', 6), ('String', 8),
    ('FileStream', 9), ('IPAddress', 11);

-- ElementAttributes.Unit names a Units row by Name: a numeric control reads its multiplier, so every number
-- has one ('Number' is a plain number).
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('V', 'V', 'V'), ('Hz', 'Hz', 'Hz'), ('s', 's', 's'),
    ('%', '%', '%'), ('A', 'A', 'A'), ('kV', 'kV', 'kV'), ('Number', '', '');
INSERT INTO Strings (Name, English) VALUES ('', ''), ('V', 'V'), ('Hz', 'Hz'), ('s', 's'), ('%', '%'), ('A', 'A'), ('kV', 'kV');
-- A setting with a fractional step names the display range of its unit (ElementAttributes.DisplayRangeAttribute):
-- shown with up to 7 significant digits and the decimals of its step, and the decimal point taken (FormatUtils "R7");
-- volts take the metering's Volts, plain numbers its MtaReading.
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('kV', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'kV'),
    ('s', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 's'),
    ('%', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', '%'),
    ('Hz', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Hz'),
    ('A', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'A');

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Text', 'Text', 'String', '', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', '', ''),
    ('List', 'List', 'Byte', '0', '255', '1', '', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', '', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', '', ''),
    ('File', 'File', 'FileStream', '', '', '', '', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'Number', ''),
    ('Voltage', 'Voltage', 'UINT16', '1', '64000', '1', 'V', ''),
    ('Ratio', 'Ratio', 'UINT16', '1', '64000', '1', 'Number', ''),
    ('KiloVolts', 'KiloVolts', 'Single', '0.1', '100', '0.01', 'kV', 'kV'),
    ('Delay', 'Delay', 'Single', '0', '30', '0.1', 's', 's'),
    ('CurvePoint', 'CurvePoint', 'Single', '0', '999', '0.001', 'Number', 'MtaReading'),
    ('Power', 'Power', 'UINT32', '5', '9999', '1', 'Number', ''),
    ('PF', 'PF', 'Single', '0.5', '1', '0.01', 'Number', 'MtaReading'),
    ('Rpm', 'Rpm', 'UINT16', '750', '3600', '1', 'Number', ''),
    ('Tap', 'Tap', 'Single', '0', '40', '0.01', 'Number', 'MtaReading'),
    ('VoltPickup', 'VoltPickup', 'Single', '70', '576', '1', 'V', ''),
    ('Hysteresis', 'Hysteresis', 'Single', '0.1', '5', '0.1', '%', '%'),
    ('InhibitFreq', 'InhibitFreq', 'Single', '20', '400', '0.1', 'Hz', 'Hz'),
    ('ScaleFactor', 'ScaleFactor', 'Single', '0', '3', '0.001', 'Number', 'MtaReading');
-- The 87 tap range by CT secondary (Domain.CalculateTaps reads Minimum and Maximum of the 1A or 5A row).
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PhaseCurrConfig_Tap_ATTR', 'PhaseCurrConfig_Tap_1A', 'Single', '1A', '0.4', '4', '0.01', 'Number', 'MtaReading'),
    ('PhaseCurrConfig_Tap_ATTR', 'PhaseCurrConfig_Tap_5A', 'Single', '5A', '2', '20', '0.01', 'Number', 'MtaReading');

-- The application versions this plug-in knows (CC value -> version), shown on Device Info; the test-mode list
-- gives the full version.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('AppVersionList', 0, '', '8', '2.00.00'),
    ('AppVersionListTestMode', 0, '', '8', '2.00.00.00.8'),
    ('OnOffList', 0, '', '0', 'Disabled'), ('OnOffList', 1, '', '1', 'Enabled'),
    ('SystemUnitsList', 0, '', '0', 'English'), ('SystemUnitsList', 1, '', '1', 'Metric'),
    ('BatteryVoltageList', 0, '', '0', '12 V'), ('BatteryVoltageList', 1, '', '1', '24 V'),
    ('RatedFrequencyList', 0, '', '50', '50 Hz'), ('RatedFrequencyList', 1, '', '60', '60 Hz'),
    ('GenConnectionList', 0, '', '8', 'Wye'), ('GenConnectionList', 1, '', '7', 'Delta'),
    ('GenConnectionList', 2, '', '0', '1 Phase AB'), ('GenConnectionList', 3, '', '2', '1 Phase AC'),
    ('CtConnectionList', 0, '', '0', 'Wye'), ('CtConnectionList', 1, '', '1', 'Delta'),
    ('DiffCircuitList', 0, '', '0', 'Primary'), ('DiffCircuitList', 1, '', '1', 'Secondary'), ('DiffCircuitList', 2, '', '2', 'None'),
    ('ModeList', 0, '', '0', 'Disabled'), ('ModeList', 1, '', '1', 'Enabled'),
    ('AlarmConfigList', 0, '', '0', 'None'), ('AlarmConfigList', 1, '', '1', 'Alarm'), ('AlarmConfigList', 2, '', '2', 'Pre-Alarm'),
    ('SourceList', 0, '', '0', 'Generator'), ('SourceList', 1, '', '1', 'Bus 1'), ('SourceList', 2, '', '2', 'Bus 2'),
    -- Style-number options (StyleChart; Abbreviation = the character in the style number)
    ('StyleNumber.CT', 0, '5', '5', '5A CTs'), ('StyleNumber.CT', 1, '1', '1', '1A CTs'),
    ('StyleNumber.LCD', 0, 'N', 'N', 'Standard LCD'), ('StyleNumber.LCD', 1, 'T', 'T', 'Touch Screen'),
    ('StyleNumber.LCD', 2, 'R', 'R', 'DIN Rail, no Screen'), ('StyleNumber.LCD', 3, 'P', 'P', 'Rear Mount Screen'),
    ('StyleNumber.GenProtection', 0, 'S', 'S', 'Standard'), ('StyleNumber.GenProtection', 1, 'E', 'E', 'Enhanced'),
    ('StyleNumber.GenProtection', 2, 'D', 'D', 'Enhanced and Differential'),
    ('StyleNumber.AutoSync', 0, '1', '1', 'None'), ('StyleNumber.AutoSync', 1, '2', '2', 'Auto Synchronizer'),
    ('StyleNumber.EthernetType', 0, 'F', 'F', 'Fiber'), ('StyleNumber.EthernetType', 1, 'D', 'D', 'Dual Copper'),
    ('StyleNumber.LoadAnticipation', 0, 'N', 'N', 'None'), ('StyleNumber.LoadAnticipation', 1, 'L', 'L', 'Load Anticipation'),
    ('StyleNumber.TerminalType', 0, 'S', 'S', 'Spring'),
    ('StyleNumber.BusInputs', 0, 'B', 'B', 'Basic'), ('StyleNumber.BusInputs', 1, 'E', 'E', 'Enhanced'),
    ('StyleNumber.Senders', 0, 'A', 'A', 'Analog'), ('StyleNumber.Senders', 1, 'R', 'R', 'Resistive'),
    ('StyleNumber.AVR', 0, 'N', 'N', 'None');

-- BaslerIXSATROScreenLibrary BaseStyleNumberController: the style-number parts; SettingAndListMapping names both the setting and
-- the ListMapping list of its options. "DGC-2020HD-" + the parts at IDGC2020HD.StyleNumberPart's indexes.
CREATE TABLE StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL);
INSERT INTO StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'CT', 'Current Sensing Input', 11, 1, 'StyleNumber.CT'),
    (2, 'LCD', 'Front Panel', 12, 1, 'StyleNumber.LCD'),
    (3, 'GenProtection', 'Generator Protection', 13, 1, 'StyleNumber.GenProtection'),
    (4, 'AutoSync', 'Synchronizer', 14, 1, 'StyleNumber.AutoSync'),
    (5, 'EthernetType', 'Ethernet', 15, 1, 'StyleNumber.EthernetType'),
    (6, 'LoadAnticipation', 'Load Anticipation', 16, 1, 'StyleNumber.LoadAnticipation'),
    (7, 'TerminalType', 'Terminals', 17, 1, 'StyleNumber.TerminalType'),
    (8, 'BusInputs', 'Bus Inputs', 18, 1, 'StyleNumber.BusInputs'),
    (9, 'Senders', 'Senders', 19, 1, 'StyleNumber.Senders'),
    (10, 'AVR', 'Voltage Regulator', 20, 1, 'StyleNumber.AVR');

INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    -- Device Info (DeviceInfoController): read from the device, never written
    ('DeviceInfoView_:DIGroupAppVersion', 2, 'AppVersionInfo', '600000000', 'Text', 'Application Version', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupBootVersion', 2, 'BootVersionInfo', '600000001', 'Text', 'Boot Code Version', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupPartNum', 2, 'AppPartNum', '600000002', 'Text', 'Part Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupBuildDate', 2, 'AppBuildInfo', '600000003', 'Text', 'Application Build Date', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupSerialNum', 2, 'SerialNum', '600000004', 'Text', 'Serial Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupModelNum', 2, 'ModelNum', '600000005', 'Text', 'Model Number', 1, 0, '', 1),
    ('DeviceInfoView_:DIGroupAppVerList', 1, 'AppVersionList', '', 'Text', 'Version Number Info', 1, 1, 'AppVersionList', 1),
    ('DeviceInfoView_:DIGroupStyleNumber', 1, 'StyleNumber.StyleNumber', '', 'Text', 'Style Number', 1, 1, '', 1),
    ('StyleNum', 2, 'StyleNum', '600230000', 'Text', 'Style Number', 1, 0, '', 0),
    ('DeviceName', 2, 'DeviceName', '600390000', 'Text', 'Device ID', 1, 6, '', 1),
    -- Style number parts (file settings with the StyleChart lists)
    ('StyleNumber.CT', 1, 'StyleNumber.CT', '', 'List', 'Current Sensing Input', 1, 1, 'StyleNumber.CT', 0),
    ('StyleNumber.LCD', 1, 'StyleNumber.LCD', '', 'List', 'Front Panel', 1, 1, 'StyleNumber.LCD', 0),
    ('StyleNumber.GenProtection', 1, 'StyleNumber.GenProtection', '', 'List', 'Generator Protection', 1, 1, 'StyleNumber.GenProtection', 0),
    ('StyleNumber.AutoSync', 1, 'StyleNumber.AutoSync', '', 'List', 'Synchronizer', 1, 1, 'StyleNumber.AutoSync', 0),
    ('StyleNumber.EthernetType', 1, 'StyleNumber.EthernetType', '', 'List', 'Ethernet', 1, 1, 'StyleNumber.EthernetType', 0),
    ('StyleNumber.LoadAnticipation', 1, 'StyleNumber.LoadAnticipation', '', 'List', 'Load Anticipation', 1, 1, 'StyleNumber.LoadAnticipation', 0),
    ('StyleNumber.TerminalType', 1, 'StyleNumber.TerminalType', '', 'List', 'Terminals', 1, 1, 'StyleNumber.TerminalType', 0),
    ('StyleNumber.BusInputs', 1, 'StyleNumber.BusInputs', '', 'List', 'Bus Inputs', 1, 1, 'StyleNumber.BusInputs', 0),
    ('StyleNumber.Senders', 1, 'StyleNumber.Senders', '', 'List', 'Senders', 1, 1, 'StyleNumber.Senders', 0),
    ('StyleNumber.AVR', 1, 'StyleNumber.AVR', '', 'List', 'Voltage Regulator', 1, 1, 'StyleNumber.AVR', 0),
    -- System and rated data (PerUnitConversionHelper, Domain, the tap calculation: AppCommonKeys)
    ('SystemSettings_:BatteryVoltage', 2, 'SystemSettings.BatteryVoltage', '500000013', 'List', 'Battery Voltage', 1, 6, 'BatteryVoltageList', 1),
    ('SystemSettings_:SystemUnits', 2, 'SystemSettings.SystemUnits', '500000001', 'List', 'System Units', 1, 6, 'SystemUnitsList', 1),
    ('RatedData.RatedFrequency', 2, 'RatedData.RatedFrequency', '500000000', 'List', 'Rated Frequency', 1, 6, 'RatedFrequencyList', 1),
    ('RatedData.RatedRpm', 2, 'RatedData.RatedRpm', '500000009', 'Rpm', 'Rated RPM', 1, 6, '', 1),
    ('GenPT.Connection', 2, 'GenPT.Connection', '501000000', 'List', 'Generator Connection', 1, 6, 'GenConnectionList', 1),
    ('GenPT.Primary', 2, 'GenPT.Primary', '501000002', 'Voltage', 'Generator VT Primary', 1, 6, '', 1),
    ('GenPT.Secondary', 2, 'GenPT.Secondary', '501000003', 'Voltage', 'Generator VT Secondary', 1, 6, '', 1),
    ('GenPT.RatedVolts', 2, 'GenPT.RatedVolts', '501000004', 'Voltage', 'Generator Rated Volts', 1, 6, '', 1),
    ('GenPT.KVLineToLine', 2, 'GenPT.KVLineToLine', '501000005', 'KiloVolts', 'Generator kV Line to Line', 1, 6, '', 1),
    ('GenCT.Primary', 2, 'GenCT.Primary', '502000002', 'Ratio', 'Generator CT Primary', 1, 6, '', 1),
    ('GenCT.Tap', 2, 'GenCT.Tap', '502000010', 'Tap', 'Generator Tap', 1, 6, '', 1),
    ('GenCT.DiffCircuit', 2, 'GenCT.DiffCircuit', '502000013', 'List', 'Generator Differential Circuit', 1, 6, 'DiffCircuitList', 1),
    ('GenCT.Connection', 2, 'GenCT.Connection', '502000014', 'List', 'Generator CT Connection', 1, 6, 'CtConnectionList', 1),
    ('GenRated.Pf', 2, 'GenRated.Pf', '503000003', 'PF', 'Generator Rated PF', 1, 6, '', 1),
    ('GenRated.Kw', 2, 'GenRated.Kw', '503000004', 'Power', 'Generator Rated kW', 1, 6, '', 1),
    ('Diff87G.KV', 2, 'Diff87G.KV', '500000018', 'KiloVolts', '87G kV', 1, 6, '', 1),
    ('Diff87G.CTPrimary', 2, 'Diff87G.CTPrimary', '502000302', 'Ratio', '87G CT Primary', 1, 6, '', 1),
    ('Diff87G.Tap', 2, 'Diff87G.Tap', '502000310', 'Tap', '87G Tap', 1, 6, '', 1),
    ('Diff87G.DiffCircuit', 2, 'Diff87G.DiffCircuit', '502000313', 'List', '87G Differential Circuit', 1, 6, 'DiffCircuitList', 1),
    ('Diff87G.Connection', 2, 'Diff87G.Connection', '502000314', 'List', '87G CT Connection', 1, 6, 'CtConnectionList', 1),
    ('GroundCT.Primary', 2, 'GroundCT.Primary', '507000102', 'Ratio', 'Ground CT Primary', 1, 6, '', 1),
    -- 59 overvoltage (generated view _59View, _59Controller)
    ('_59View________:SinglePhaseMode', 2, '_59.SinglePhaseMode', '420000000', 'List', '1 Phase Mode', 1, 6, 'ModeList', 1),
    ('_59View________:SinglePhasePickup', 2, '_59.SinglePhasePickup', '420000001', 'VoltPickup', '1 Phase Pickup', 1, 6, '', 1),
    ('_59View________:SinglePhaseActDelay', 2, '_59.SinglePhaseActDelay', '420000002', 'Delay', '1 Phase Time Delay', 1, 6, '', 1),
    ('_59View________:SinglePhaseAlmConfig', 2, '_59.SinglePhaseAlmConfig', '420000003', 'List', '1 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:SinglePhaseSource', 2, '_59.SinglePhaseSource', '420000004', 'List', '1 Phase Source', 1, 6, 'SourceList', 1),
    ('_59View________:SinglePhaseHysteresis', 2, '_59.SinglePhaseHysteresis', '420000005', 'Hysteresis', '1 Phase Hysteresis', 1, 6, '', 1),
    ('_59View________:SinglePhaseScaleFactor', 2, '_59.SinglePhaseScaleFactor', '420000006', 'ScaleFactor', '1 Phase Scale Factor', 1, 6, '', 1),
    ('_59View________:ThreePhaseMode', 2, '_59.ThreePhaseMode', '420000010', 'List', '3 Phase Mode', 1, 6, 'ModeList', 1),
    ('_59View________:ThreePhasePickup', 2, '_59.ThreePhasePickup', '420000011', 'VoltPickup', '3 Phase Pickup', 1, 6, '', 1),
    ('_59View________:ThreePhaseActDelay', 2, '_59.ThreePhaseActDelay', '420000012', 'Delay', '3 Phase Time Delay', 1, 6, '', 1),
    ('_59View________:ThreePhaseAlmConfig', 2, '_59.ThreePhaseAlmConfig', '420000013', 'List', '3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_59View________:ThreePhaseSource', 2, '_59.ThreePhaseSource', '420000014', 'List', '3 Phase Source', 1, 6, 'SourceList', 1),
    ('_59View________:ThreePhaseHysteresis', 2, '_59.ThreePhaseHysteresis', '420000015', 'Hysteresis', '3 Phase Hysteresis', 1, 6, '', 1),
    ('_59View________:ThreePhaseScaleFactor', 2, '_59.ThreePhaseScaleFactor', '420000016', 'ScaleFactor', '3 Phase Scale Factor', 1, 6, '', 1),
    -- 27 undervoltage (generated view _27View, _27Controller)
    ('_27View________:SinglePhaseMode', 2, '_27.SinglePhaseMode', '421000000', 'List', '1 Phase Mode', 1, 6, 'ModeList', 1),
    ('_27View________:SinglePhasePickup', 2, '_27.SinglePhasePickup', '421000001', 'VoltPickup', '1 Phase Pickup', 1, 6, '', 1),
    ('_27View________:SinglePhaseActDelay', 2, '_27.SinglePhaseActDelay', '421000002', 'Delay', '1 Phase Time Delay', 1, 6, '', 1),
    ('_27View________:SinglePhaseAlmConfig', 2, '_27.SinglePhaseAlmConfig', '421000003', 'List', '1 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:SinglePhaseSource', 2, '_27.SinglePhaseSource', '421000004', 'List', '1 Phase Source', 1, 6, 'SourceList', 1),
    ('_27View________:SinglePhaseHysteresis', 2, '_27.SinglePhaseHysteresis', '421000005', 'Hysteresis', '1 Phase Hysteresis', 1, 6, '', 1),
    ('_27View________:SinglePhaseScaleFactor', 2, '_27.SinglePhaseScaleFactor', '421000006', 'ScaleFactor', '1 Phase Scale Factor', 1, 6, '', 1),
    ('_27View________:ThreePhaseMode', 2, '_27.ThreePhaseMode', '421000010', 'List', '3 Phase Mode', 1, 6, 'ModeList', 1),
    ('_27View________:ThreePhasePickup', 2, '_27.ThreePhasePickup', '421000011', 'VoltPickup', '3 Phase Pickup', 1, 6, '', 1),
    ('_27View________:ThreePhaseActDelay', 2, '_27.ThreePhaseActDelay', '421000012', 'Delay', '3 Phase Time Delay', 1, 6, '', 1),
    ('_27View________:ThreePhaseAlmConfig', 2, '_27.ThreePhaseAlmConfig', '421000013', 'List', '3 Phase Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_27View________:ThreePhaseSource', 2, '_27.ThreePhaseSource', '421000014', 'List', '3 Phase Source', 1, 6, 'SourceList', 1),
    ('_27View________:ThreePhaseHysteresis', 2, '_27.ThreePhaseHysteresis', '421000015', 'Hysteresis', '3 Phase Hysteresis', 1, 6, '', 1),
    ('_27View________:ThreePhaseScaleFactor', 2, '_27.ThreePhaseScaleFactor', '421000016', 'ScaleFactor', '3 Phase Scale Factor', 1, 6, '', 1),
    ('_27View________:SinglePhaseInhibitFreq', 2, '_27.SinglePhaseInhibitFreq', '421000007', 'InhibitFreq', '1 Phase Inhibit Frequency', 1, 6, '', 1),
    ('_27View________:ThreePhaseInhibitFreq', 2, '_27.ThreePhaseInhibitFreq', '421000017', 'InhibitFreq', '3 Phase Inhibit Frequency', 1, 6, '', 1),
    -- Breaker configuration and redundant Ethernet, read on connect (AppRules.ReadSystemBreakerConfiguration, Domain)
    ('SystemSettings_:SystemBreakerConfig', 2, 'SystemSettings.SystemBreakerConfig', '600870309', 'Count', 'System Breaker Configuration', 1, 6, '', 1),
    ('SystemSettings_:SwapBus1Bus2', 2, 'SystemSettings.SwapBus1Bus2', '600870310', 'OnOff', 'Swap Bus 1 and Bus 2', 1, 6, 'OnOffList', 1),
    ('SystemSettings.ActiveSysBreakerConfig', 5, 'SystemSettings.ActiveSysBreakerConfig', '600870314', 'List', 'Active Breaker Configuration', 1, 0, '', 0),
    ('SystemSettings_:GenName', 2, 'SystemSettings.GenName', '600330000', 'Text', 'Generator Name', 1, 6, '', 1),
    ('SystemSettings_:Bus1Name', 2, 'SystemSettings.Bus1Name', '600330001', 'Text', 'Bus 1 Name', 1, 6, '', 1),
    ('SystemSettings_:Bus2Name', 2, 'SystemSettings.Bus2Name', '600330002', 'Text', 'Bus 2 Name', 1, 6, '', 1),
    ('Ethernet.RedundantEthernet', 2, 'Ethernet.RedundantEthernet', '500000015', 'OnOff', 'Redundant Ethernet', 1, 6, 'OnOffList', 1),
    -- Registered (fast) metering commands per port (Domain IRegisteredMetering keys; no setting of the file)
    ('FastMetering.EthernetReset', 0, 'FastMetering.EthernetReset', '600240100', 'Command', 'Ethernet fast metering Reset', 0, 1, '', 0),
    ('FastMetering.EthernetClear', 0, 'FastMetering.EthernetClear', '600240104', 'Command', 'Ethernet fast metering Clear', 0, 1, '', 0),
    ('FastMetering.EthernetAdd', 0, 'FastMetering.EthernetAdd', '600240108', 'Text', 'Ethernet fast metering Add', 0, 1, '', 0),
    ('FastMetering.EthernetAddHigh', 0, 'FastMetering.EthernetAddHigh', '600240109', 'Text', 'Ethernet fast metering AddHigh', 0, 1, '', 0),
    ('FastMetering.EthernetAddMed', 0, 'FastMetering.EthernetAddMed', '600240110', 'Text', 'Ethernet fast metering AddMed', 0, 1, '', 0),
    ('FastMetering.EthernetAddLow', 0, 'FastMetering.EthernetAddLow', '600240111', 'Text', 'Ethernet fast metering AddLow', 0, 1, '', 0),
    ('FastMetering.EthernetRemove', 0, 'FastMetering.EthernetRemove', '600240112', 'Text', 'Ethernet fast metering Remove', 0, 1, '', 0),
    ('FastMetering.EthernetRemoveHigh', 0, 'FastMetering.EthernetRemoveHigh', '600240113', 'Text', 'Ethernet fast metering RemoveHigh', 0, 1, '', 0),
    ('FastMetering.EthernetRemoveMed', 0, 'FastMetering.EthernetRemoveMed', '600240114', 'Text', 'Ethernet fast metering RemoveMed', 0, 1, '', 0),
    ('FastMetering.EthernetRemoveLow', 0, 'FastMetering.EthernetRemoveLow', '600240115', 'Text', 'Ethernet fast metering RemoveLow', 0, 1, '', 0),
    ('FastMetering.EthernetSetBinaryPointMap', 0, 'FastMetering.EthernetSetBinaryPointMap', '600240116', 'Text', 'Ethernet fast metering SetBinaryPointMap', 0, 1, '', 0),
    ('FastMetering.EthernetClearBinaryPointMap', 0, 'FastMetering.EthernetClearBinaryPointMap', '600240117', 'Command', 'Ethernet fast metering ClearBinaryPointMap', 0, 1, '', 0),
    ('FastMetering.SerialReset', 0, 'FastMetering.SerialReset', '600240200', 'Command', 'Serial fast metering Reset', 0, 1, '', 0),
    ('FastMetering.SerialClear', 0, 'FastMetering.SerialClear', '600240204', 'Command', 'Serial fast metering Clear', 0, 1, '', 0),
    ('FastMetering.SerialAdd', 0, 'FastMetering.SerialAdd', '600240208', 'Text', 'Serial fast metering Add', 0, 1, '', 0),
    ('FastMetering.SerialAddHigh', 0, 'FastMetering.SerialAddHigh', '600240209', 'Text', 'Serial fast metering AddHigh', 0, 1, '', 0),
    ('FastMetering.SerialAddMed', 0, 'FastMetering.SerialAddMed', '600240210', 'Text', 'Serial fast metering AddMed', 0, 1, '', 0),
    ('FastMetering.SerialAddLow', 0, 'FastMetering.SerialAddLow', '600240211', 'Text', 'Serial fast metering AddLow', 0, 1, '', 0),
    ('FastMetering.SerialRemove', 0, 'FastMetering.SerialRemove', '600240212', 'Text', 'Serial fast metering Remove', 0, 1, '', 0),
    ('FastMetering.SerialRemoveHigh', 0, 'FastMetering.SerialRemoveHigh', '600240213', 'Text', 'Serial fast metering RemoveHigh', 0, 1, '', 0),
    ('FastMetering.SerialRemoveMed', 0, 'FastMetering.SerialRemoveMed', '600240214', 'Text', 'Serial fast metering RemoveMed', 0, 1, '', 0),
    ('FastMetering.SerialRemoveLow', 0, 'FastMetering.SerialRemoveLow', '600240215', 'Text', 'Serial fast metering RemoveLow', 0, 1, '', 0),
    ('FastMetering.SerialSetBinaryPointMap', 0, 'FastMetering.SerialSetBinaryPointMap', '600240216', 'Text', 'Serial fast metering SetBinaryPointMap', 0, 1, '', 0),
    ('FastMetering.SerialClearBinaryPointMap', 0, 'FastMetering.SerialClearBinaryPointMap', '600240217', 'Command', 'Serial fast metering ClearBinaryPointMap', 0, 1, '', 0),
    ('FastMetering.UsbReset', 0, 'FastMetering.UsbReset', '600240300', 'Command', 'Usb fast metering Reset', 0, 1, '', 0),
    ('FastMetering.UsbClear', 0, 'FastMetering.UsbClear', '600240304', 'Command', 'Usb fast metering Clear', 0, 1, '', 0),
    ('FastMetering.UsbAdd', 0, 'FastMetering.UsbAdd', '600240308', 'Text', 'Usb fast metering Add', 0, 1, '', 0),
    ('FastMetering.UsbAddHigh', 0, 'FastMetering.UsbAddHigh', '600240309', 'Text', 'Usb fast metering AddHigh', 0, 1, '', 0),
    ('FastMetering.UsbAddMed', 0, 'FastMetering.UsbAddMed', '600240310', 'Text', 'Usb fast metering AddMed', 0, 1, '', 0),
    ('FastMetering.UsbAddLow', 0, 'FastMetering.UsbAddLow', '600240311', 'Text', 'Usb fast metering AddLow', 0, 1, '', 0),
    ('FastMetering.UsbRemove', 0, 'FastMetering.UsbRemove', '600240312', 'Text', 'Usb fast metering Remove', 0, 1, '', 0),
    ('FastMetering.UsbRemoveHigh', 0, 'FastMetering.UsbRemoveHigh', '600240313', 'Text', 'Usb fast metering RemoveHigh', 0, 1, '', 0),
    ('FastMetering.UsbRemoveMed', 0, 'FastMetering.UsbRemoveMed', '600240314', 'Text', 'Usb fast metering RemoveMed', 0, 1, '', 0),
    ('FastMetering.UsbRemoveLow', 0, 'FastMetering.UsbRemoveLow', '600240315', 'Text', 'Usb fast metering RemoveLow', 0, 1, '', 0),
    ('FastMetering.UsbSetBinaryPointMap', 0, 'FastMetering.UsbSetBinaryPointMap', '600240316', 'Text', 'Usb fast metering SetBinaryPointMap', 0, 1, '', 0),
    ('FastMetering.UsbClearBinaryPointMap', 0, 'FastMetering.UsbClearBinaryPointMap', '600240317', 'Command', 'Usb fast metering ClearBinaryPointMap', 0, 1, '', 0),
    -- 51 table curves (AppRules 51 curve rules: start-transmission keys, then 40 point pairs per curve),
    ('TableCurve.StartInput', 0, 'TableCurve.StartInput', '1300604', 'Command', 'Start Curve Input', 0, 1, '', 0),
    ('TableCurve.StartOutput', 0, 'TableCurve.StartOutput', '1300605', 'Command', 'Start Curve Output', 0, 1, '', 0),
    ('TableCurve.TripMop', 0, 'TableCurve.TripMop', '1300600', 'CurvePoint', 'Pickup Curve Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.TripTime', 0, 'TableCurve.TripTime', '1300601', 'CurvePoint', 'Pickup Curve Time', 1, 6, '', 0),
    ('TableCurve.ResetMop', 0, 'TableCurve.ResetMop', '1300602', 'CurvePoint', 'Reset Curve Multiple of Pickup', 1, 6, '', 0),
    ('TableCurve.ResetTime', 0, 'TableCurve.ResetTime', '1300603', 'CurvePoint', 'Reset Curve Time', 1, 6, '', 0),
    ('TableCurve1.Pickup.X', 1, 'TableCurve1.Pickup.X', '', 'Text', 'Table Curve 1 Pickup X', 1, 1, '', 0),
    ('TableCurve1.Pickup.Y', 1, 'TableCurve1.Pickup.Y', '', 'Text', 'Table Curve 1 Pickup Y', 1, 1, '', 0),
    ('TableCurve1.Reset.X', 1, 'TableCurve1.Reset.X', '', 'Text', 'Table Curve 1 Reset X', 1, 1, '', 0),
    ('TableCurve1.Reset.Y', 1, 'TableCurve1.Reset.Y', '', 'Text', 'Table Curve 1 Reset Y', 1, 1, '', 0),
    ('TableCurve2.Pickup.X', 1, 'TableCurve2.Pickup.X', '', 'Text', 'Table Curve 2 Pickup X', 1, 1, '', 0),
    ('TableCurve2.Pickup.Y', 1, 'TableCurve2.Pickup.Y', '', 'Text', 'Table Curve 2 Pickup Y', 1, 1, '', 0),
    ('TableCurve2.Reset.X', 1, 'TableCurve2.Reset.X', '', 'Text', 'Table Curve 2 Reset X', 1, 1, '', 0),
    ('TableCurve2.Reset.Y', 1, 'TableCurve2.Reset.Y', '', 'Text', 'Table Curve 2 Reset Y', 1, 1, '', 0),
    ('TableCurve3.Pickup.X', 1, 'TableCurve3.Pickup.X', '', 'Text', 'Table Curve 3 Pickup X', 1, 1, '', 0),
    ('TableCurve3.Pickup.Y', 1, 'TableCurve3.Pickup.Y', '', 'Text', 'Table Curve 3 Pickup Y', 1, 1, '', 0),
    ('TableCurve3.Reset.X', 1, 'TableCurve3.Reset.X', '', 'Text', 'Table Curve 3 Reset X', 1, 1, '', 0),
    ('TableCurve3.Reset.Y', 1, 'TableCurve3.Reset.Y', '', 'Text', 'Table Curve 3 Reset Y', 1, 1, '', 0),
    ('TableCurve4.Pickup.X', 1, 'TableCurve4.Pickup.X', '', 'Text', 'Table Curve 4 Pickup X', 1, 1, '', 0),
    ('TableCurve4.Pickup.Y', 1, 'TableCurve4.Pickup.Y', '', 'Text', 'Table Curve 4 Pickup Y', 1, 1, '', 0),
    ('TableCurve4.Reset.X', 1, 'TableCurve4.Reset.X', '', 'Text', 'Table Curve 4 Reset X', 1, 1, '', 0),
    ('TableCurve4.Reset.Y', 1, 'TableCurve4.Reset.Y', '', 'Text', 'Table Curve 4 Reset Y', 1, 1, '', 0),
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
-- Style number: "DGC-2020HD-" + CT, LCD, generator protection, auto-sync, Ethernet, load anticipation,
-- terminals, bus inputs, senders (IDGC2020HD.StyleNumberPart 11..19).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('AppVersionList', '8'),
    ('AppVersionInfo', '2.00.00.00.8'), ('BootVersionInfo', '1.00.00.00.1'), ('AppPartNum', '9469200108'),
    ('AppBuildInfo', '2026-01-15'), ('SerialNum', 'H00000001'), ('ModelNum', 'DGC-2020HD'),
    ('StyleNum', 'DGC-2020HD-5NE2DLSEA'), ('StyleNumber.StyleNumber', 'DGC-2020HD-5NE2DLSEA'),
    ('DeviceName', 'GENSET'),
    ('TableCurve.StartInput', '0'), ('TableCurve.StartOutput', '0'), ('TableCurve.TripMop', '0'), ('TableCurve.TripTime', '0'),
    ('TableCurve.ResetMop', '0'), ('TableCurve.ResetTime', '0'),
    ('TableCurve1.Pickup.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve1.Pickup.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve1.Reset.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve1.Reset.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve2.Pickup.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve2.Pickup.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve2.Reset.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve2.Reset.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve3.Pickup.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve3.Pickup.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve3.Reset.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve3.Reset.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve4.Pickup.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve4.Pickup.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve4.Reset.X', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'), ('TableCurve4.Reset.Y', '0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0'),
    ('SystemSettings.SystemBreakerConfig', '0'), ('SystemSettings.ActiveSysBreakerConfig', '0'), ('SystemSettings.SwapBus1Bus2', '0'), ('Ethernet.RedundantEthernet', '0'),
    ('SystemSettings.GenName', 'Gen'), ('SystemSettings.Bus1Name', 'Bus 1'), ('SystemSettings.Bus2Name', 'Bus 2'),
    ('StyleNumber.CT', '5'), ('StyleNumber.LCD', 'N'), ('StyleNumber.GenProtection', 'E'), ('StyleNumber.AutoSync', '2'),
    ('StyleNumber.EthernetType', 'D'), ('StyleNumber.LoadAnticipation', 'L'), ('StyleNumber.TerminalType', 'S'),
    ('StyleNumber.BusInputs', 'E'), ('StyleNumber.Senders', 'A'), ('StyleNumber.AVR', 'N'),
    ('SystemSettings.BatteryVoltage', '1'), ('SystemSettings.SystemUnits', '0'),
    ('RatedData.RatedFrequency', '60'), ('RatedData.RatedRpm', '1800'),
    ('GenPT.Connection', '8'), ('GenPT.Primary', '480'), ('GenPT.Secondary', '120'), ('GenPT.RatedVolts', '480'),
    ('GenPT.KVLineToLine', '0.48'), ('GenCT.Primary', '500'), ('GenCT.Tap', '2'), ('GenCT.DiffCircuit', '0'), ('GenCT.Connection', '0'),
    ('GenRated.Pf', '0.8'), ('GenRated.Kw', '400'),
    ('Diff87G.KV', '0.48'), ('Diff87G.CTPrimary', '1000'), ('Diff87G.Tap', '2'), ('Diff87G.DiffCircuit', '0'), ('Diff87G.Connection', '0'),
    ('GroundCT.Primary', '100'),
    ('_59.SinglePhaseMode', '0'), ('_59.SinglePhasePickup', '132'), ('_59.SinglePhaseActDelay', '2'), ('_59.SinglePhaseAlmConfig', '0'),
    ('_59.SinglePhaseSource', '0'), ('_59.SinglePhaseHysteresis', '1'), ('_59.SinglePhaseScaleFactor', '1'),
    ('_59.ThreePhaseMode', '1'), ('_59.ThreePhasePickup', '132'), ('_59.ThreePhaseActDelay', '2'), ('_59.ThreePhaseAlmConfig', '0'),
    ('_59.ThreePhaseSource', '0'), ('_59.ThreePhaseHysteresis', '1'), ('_59.ThreePhaseScaleFactor', '1'),
    ('_27.SinglePhaseMode', '0'), ('_27.SinglePhasePickup', '96'), ('_27.SinglePhaseActDelay', '2'), ('_27.SinglePhaseAlmConfig', '0'),
    ('_27.SinglePhaseSource', '0'), ('_27.SinglePhaseHysteresis', '1'), ('_27.SinglePhaseScaleFactor', '1'),
    ('_27.ThreePhaseMode', '1'), ('_27.ThreePhasePickup', '96'), ('_27.ThreePhaseActDelay', '2'), ('_27.ThreePhaseAlmConfig', '0'),
    ('_27.ThreePhaseSource', '0'), ('_27.ThreePhaseHysteresis', '1'), ('_27.ThreePhaseScaleFactor', '1'), ('_27.SinglePhaseInhibitFreq', '40'), ('_27.ThreePhaseInhibitFreq', '40'),
    -- The device's logic picture until one is uploaded: the text DEFAULT (as the device stand-in's file key holds it).
    ('LogicSettings', ''), ('LogicSettingsPic', '44454641554C54');

-- The live (device) collection: its AppVersionList holds the connected device's CC (BaseDomain.ActiveCCData).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppVersionList', '8'),
    ('StyleNumber.StyleNumber', 'DGC-2020HD-5NE2DLSEA'), ('SystemSettings.ActiveSysBreakerConfig', '0'),
    ('SystemSettings.SystemBreakerConfig', '0'), ('SystemSettings.SwapBus1Bus2', '0');

-- An empty diagram, compressed as ZipTools.CompressByteArray stores it: <LogicGraph Device="DGC-2020HD Logic" Version="VER=02" />.
-- Its logic version is the one AppVersionRules.GetCompatibleLogicCCValue gives the newest CC (8 -> 5), else the
-- designer loads it as changed.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 5,
    X'789CB3F1C94FCF4C762F4A2CC85070492DCB4C4EB555727177D635323032F0705100CB2A2984A5161567E6E7D92A85B906D91A182929E8DB01000C651107');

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
    ('DeviceInfoView', '', 1, 1, 0),
    ('_59View', '', 2, 1, 1),
    ('_27View', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('DeviceInfoView', 'DIGroup', 'GroupBox', 0, 'Device Info', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppVerList', 'ComboBox', 1, 'Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupAppVersion', 'ReadOnlyTextBox', 2, 'Application Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupBuildDate', 'ReadOnlyTextBox', 3, 'Application Build', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupBootVersion', 'ReadOnlyTextBox', 4, 'Boot Code Version', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupPartNum', 'ReadOnlyTextBox', 5, 'Part Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupModelNum', 'ReadOnlyTextBox', 6, 'Model Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupSerialNum', 'ReadOnlyTextBox', 7, 'Serial Number', -1, 'M'),
    ('DeviceInfoView', 'DIGroup.DIGroupStyleNumber', 'ReadOnlyTextBox', 8, 'Style Number', -1, 'M'),
    ('_59View', 'ThreePhase', 'GroupBox', 0, '59 Three Phase Overvoltage', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseSource', 'ComboBox', 2, 'Source', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhasePickup', 'NumericTextBox', 3, 'Pickup', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseActDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseHysteresis', 'NumericTextBox', 5, 'Hysteresis', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseScaleFactor', 'NumericTextBox', 6, 'Scale Factor', -1, 'M'),
    ('_59View', 'ThreePhase.ThreePhaseAlmConfig', 'ComboBox', 7, 'Alarm Configuration', -1, 'M'),
    ('_59View', 'SinglePhase', 'GroupBox', 10, '59 Single Phase Overvoltage', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseMode', 'ComboBox', 11, 'Mode', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseSource', 'ComboBox', 12, 'Source', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhasePickup', 'NumericTextBox', 13, 'Pickup', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseActDelay', 'NumericTextBox', 14, 'Time Delay', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseHysteresis', 'NumericTextBox', 15, 'Hysteresis', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseScaleFactor', 'NumericTextBox', 16, 'Scale Factor', -1, 'M'),
    ('_59View', 'SinglePhase.SinglePhaseAlmConfig', 'ComboBox', 17, 'Alarm Configuration', -1, 'M'),
    ('_27View', 'ThreePhase', 'GroupBox', 0, '27 Three Phase Undervoltage', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseSource', 'ComboBox', 2, 'Source', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhasePickup', 'NumericTextBox', 3, 'Pickup', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseActDelay', 'NumericTextBox', 4, 'Time Delay', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseHysteresis', 'NumericTextBox', 5, 'Hysteresis', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseScaleFactor', 'NumericTextBox', 6, 'Scale Factor', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseAlmConfig', 'ComboBox', 7, 'Alarm Configuration', -1, 'M'),
    ('_27View', 'SinglePhase', 'GroupBox', 10, '27 Single Phase Undervoltage', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseMode', 'ComboBox', 11, 'Mode', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseSource', 'ComboBox', 12, 'Source', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhasePickup', 'NumericTextBox', 13, 'Pickup', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseActDelay', 'NumericTextBox', 14, 'Time Delay', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseHysteresis', 'NumericTextBox', 15, 'Hysteresis', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseScaleFactor', 'NumericTextBox', 16, 'Scale Factor', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseAlmConfig', 'ComboBox', 17, 'Alarm Configuration', -1, 'M'),
    ('_27View', 'ThreePhase.ThreePhaseInhibitFreq', 'NumericTextBox', 8, 'Inhibit Frequency', -1, 'M'),
    ('_27View', 'SinglePhase.SinglePhaseInhibitFreq', 'NumericTextBox', 18, 'Inhibit Frequency', -1, 'M');

-- ===================================================================================================
-- Settings explorer: a node for each screen
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'General Settings', '', ''),
    ('1.1', 'Device Info', 'DeviceInfoView', 'DeviceInfoController'),
    ('1.2', 'Style Number', 'StyleNumber', 'StyleNumberController'),
    ('2', 'Generator Protection', '', ''),
    ('2.1', 'Undervoltage (27)', '_27View', '_27Controller'),
    ('2.2', 'Overvoltage (59)', '_59View', '_59Controller');

-- ===================================================================================================
-- Live metering. Registered metering (Domain.InitializeRegisteredMetering) registers the control task rate
-- and the expansion modules' device info by name, so those keys are here as live (RT program) settings; the
-- generated MeterGenerator view (MeterGeneratorController) shows generator voltages from the punts, and its
-- rules read the live generator connection (key 408103066; 8 = Wye).
-- ===================================================================================================
INSERT INTO Units (Name, Abbreviation, UnitBase) VALUES ('Volts', 'V', 'V');
INSERT INTO Strings (Name, English) VALUES ('Volts', 'V');
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('R7', 'Up to 7 significant digits', 'R7');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('Volts', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Volts');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MeterVoltage', 'MeterVoltage', 'Single', '', '', '', 'Volts', 'Volts');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterGenerator_:VABMagnitude', 2, 'GenMetering.VAB', '408100000', 'MeterVoltage', 'Vab', 1, 0, '', 1),
    ('MeterGenerator_:VBCMagnitude', 2, 'GenMetering.VBC', '408100001', 'MeterVoltage', 'Vbc', 1, 0, '', 1),
    ('MeterGenerator_:VCAMagnitude', 2, 'GenMetering.VCA', '408100002', 'MeterVoltage', 'Vca', 1, 0, '', 1),
    ('GenMetering.Connection', 5, 'GenMetering.Connection', '408103066', 'Count', 'Live Generator Connection', 1, 0, '', 0),
    ('SystemData.ControlTaskRate', 5, 'SystemData.ControlTaskRate', '401900005', 'Count', 'Control Task Rate', 1, 0, '', 0);
-- The expansion modules' device info (AEM 1-4, CEM 1-4: 61m0n000x; VRM 1: 6121000xx).
WITH m(Name, Base) AS (VALUES ('AEM1', 610100000), ('AEM2', 610200000), ('AEM3', 610300000), ('AEM4', 610400000),
                               ('CEM1', 611100000), ('CEM2', 611200000), ('CEM3', 611300000), ('CEM4', 611400000),
                               ('VRM1', 612100000)),
     f(Field, Offset) AS (VALUES ('AppBuildDate', 0), ('AppPartNum', 1), ('AppVersionNum', 2), ('BootVersionNum', 3),
                                 ('ModelNum', 4), ('SerialNum', 5), ('StyleNumber', 6))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT m.Name || '_DeviceInfo.' || f.Field, 5, m.Name || '_DeviceInfo.' || f.Field, CAST(m.Base + f.Offset AS TEXT),
           'Text', m.Name || ' ' || f.Field, 1, 0, '', 0
    FROM m, f WHERE f.Field <> 'StyleNumber' OR m.Name = 'VRM1';
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenMetering.VAB', '0'), ('GenMetering.VBC', '0'), ('GenMetering.VCA', '0');
-- The control task rate (us) stands for the device's until it meters its own: the real-time monitor's sample rate
-- follows it (Domain.GetSampleRateInSec), and one of 0 leaves the monitor unopened.
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('GenMetering.VAB', '0'), ('GenMetering.VBC', '0'), ('GenMetering.VCA', '0'),
    ('GenMetering.Connection', '8'), ('SystemData.ControlTaskRate', '10000'),
    ('StyleNum', 'DGC-2020HD-5NE2DLSEA'), ('SystemSettings.GenName', 'Gen');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterGenerator', '', 1, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterGenerator', 'Generator Voltage', 'GroupBox', 0, 'Generator Voltage', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.Name', 'Label', 1, 'Gen', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.VABMagnitude', 'MeterValue', 2, 'Vab', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.VBCMagnitude', 'MeterValue', 3, 'Vbc', -1, 'M'),
    ('MeterGenerator', 'Generator Voltage.VCAMagnitude', 'MeterValue', 4, 'Vca', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1', 'Generator', 'MeterGenerator', 'MeterGeneratorController');

-- ===================================================================================================
-- Breakers and synchronizer (generated views). GenBreakerView (GenBreakerHardwareController): open only with a
-- generator breaker in the system breaker configuration; pulse times only for a pulse contact; the diagram of the
-- configuration (My/Images). SyncView (SyncSettingsController): slip and closing angle only for the anticipatory
-- type, the Fgen > Fbus choice only for phase lock loop.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PulseTime', 'PulseTime', 'Single', '0.01', '0.8', '0.01', 's', 's'),
    ('Slip', 'Slip', 'Single', '-2', '2', '0.01', 'Hz', 'Hz'),
    ('Angle', 'Angle', 'Single', '3', '20', '0.1', 'Number', 'MtaReading'),
    ('Gain', 'Gain', 'Single', '0', '1000', '0.001', 'Number', 'MtaReading');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('ContactTypeList', 0, '', '0', 'Pulse'), ('ContactTypeList', 1, '', '1', 'Continuous'),
    ('SyncTypeList', 0, '', '0', 'Phase Lock Loop'), ('SyncTypeList', 1, '', '1', 'Anticipatory');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('GenBreakerView_:GenBkrContactType', 2, 'GenBreaker.ContactType', '600880000', 'List', 'Generator Breaker Contact Type', 1, 6, 'ContactTypeList', 1),
    ('GenBreakerView_:GenBkrOpenPulseTime', 2, 'GenBreaker.OpenPulseTime', '600880001', 'PulseTime', 'Generator Breaker Open Pulse Time', 1, 6, '', 1),
    ('GenBreakerView_:GenBkrClosePulseTime', 2, 'GenBreaker.ClosePulseTime', '600880002', 'PulseTime', 'Generator Breaker Close Pulse Time', 1, 6, '', 1),
    ('SyncView_______:ActiveSyncSyncType', 2, 'Sync.ActiveSyncType', '600890000', 'List', 'Sync Type', 1, 6, 'SyncTypeList', 1),
    ('SyncView_______:ActiveSyncMinSlip', 2, 'Sync.ActiveMinSlip', '600890001', 'Slip', 'Minimum Slip Frequency', 1, 6, '', 1),
    ('SyncView_______:ActiveSyncMaxSlip', 2, 'Sync.ActiveMaxSlip', '600890002', 'Slip', 'Maximum Slip Frequency', 1, 6, '', 1),
    ('SyncView_______:ActiveSyncClosingAngle', 2, 'Sync.ActiveClosingAngle', '600890003', 'Angle', 'Breaker Closing Angle', 1, 6, '', 1),
    ('SyncView_______:ActiveSyncFgenGrtrFbus', 2, 'Sync.ActiveFgenGrtrFbus', '600890004', 'List', 'Fgen > Fbus', 1, 6, 'OnOffList', 1),
    ('SyncView_______:ActiveSyncGroupSpeedGain', 2, 'Sync.SpeedGain', '600890005', 'Gain', 'Speed Gain', 1, 6, '', 1),
    ('SyncView_______:ActiveSyncGroupVoltageGain', 2, 'Sync.VoltageGain', '600890006', 'Gain', 'Voltage Gain', 1, 6, '', 1),
    ('SyncView_______:SyncCheckSyncType', 2, 'SyncCheck.SyncType', '600890010', 'List', 'Sync Check Type', 1, 6, 'SyncTypeList', 1),
    ('SyncView_______:SyncCheckClosingAngle', 2, 'SyncCheck.ClosingAngle', '600890011', 'Angle', 'Sync Check Closing Angle', 1, 6, '', 1),
    ('SyncView_______:SyncCheckFgenGrtrFbus', 2, 'SyncCheck.FgenGrtrFbus', '600890012', 'List', 'Sync Check Fgen > Fbus', 1, 6, 'OnOffList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('GenBreaker.ContactType', '0'), ('GenBreaker.OpenPulseTime', '0.1'), ('GenBreaker.ClosePulseTime', '0.1'),
    ('Sync.ActiveSyncType', '1'), ('Sync.ActiveMinSlip', '-0.1'), ('Sync.ActiveMaxSlip', '0.3'), ('Sync.ActiveClosingAngle', '10'),
    ('Sync.ActiveFgenGrtrFbus', '1'), ('Sync.SpeedGain', '2'), ('Sync.VoltageGain', '4'),
    ('SyncCheck.SyncType', '0'), ('SyncCheck.ClosingAngle', '10'), ('SyncCheck.FgenGrtrFbus', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('GenBreakerView', '', 2, 1, 1), ('SyncView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('GenBreakerView', 'GenBkr', 'GroupBox', 0, 'Generator Breaker', -1, 'M'),
    ('GenBreakerView', 'GenBkr.GenBkrContactType', 'ComboBox', 1, 'Contact Type', -1, 'M'),
    ('GenBreakerView', 'GenBkr.GenBkrOpenPulseTime', 'NumericTextBox', 2, 'Open Pulse Time', -1, 'M'),
    ('GenBreakerView', 'GenBkr.GenBkrClosePulseTime', 'NumericTextBox', 3, 'Close Pulse Time', -1, 'M'),
    ('GenBreakerView', 'Bkr', 'GroupBox', 10, 'Breaker Configuration', -1, 'M'),
    ('GenBreakerView', 'Bkr.BkrConfig', 'Label', 11, '', -1, 'M'),
    ('GenBreakerView', 'Bkr.BkrPicture', 'PictureBox', 12, '', -1, 'M'),
    ('SyncView', 'ActiveSync', 'GroupBox', 0, 'Synchronizer', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncSyncType', 'ComboBox', 1, 'Sync Type', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncMinSlip', 'NumericTextBox', 2, 'Minimum Slip', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncMaxSlip', 'NumericTextBox', 3, 'Maximum Slip', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncClosingAngle', 'NumericTextBox', 4, 'Closing Angle', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncFgenGrtrFbus', 'ComboBox', 5, 'Fgen > Fbus', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncGroupSpeedGain', 'NumericTextBox', 6, 'Speed Gain', -1, 'M'),
    ('SyncView', 'ActiveSync.ActiveSyncGroupVoltageGain', 'NumericTextBox', 7, 'Voltage Gain', -1, 'M'),
    ('SyncView', 'SyncCheck', 'GroupBox', 10, 'Sync Check', -1, 'M'),
    ('SyncView', 'SyncCheck.SyncCheckSyncType', 'ComboBox', 11, 'Sync Type', -1, 'M'),
    ('SyncView', 'SyncCheck.SyncCheckClosingAngle', 'NumericTextBox', 12, 'Closing Angle', -1, 'M'),
    ('SyncView', 'SyncCheck.SyncCheckFgenGrtrFbus', 'ComboBox', 13, 'Fgen > Fbus', -1, 'M');

-- ===================================================================================================
-- 87 phase differential (generated _87View, _87Controller): the restrained settings only with the mode on and a
-- minimum pickup; the unrestrained pickup only with its mode on; the pickup characteristic (PhaseDiffLineCalulator)
-- drawn beside the alarm group. ShowUnrestrainedGraph is the chart's own file setting.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('DiffPickup', 'DiffPickup', 'Single', '0', '1', '0.01', 'Number', 'MtaReading'),
    ('DiffSecondPickup', 'DiffSecondPickup', 'Single', '1', '4', '0.01', 'Number', 'MtaReading'),
    ('DiffUnrestrained', 'DiffUnrestrained', 'Single', '1', '20', '0.1', 'Number', 'MtaReading'),
    ('DiffSlope', 'DiffSlope', 'Single', '15', '100', '1', '%', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('DiffModeList', 0, '', '0', 'Disabled'), ('DiffModeList', 1, '', '1', 'Phase Differential'),
    ('SlopeModeList', 0, '', '0', 'Maximum Restraint'), ('SlopeModeList', 1, '', '1', 'Average Restraint');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_87View________:_87GroupMode', 2, '_87.Mode', '430000000', 'List', '87 Mode', 1, 6, 'DiffModeList', 1),
    ('_87View________:_87GroupMinRestrainedPickup', 2, '_87.MinRestrainedPickup', '430000001', 'DiffPickup', 'Minimum Restrained Pickup', 1, 6, '', 1),
    ('_87View________:_87GroupSlope1', 2, '_87.Slope1', '430000002', 'DiffSlope', 'Slope 1', 1, 6, '', 1),
    ('_87View________:_87Group_2ndRestrainedPickup', 2, '_87.SecondRestrainedPickup', '430000003', 'DiffSecondPickup', 'Second Slope Restraint', 1, 6, '', 1),
    ('_87View________:_87GroupSlope2', 2, '_87.Slope2', '430000004', 'DiffSlope', 'Slope 2', 1, 6, '', 1),
    ('_87View________:_87GroupSlopeMode', 2, '_87.SlopeMode', '430000005', 'List', 'Slope Mode', 1, 6, 'SlopeModeList', 1),
    ('_87View________:_87GroupTimeDelay', 2, '_87.TimeDelay', '430000006', 'Delay', 'Time Delay', 1, 6, '', 1),
    ('_87View________:_87GroupAlmConfig', 2, '_87.AlmConfig', '430000007', 'List', 'Alarm Configuration', 1, 6, 'AlarmConfigList', 1),
    ('_87View________:_87GroupScaleFactor', 2, '_87.ScaleFactor', '430000008', 'ScaleFactor', 'Scale Factor', 1, 6, '', 1),
    ('_87View________:AlarmGroupAlarmSlope', 2, '_87.AlarmSlope', '430000009', 'DiffSlope', 'Alarm Slope', 1, 6, '', 1),
    ('_87View________:UTripGroupMode', 2, '_87.UTripMode', '430000010', 'List', 'Unrestrained Mode', 1, 6, 'ModeList', 1),
    ('_87View________:UTripGroupPickupValue', 2, '_87.UTripPickup', '430000011', 'DiffUnrestrained', 'Unrestrained Pickup', 1, 6, '', 1),
    ('ShowUnrestrainedGraph', 1, 'ShowUnrestrainedGraph', '', 'OnOff', 'Show Unrestrained Graph', 1, 1, 'OnOffList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_87.Mode', '1'), ('_87.MinRestrainedPickup', '0.3'), ('_87.Slope1', '30'), ('_87.SecondRestrainedPickup', '2'),
    ('_87.Slope2', '60'), ('_87.SlopeMode', '0'), ('_87.TimeDelay', '0'), ('_87.AlmConfig', '0'), ('_87.ScaleFactor', '1'),
    ('_87.AlarmSlope', '20'), ('_87.UTripMode', '0'), ('_87.UTripPickup', '8'), ('ShowUnrestrainedGraph', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('_87View', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('_87View', '_87Group', 'GroupBox', 0, '87 Phase Differential', -1, 'M'),
    ('_87View', '_87Group._87GroupMode', 'ComboBox', 1, 'Mode', -1, 'M'),
    ('_87View', '_87Group._87GroupMinRestrainedPickup', 'NumericTextBox', 2, 'Minimum Restrained Pickup', -1, 'M'),
    ('_87View', '_87Group._87GroupSlope1', 'NumericTextBox', 3, 'Slope 1', -1, 'M'),
    ('_87View', '_87Group._87Group_2ndRestrainedPickup', 'NumericTextBox', 4, 'Second Slope Restraint', -1, 'M'),
    ('_87View', '_87Group._87GroupSlope2', 'NumericTextBox', 5, 'Slope 2', -1, 'M'),
    ('_87View', '_87Group._87GroupSlopeMode', 'ComboBox', 6, 'Slope Mode', -1, 'M'),
    ('_87View', '_87Group._87GroupTimeDelay', 'NumericTextBox', 7, 'Time Delay', -1, 'M'),
    ('_87View', '_87Group._87GroupAlmConfig', 'ComboBox', 8, 'Alarm Configuration', -1, 'M'),
    ('_87View', '_87Group._87GroupScaleFactor', 'NumericTextBox', 9, 'Scale Factor', -1, 'M'),
    ('_87View', 'UTripGroup', 'GroupBox', 10, 'Unrestrained Trip', -1, 'M'),
    ('_87View', 'UTripGroup.UTripGroupMode', 'ComboBox', 11, 'Mode', -1, 'M'),
    ('_87View', 'UTripGroup.UTripGroupPickupValue', 'NumericTextBox', 12, 'Pickup', -1, 'M'),
    ('_87View', 'AlarmGroup', 'GroupBox', 20, 'Alarm', -1, 'M'),
    ('_87View', 'AlarmGroup.AlarmGroupAlarmSlope', 'NumericTextBox', 21, 'Alarm Slope', -1, 'M'),
    ('_87View', 'HarmonicGroup', 'GroupBox', 30, 'Harmonic Restraint', -1, 'M'),
    ('_87View', 'TransientGroup', 'GroupBox', 40, 'Transient Monitor', -1, 'M');

INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.3', 'Phase Differential (87)', '_87View', '_87Controller'),
    ('3', 'Breakers and Synchronizer', '', ''),
    ('3.1', 'Generator Breaker', 'GenBreakerView', 'GenBreakerHardwareController'),
    ('3.2', 'Synchronizer', 'SyncView', 'SyncSettingsController');

-- ===================================================================================================
-- 51 time overcurrent (designer _51View, _51Controller): three-phase and single-phase elements, each with its
-- mode, source, pickup, time dial, curve (CurveIndices order: S1 ... T4), reset type, voltage restraint, alarm
-- configuration, scale factor and the programmable curve's constants; the curve of the element the display
-- buttons pick is drawn (BaslerIXSATROScreenLibrary TimeCurve; T1-T4 from the TableCurve settings).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('Pickup51', 'Pickup51', 'Single', '0', '16', '0.01', 'A', 'A'),
    ('TimeDial51', 'TimeDial51', 'Single', '0', '30', '0.1', 'Number', 'MtaReading'),
    ('Constant51', 'Constant51', 'Single', '0', '600', '0.00001', 'Number', 'MtaReading'), -- the S1 curve's B is 0.03393
    ('RestraintSetpoint', 'RestraintSetpoint', 'Single', '0', '576', '1', 'V', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('CurveList51', 0, 'S1', '0', 'S1 - Short Inverse'),
    ('CurveList51', 1, 'S2', '1', 'S2 - Short Inverse'),
    ('CurveList51', 2, 'L1', '2', 'L1 - Long Inverse'),
    ('CurveList51', 3, 'L2', '3', 'L2 - Long Inverse'),
    ('CurveList51', 4, 'D', '4', 'D - Definite'),
    ('CurveList51', 5, 'M', '5', 'M - Moderately Inverse'),
    ('CurveList51', 6, 'I1', '6', 'I1 - Inverse'),
    ('CurveList51', 7, 'I2', '7', 'I2 - Inverse'),
    ('CurveList51', 8, 'V1', '8', 'V1 - Very Inverse'),
    ('CurveList51', 9, 'V2', '9', 'V2 - Very Inverse'),
    ('CurveList51', 10, 'E1', '10', 'E1 - Extremely Inverse'),
    ('CurveList51', 11, 'E2', '11', 'E2 - Extremely Inverse'),
    ('CurveList51', 12, 'A', '12', 'A - Standard Inverse'),
    ('CurveList51', 13, 'B', '13', 'B - Very Inverse'),
    ('CurveList51', 14, 'C', '14', 'C - Extremely Inverse'),
    ('CurveList51', 15, 'G', '15', 'G - Long Time Inverse'),
    ('CurveList51', 16, 'F', '16', 'F - Fixed Time'),
    ('CurveList51', 17, '46', '17', '46 - Negative Sequence'),
    ('CurveList51', 18, 'P', '18', 'P - Programmable'),
    ('CurveList51', 19, 'T1', '19', 'T1 - Table Curve 1'),
    ('CurveList51', 20, 'T2', '20', 'T2 - Table Curve 2'),
    ('CurveList51', 21, 'T3', '21', 'T3 - Table Curve 3'),
    ('CurveList51', 22, 'T4', '22', 'T4 - Table Curve 4'),
    ('ModeList51', 0, '', '0', 'Disabled'),
    ('ModeList51', 1, '', '1', 'IA'),
    ('ModeList51', 2, '', '2', 'IB'),
    ('ModeList51', 3, '', '3', 'IC'),
    ('ModeList51', 4, '', '4', '3 Phase'),
    ('ModeList51', 5, '', '5', '3I0'),
    ('ModeList51', 6, '', '6', 'I2'),
    ('ModeList51', 7, '', '7', 'IG'),
    ('ModeList51', 8, '', '8', 'I1'),
    ('ModeList51', 9, '', '9', 'Unbalanced'),
    ('ResetTypeList', 0, '', '0', 'Integrating'), ('ResetTypeList', 1, '', '1', 'Instantaneous');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('_51View________:uiMode3P', 2, '_51.Mode3P', '440000000', 'List', '51 3P Mode', 1, 6, 'ModeList51', 1),
    ('_51View________:uiSource3P', 2, '_51.Source3P', '440000001', 'List', '51 3P Source', 1, 6, 'SourceList', 1),
    ('_51View________:uiPickup3P', 2, '_51.Pickup3P', '440000002', 'Pickup51', '51 3P Pickup', 1, 6, '', 1),
    ('_51View________:uiTimeDial3P', 2, '_51.TimeDial3P', '440000003', 'TimeDial51', '51 3P TimeDial', 1, 6, '', 1),
    ('_51View________:uiCurveIndex3P', 2, '_51.CurveIndex3P', '440000004', 'List', '51 3P CurveIndex', 1, 6, 'CurveList51', 1),
    ('_51View________:uiResetType3P', 2, '_51.ResetType3P', '440000005', 'List', '51 3P ResetType', 1, 6, 'ResetTypeList', 1),
    ('_51View________:uiVoltRestraintMode3P', 2, '_51.VoltRestraintMode3P', '440000006', 'List', '51 3P VoltRestraintMode', 1, 6, 'ModeList', 1),
    ('_51View________:uiVoltRestraintSource3P', 2, '_51.VoltRestraintSource3P', '440000007', 'List', '51 3P VoltRestraintSource', 1, 6, 'SourceList', 1),
    ('_51View________:uiVoltRestraintSetpoint3P', 2, '_51.VoltRestraintSetpoint3P', '440000008', 'RestraintSetpoint', '51 3P VoltRestraintSetpoint', 1, 6, '', 1),
    ('_51View________:uiAlmConfig3P', 2, '_51.AlmConfig3P', '440000009', 'List', '51 3P AlmConfig', 1, 6, 'AlarmConfigList', 1),
    ('_51View________:uiScaleFactor3P', 2, '_51.ScaleFactor3P', '440000010', 'ScaleFactor', '51 3P ScaleFactor', 1, 6, '', 1),
    ('_51View________:uiAConstant3P', 2, '_51.AConstant3P', '440000011', 'Constant51', '51 3P AConstant', 1, 6, '', 1),
    ('_51View________:uiBConstant3P', 2, '_51.BConstant3P', '440000012', 'Constant51', '51 3P BConstant', 1, 6, '', 1),
    ('_51View________:uiCConstant3P', 2, '_51.CConstant3P', '440000013', 'Constant51', '51 3P CConstant', 1, 6, '', 1),
    ('_51View________:uiNConstant3P', 2, '_51.NConstant3P', '440000014', 'Constant51', '51 3P NConstant', 1, 6, '', 1),
    ('_51View________:uiRConstant3P', 2, '_51.RConstant3P', '440000015', 'Constant51', '51 3P RConstant', 1, 6, '', 1),
    ('_51View________:uiQConstant3P', 2, '_51.QConstant3P', '440000016', 'Constant51', '51 3P QConstant', 1, 6, '', 1),
    ('_51View________:uiMode1P', 2, '_51.Mode1P', '440000100', 'List', '51 1P Mode', 1, 6, 'ModeList51', 1),
    ('_51View________:uiSource1P', 2, '_51.Source1P', '440000101', 'List', '51 1P Source', 1, 6, 'SourceList', 1),
    ('_51View________:uiPickup1P', 2, '_51.Pickup1P', '440000102', 'Pickup51', '51 1P Pickup', 1, 6, '', 1),
    ('_51View________:uiTimeDial1P', 2, '_51.TimeDial1P', '440000103', 'TimeDial51', '51 1P TimeDial', 1, 6, '', 1),
    ('_51View________:uiCurveIndex1P', 2, '_51.CurveIndex1P', '440000104', 'List', '51 1P CurveIndex', 1, 6, 'CurveList51', 1),
    ('_51View________:uiResetType1P', 2, '_51.ResetType1P', '440000105', 'List', '51 1P ResetType', 1, 6, 'ResetTypeList', 1),
    ('_51View________:uiVoltRestraintMode1P', 2, '_51.VoltRestraintMode1P', '440000106', 'List', '51 1P VoltRestraintMode', 1, 6, 'ModeList', 1),
    ('_51View________:uiVoltRestraintSource1P', 2, '_51.VoltRestraintSource1P', '440000107', 'List', '51 1P VoltRestraintSource', 1, 6, 'SourceList', 1),
    ('_51View________:uiVoltRestraintSetpoint1P', 2, '_51.VoltRestraintSetpoint1P', '440000108', 'RestraintSetpoint', '51 1P VoltRestraintSetpoint', 1, 6, '', 1),
    ('_51View________:uiAlmConfig1P', 2, '_51.AlmConfig1P', '440000109', 'List', '51 1P AlmConfig', 1, 6, 'AlarmConfigList', 1),
    ('_51View________:uiScaleFactor1P', 2, '_51.ScaleFactor1P', '440000110', 'ScaleFactor', '51 1P ScaleFactor', 1, 6, '', 1),
    ('_51View________:uiAConstant1P', 2, '_51.AConstant1P', '440000111', 'Constant51', '51 1P AConstant', 1, 6, '', 1),
    ('_51View________:uiBConstant1P', 2, '_51.BConstant1P', '440000112', 'Constant51', '51 1P BConstant', 1, 6, '', 1),
    ('_51View________:uiCConstant1P', 2, '_51.CConstant1P', '440000113', 'Constant51', '51 1P CConstant', 1, 6, '', 1),
    ('_51View________:uiNConstant1P', 2, '_51.NConstant1P', '440000114', 'Constant51', '51 1P NConstant', 1, 6, '', 1),
    ('_51View________:uiRConstant1P', 2, '_51.RConstant1P', '440000115', 'Constant51', '51 1P RConstant', 1, 6, '', 1),
    ('_51View________:uiQConstant1P', 2, '_51.QConstant1P', '440000116', 'Constant51', '51 1P QConstant', 1, 6, '', 1),
    -- The curve display buttons hold no setting (ObjectType 0): a click on one raises ControlSaved, which redraws the graph.
    ('_51View________:uiDisplayPickup3P', 0, '', '', 'Text', '51 3P Display Pickup', 1, 0, '', 0),
    ('_51View________:uiDisplayReset3P', 0, '', '', 'Text', '51 3P Display Reset', 1, 0, '', 0),
    ('_51View________:uiDisplayPickup1P', 0, '', '', 'Text', '51 1P Display Pickup', 1, 0, '', 0),
    ('_51View________:uiDisplayReset1P', 0, '', '', 'Text', '51 1P Display Reset', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_51.Mode3P', '4'), ('_51.Source3P', '0'), ('_51.Pickup3P', '5'), ('_51.TimeDial3P', '1'), ('_51.CurveIndex3P', '0'), ('_51.ResetType3P', '0'),
    ('_51.VoltRestraintMode3P', '0'), ('_51.VoltRestraintSource3P', '0'), ('_51.VoltRestraintSetpoint3P', '120'), ('_51.AlmConfig3P', '0'), ('_51.ScaleFactor3P', '1'), ('_51.AConstant3P', '0.2663'),
    ('_51.BConstant3P', '0.03393'), ('_51.CConstant3P', '1'), ('_51.NConstant3P', '1.2969'), ('_51.RConstant3P', '0.5'), ('_51.QConstant3P', '0.028'), ('_51.Mode1P', '0'),
    ('_51.Source1P', '0'), ('_51.Pickup1P', '5'), ('_51.TimeDial1P', '1'), ('_51.CurveIndex1P', '0'), ('_51.ResetType1P', '0'), ('_51.VoltRestraintMode1P', '0'),
    ('_51.VoltRestraintSource1P', '0'), ('_51.VoltRestraintSetpoint1P', '120'), ('_51.AlmConfig1P', '0'), ('_51.ScaleFactor1P', '1'), ('_51.AConstant1P', '0.2663'), ('_51.BConstant1P', '0.03393'),
    ('_51.CConstant1P', '1'), ('_51.NConstant1P', '1.2969'), ('_51.RConstant1P', '0.5'), ('_51.QConstant1P', '0.028');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.4', 'Time Overcurrent (51)', '_51View', '_51Controller');
-- The table curve screens beside it (BaslerIXSATROScreenLibrary CustomCurve with the plug-in's CustomCurveControllerPickup/Reset, the table
-- number from the suffix "nP"/"nR"); a new file's tables start from five points inside the domain's ranges (the screens
-- add, move and delete points from there), the unused points 0.
UPDATE DefaultSettings SET Data = '1.1,1.5,2,2.5,3,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Pickup.X';
UPDATE DefaultSettings SET Data = '10,4,2,1,0.5,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Pickup.Y';
UPDATE DefaultSettings SET Data = '0.1,0.3,0.5,0.7,0.9,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Reset.X';
UPDATE DefaultSettings SET Data = '0.5,1,2,4,10,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0,0' WHERE SettingName GLOB 'TableCurve[1-4].Reset.Y';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('2.41', 'Table Curve 1 Pickup (51)', 'CustomCurve', '1P', 'CustomCurveControllerPickup'),
    ('2.42', 'Table Curve 1 Reset (51)', 'CustomCurve', '1R', 'CustomCurveControllerReset'),
    ('2.43', 'Table Curve 2 Pickup (51)', 'CustomCurve', '2P', 'CustomCurveControllerPickup'),
    ('2.44', 'Table Curve 2 Reset (51)', 'CustomCurve', '2R', 'CustomCurveControllerReset'),
    ('2.45', 'Table Curve 3 Pickup (51)', 'CustomCurve', '3P', 'CustomCurveControllerPickup'),
    ('2.46', 'Table Curve 3 Reset (51)', 'CustomCurve', '3R', 'CustomCurveControllerReset'),
    ('2.47', 'Table Curve 4 Pickup (51)', 'CustomCurve', '4P', 'CustomCurveControllerPickup'),
    ('2.48', 'Table Curve 4 Reset (51)', 'CustomCurve', '4R', 'CustomCurveControllerReset');

-- ===================================================================================================
-- Programmable logic data for BaslerIXSATROScreenLibrary's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (BaslerIXSATROLogicLibrary2 logic
-- designer). DeviceLogicRules switches the elements and variables below by style and settings; it names each one.
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('4', 'Programmable Logic', 'LogicView2', 'LogicController2');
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
    (0, 'Main Logic', -1, 'Main Logic View', '0', 'True', 1),
    (1, 'Physical Output Logic', -1, 'Physical Output Logic', '1', 'False', 2);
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
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('1', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('1.01', 'IN1', 'Input 1', 'IN1', 'IN1', 'PhysicalInput', 1, 'True'),
    ('1.02', 'IN2', 'Input 2', 'IN2', 'IN2', 'PhysicalInput', 2, 'True'),
    ('2', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('2.01', 'OUT1', 'Output 1', 'OUT1', 'OUT1', 'PhysicalOutput', 101, 'True'),
    ('2.02', 'OUT2', 'Output 2', 'OUT2', 'OUT2', 'PhysicalOutput', 102, 'True'),
    ('3', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False'),
    ('3.01', 'Predefined Pre-Start', 'Predefined Pre-Start', 'PREDEFINEDPRESTART', 'PREDEFINEDPRESTART', 'PhysicalInput', 201, 'True'),
    ('3.02', 'Predefined Start', 'Predefined Start', 'PREDEFINEDSTART', 'PREDEFINEDSTART', 'PhysicalInput', 202, 'True'),
    ('3.03', 'Predefined Run', 'Predefined Run', 'PREDEFINEDRUN', 'PREDEFINEDRUN', 'PhysicalInput', 203, 'True');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('OUT1', '0', '1'), ('OUT2', '0', '1');
-- The system breaker and bus status variables DeviceLogicRules greys when the breaker-dependent option is off.
WITH v(i, Name) AS (VALUES (1, 'SYSGENBKRCLOSED'), (2, 'SYSGROUPBREAKERSTATUS'), (3, 'SYSGROUPBREAKEROKTOCLOSE'),
    (4, 'SYSGROUPBKRFAILTOCLOSE'), (5, 'SYSGROUPBKRFAILTOOPEN'), (6, 'SYSGROUPBUSDEAD'), (7, 'SYSGROUPBUSFAILED'),
    (8, 'SYSGROUPBUSFWROTATION'), (9, 'SYSGROUPBUSREVROTATION'), (10, 'SYSGROUPBUSSTABLE'), (11, 'SYSMAINSBREAKERSTATUS'),
    (12, 'SYSMAINSBREAKEROKTOCLOSE'), (13, 'SYSMAINSBKRFAILTOCLOSE'), (14, 'SYSMAINSBKRFAILTOOPEN'), (15, 'SYSMAINSBUSDEAD'),
    (16, 'SYSMAINSBUSFAILED'), (17, 'SYSMAINSBUSFWROTATION'), (18, 'SYSMAINSBUSREVROTATION'), (19, 'SYSMAINSBUSSTABLE'),
    (20, 'SYSLOADBUSDEAD'), (21, 'SYSLOADBUSFAILED'), (22, 'SYSLOADBUSFWROTATION'), (23, 'SYSLOADBUSREVROTATION'), (24, 'SYSLOADBUSSTABLE'))
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable)
    SELECT printf('3.%02d', 3 + i), Name, Name, Name, Name, 'PhysicalInput', 203 + i, 'True' FROM v;
WITH e(Name, Description) AS (VALUES
    ('46-1_1p', '46-1 1 Phase'), ('46-1_3p', '46-1 3 Phase'), ('46-2_1p', '46-2 1 Phase'), ('46-2_3p', '46-2 3 Phase'),
    ('46-3_1p', '46-3 1 Phase'), ('46-3_3p', '46-3 3 Phase'), ('46-4_1p', '46-4 1 Phase'), ('46-4_3p', '46-4 3 Phase'),
    ('46-5_1p', '46-5 1 Phase'), ('46-5_3p', '46-5 3 Phase'), ('46-6_1p', '46-6 1 Phase'), ('46-6_3p', '46-6 3 Phase'),
    ('47-1', '47-1 Phase Imbalance'), ('47-2', '47-2'), ('47-3', '47-3'), ('47-4', '47-4'), ('47-5', '47-5'), ('47-6', '47-6'),
    ('51-1', '51-1 Overcurrent'), ('51-2', '51-2'), ('51-3', '51-3'), ('51-4', '51-4'), ('51-5', '51-5'), ('51-6', '51-6'),
    ('78-1', '78-1 Vector Shift'), ('78-2', '78-2'), ('87-1', '87 Phase Differential'), ('87N-1', '87N Neutral Differential'),
    ('AVR', 'AVR'), ('GOVR', 'Governor'), ('DIFFRPTTRIGGER', 'Differential Report Trigger'), ('MTUSPDDMDSW', 'MTU Speed Demand Switch'),
    ('PRESTARTOUT', 'Pre-Start Output'), ('STARTOUTPUT', 'Start Output'), ('RUNOUTPUT', 'Run Output'),
    ('RDPPROGALM1', 'Remote Display Alarm 1'), ('RDPPROGALM2', 'Remote Display Alarm 2'),
    ('RDPPROGPREALM1', 'Remote Display Pre-Alarm 1'), ('RDPPROGPREALM2', 'Remote Display Pre-Alarm 2'),
    ('RESETBUS2', 'Reset Bus 2'), ('SYNCMODE', 'Sync Mode')),
     n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128)
INSERT INTO LogicElements (ElementName, PalettePosition, Version, Description, ViewIDField)
    SELECT Name, row_number() OVER (), 1, Description, '0'
    FROM (SELECT Name, Description FROM e UNION ALL SELECT 'BCASTLOGIC' || i, 'Broadcast Logic ' || i FROM n);
-- The settings DeviceLogicRules reads to switch elements and variables (modules off, no battery chargers,
-- HDDA logic hidden, the logic-controlled contacts and remote display alarms off).
WITH s(Name, SettingKey) AS (VALUES
    ('SystemSettings.BreakerDependentAppOption', '600990036'), ('SystemSettings.ShowHddaLogic', '1913200'),
    ('BatteryCharger1.CanbusType', '600942000'), ('BatteryCharger2.CanbusType', '600942100'),
    ('CEM1.Enabled', '600740000'), ('CEM2.Enabled', '601740000'), ('CEM3.Enabled', '602740000'), ('CEM4.Enabled', '603740000'),
    ('CEM1.OutputStyle', '600740002'), ('CEM2.OutputStyle', '601740002'), ('CEM3.OutputStyle', '602740002'), ('CEM4.OutputStyle', '603740002'),
    ('AEM1.Enabled', '600680000'), ('AEM2.Enabled', '601680000'), ('AEM3.Enabled', '602680000'), ('AEM4.Enabled', '603680000'),
    ('HighCurrentContacts.EngineStartDelayLogicControl', '600991000'), ('HighCurrentContacts.MasterStartOutputLogicControl', '600991001'),
    ('HighCurrentContacts.FuelSolenoidLogicControl', '600991002'),
    ('RemoteDisplayPanel.EnableProgPreAlm1', '600992000'), ('RemoteDisplayPanel.EnableProgPreAlm2', '600992001'),
    ('RemoteDisplayPanel.EnableProgAlm1', '600992002'), ('RemoteDisplayPanel.EnableProgAlm2', '600992003'),
    ('EcuConfig.J1939startStopConfig', '600993000'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT Name, 2, Name, SettingKey, 'List', Name, 1, 6, '', 0 FROM s;
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('SystemSettings.BreakerDependentAppOption', '0'), ('SystemSettings.ShowHddaLogic', '0'),
    ('BatteryCharger1.CanbusType', '0'), ('BatteryCharger2.CanbusType', '0'),
    ('CEM1.Enabled', '0'), ('CEM2.Enabled', '0'), ('CEM3.Enabled', '0'), ('CEM4.Enabled', '0'),
    ('CEM1.OutputStyle', '0'), ('CEM2.OutputStyle', '0'), ('CEM3.OutputStyle', '0'), ('CEM4.OutputStyle', '0'),
    ('AEM1.Enabled', '0'), ('AEM2.Enabled', '0'), ('AEM3.Enabled', '0'), ('AEM4.Enabled', '0'),
    ('HighCurrentContacts.EngineStartDelayLogicControl', '0'), ('HighCurrentContacts.MasterStartOutputLogicControl', '0'),
    ('HighCurrentContacts.FuelSolenoidLogicControl', '0'),
    ('RemoteDisplayPanel.EnableProgPreAlm1', '0'), ('RemoteDisplayPanel.EnableProgPreAlm2', '0'),
    ('RemoteDisplayPanel.EnableProgAlm1', '0'), ('RemoteDisplayPanel.EnableProgAlm2', '0'),
    ('EcuConfig.J1939startStopConfig', '0');

-- ===================================================================================================
-- Crank settings (generated CrankSettingsView, CrankSettingsController over BaslerIXSATROScreenLibrary's BaseCrankSettingsController):
-- the cranking style chooses its times, the oil pressure disconnect its pressure; an NFPA level (600810030)
-- locks the style and cool-down in Off mode. The disconnect pressure shows in the pressure units (500000002).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('CrankTime', 'CrankTime', 'Single', '1', '15', '1', 'Number', ''),
    ('LongDelay', 'LongDelay', 'UINT16', '0', '1800', '1', 'Number', ''),
    ('CrankDiscPressure', 'CrankDiscPressure', 'Single', '0', '1000', '0.1', 'Number', 'MtaReading');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('CrankStyleList', 0, '', '0', 'Cycle'), ('CrankStyleList', 1, '', '1', 'Continuous'),
    ('NfpaLevelList', 0, '', '0', 'None'), ('NfpaLevelList', 1, '', '1', 'Level 1'), ('NfpaLevelList', 2, '', '2', 'Level 2'),
    ('PressureUnitsList', 0, '', '0', 'PSI'), ('PressureUnitsList', 1, '', '1', 'kPa'), ('PressureUnitsList', 2, '', '2', 'Bar');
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
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('CrankSettingsVi:CrankStyle', 2, 'Crank.CrankStyle', '600810000', 'List', 'Cranking Style', 1, 6, 'CrankStyleList', 1),
    ('CrankSettingsVi:CycleCrankTime', 2, 'Crank.CycleCrankTime', '600810010', 'CrankTime', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:CycleRestTime', 2, 'Crank.CycleRestTime', '600810034', 'CrankTime', 'Rest Time', 1, 6, '', 1),
    ('CrankSettingsVi:ContinuousCrankTime', 2, 'Crank.ContinuousCrankTime', '600810011', 'LongDelay', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:OilPresCrankDisc', 2, 'Crank.OilPresCrankDisc', '600810004', 'List', 'Oil Pressure Crank Disconnect', 1, 6, 'OnOffList', 1),
    ('CrankSettingsVi:OilPresCrankDiscPressure', 2, 'Crank.OilPresCrankDiscPressure', '600810005', 'CrankDiscPressure', 'Disconnect Pressure', 1, 6, '', 1),
    ('CrankSettingsVi:CoolDownOffModeCoolEnable', 2, 'Crank.CoolDownOffModeCoolEnable', '600810006', 'OnOff', 'Cool Down in Off Mode', 1, 6, 'OnOffList', 1),
    ('SystemSettings.NfpaLevel', 2, 'SystemSettings.NfpaLevel', '600810030', 'List', 'NFPA Level', 1, 6, 'NfpaLevelList', 1),
    ('SystemSettings.PressureUnits', 2, 'SystemSettings.PressureUnits', '500000002', 'List', 'Pressure Units', 1, 6, 'PressureUnitsList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Crank.CrankStyle', '0'), ('Crank.CycleCrankTime', '10'), ('Crank.CycleRestTime', '10'), ('Crank.ContinuousCrankTime', '30'),
    ('Crank.OilPresCrankDisc', '0'), ('Crank.OilPresCrankDiscPressure', '10'), ('Crank.CoolDownOffModeCoolEnable', '1'),
    ('SystemSettings.NfpaLevel', '0'), ('SystemSettings.PressureUnits', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5', 'Engine', '', ''),
    ('5.1', 'Crank Settings', 'CrankSettingsView', 'CrankSettingsController');

-- ===================================================================================================
-- Coolant temperature sender (BaslerIXSATROScreenLibrary SenderCurveView, CoolantTempCurveController): eleven points, X and Y keys
-- interleaved (AppCommonKeys.CoolantTempSendersDegrees/Ohms). The sender source (1908805) picks the Y units:
-- 0 is the resistive sender (Ohms); other sources come from CustomComboData 'SenderSource' and SenderSourceLookup.
-- ===================================================================================================
CREATE TABLE IF NOT EXISTS DefaultSenderCurves (CurveType TEXT NOT NULL, CurveName TEXT NOT NULL, XValues TEXT NOT NULL,
    YValues TEXT NOT NULL, IsSlopePositive bit NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS CustomComboData (ID INTEGER NOT NULL DEFAULT 0, ComboKey TEXT NOT NULL, Name TEXT NOT NULL DEFAULT '',
    Value INTEGER NOT NULL DEFAULT 0, CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    Properties TEXT NOT NULL DEFAULT '', Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1,
    SortOrder INTEGER NOT NULL DEFAULT 0);
CREATE TABLE IF NOT EXISTS SenderSourceLookup (ID INTEGER NOT NULL DEFAULT 0, SourceName TEXT NOT NULL DEFAULT '',
    UnitsSetting TEXT NOT NULL DEFAULT '', Value INTEGER NOT NULL DEFAULT 0, MinValueSetting TEXT NOT NULL DEFAULT '',
    MaxValueSetting TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    Properties TEXT NOT NULL DEFAULT '');
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Coolant', 'Default', '300,280,260,240,220,200,180,160,140,120,100', '40,50,60,75,95,120,160,210,290,400,560', 0);
INSERT INTO CustomComboData (ID, ComboKey, Name, Value, Description, SortOrder) VALUES
    (1, 'SenderSource', 'Resistive Sender', 0, 'Resistive Sender', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SenderDegrees', 'SenderDegrees', 'UINT16', '32', '400', '1', 'Number'), ('SenderOhms', 'SenderOhms', 'UINT16', '10', '2750', '1', 'Number');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Sender.CoolantDegrees' || (i + 1), 2, 'Sender.CoolantDegrees' || (i + 1), CAST(1904500 + 2 * i AS TEXT), 'SenderDegrees', 'Coolant Point ' || (i + 1) || ' Temperature', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'Sender.CoolantOhms' || (i + 1), 2, 'Sender.CoolantOhms' || (i + 1), CAST(1904501 + 2 * i AS TEXT), 'SenderOhms', 'Coolant Point ' || (i + 1) || ' Resistance', 1, 6, '', 1 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EngineSource.CoolantTempSource', 2, 'EngineSource.CoolantTempSource', '1908805', 'Count', 'Coolant Temperature Sender Source', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Sender.CoolantDegrees' || (i + 1), CAST(300 - 20 * i AS TEXT) FROM n
    UNION ALL SELECT 'Sender.CoolantOhms' || (i + 1), CAST(40 + i * i * 5 + i * 5 AS TEXT) FROM n;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('EngineSource.CoolantTempSource', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.2', 'Coolant Temperature Sender', 'SenderCurveView', 'CoolantTempCurveController');

-- ===================================================================================================
-- Load shedding (generated LoadShedView, LoadShedController): Enable switches the screen's other settings.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('LoadShedPercent', 'LoadShedPercent', 'UINT16', '0', '150', '1', 'Number');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('LoadShedView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('LoadShedView', 'Enable', 'CheckBox', 0, 'Enable Load Shedding', -1, 'M', ''),
    ('LoadShedView', 'LoadShed', 'GroupBox', 1, 'Load Shedding', -1, 'M', ''),
    ('LoadShedView', 'LoadShed.GenOverloadPercent', 'NumericTextBox', 2, 'Generator Overload Threshold', -1, 'M', ''),
    ('LoadShedView', 'LoadShed.GenOverloadDelay', 'NumericTextBox', 3, 'Generator Overload Time Delay', -1, 'M', ''),
    ('LoadShedView', 'LoadShed.UnderFrequencyDelay', 'NumericTextBox', 4, 'Underfrequency Time Delay', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('LoadShedView___:Enable', 2, 'LoadShed.Enable', '600850000', 'OnOff', 'Load Shedding Enable', 1, 6, 'OnOffList', 1),
    ('LoadShedView___:GenOverloadPercent', 2, 'LoadShed.GenOverloadPercent', '600850001', 'LoadShedPercent', 'Generator Overload Threshold', 1, 6, '', 1),
    ('LoadShedView___:GenOverloadDelay', 2, 'LoadShed.GenOverloadDelay', '600850002', 'Delay', 'Generator Overload Time Delay', 1, 6, '', 1),
    ('LoadShedView___:UnderFrequencyDelay', 2, 'LoadShed.UnderFrequencyDelay', '600850003', 'Delay', 'Underfrequency Time Delay', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('LoadShed.Enable', '0'), ('LoadShed.GenOverloadPercent', '100'), ('LoadShed.GenOverloadDelay', '10'), ('LoadShed.UnderFrequencyDelay', '10');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('3.3', 'Load Shedding', 'LoadShedView', 'LoadShedController');

-- ===================================================================================================
-- Run statistics (MeterRunStatisticsEditorController uploads them by key): the commissioning date as
-- device settings; starts, hours to maintenance, kWh and run minutes as live values.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('RunCount', 'RunCount', 'UINT32', '0', '999999999', '1', 'Number'),
    ('RunMinutes', 'RunMinutes', 'UINT32', '0', '60000000', '1', 'Number');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RunStats.CommissionDay', 2, 'RunStats.CommissionDay', '600900000', 'Count', 'Commission Day', 1, 6, '', 0),
    ('RunStats.CommissionMonth', 2, 'RunStats.CommissionMonth', '600900001', 'Count', 'Commission Month', 1, 6, '', 0),
    ('RunStats.CommissionYear', 2, 'RunStats.CommissionYear', '600900002', 'Count', 'Commission Year', 1, 6, '', 0),
    ('RunStats.HrsTilMaintenance', 5, 'RunStats.HrsTilMaintenance', '600900005', 'RunCount', 'Hours Until Maintenance', 1, 6, '', 0),
    ('RunStats.NumberOfStarts', 5, 'RunStats.NumberOfStarts', '600900008', 'RunCount', 'Number of Starts', 1, 6, '', 0),
    ('RunStats.TotalKwh', 5, 'RunStats.TotalKwh', '404101003', 'RunCount', 'Total kWh', 1, 6, '', 0),
    ('RunStats.TotalMins', 5, 'RunStats.TotalMins', '600900010', 'RunMinutes', 'Total Run Minutes', 1, 6, '', 0),
    ('RunStats.LoadedMins', 5, 'RunStats.LoadedMins', '600900011', 'RunMinutes', 'Loaded Run Minutes', 1, 6, '', 0),
    ('RunStats.UnloadedMins', 5, 'RunStats.UnloadedMins', '600900012', 'RunMinutes', 'Unloaded Run Minutes', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('RunStats.CommissionDay', '1'), ('RunStats.CommissionMonth', '1'), ('RunStats.CommissionYear', '2020');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('RunStats.HrsTilMaintenance', '0'), ('RunStats.NumberOfStarts', '0'), ('RunStats.TotalKwh', '0'),
    ('RunStats.TotalMins', '0'), ('RunStats.LoadedMins', '0'), ('RunStats.UnloadedMins', '0');
-- The device's date format (Domain.DeviceDateFormat: 0 yyyy-MM-dd, 1 MM-dd-yyyy, 2 dd-MM-yyyy).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('DateFormatList', 0, '', '0', 'yyyy-mm-dd'), ('DateFormatList', 1, '', '1', 'mm-dd-yyyy'), ('DateFormatList', 2, '', '2', 'dd-mm-yyyy');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SystemSettings.DateFormat', 2, 'SystemSettings.DateFormat', '600060028', 'List', 'Date Format', 1, 6, 'DateFormatList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SystemSettings.DateFormat', '1');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('SystemSettings.DateFormat', '1');

-- ===================================================================================================
-- Sender failure alarms (generated SenderFailView, SenderFailSettingsController): the fuel level group only
-- while the fuel level function (1908804, IDGC2020HD.FuelLevelFunctions) is Fuel Level.
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('FuelLevelFunctionList', 0, '', '0', 'Disable'), ('FuelLevelFunctionList', 1, '', '1', 'Fuel Level'),
    ('FuelLevelFunctionList', 2, '', '2', 'Natural Gas'), ('FuelLevelFunctionList', 3, '', '3', 'Liquid Propane');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('SenderFailView', '', 1, 1, 0);
WITH s(name, text, ord) AS (VALUES ('Coolant', 'Coolant Temperature Sender', 0), ('OilPressure', 'Oil Pressure Sender', 1),
        ('FuelLevel', 'Fuel Level Sender', 2))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'SenderFailView', name, 'GroupBox', 3 * ord, text, -1, 'M', '' FROM s
    UNION ALL SELECT 'SenderFailView', name || '.' || name || 'AlarmConfig', 'ComboBox', 3 * ord + 1, 'Alarm Configuration', -1, 'M', '' FROM s
    UNION ALL SELECT 'SenderFailView', name || '.' || name || 'Delay', 'NumericTextBox', 3 * ord + 2, 'Activation Delay', -1, 'M', '' FROM s;
WITH s(name, text, ord) AS (VALUES ('Coolant', 'Coolant Temperature Sender', 0), ('OilPressure', 'Oil Pressure Sender', 1),
        ('FuelLevel', 'Fuel Level Sender', 2))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'SenderFailView_:' || name || 'AlarmConfig', 2, 'SenderFail.' || name || 'AlarmConfig', CAST(600889000 + 2 * ord AS TEXT), 'List', text || ' Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1 FROM s
    UNION ALL SELECT 'SenderFailView_:' || name || 'Delay', 2, 'SenderFail.' || name || 'Delay', CAST(600889001 + 2 * ord AS TEXT), 'Delay', text || ' Fail Activation Delay', 1, 6, '', 1 FROM s;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('Sender.FuelLevelFunction', 2, 'Sender.FuelLevelFunction', '1908804', 'List', 'Fuel Level Function', 1, 6, 'FuelLevelFunctionList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SenderFail.CoolantAlarmConfig', '1'), ('SenderFail.CoolantDelay', '10'),
    ('SenderFail.OilPressureAlarmConfig', '1'), ('SenderFail.OilPressureDelay', '10'),
    ('SenderFail.FuelLevelAlarmConfig', '1'), ('SenderFail.FuelLevelDelay', '10'), ('Sender.FuelLevelFunction', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.3', 'Sender Fail', 'SenderFailView', 'SenderFailSettingsController');

-- ===================================================================================================
-- Oil pressure sender (BaslerIXSATROScreenLibrary SenderCurveView, OilPressureController): eleven points stored in PSI against Ohms
-- (AppCommonKeys.OilPressureSendersPSI/Ohms), shown in the pressure units of metric files (500000002);
-- sender source 1908806 (0 = resistive).
-- ===================================================================================================
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Oil Pressure', 'Default', '0,10,20,30,40,50,60,70,80,90,100', '240,210,180,155,130,110,90,70,55,40,33', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SenderPsi', 'SenderPsi', 'UINT16', '0', '145', '1', 'Number');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Sender.OilPsi' || (i + 1), 2, 'Sender.OilPsi' || (i + 1), CAST(1904600 + 2 * i AS TEXT), 'SenderPsi', 'Oil Pressure Point ' || (i + 1) || ' Pressure', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'Sender.OilOhms' || (i + 1), 2, 'Sender.OilOhms' || (i + 1), CAST(1904601 + 2 * i AS TEXT), 'SenderOhms', 'Oil Pressure Point ' || (i + 1) || ' Resistance', 1, 6, '', 1 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EngineSource.OilPressureSource', 2, 'EngineSource.OilPressureSource', '1908806', 'Count', 'Oil Pressure Sender Source', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Sender.OilPsi' || (i + 1), CAST(100 - 10 * i AS TEXT) FROM n
    UNION ALL SELECT 'Sender.OilOhms' || (i + 1), CAST(33 + 20 * i AS TEXT) FROM n;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('EngineSource.OilPressureSource', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.4', 'Oil Pressure Sender', 'SenderCurveView', 'OilPressureController');

-- ===================================================================================================
-- CAN bus 1 (generated CanbusView, CanbusSettingsController): ECU support (AppCommonKeys.EcuSupport) enables
-- the ECU settings, DTC support (DtcSupport) with it the SPN conversion method; a tie breaker configuration
-- disables the whole CAN bus 1 group. The baud rate (CanBus1BaudRate) is Domain.CANBusBaudRate.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('CanAddress', 'CanAddress', 'Byte', '0', '253', '1', 'Number'),
    ('EcuTimeout', 'EcuTimeout', 'UINT16', '1', '60', '1', 's');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('CanBaudRateList', 0, '', '0', '125 kbps'), ('CanBaudRateList', 1, '', '1', '250 kbps'),
    ('SpnConversionList', 0, '', '0', 'Version 1'), ('SpnConversionList', 1, '', '1', 'Version 2'),
    ('SpnConversionList', 2, '', '2', 'Version 3'), ('SpnConversionList', 3, '', '3', 'Version 4'),
    ('EcuContactOutputList', 0, '', '0', 'Fuel Solenoid'), ('EcuContactOutputList', 1, '', '1', 'Pre-Start'),
    ('EcuOrDgcInputList', 0, '', '0', 'ECU'), ('EcuOrDgcInputList', 1, '', '1', 'DGC Input');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CanbusView', '', 1, 1, 0);
WITH c(Name, ControlType, Text, Ord, SettingName, SettingKey, EA, List, Data) AS (VALUES
    ('Can1BaudRate', 'ComboBox', 'Baud Rate', 1, 'Canbus.BaudRate', '600130001', 'List', 'CanBaudRateList', '1'),
    ('Can1IfaceEnableECU', 'CheckBox', 'ECU Support', 2, 'EcuConfig.EcuSupport', '600940000', 'OnOff', 'OnOffList', '0'),
    ('Can1IfaceEnableDTC', 'CheckBox', 'DTC Support', 3, 'EcuConfig.DtcSupport', '600940001', 'OnOff', 'OnOffList', '0'),
    ('Can1IfaceSPN', 'ComboBox', 'SPN Conversion Method', 4, 'EcuConfig.SpnConversion', '600940002', 'List', 'SpnConversionList', '0'),
    ('Can1IfaceAddress', 'NumericTextBox', 'DGC-2020HD CAN Address', 5, 'EcuConfig.CanAddress', '600940003', 'CanAddress', '', '234'),
    ('Can1IfaceEngineECUAddress', 'NumericTextBox', 'Engine ECU Address', 6, 'EcuConfig.EngineEcuAddress', '600940004', 'CanAddress', '', '0'),
    ('Can1EcuContactOutputSelect', 'ComboBox', 'ECU Contact Output', 7, 'EcuConfig.ContactOutputSelect', '600940005', 'List', 'EcuContactOutputList', '0'),
    ('Can1EcuContactPulsing', 'ComboBox', 'ECU Pulsing', 8, 'EcuConfig.ContactPulsing', '600940006', 'OnOff', 'OnOffList', '0'),
    ('Can1EcuTime', 'NumericTextBox', 'ECU Response Timeout', 9, 'EcuConfig.ResponseTimeout', '600940007', 'EcuTimeout', '', '5'),
    ('Can1EngParaTransit', 'ComboBox', 'Engine Parameter Transmit', 10, 'EcuConfig.EngParaTransmit', '600940008', 'OnOff', 'OnOffList', '0'),
    ('Can1CoolantTempSourceEcuOrDgcInput', 'ComboBox', 'Coolant Temperature Source', 11, 'EcuConfig.CoolantTempSource', '600940010', 'List', 'EcuOrDgcInputList', '1'),
    ('Can1OilPressureSourceEcuOrDgcInput', 'ComboBox', 'Oil Pressure Source', 12, 'EcuConfig.OilPressureSource', '600940011', 'List', 'EcuOrDgcInputList', '1'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'CanbusView', 'Can1', 'GroupBox', 0, 'CAN Bus 1', -1, 'M', ''
    UNION ALL SELECT 'CanbusView', 'Can1.' || Name, ControlType, Ord, Text, -1, 'M', '' FROM c;
WITH c(Name, SettingName, SettingKey, EA, List, Text) AS (VALUES
    ('Can1BaudRate', 'Canbus.BaudRate', '600130001', 'List', 'CanBaudRateList', 'CAN Bus Baud Rate'),
    ('Can1IfaceEnableECU', 'EcuConfig.EcuSupport', '600940000', 'OnOff', 'OnOffList', 'ECU Support'),
    ('Can1IfaceEnableDTC', 'EcuConfig.DtcSupport', '600940001', 'OnOff', 'OnOffList', 'DTC Support'),
    ('Can1IfaceSPN', 'EcuConfig.SpnConversion', '600940002', 'List', 'SpnConversionList', 'SPN Conversion Method'),
    ('Can1IfaceAddress', 'EcuConfig.CanAddress', '600940003', 'CanAddress', '', 'CAN Address'),
    ('Can1IfaceEngineECUAddress', 'EcuConfig.EngineEcuAddress', '600940004', 'CanAddress', '', 'Engine ECU Address'),
    ('Can1EcuContactOutputSelect', 'EcuConfig.ContactOutputSelect', '600940005', 'List', 'EcuContactOutputList', 'ECU Contact Output'),
    ('Can1EcuContactPulsing', 'EcuConfig.ContactPulsing', '600940006', 'OnOff', 'OnOffList', 'ECU Pulsing'),
    ('Can1EcuTime', 'EcuConfig.ResponseTimeout', '600940007', 'EcuTimeout', '', 'ECU Response Timeout'),
    ('Can1EngParaTransit', 'EcuConfig.EngParaTransmit', '600940008', 'OnOff', 'OnOffList', 'Engine Parameter Transmit'),
    ('Can1CoolantTempSourceEcuOrDgcInput', 'EcuConfig.CoolantTempSource', '600940010', 'List', 'EcuOrDgcInputList', 'Coolant Temperature Source'),
    ('Can1OilPressureSourceEcuOrDgcInput', 'EcuConfig.OilPressureSource', '600940011', 'List', 'EcuOrDgcInputList', 'Oil Pressure Source'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'CanbusView_____:' || Name, 2, SettingName, SettingKey, EA, Text, 1, 6, List, 1 FROM c;
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Canbus.BaudRate', '1'), ('EcuConfig.EcuSupport', '0'), ('EcuConfig.DtcSupport', '0'), ('EcuConfig.SpnConversion', '0'),
    ('EcuConfig.CanAddress', '234'), ('EcuConfig.EngineEcuAddress', '0'), ('EcuConfig.ContactOutputSelect', '0'),
    ('EcuConfig.ContactPulsing', '0'), ('EcuConfig.ResponseTimeout', '5'), ('EcuConfig.EngParaTransmit', '0'),
    ('EcuConfig.CoolantTempSource', '1'), ('EcuConfig.OilPressureSource', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.5', 'CAN Bus', 'CanbusView', 'CanbusSettingsController');

-- ===================================================================================================
-- Modem dial-out (generated ModemView, ModemSettingsController): the DialoutConditions tree (headers and their
-- binary points, AllBinaryPoints by name) in a checked tree; each checked condition sets its binary point's bit
-- in LandLineModem.SelectedDialoutConditions (AppCommonKeys.SelectedDialoutConditions), eight bytes of bits.
-- ===================================================================================================
CREATE TABLE AllBinaryPoints (BPI INTEGER NOT NULL PRIMARY KEY, Name TEXT NOT NULL, Description TEXT NOT NULL,
    DescriptionID INTEGER NOT NULL DEFAULT -1, CategoryName TEXT NOT NULL DEFAULT '', AttributeNames TEXT NOT NULL DEFAULT '',
    IMApplicationField TEXT NOT NULL DEFAULT '');
CREATE TABLE DialoutConditions (ID INTEGER NOT NULL PRIMARY KEY, ParentID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (0, 'ALARM_OVERSPEED', 'Overspeed', 'Alarms'), (1, 'ALARM_LOW_OIL_PRESSURE', 'Low Oil Pressure', 'Alarms'),
    (2, 'ALARM_HIGH_COOLANT_TEMP', 'High Coolant Temperature', 'Alarms'), (8, 'PREALARM_LOW_FUEL_LEVEL', 'Low Fuel Level', 'Pre-Alarms'),
    (9, 'PREALARM_LOW_BATTERY_VOLTAGE', 'Low Battery Voltage', 'Pre-Alarms'), (16, 'STATUS_ENGINE_RUNNING', 'Engine Running', 'Status');
INSERT INTO DialoutConditions (ID, ParentID, Name, Description) VALUES
    (1, 0, 'header', 'Alarms'), (2, 1, 'ALARM_OVERSPEED', ''), (3, 1, 'ALARM_LOW_OIL_PRESSURE', ''), (4, 1, 'ALARM_HIGH_COOLANT_TEMP', ''),
    (5, 0, 'header', 'Pre-Alarms'), (6, 5, 'PREALARM_LOW_FUEL_LEVEL', ''), (7, 5, 'PREALARM_LOW_BATTERY_VOLTAGE', ''),
    (8, 0, 'STATUS_ENGINE_RUNNING', 'Engine Running');
INSERT INTO Types (Name, EnumValue) VALUES ('ByteArray', 10);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('BpiMask', 'BpiMask', 'ByteArray', '', '', '', '');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ModemView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('ModemView', 'Dialout', 'GroupBox', 0, 'Dial-Out Conditions', -1, 'M', ''),
    ('ModemView', 'Dialout.DialoutConditions', 'HMICheckedTreeView', 1, '', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ModemView______:DialoutConditions', 2, 'LandLineModem.SelectedDialoutConditions', '600150014', 'BpiMask', 'Dial-Out Conditions', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('LandLineModem.SelectedDialoutConditions', '0000000000000000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('6', 'Communications', '', ''),
    ('6.1', 'Modem', 'ModemView', 'ModemSettingsController');

-- ===================================================================================================
-- Expansion modules (generated RemoteView, RemoteSetupController over IAEMex/ICEMex/IVRMex): each module's
-- enable switches its J1939 address and serial number (CEM: its outputs too); AEM3/AEM4 can be enabled only
-- at 250 kbps (Domain.CanEnableAem, Canbus.BaudRate). With VRM1 enabled the AVR output type follows it and a
-- 125 kbps baud rate switches AEM3/AEM4 off (Domain.SettingChanged).
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('CemOutputsList', 0, '', '0', '18 Outputs'), ('CemOutputsList', 1, '', '1', '24 Outputs'),
    ('AVROutputTypeList', 0, '', '0', 'Analog'), ('AVROutputTypeList', 1, '', '1', 'VRM');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RemoteView', '', 3, 3, 1);
WITH m(Ctl, Name, Base, Ord) AS (VALUES ('Aem1', 'AEM1', 600680000, 0), ('Aem2', 'AEM2', 601680000, 1), ('Aem3', 'AEM3', 602680000, 2),
        ('Aem4', 'AEM4', 603680000, 3), ('Cem1', 'CEM1', 600740000, 4), ('Cem2', 'CEM2', 601740000, 5), ('Cem3', 'CEM3', 602740000, 6),
        ('Cem4', 'CEM4', 603740000, 7), ('Vrm1', 'VRM1', 604740000, 8))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'RemoteView', Ctl, 'GroupBox', 10 * Ord, Name, -1, 'M', '' FROM m
    UNION ALL SELECT 'RemoteView', Ctl || '.' || Ctl || substr(Ctl, 1, 3), 'CheckBox', 10 * Ord + 1, 'Enable ' || Name, -1, 'M', '' FROM m
    UNION ALL SELECT 'RemoteView', Ctl || '.' || Ctl || 'J1939Addr', 'NumericTextBox', 10 * Ord + 2, 'J1939 Address', -1, 'M', '' FROM m
    UNION ALL SELECT 'RemoteView', Ctl || '.' || Ctl || 'ExpSerialNum', 'TextBox', 10 * Ord + 3, 'Expected Serial Number', -1, 'M', '' FROM m WHERE Ctl <> 'Vrm1'
    UNION ALL SELECT 'RemoteView', Ctl || '.' || Ctl || 'Outputs', 'ComboBox', 10 * Ord + 4, 'Outputs', -1, 'M', '' FROM m WHERE Ctl LIKE 'Cem%';
-- The enables and CEM output styles the logic rules read keep their names and keys; the screen shows them.
WITH m(Ctl, Name) AS (VALUES ('Aem1', 'AEM1'), ('Aem2', 'AEM2'), ('Aem3', 'AEM3'), ('Aem4', 'AEM4'),
        ('Cem1', 'CEM1'), ('Cem2', 'CEM2'), ('Cem3', 'CEM3'), ('Cem4', 'CEM4'))
UPDATE ObjectDefinitions SET ObjectID = (SELECT 'RemoteView_____:' || Ctl || substr(Ctl, 1, 3) FROM m WHERE m.Name || '.Enabled' = SettingName),
    ElementAttribute = 'OnOff', ListMapping = 'OnOffList', PrintSetting = 1
    WHERE SettingName IN (SELECT Name || '.Enabled' FROM m);
WITH m(Ctl, Name) AS (VALUES ('Cem1', 'CEM1'), ('Cem2', 'CEM2'), ('Cem3', 'CEM3'), ('Cem4', 'CEM4'))
UPDATE ObjectDefinitions SET ObjectID = (SELECT 'RemoteView_____:' || Ctl || 'Outputs' FROM m WHERE m.Name || '.OutputStyle' = SettingName),
    ListMapping = 'CemOutputsList', PrintSetting = 1
    WHERE SettingName IN (SELECT Name || '.OutputStyle' FROM m);
WITH m(Ctl, Name, Base) AS (VALUES ('Aem1', 'AEM1', 600680000), ('Aem2', 'AEM2', 601680000), ('Aem3', 'AEM3', 602680000),
        ('Aem4', 'AEM4', 603680000), ('Cem1', 'CEM1', 600740000), ('Cem2', 'CEM2', 601740000), ('Cem3', 'CEM3', 602740000),
        ('Cem4', 'CEM4', 603740000), ('Vrm1', 'VRM1', 604740000))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RemoteView_____:' || Ctl || 'J1939Addr', 2, Name || '.J1939Address', CAST(Base + 1 AS TEXT), 'CanAddress', Name || ' J1939 Address', 1, 6, '', 1 FROM m
    UNION ALL SELECT 'RemoteView_____:' || Ctl || 'ExpSerialNum', 2, Name || '.ExpectedSerialNum', CAST(Base + 3 AS TEXT), 'Text', Name || ' Expected Serial Number', 1, 6, '', 1 FROM m WHERE Ctl <> 'Vrm1'
    UNION ALL SELECT 'RemoteView_____:Vrm1Vrm', 2, 'VRM1.Enable', '604740000', 'OnOff', 'VRM1 Enable', 1, 6, 'OnOffList', 1 FROM m WHERE Ctl = 'Vrm1';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BiasControl.AVROutputType', 2, 'BiasControl.AVROutputType', '1911001', 'List', 'AVR Output Type', 1, 6, 'AVROutputTypeList', 1);
WITH m(Name, Addr) AS (VALUES ('AEM1', '161'), ('AEM2', '162'), ('AEM3', '163'), ('AEM4', '164'),
        ('CEM1', '165'), ('CEM2', '166'), ('CEM3', '167'), ('CEM4', '168'), ('VRM1', '169'))
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT Name || '.J1939Address', Addr FROM m
    UNION ALL SELECT Name || '.ExpectedSerialNum', '' FROM m WHERE Name <> 'VRM1';
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('VRM1.Enable', '0'), ('BiasControl.AVROutputType', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('6.2', 'Expansion Modules', 'RemoteView', 'RemoteSetupController');

-- ===================================================================================================
-- Ethernet (Comm > Configure Ethernet; with the dual copper style the plug-in's EthernetConfigurationController):
-- both ports' address, gateway, subnet and DHCP (IEthernetApp keys 6001100xx, port 2 6001101xx), each port's
-- active address (read only) and redundant Ethernet (500000015). Addresses as 32-bit numbers, as on the wire.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('IPAddress', 'IPAddress', 'UINT32', '', '', '', '');
WITH p(Port, Base, Ip, Active) AS (VALUES ('Eth0', 600110000, '3232235770', '3232235770'), ('Eth1', 600110100, '3232235898', '0')),
     f(Field, Offset, EA, List, Type) AS (VALUES ('IpAddr', 0, 'IPAddress', '', 2), ('Subnet', 1, 'IPAddress', '', 2),
        ('Gateway', 2, 'IPAddress', '', 2), ('UseDhcp', 3, 'OnOff', 'OnOffList', 2), ('ActiveIpAddr', 5, 'IPAddress', '', 5))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Ethernet.' || Port || Field, Type, 'Ethernet.' || Port || Field, CAST(Base + Offset AS TEXT), EA, Port || ' ' || Field, 1,
           CASE Type WHEN 5 THEN 0 ELSE 6 END, List, CASE Type WHEN 5 THEN 0 ELSE 1 END FROM p, f;
WITH p(Port, Ip, Gateway, Active) AS (VALUES ('Eth0', '3232235770', '3232235521', '3232235770'), ('Eth1', '3232235898', '3232235649', '0'))
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Ethernet.' || Port || 'IpAddr', Ip FROM p UNION ALL SELECT 'Ethernet.' || Port || 'Subnet', '4294967040' FROM p
    UNION ALL SELECT 'Ethernet.' || Port || 'Gateway', Gateway FROM p UNION ALL SELECT 'Ethernet.' || Port || 'UseDhcp', '0' FROM p
    UNION ALL SELECT 'Ethernet.' || Port || 'ActiveIpAddr', Active FROM p;
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('Ethernet.Eth0ActiveIpAddr', '3232235770'), ('Ethernet.Eth1ActiveIpAddr', '0');

-- ===================================================================================================
-- Protection 32, 40Q, 47, 78, 81 (generated views). 32 and 40Q: a single-phase and a three-phase element, each
-- element's settings follow its own mode; the scale factor also needs low line. 47, 78 and 81: one element in a
-- group box named GroupBox (ProtectionController.ModeChanged enables its children by Mode); 78 keeps its group
-- breaker trip only where compatible; 81's mode list (_81Controller._81Mode order) chooses over/under settings
-- (hysteresis, alternate scale factor) or rate-of-change ones (breaker trips), and the standard protection style
-- hides the rate-of-change modes.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('PowerPickup', 'PowerPickup', 'Single', '-150', '150', '0.1', '%', '%'),
    ('VarPickup', 'VarPickup', 'Single', '0', '150', '0.1', '%', '%'),
    ('VectorShift', 'VectorShift', 'Single', '2', '20', '1', 'Number', ''),
    ('FreqPickup', 'FreqPickup', 'Single', '0', '70', '0.01', 'Hz', 'Hz');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('DirectionList', 0, '', '0', 'Forward'), ('DirectionList', 1, '', '1', 'Reverse'),
    ('OverUnderList', 0, '', '0', 'Over'), ('OverUnderList', 1, '', '1', 'Under'),
    ('Mode81List', 0, '', '0', 'Disabled'), ('Mode81List', 1, '', '1', 'Over'), ('Mode81List', 2, '', '2', 'Under'),
    ('Mode81List', 3, '', '3', 'ROC'), ('Mode81List', 4, '', '4', 'Positive ROC'), ('Mode81List', 5, '', '5', 'Negative ROC');
WITH e(View, Name, Base) AS (VALUES ('_32View________', '_32', 423000000), ('_40QView_______', '_40Q', 422000000)),
     p(Phase, Offset) AS (VALUES ('SinglePhase', 0), ('ThreePhase', 10)),
     f(Field, Idx, EA, List) AS (VALUES ('Mode', 0, 'List', 'ModeList'), ('Pickup', 1, 'PowerPickup', ''),
        ('Delay', 2, 'Delay', ''), ('AlmConfig', 3, 'List', 'AlarmConfigList'), ('Source', 4, 'List', 'SourceList'),
        ('Hysteresis', 5, 'Hysteresis', ''), ('ScaleFactor', 6, 'ScaleFactor', ''), ('Direction', 7, 'List', 'DirectionList'),
        ('OverUnder', 8, 'List', 'OverUnderList')),
     c AS (SELECT e.*, p.*, f.*, CASE WHEN Field = 'Delay' THEN CASE Name WHEN '_32' THEN 'TimeDelay' ELSE 'ActDelay' END
            WHEN Field = 'ScaleFactor' AND Name = '_32' THEN 'LowLineScaleFactor' ELSE Field END AS Ctl
           FROM e, p, f WHERE Name = '_32' OR Idx < 7)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT View || ':' || Phase || Ctl, 2, Name || '.' || Phase || Ctl, CAST(Base + Offset + Idx AS TEXT),
           CASE WHEN Name = '_40Q' AND Field = 'Pickup' THEN 'VarPickup' ELSE EA END, Name || ' ' || Phase || ' ' || Ctl, 1, 6, List, 1 FROM c;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN SettingName LIKE '%ThreePhaseMode' THEN '1' WHEN SettingName LIKE '%Pickup' THEN '10'
        WHEN SettingName LIKE '%Delay' THEN '2' WHEN SettingName LIKE '%Hysteresis' THEN '1' WHEN SettingName LIKE '%ScaleFactor' THEN '1'
        WHEN SettingName LIKE '%Direction' THEN '1' ELSE '0' END
    FROM ObjectDefinitions WHERE SettingName LIKE '\_32.%' ESCAPE '\' OR SettingName LIKE '\_40Q.%' ESCAPE '\';
WITH e(View, Name, Base) AS (VALUES ('_47View________', '_47', 424000000), ('_78View________', '_78', 425000000), ('_81View________', '_81', 426000000)),
     f(Ctl, Idx, EA, List, Text) AS (VALUES ('Mode', 0, 'List', 'ModeList', 'Mode'), ('Source', 1, 'List', 'SourceList', 'Source'),
        ('Pickup', 2, 'VoltPickup', '', 'Pickup'), ('TimeDelay', 3, 'Delay', '', 'Time Delay'), ('Hysteresis', 4, 'Hysteresis', '', 'Hysteresis'),
        ('AlarmConfig', 5, 'List', 'AlarmConfigList', 'Alarm Configuration'), ('ScaleFactor', 6, 'ScaleFactor', '', 'Scale Factor'),
        ('InhibitVoltage', 7, 'VoltPickup', '', 'Inhibit Voltage'), ('ROCEnable', 8, 'List', 'OnOffList', 'ROC Enable'),
        ('AltFreqScaleFactor', 9, 'ScaleFactor', '', 'Alternate Frequency Scale Factor'),
        ('OpenMainsBrkrOnTrip', 10, 'List', 'OnOffList', 'Open Mains Breaker on Trip'),
        ('OpenGenBrkrOnTrip', 11, 'List', 'OnOffList', 'Open Generator Breaker on Trip'),
        ('OpenGroupBrkrOnTrip', 12, 'List', 'OnOffList', 'Open Group Breaker on Trip')),
     c AS (SELECT e.*, f.*, CASE WHEN Name = '_81' AND Ctl = 'Mode' THEN 'Mode81List' ELSE List END AS L,
            CASE WHEN Name = '_81' AND Ctl = 'Pickup' THEN 'FreqPickup' WHEN Name = '_78' AND Ctl = 'Pickup' THEN 'VectorShift' ELSE EA END AS A
           FROM e, f WHERE (Name = '_47' AND Idx < 7) OR (Name = '_78' AND Idx IN (0, 1, 2, 5, 10, 11, 12))
            OR (Name = '_81' AND Ctl <> 'ScaleFactor'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT View || ':' || Ctl, 2, Name || '.' || Ctl, CAST(Base + Idx AS TEXT), A, Name || ' ' || Text, 1, 6, L, 1 FROM c;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN SettingName IN ('_47.Mode', '_78.Mode') THEN '1' WHEN SettingName = '_81.Mode' THEN '2'
        WHEN SettingName = '_47.Pickup' THEN '70' WHEN SettingName = '_78.Pickup' THEN '10' WHEN SettingName = '_81.Pickup' THEN '57'
        WHEN SettingName = '_81.InhibitVoltage' THEN '70' WHEN SettingName LIKE '%Delay' THEN '2' WHEN SettingName LIKE '%Hysteresis' THEN '1'
        WHEN SettingName LIKE '%ScaleFactor' THEN '1' ELSE '0' END
    FROM ObjectDefinitions WHERE SettingName LIKE '\_47.%' ESCAPE '\' OR SettingName LIKE '\_78.%' ESCAPE '\' OR SettingName LIKE '\_81.%' ESCAPE '\';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('_32View', '', 2, 1, 1), ('_40QView', '', 2, 1, 1), ('_47View', '', 1, 1, 1), ('_78View', '', 1, 1, 1), ('_81View', '', 1, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT v, 'ThreePhase', 'GroupBox', 0, t || ' Three Phase', -1, 'M' FROM (SELECT '_32View' v, '32' t UNION ALL SELECT '_40QView', '40Q')
    UNION ALL SELECT v, 'SinglePhase', 'GroupBox', 50, t || ' Single Phase', -1, 'M' FROM (SELECT '_32View' v, '32' t UNION ALL SELECT '_40QView', '40Q')
    UNION ALL SELECT '_47View', 'GroupBox', 'GroupBox', 0, '47 Phase Sequence', -1, 'M'
    UNION ALL SELECT '_78View', 'GroupBox', 'GroupBox', 0, '78 Vector Shift', -1, 'M'
    UNION ALL SELECT '_81View', 'GroupBox', 'GroupBox', 0, '81 Frequency', -1, 'M';
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT rtrim(substr(ObjectID, 1, 15), '_') AS v,
           CASE WHEN instr(ObjectID, 'SinglePhase') THEN 'SinglePhase.' WHEN instr(ObjectID, 'ThreePhase') THEN 'ThreePhase.' ELSE 'GroupBox.' END
               || substr(ObjectID, 17),
           CASE WHEN ListMapping <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END,
           CAST(SettingKey AS INTEGER) % 100 + 1, Description, -1, 'M'
    FROM ObjectDefinitions WHERE substr(ObjectID, 1, 15) IN ('_32View________', '_40QView_______', '_47View________', '_78View________', '_81View________');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.5', 'Power (32)', '_32View', '_32Controller'),
    ('2.6', 'Loss of Excitation (40Q)', '_40QView', '_40QController'),
    ('2.7', 'Phase Sequence (47)', '_47View', '_47Controller'),
    ('2.8', 'Vector Shift (78)', '_78View', '_78Controller'),
    ('2.9', 'Frequency (81)', '_81View', '_81Controller');

-- ===================================================================================================
-- AVR and governor bias (generated views; 6.x devices, CC >= 6: BiasGenerator.vb). Output configuration
-- (AvrOutputConfigController, GovOutputConfigController): a continuous output has no contact type, pulse times
-- only for a pulsed contact; the AVR output is off while VRM 1 drives the regulator. The voltage bias screen
-- (BiasVoltageController) reads the AVR output type (600910044): its trim settings only for a continuous output,
-- the trim setpoint table only for the setpoint source.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BiasPulseTime', 'BiasPulseTime', 'Single', '0.1', '10', '0.1', 's', 's'),
    ('BiasGain', 'BiasGain', 'Single', '0', '1000', '0.001', 'Number', 'MtaReading'),
    ('BiasPercent', 'BiasPercent', 'Single', '0', '100', '0.1', '%', '%'),
    ('DemandLevel', 'DemandLevel', 'Single', '0', '1.5', '0.01', 'Number', 'MtaReading'),
    ('SeqDelay', 'SeqDelay', 'UINT16', '0', '7200', '1', 's', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('BiasOutputTypeList', 0, '', '0', 'Contact'), ('BiasOutputTypeList', 1, '', '1', 'Continuous'),
    ('BiasContactTypeList', 0, '', '0', 'Momentary'), ('BiasContactTypeList', 1, '', '1', 'Proportional'),
    ('TrimSourceList', 0, '', '0', 'Fixed'), ('TrimSourceList', 1, '', '1', 'Setpoint Table'),
    ('DemandModeList', 0, '', '0', 'Disabled'), ('DemandModeList', 1, '', '1', 'Per Unit'), ('DemandModeList', 2, '', '2', 'Spinning Reserve');
CREATE TEMP TABLE r (View TEXT, Grp TEXT, Ctl TEXT, Setting TEXT, Key TEXT, EA TEXT, List TEXT, Def TEXT);
INSERT INTO r VALUES
    ('AvrOutputView__', 'Panel', 'PanelOutputType', 'AvrOutput.OutputType', '600910044', 'List', 'BiasOutputTypeList', '0'),
    ('AvrOutputView__', 'Panel', 'PanelContactType', 'AvrOutput.ContactType', '600910200', 'List', 'BiasContactTypeList', '0'),
    ('AvrOutputView__', 'Panel', 'PanelPulseInterval', 'AvrOutput.PulseInterval', '600910201', 'BiasPulseTime', '', '1'),
    ('AvrOutputView__', 'Panel', 'PanelPulseWidth', 'AvrOutput.PulseWidth', '600910202', 'BiasPulseTime', '', '0.5'),
    ('GovOutputView__', 'Panel', 'PanelOutputType', 'GovOutput.OutputType', '600910045', 'List', 'BiasOutputTypeList', '0'),
    ('GovOutputView__', 'Panel', 'PanelContactType', 'GovOutput.ContactType', '600910210', 'List', 'BiasContactTypeList', '1'),
    ('GovOutputView__', 'Panel', 'PanelPulseInterval', 'GovOutput.PulseInterval', '600910211', 'BiasPulseTime', '', '1'),
    ('GovOutputView__', 'Panel', 'PanelPulseWidth', 'GovOutput.PulseWidth', '600910212', 'BiasPulseTime', '', '0.5'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltTrim_Enable', 'VoltBias.TrimEnable', '600911000', 'List', 'OnOffList', '0'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_TrimSPSource', 'VoltBias.TrimSPSource', '600911001', 'List', 'TrimSourceList', '0'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_TrimBiasSource', 'VoltBias.TrimBiasSource', '600911002', 'List', 'TrimSourceList', '0'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_TrimDeadband', 'VoltBias.TrimDeadband', '600911003', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_TrimBiasPercent', 'VoltBias.TrimBiasPercent', '600911004', 'BiasPercent', '', '10'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_VoltTrimDroopOffset', 'VoltBias.DroopOffset', '600911005', 'BiasPercent', '', '0'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_VoltTrimDroopPercent', 'VoltBias.DroopPercent', '600911006', 'BiasPercent', '', '0'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_MaxSetpoint', 'VoltBias.MaxSetpoint', '600911007', 'VoltPickup', '', '528'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_MinSetpoint', 'VoltBias.MinSetpoint', '600911008', 'VoltPickup', '', '432'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_RampRate', 'VoltBias.RampRate', '600911009', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_TrimVoltage', 'VoltBias.TrimVoltage', '600911010', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltControl', 'VoltControl_AutoSave', 'VoltBias.AutoSave', '600911011', 'List', 'OnOffList', '0'),
    ('AvrVoltBiasView', 'Gains', 'Gains_Ki', 'VoltBias.Ki', '600911020', 'BiasGain', '', '1'),
    ('AvrVoltBiasView', 'Gains', 'Gains_Kd', 'VoltBias.Kd', '600911021', 'BiasGain', '', '0'),
    ('AvrVoltBiasView', 'Gains', 'Gains_Td', 'VoltBias.Td', '600911022', 'BiasGain', '', '0'),
    ('AvrVoltBiasView', 'Gains', 'Gains_LoopGain', 'VoltBias.LoopGain', '600911023', 'BiasGain', '', '1'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP1_Setpoint', 'VoltBias.PP1Setpoint', '600911031', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP2_Setpoint', 'VoltBias.PP2Setpoint', '600911032', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP3_Setpoint', 'VoltBias.PP3Setpoint', '600911033', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP4_Setpoint', 'VoltBias.PP4Setpoint', '600911034', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP5_Setpoint', 'VoltBias.PP5Setpoint', '600911035', 'VoltPickup', '', '480'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP1_RampRate', 'VoltBias.PP1RampRate', '600911041', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP2_RampRate', 'VoltBias.PP2RampRate', '600911042', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP3_RampRate', 'VoltBias.PP3RampRate', '600911043', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP4_RampRate', 'VoltBias.PP4RampRate', '600911044', 'BiasPercent', '', '1'),
    ('AvrVoltBiasView', 'VoltTrimSP', 'VoltTrimSP_PP5_RampRate', 'VoltBias.PP5RampRate', '600911045', 'BiasPercent', '', '1'),
-- Demand start/stop (DemandStartStopController): each mode's per-unit or spinning-reserve levels; sequencing
-- (GenSeqController): each mode's times. Both screens are off for a tie breaker controller.
    ('DemandStartView', 'Islanded', 'IslandedEnable', 'DemandStart.IslandedMode', '600960000', 'List', 'DemandModeList', '0'),
    ('DemandStartView', 'IslandedPerUnitGroup', 'IslandedPerUnitStart', 'DemandStart.IslandedPuStart', '600960001', 'DemandLevel', '', '0.8'),
    ('DemandStartView', 'IslandedPerUnitGroup', 'IslandedPerUnitStop', 'DemandStart.IslandedPuStop', '600960002', 'DemandLevel', '', '0.3'),
    ('DemandStartView', 'IslandedSpinGroup', 'IslandedSpinStart', 'DemandStart.IslandedSpinStart', '600960003', 'Power', '', '100'),
    ('DemandStartView', 'IslandedSpinGroup', 'IslandedSpinStop', 'DemandStart.IslandedSpinStop', '600960004', 'Power', '', '300'),
    ('DemandStartView', 'MainsParallel', 'MainsParallelEnable', 'DemandStart.MainsParallelMode', '600960010', 'List', 'DemandModeList', '0'),
    ('DemandStartView', 'MainsParallelPerUnitGroup', 'MainsParallelPerUnitStart', 'DemandStart.MainsParallelPuStart', '600960011', 'DemandLevel', '', '0.8'),
    ('DemandStartView', 'MainsParallelPerUnitGroup', 'MainsParallelPerUnitStop', 'DemandStart.MainsParallelPuStop', '600960012', 'DemandLevel', '', '0.3'),
    ('DemandStartView', 'MainsParallelSpinGroup', 'MainsParallelSpinStart', 'DemandStart.MainsParallelSpinStart', '600960013', 'Power', '', '100'),
    ('DemandStartView', 'MainsParallelSpinGroup', 'MainsParallelSpinStop', 'DemandStart.MainsParallelSpinStop', '600960014', 'Power', '', '300'),
    ('GenSeqView_____', 'Islanded', 'IslandedMode', 'GenSeq.IslandedMode', '600961000', 'List', 'ModeList', '1'),
    ('GenSeqView_____', 'Islanded', 'IslandedMaxGenStartTime', 'GenSeq.IslandedMaxStart', '600961001', 'SeqDelay', '', '120'),
    ('GenSeqView_____', 'Islanded', 'IslandedMaxGenStopTime', 'GenSeq.IslandedMaxStop', '600961002', 'SeqDelay', '', '120'),
    ('GenSeqView_____', 'Islanded', 'IslandedLastUnitShutdown', 'GenSeq.IslandedLastUnit', '600961003', 'List', 'OnOffList', '0'),
    ('GenSeqView_____', 'MainsParallel', 'MainsParallelMode', 'GenSeq.MainsParallelMode', '600961010', 'List', 'ModeList', '0'),
    ('GenSeqView_____', 'MainsParallel', 'MainsParallelMaxGenStartTime', 'GenSeq.MainsParallelMaxStart', '600961011', 'SeqDelay', '', '120'),
    ('GenSeqView_____', 'MainsParallel', 'MainsParallelMaxGenStopTime', 'GenSeq.MainsParallelMaxStop', '600961012', 'SeqDelay', '', '120'),
    ('GenSeqView_____', 'MainsParallel', 'MainsParallelLastUnitShutdown', 'GenSeq.MainsParallelLastUnit', '600961013', 'List', 'OnOffList', '0');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT View || ':' || Ctl, 2, Setting, Key, EA, Setting, 1, 6, List, 1 FROM r;
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM r;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment)
    SELECT DISTINCT rtrim(View, '_'), '', 2, 1, 1 FROM r;
-- A group box before its settings; the groups the output screens hide (SetVisible) stand empty.
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT rtrim(View, '_'), Grp, 'GroupBox', MIN(rowid) * 2, Grp, -1, 'M' FROM r GROUP BY View, Grp
    UNION ALL SELECT rtrim(View, '_'), Grp || '.' || Ctl, CASE WHEN List <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END, rowid * 2 + 1, Ctl, -1, 'M' FROM r
    UNION ALL SELECT 'AvrOutputView', g, 'GroupBox', 200 + n, g, -1, 'M' FROM (SELECT 'Voltage' g, 1 n UNION ALL SELECT 'Droop', 2 UNION ALL SELECT 'VarPf', 3)
    UNION ALL SELECT 'GovOutputView', g, 'GroupBox', 200 + n, g, -1, 'M' FROM (SELECT 'Loop' g, 1 n UNION ALL SELECT 'Droop', 2
        UNION ALL SELECT 'LoadAnticipate', 3 UNION ALL SELECT 'kWIsland', 4 UNION ALL SELECT 'kWMainsParallel', 5 UNION ALL SELECT 'kWGains', 6);
DROP TABLE r;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('3.6', 'AVR Output', 'AvrOutputView', 'AvrOutputConfigController'),
    ('3.7', 'AVR Voltage Bias', 'AvrVoltBiasView', 'BiasVoltageController'),
    ('3.8', 'Governor Output', 'GovOutputView', 'GovOutputConfigController'),
    ('3.4', 'Demand Start/Stop', 'DemandStartView', 'DemandStartStopController'),
    ('3.5', 'Generator Sequencing', 'GenSeqView', 'GenSeqController');

-- The other bias screens of CC >= 6 (BiasGenerator.vb; generated views, one container per group of the code, a nested
-- container where the code enables one as a whole). The var/PF controller selection (600910078, 0 var, 1 PF) sits on
-- the AVR output panel beside the output type (AppCommonKeys "Generator Panel"): the PF screen is live for 1, the var
-- screen for 0, each setpoint or analog group by its source. The var/PF and speed loop gains and the kW gains follow
-- the output type (continuous), load anticipation its enable. Settings the CC <= 5 screens hold keep their keys.
CREATE TEMP TABLE bias (V TEXT, Grp TEXT, Ctl TEXT, T TEXT, S TEXT, K TEXT, EA TEXT, L TEXT, D TEXT, Txt TEXT);
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('VarPfModeList', 0, '', '0', 'Var Control'), ('VarPfModeList', 1, '', '1', 'Power Factor Control');
INSERT INTO bias VALUES
    ('AvrOutputView', 'Panel', 'PanelVarPfControlMode', '', 'AvrOutput.VarPfControlMode', '600910078', 'List', 'VarPfModeList', '0', 'Var/PF Controller'),
    ('AvrPfBiasView', 'Pf', 'PfSource', '', 'AvrBias.PfSource', '600913013', 'List', 'BrkBaseLoadSourceList', '0', 'Setpoint Source'),
    ('AvrPfBiasView', 'Pf', 'PfSetpoint_', 'GroupBox', NULL, NULL, NULL, '', NULL, 'Setpoint'),
    ('AvrPfBiasView', 'PfSetpoint_', 'PfSetpoint_Pnl_Setpoint', '', 'AvrBias.PfSetpoint', '600913010', 'BrkPfCode', '', NULL, 'PF Setpoint'),
    ('AvrPfBiasView', 'PfSetpoint_', 'PfSetpoint_Pnl_SetpointMin', '', 'AvrBias.PfSetpointMin', '600913014', 'BrkPfCode', '', '180', 'Minimum Setpoint'),
    ('AvrPfBiasView', 'PfSetpoint_', 'PfSetpoint_Pnl_SetpointMax', '', 'AvrBias.PfSetpointMax', '600913015', 'BrkPfCode', '', '220', 'Maximum Setpoint'),
    ('AvrPfBiasView', 'Pf', 'PfAnalog', 'GroupBox', NULL, NULL, NULL, '', NULL, 'Analog Input'),
    ('AvrPfBiasView', 'PfAnalog', 'PfAnalogMax', '', 'AvrBias.PfAnalogMax', '600913011', 'BrkPfCode', '', NULL, 'Analog Maximum PF'),
    ('AvrPfBiasView', 'PfAnalog', 'PfAnalogMin', '', 'AvrBias.PfAnalogMin', '600913012', 'BrkPfCode', '', NULL, 'Analog Minimum PF'),
    ('AvrVarBiasView', 'Var', 'VarSource', '', 'AvrBias.VarSource', '600913021', 'List', 'BrkBaseLoadSourceList', '0', 'Setpoint Source'),
    ('AvrVarBiasView', 'Var', 'VarSetpoint_', 'GroupBox', NULL, NULL, NULL, '', NULL, 'Setpoint'),
    ('AvrVarBiasView', 'VarSetpoint_', 'VarSetpoint_Pnl_Setpoint', '', 'AvrBias.VarSetpoint', '600913022', 'BiasPercent', '', '0', 'Var Setpoint of Rated'),
    ('AvrVarBiasView', 'Var', 'VarAnalog', 'GroupBox', NULL, NULL, NULL, '', NULL, 'Analog Input'),
    ('AvrVarBiasView', 'VarAnalog', 'VarAnalogMax', '', 'AvrBias.VarAnalogMax', '600913023', 'BiasPercent', '', '100', 'Analog Maximum Var'),
    ('AvrVarBiasView', 'VarAnalog', 'VarAnalogMin', '', 'AvrBias.VarAnalogMin', '600913024', 'BiasPercent', '', '0', 'Analog Minimum Var'),
    ('AvrVarPfView', 'Gains', 'Ki', '', 'AvrBias.kVarKi', '600913000', 'BiasGain', '', NULL, 'Integral Gain (Ki)'),
    ('AvrVarPfView', 'Gains', 'Kd', '', 'AvrBias.kVarKd', '600913001', 'BiasGain', '', NULL, 'Derivative Gain (Kd)'),
    ('AvrVarPfView', 'Gains', 'Td', '', 'AvrBias.kVarTd', '600913002', 'BiasGain', '', NULL, 'Derivative Filter (Td)'),
    ('AvrVarPfView', 'Gains', 'Kg', '', 'AvrBias.kVarKg', '600913003', 'BiasGain', '', NULL, 'Loop Gain (Kg)'),
    ('AvrVarPfView', 'Gains', 'ParToMainsGain', '', 'AvrBias.KvarParToMainsGain', '600913004', 'BiasGain', '', NULL, 'Parallel to Mains Gain'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrim', '', 'GovBias.SpeedTrim', '600914000', 'List', 'OnOffList', NULL, 'Speed Trim'),
    ('GovSpeedView', 'Loop', 'LoopKi', '', 'GovBias.Ki', '600914001', 'BiasGain', '', NULL, 'Integral Gain (Ki)'),
    ('GovSpeedView', 'Loop', 'LoopKd', '', 'GovBias.Kd', '600914002', 'BiasGain', '', NULL, 'Derivative Gain (Kd)'),
    ('GovSpeedView', 'Loop', 'LoopTd', '', 'GovBias.Td', '600914003', 'BiasGain', '', NULL, 'Derivative Filter (Td)'),
    ('GovSpeedView', 'Loop', 'LoopLoopGain', '', 'GovBias.LoopGain', '600914004', 'BiasGain', '', NULL, 'Loop Gain'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrimSetPt', '', 'GovBias.SpeedTrimSetPt', '600914005', 'Rpm', '', NULL, 'Speed Trim Setpoint (rpm)'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrimAutoSave', '', 'GovBias.SpeedTrimAutoSave', '600914050', 'List', 'OnOffList', '0', 'Auto Save'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrimDeadband', '', 'GovBias.SpeedTrimDeadband', '600914006', 'BiasPercent', '', NULL, 'Speed Trim Deadband'),
    ('GovSpeedView', 'Loop', 'LoopRemoteSpeedBias', '', 'GovBias.RemoteSpeedBias', '600914007', 'List', 'OnOffList', NULL, 'Remote Speed Bias'),
    ('GovSpeedView', 'Loop', 'LoopRemoteSpdBiasPercent', '', 'GovBias.RemoteSpdBiasPercent', '600914008', 'BiasPercent', '', NULL, 'Remote Speed Bias Range'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrimDroopOffset', '', 'GovBias.SpeedTrimDroopOffset', '600914051', 'BiasPercent', '', '0', 'Droop Offset'),
    ('GovSpeedView', 'Loop', 'LoopSpeedTrimDroopPercent', '', 'GovBias.SpeedTrimDroopPercent', '600914052', 'BiasPercent', '', '0', 'Droop Percent'),
    ('GovSpeedView', 'Setpoint', 'SetpointSetpointMax', '', 'GovBias.SpeedSetpointMax', '600914053', 'Rpm', '', '1890', 'Maximum Setpoint (rpm)'),
    ('GovSpeedView', 'Setpoint', 'SetpointSetpointMin', '', 'GovBias.SpeedSetpointMin', '600914054', 'Rpm', '', '1710', 'Minimum Setpoint (rpm)'),
    ('GovSpeedView', 'Setpoint', 'SetpointAdjustRate', '', 'GovBias.SpeedAdjustRate', '600914055', 'BiasPercent', '', '1', 'Adjust Rate per Second'),
    ('GovKwGainsView', 'kWGains', 'kWGainsKi', '', 'GovBias.kWKi', '600914010', 'BiasGain', '', NULL, 'Integral Gain (Ki)'),
    ('GovKwGainsView', 'kWGains', 'kWGainsKd', '', 'GovBias.kWKd', '600914011', 'BiasGain', '', NULL, 'Derivative Gain (Kd)'),
    ('GovKwGainsView', 'kWGains', 'kWGainsTd', '', 'GovBias.kWTd', '600914012', 'BiasGain', '', NULL, 'Derivative Filter (Td)'),
    ('GovKwGainsView', 'kWGains', 'kWGainsLoopGain', '', 'GovBias.kWLoopGain', '600914013', 'BiasGain', '', NULL, 'Loop Gain'),
    ('GovKwGainsView', 'kWGains', 'kWGainsKwParToMainsGain', '', 'GovBias.KwParToMainsGain', '600914014', 'BiasGain', '', NULL, 'Parallel to Mains Gain'),
    ('GovKwGainsView', 'kWGains', 'kWGainsSyncGain', '', 'GovBias.SyncGain', '600914015', 'BiasGain', '', NULL, 'Synchronizer Gain'),
    ('GovLoadAntView', 'LoadAnticipate', 'LoadAnticipateEnable', 'CheckBox', 'GovBias.LoadAnticipateEnable', '600914020', 'OnOff', 'OnOffList', NULL, 'Load Anticipation Enable'),
    ('GovLoadAntView', 'LoadAnticipate', 'LoadAnticipatePanel', 'Panel', NULL, NULL, NULL, '', NULL, ''),
    ('GovLoadAntView', 'LoadAnticipatePanel', 'LoadAnticipateGain', '', 'GovBias.LoadAnticipateGain', '600914021', 'BiasGain', '', NULL, 'Load Anticipation Gain'),
    ('GovKwIslandView', 'kW_Island_Control', 'kW_Island_ControlkWSetPointSource', '', 'GovBias.IslandBaseLoadSource', '600914030', 'List', 'BrkBaseLoadSourceList', NULL, 'kW Setpoint Source'),
    ('GovKwIslandView', 'kW_Island_Setpoint', 'kW_Island_SetpointkWSetpoint', '', 'GovBias.IslandBaseLoadLevel', '600914031', 'BiasPercent', '', NULL, 'kW Setpoint of Rated'),
    ('GovKwIslandView', 'kW_Island_Analog', 'kW_Island_AnalogMax', '', 'GovBias.IslandBaseLoadAnalogMax', '600914032', 'BiasPercent', '', NULL, 'Analog Maximum kW'),
    ('GovKwIslandView', 'kW_Island_Analog', 'kW_Island_AnalogMin', '', 'GovBias.IslandBaseLoadAnalogMin', '600914033', 'BiasPercent', '', NULL, 'Analog Minimum kW'),
    ('GovKwMainsView', 'kW_MainsParallel_Control', 'kW_MainsParallel_ControlBaseLoadLevelSource', '', 'GovBias.MainsBaseLoadSource', '600914040', 'List', 'BrkBaseLoadSourceList', NULL, 'Base Load Level Source'),
    ('GovKwMainsView', 'kW_MainsParallel_Setpoint', 'kW_MainsParallel_SetpointBaseLoadLevel', '', 'GovBias.MainsBaseLoadLevel', '600914041', 'BiasPercent', '', NULL, 'Base Load Level of Rated'),
    ('GovKwMainsView', 'kW_MainsParallel_Analog', 'kW_MainsParallel_AnalogMax', '', 'GovBias.MainsBaseLoadAnalogMax', '600914042', 'BiasPercent', '', NULL, 'Analog Maximum Level'),
    ('GovKwMainsView', 'kW_MainsParallel_Analog', 'kW_MainsParallel_AnalogMin', '', 'GovBias.MainsBaseLoadAnalogMin', '600914043', 'BiasPercent', '', NULL, 'Analog Minimum Level');
-- The five setpoint points of the PF table (signed PF, coded as the setpoint) and of the speed table (setpoint, ramp rate).
WITH n(j) AS (VALUES (1), (2), (3), (4), (5))
INSERT INTO bias
    SELECT 'AvrPfBiasView', 'PfSetpoint_', 'PfSetpoint_PP' || j || '_Setpoint', '', 'AvrBias.PfPP' || j || 'Setpoint', CAST(600913015 + j AS TEXT), 'BrkPfCode', '', '200', 'Point ' || j || ' PF' FROM n
    UNION ALL SELECT 'GovSpeedView', 'Setpoint', 'SpeedPP' || j || '_Setpoint', '', 'GovBias.SpeedPP' || j || 'Setpoint', CAST(600914060 + j AS TEXT), 'Rpm', '', '1800', 'Point ' || j || ' Speed (rpm)' FROM n
    UNION ALL SELECT 'GovSpeedView', 'Setpoint', 'SpeedPP' || j || '_RampRate', '', 'GovBias.SpeedPP' || j || 'RampRate', CAST(600914070 + j AS TEXT), 'BiasPercent', '', '1', 'Point ' || j || ' Ramp Rate per Second' FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(V || '_______________', 1, 15) || ':' || Ctl, 2, S, K, EA, Txt, 1, 6, L, 1 FROM bias WHERE S IS NOT NULL;
INSERT INTO DefaultSettings (SettingName, Data) SELECT S, D FROM bias WHERE D IS NOT NULL;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT V, '', 2, 1, 1 FROM bias WHERE V <> 'AvrOutputView';
-- A container before its controls; a container that is a control of another container is made there.
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT V, Grp, 'GroupBox', MIN(rowid) * 2, CASE Grp WHEN 'Pf' THEN 'Power Factor Control' WHEN 'Var' THEN 'Var Control'
        WHEN 'Gains' THEN 'Var/PF Loop Gains' WHEN 'Loop' THEN 'Speed Loop' WHEN 'Setpoint' THEN 'Speed Setpoint Table' WHEN 'kWGains' THEN 'kW Loop Gains'
        WHEN 'LoadAnticipate' THEN 'Load Anticipation' WHEN 'kW_Island_Control' THEN 'Islanded kW Control' WHEN 'kW_MainsParallel_Control' THEN 'Mains Parallel kW Control'
        WHEN 'kW_Island_Setpoint' THEN 'Setpoint' WHEN 'kW_MainsParallel_Setpoint' THEN 'Setpoint' ELSE 'Analog Input' END, -1, 'M' FROM bias b
        WHERE V <> 'AvrOutputView' AND NOT EXISTS (SELECT 1 FROM bias c WHERE c.V = b.V AND c.Ctl = b.Grp) GROUP BY V, Grp
    UNION ALL SELECT V, Grp || '.' || Ctl, CASE WHEN T <> '' THEN T WHEN L <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END,
        CASE WHEN V = 'AvrOutputView' THEN 11 ELSE rowid * 2 + 1 END, Txt, -1, 'L' FROM bias;
DROP TABLE bias;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('3.12', 'AVR Power Factor Bias', 'AvrPfBiasView', 'BiasPowerFactorController'),
    ('3.13', 'AVR Var Bias', 'AvrVarBiasView', 'BiasVarController'),
    ('3.14', 'AVR Var/PF Gains', 'AvrVarPfView', 'BiasVarPfController'),
    ('3.15', 'Governor Speed Bias', 'GovSpeedView', 'GovBiasSpeedController'),
    ('3.16', 'Governor kW Gains', 'GovKwGainsView', 'KWController'),
    ('3.17', 'Governor Load Anticipation', 'GovLoadAntView', 'LoadAnticipationController'),
    ('3.18', 'Governor kW Islanded', 'GovKwIslandView', 'IslandedModeController'),
    ('3.19', 'Governor kW Mains Parallel', 'GovKwMainsView', 'MainsParallelController');

-- ===================================================================================================
-- Bus condition detection (generated BusStatusView, BusStatusDetectionSettingsController), one screen per source
-- (ViewNameSuffix Gen, Bus1, Bus2): the title names the source (600330000-2), voltages are shown per unit of the
-- source's rated volts (Bus PT 5010001xx / 5010002xx), frequencies per unit of rated frequency; Bus 2 needs the
-- enhanced bus inputs style.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BusFreq', 'BusFreq', 'Single', '20', '400', '0.05', 'Hz', 'Hz');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT b || 'PT.' || f, 2, b || 'PT.' || f, CAST(k + o AS TEXT), 'Voltage', b || ' VT ' || f, 1, 6, '', 1
    FROM (SELECT 'Bus1' b, 501000100 k UNION ALL SELECT 'Bus2', 501000200),
         (SELECT 'Primary' f, 2 o UNION ALL SELECT 'Secondary', 3 UNION ALL SELECT 'RatedVolts', 4);
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT b || 'PT.' || f, d FROM (SELECT 'Bus1' b UNION ALL SELECT 'Bus2'),
        (SELECT 'Primary' f, '480' d UNION ALL SELECT 'Secondary', '120' UNION ALL SELECT 'RatedVolts', '480');
CREATE TEMP TABLE r (Grp TEXT, Ctl TEXT, Idx INTEGER, EA TEXT, Def TEXT);
INSERT INTO r VALUES
    ('Condition', 'ConditionDeadThreshold', 0, 'VoltPickup', '100'),
    ('StableVolt', 'StableOverVoltPickup', 1, 'VoltPickup', '528'), ('StableVolt', 'StableOverVoltDropout', 2, 'VoltPickup', '518'),
    ('StableVolt', 'StableUnderVoltPickup', 3, 'VoltPickup', '432'), ('StableVolt', 'StableUnderVoltDropout', 4, 'VoltPickup', '442'),
    ('StableFreq', 'StableOverFreqPickup', 5, 'BusFreq', '63'), ('StableFreq', 'StableOverFreqDropout', 6, 'BusFreq', '62.5'),
    ('StableFreq', 'StableUnderFreqPickup', 7, 'BusFreq', '57'), ('StableFreq', 'StableUnderFreqDropout', 8, 'BusFreq', '57.5'),
    ('StableScaleFreqPanel', 'StableScaleFreqPanelScaleFactor', 9, 'ScaleFactor', '1');
CREATE TEMP TABLE s (Sfx TEXT, Base INTEGER);
INSERT INTO s VALUES ('Gen', 600970000), ('Bus1', 600970100), ('Bus2', 600970200);
CREATE TEMP TABLE ph (P TEXT, Off INTEGER);
INSERT INTO ph VALUES ('Bus1P', 0), ('Bus3P', 50);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'BusStatusView__' || Sfx || ':' || P || Ctl, 2, 'BusDetect.' || Sfx || P || Ctl, CAST(Base + Off + Idx AS TEXT), EA, Sfx || ' ' || P || ' ' || Ctl, 1, 6, '', 1
    FROM s, ph, r;
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'BusDetect.' || Sfx || P || Ctl, Def FROM s, ph, r;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('BusStatusView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'BusStatusView', 'Title', 'Label', 0, 'Condition Detection', -1, 'L'
    UNION ALL SELECT 'BusStatusView', P || Grp, 'GroupBox', 10 * (Off + Idx) + 10, P || ' ' || Grp, -1, 'M' FROM ph, r WHERE Idx IN (0, 1, 5, 9)
    UNION ALL SELECT 'BusStatusView', P || Grp || '.' || P || Ctl, 'NumericTextBox', 10 * (Off + Idx) + 11, Ctl, -1, 'M' FROM ph, r;
DROP TABLE r; DROP TABLE s; DROP TABLE ph;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('3.9', 'Generator Condition Detection', 'BusStatusView', 'Gen', 'BusStatusDetectionSettingsController'),
    ('3.10', 'Bus 1 Condition Detection', 'BusStatusView', 'Bus1', 'BusStatusDetectionSettingsController'),
    ('3.11', 'Bus 2 Condition Detection', 'BusStatusView', 'Bus2', 'BusStatusDetectionSettingsController');

-- ===================================================================================================
-- Trending and data log (generated TrendingView / DataLogView; TrendingConfigController, DataLogConfigController).
-- Trending: enable switches the duration and parameters; 1200 points over the duration (hours) give the sample
-- interval. Data log: enable switches its settings; 1200 points split into pre- and post-trigger points, each
-- duration points x sample time (ms). A parameter not in its list is set back to the first entry.
-- Remote RTD and thermocouple inputs (generated RemoteRtdView / RemoteThermoView, ViewNameSuffix = module and
-- input): no arming delay for a tie breaker controller.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('TrigPoints', 'TrigPoints', 'UINT16', '0', '1200', '1', 'Number', ''),
    ('Seconds', 'Seconds', 'Single', '0', '100000', '0.001', 's', 's'),
    ('RtdThreshold', 'RtdThreshold', 'Single', '-50', '250', '1', 'Number', ''),
    ('ArmingDelay', 'ArmingDelay', 'UINT16', '0', '300', '1', 's', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('TrendDurationList', 0, '', '1', '1 Hour'), ('TrendDurationList', 1, '', '24', '24 Hours'), ('TrendDurationList', 2, '', '720', '30 Days'),
    ('LogSampleList', 0, '', '1', '1 ms'), ('LogSampleList', 1, '', '10', '10 ms'), ('LogSampleList', 2, '', '100', '100 ms'),
    ('AnalogParamList', 0, '', '0', 'None'), ('AnalogParamList', 1, '', '1', 'Gen VAB'), ('AnalogParamList', 2, '', '2', 'Gen IA'),
    ('AnalogParamList', 3, '', '3', 'Gen kW Total');
CREATE TEMP TABLE r (View TEXT, Grp TEXT, Ctl TEXT, Setting TEXT, Type INTEGER, Key TEXT, EA TEXT, List TEXT, Def TEXT, Txt TEXT);
INSERT INTO r VALUES
    ('TrendingView', 'Trending', 'Enable', 'DataLogSettings.trendSelectTrendEnable', 2, '600985000', 'List', 'OnOffList', '0', 'Trending Enable'),
    ('TrendingView', 'Trending', 'Duration', 'DataLogSettings.trendSelectTrendSampleTime', 2, '600985001', 'List', 'TrendDurationList', '24', 'Trending Duration'),
    ('TrendingView', 'Trending', 'Points', 'Trending.Points', 1, '', 'TrigPoints', '', '1200', 'Trending Points'),
    ('TrendingView', 'Trending', 'SampleInterval', 'Trending.SampleInterval', 1, '', 'Seconds', '', '72', 'Sample Interval'),
    ('DataLogView', 'DataLog', 'DataLogEnabled', 'DataLogSettings.logselectEnable', 2, '401600000', 'List', 'OnOffList', '1', 'Data Log Enable'),
    ('DataLogView', 'DataLog', 'SampleInterval', 'DataLogSettings.logselectSampTime', 2, '600986001', 'List', 'LogSampleList', '10', 'Sample Interval'),
    ('DataLogView', 'DataLog', 'PreTrigPoints', 'DataLogSettings.logselectPreTrigPts', 2, '600986002', 'TrigPoints', '', '200', 'Pre-Trigger Points'),
    ('DataLogView', 'DataLog', 'PostTrigPoints', 'DataLog.PostTrigPoints', 1, '', 'TrigPoints', '', '1000', 'Post-Trigger Points'),
    ('DataLogView', 'DataLog', 'PreTrigDuration', 'DataLog.PreTrigDuration', 1, '', 'Seconds', '', '2', 'Pre-Trigger Duration'),
    ('DataLogView', 'DataLog', 'PostTrigDuration', 'DataLog.PostTrigDuration', 1, '', 'Seconds', '', '10', 'Post-Trigger Duration'),
    ('DataLogView', 'DataLog', 'TotalDuration', 'DataLog.TotalDuration', 1, '', 'Seconds', '', '12', 'Total Duration');
INSERT INTO r SELECT 'TrendingView', 'TrendingParams', 'TrendingParamsParam' || n, 'DataLogSettings.trendParam' || n, 2, CAST(600985010 + n AS TEXT), 'List', 'AnalogParamList', '0', 'Trend Parameter ' || n
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6);
INSERT INTO r SELECT 'DataLogView', 'DataLogConfigParams', 'DataLogConfigParamsParam' || n, 'DataLogSettings.logParam' || n, 2, CAST(600986010 + n AS TEXT), 'List', 'AnalogParamList', '0', 'Log Parameter ' || n
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6);
INSERT INTO r SELECT v, 'InputSetup', c, p || '.' || c, 2, CAST(k + o AS TEXT), ea, l, d, t
    FROM (SELECT 'RemoteRtdView' v, 'RemoteRtd1' p, 600987000 k UNION ALL SELECT 'RemoteThermoView', 'RemoteThermo1', 600988000),
         (SELECT 'InputSetupThreshold' c, 0 o, 'RtdThreshold' ea, '' l, '100' d, 'Threshold' t
          UNION ALL SELECT 'InputSetupAlarmConfig', 1, 'List', 'AlarmConfigList', '0', 'Alarm Configuration'
          UNION ALL SELECT 'InputSetupArmingDelay', 2, 'ArmingDelay', '', '0', 'Arming Delay');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || CASE WHEN View LIKE 'Remote%' THEN '11' ELSE '' END || ':' || Ctl,
           Type, Setting, Key, EA, Txt, 1, 6, List, 1 FROM r;
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM r;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM r;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT View, Grp, 'GroupBox', MIN(rowid) * 2, CASE Grp WHEN 'TrendingParams' THEN 'Trending Parameters' WHEN 'DataLog' THEN 'Data Log'
        WHEN 'DataLogConfigParams' THEN 'Data Log Parameters' WHEN 'InputSetup' THEN 'Input Setup' ELSE Grp END, -1, 'M' FROM r GROUP BY View, Grp
    UNION ALL SELECT View, Grp || '.' || Ctl, CASE WHEN List <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END, rowid * 2 + 1, Ctl, -1, 'M' FROM r;
DROP TABLE r;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.3', 'Trending', 'TrendingView', '', 'TrendingConfigController'),
    ('1.4', 'Data Log', 'DataLogView', '', 'DataLogConfigController'),
    ('6.3', 'Remote RTD Input 1', 'RemoteRtdView', '11', 'RemoteRtdInputsController'),
    ('6.4', 'Remote Thermocouple Input 1', 'RemoteThermoView', '11', 'RemoteThermoInputsController');

-- ===================================================================================================
-- 46 negative sequence overcurrent (designer _46View over the 51 view, _46Controller over _51Controller): the
-- 51 screen's settings under _46 names, both elements on the 46 curve (CurveList51 "46"); the view hides the
-- curve constants and voltage restraint, which are never printed.
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT '_46View________' || substr(ObjectID, 16), ObjectType, '_46.' || substr(SettingName, 5), CAST(CAST(SettingKey AS INTEGER) + 10000000 AS TEXT),
           ElementAttribute, '46' || substr(Description, 3), ReadAccess, WriteAccess, ListMapping, PrintSetting
    FROM ObjectDefinitions WHERE ObjectID LIKE '\_51View\_%' ESCAPE '\';
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT '_46.' || substr(SettingName, 5), CASE WHEN SettingName LIKE '\_51.CurveIndex%' ESCAPE '\' THEN '17'
        WHEN SettingName = '_51.Mode1P' THEN '4' ELSE Data END
    FROM DefaultSettings WHERE SettingName LIKE '\_51.%' ESCAPE '\';
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.10', 'Negative Sequence Overcurrent (46)', '_46View', '_46Controller');

-- ===================================================================================================
-- Configurable protection (generated ConfigProtView, ConfigProtectionController; ViewNameSuffix = element): the
-- first parameter (IDGC2020HD.ConfigProtectionParams) picks the thresholds' per-unit conversion; a power-factor
-- parameter has no scale factor or offset; no arming delay for a tie breaker controller.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('ConfigThreshold', 'ConfigThreshold', 'Single', '-10000', '10000', '0.01', 'Number', 'MtaReading');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('ConfigParamList', 0, '', '0', 'None'), ('ConfigParamList', 1, '', '3', 'Battery Voltage'), ('ConfigParamList', 2, '', '6', 'Gen Hz'),
    ('ConfigParamList', 3, '', '7', 'Gen VAB'), ('ConfigParamList', 4, '', '33', 'Gen PF');
CREATE TEMP TABLE r (Grp TEXT, Ctl TEXT, Idx INTEGER, EA TEXT, List TEXT, Def TEXT);
INSERT INTO r VALUES
    ('ElementSetup', 'ElementSetupParameter1Selection', 0, 'List', 'ConfigParamList', '7'),
    ('ElementSetup', 'ElementSetupParameter1ScaleFactor', 1, 'ScaleFactor', '', '1'),
    ('ElementSetup', 'ElementSetupParameter1Offset', 2, 'ConfigThreshold', '', '0'),
    ('ElementSetup', 'ElementSetupParameter2Selection', 3, 'List', 'ConfigParamList', '0'),
    ('ElementSetup', 'ElementSetupParameter2ScaleFactor', 4, 'ScaleFactor', '', '1'),
    ('ElementSetup', 'ElementSetupParameter2Offset', 5, 'ConfigThreshold', '', '0'),
    ('ElementSetup', 'ElementSetupArmingDelay', 6, 'ArmingDelay', '', '0');
INSERT INTO r SELECT 'ElementThreshold' || n, 'ElementThreshold' || n || 'Threshold', 6 + n, 'ConfigThreshold', '', '528'
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'ConfigProtView_1:' || Ctl, 2, 'ConfigProt1.' || Ctl, CAST(600989000 + Idx AS TEXT), EA, Ctl, 1, 6, List, 1 FROM r;
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'ConfigProt1.' || Ctl, Def FROM r;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('ConfigProtView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'ConfigProtView', Grp, 'GroupBox', MIN(Idx) * 2, Grp, -1, 'M' FROM r GROUP BY Grp
    UNION ALL SELECT 'ConfigProtView', Grp || '.' || Ctl, CASE WHEN List <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END, Idx * 2 + 1, Ctl, -1, 'M' FROM r;
DROP TABLE r;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('2.11', 'Configurable Protection 1', 'ConfigProtView', '1', 'ConfigProtectionController');

-- ===================================================================================================
-- User-based security (BaslerIXSATROScreenLibrary SecurityView and SecurityController over AppSecurity): 26 user slots of name,
-- password, highest access level and expiration days (AppCommonKeys.UserNames/Passwords/MaxAccessLevels/
-- ExpirationDays), secured and unsecured access per port, access control. A settings file is logged on to by
-- the first slot whose name and password match (AppSecurity.RequestOfflineLogon). A new file has one
-- administrator, ADMIN.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('ExpirationDays', 'ExpirationDays', 'UINT16', '0', '365', '1', 'Number');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 25),
     f(Field, Offset, EA) AS (VALUES ('UserName', 0, 'Text'), ('Password', 1, 'Password'), ('MaxAccessLevel', 2, 'AccessLevel'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Security.' || Field || (i + 1), 4, 'Security.' || Field || (i + 1), CAST(600070000 + 3 * i + Offset AS TEXT), EA, 'User ' || (i + 1) || ' ' || Field, 6, 6, '', 0 FROM n, f
    UNION ALL SELECT 'Security.ExpirationDays' || (i + 1), 4, 'Security.ExpirationDays' || (i + 1), CAST(600070134 + i AS TEXT), 'ExpirationDays', 'User ' || (i + 1) || ' Expiration Days', 6, 6, '', 0 FROM n;
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 19)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Security.UnsecuredAccess' || i, 4, 'Security.UnsecuredAccess' || i, CAST(600070081 + 2 * i AS TEXT), 'AccessLevel', 'Port ' || i || ' Unsecured Access', 6, 6, '', 0 FROM n
    UNION ALL SELECT 'Security.SecuredAccess' || i, 4, 'Security.SecuredAccess' || i, CAST(600070082 + 2 * i AS TEXT), 'AccessLevel', 'Port ' || i || ' Secured Access', 6, 6, '', 0 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Security.AccessControl' || n, 4, 'Security.AccessControl' || n, k, 'OnOff', 'Access Control ' || n, 6, 6, '', 0
    FROM (SELECT 1 n, '600070133' k UNION ALL SELECT 2, '600070161' UNION ALL SELECT 3, '600070162' UNION ALL SELECT 4, '600070163');
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE SettingName WHEN 'Security.UserName1' THEN 'ADMIN' WHEN 'Security.Password1' THEN 'ADMIN1'
        WHEN 'Security.MaxAccessLevel1' THEN '6' WHEN 'Security.UserName2' THEN 'OPER' WHEN 'Security.Password2' THEN 'OPER1'
        WHEN 'Security.MaxAccessLevel2' THEN '3' ELSE CASE WHEN ElementAttribute IN ('Text', 'Password') THEN '' ELSE '0' END END
    FROM ObjectDefinitions WHERE SettingName LIKE 'Security.%';
-- Not in the settings report (it would ask for a log-on, and holds the passwords).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, PrintScreen) VALUES
    ('6.5', 'Device Security Setup', 'SecurityView', 'SecurityController', 0);
-- Port access (BaslerIXSATROScreenLibrary PortAccessView, PortAccessController over BaslerIXSATROMainLibrary PortAccessConfigRules): each port's unsecured and
-- secured access level, the Security.UnsecuredAccess/SecuredAccess settings above (AppSecurity.GetUnsecuredAccessKey).
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, PrintScreen) VALUES
    ('6.7', 'Port Access', 'PortAccessView', 'PortAccessController', 0);

-- ===================================================================================================
-- Splash screen (designer SplashScreen, SplashScreenController): the front panel's start-up image (1911390), a
-- compressed 480 x 272 bitmap; "Default" stands for the embedded BE_LCDScreen.png.
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('HMI.SplashScreen', 1, 'HMI.SplashScreen', '1911390', 'Text', 'Splash Screen Image', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('HMI.SplashScreen', 'Default');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.5', 'Splash Screen', 'SplashScreen', 'SplashScreenController');

-- ===================================================================================================
-- Modbus virtual switches (generated metering view MeterModbusSwitches, ModbusSwitchController): 128 status LEDs,
-- each on its switch's binary point (MODBUSVIRTUALSWITCHES[n]_SWITCHm); devices before CC 5 have the first 32.
-- ===================================================================================================
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128)
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 1000 + i, 'MODBUSVIRTUALSWITCHES' || CASE (i - 1) / 32 WHEN 0 THEN '' ELSE CAST((i - 1) / 32 + 1 AS TEXT) END || '_SWITCH' || i,
           'Modbus Virtual Switch ' || i, 'Modbus' FROM n;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterModbusSwitches', '', 4, 1, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterModbusSwitches', 'Switches' || ((i - 1) / 32 + 1), 'GroupBox', (i - 1) / 32 * 40, 'Switches ' || i || '-' || (i + 31), -1, 'M' FROM n WHERE i % 32 = 1
    UNION ALL SELECT 'MeterModbusSwitches', 'Switches' || ((i - 1) / 32 + 1) || '.StatusLED' || substr('00' || i, -3), 'LED', (i - 1) / 32 * 40 + (i - 1) % 32 + 1,
           'Switch ' || i, -1, 'M' FROM n;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2', 'Modbus Virtual Switches', 'MeterModbusSwitches', 'ModbusSwitchController');
-- A settings file made for an earlier version (CC 4).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES ('AppVersionList', 1, '', '4', '1.04.00');

-- ===================================================================================================
-- Status reports (BaslerIXSATROScreenLibrary ReportView, ReportController by suffix): each report's read key is a file the device sends
-- (CSV rows), its reset keys commands (AppCommonKeys). The DTC reports need the file's DTC support and no tie-breaker.
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('Report.MDECReadAll', 0, 'Report.MDECReadAll', '403200000', 'File', 'MDEC Fault Codes', 1, 0, '', 0),
    ('Report.DTCActiveReadAll', 0, 'Report.DTCActiveReadAll', '403200001', 'File', 'Active DTC Codes', 1, 0, '', 0),
    ('Report.DTCPreviousReadAll', 0, 'Report.DTCPreviousReadAll', '403200002', 'File', 'Previously Active DTC Codes', 1, 0, '', 0),
    ('Report.DTCActiveReset', 0, 'Report.DTCActiveReset', '600940049', 'Command', 'Reset Active DTC Codes', 0, 6, '', 0),
    ('Report.DTCPreviousReset', 0, 'Report.DTCPreviousReset', '600940050', 'Command', 'Reset Previous DTC Codes', 0, 6, '', 0),
    ('Report.EventLogReadLog', 0, 'Report.EventLogReadLog', '402300000', 'File', 'Event Log', 1, 0, '', 0),
    ('Report.EventLogRemoveLogItem', 0, 'Report.EventLogRemoveLogItem', '402300001', 'Command', 'Remove Event', 0, 6, '', 0),
    ('Report.EventLogResetLog', 0, 'Report.EventLogResetLog', '402300002', 'Command', 'Reset Event Log', 0, 6, '', 0),
    ('Report.SoeReadNew', 0, 'Report.SoeReadNew', '401000001', 'File', 'Sequence of Events', 1, 0, '', 0),
    ('Report.SoeReset', 0, 'Report.SoeReset', '401000006', 'Command', 'Reset Sequence of Events', 0, 6, '', 0),
    ('Report.SecurityLogReadAll', 0, 'Report.SecurityLogReadAll', '600200000', 'File', 'Security Log', 1, 0, '', 0),
    ('Report.SecurityLogReset', 0, 'Report.SecurityLogReset', '600200001', 'Command', 'Reset Security Log', 0, 6, '', 0);
-- The device's event log and sequence of events, as their screens read them (the device stand-in answers with them; a
-- file key holds the hex of its text): a header row, then one row an event, comma-separated
-- (ReportController.UpdateListViewDisplay); an event log row starts with its number (Clear Selected sends the numbers).
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Report.EventLogReadLog', hex('NUM,DATE,TIME,EVENT' || char(13, 10) || '1,01/15/26,08:00:00,ENGINE START' || char(13, 10) ||
        '2,01/15/26,08:30:00,LOW FUEL ALARM' || char(13, 10) || '3,01/15/26,09:00:00,ENGINE STOP' || char(13, 10))),
    ('Report.SoeReadNew', hex('DATE,TIME,EVENT' || char(13, 10) || '01/15/26,08:00:00.000,RUN INPUT CLOSED' || char(13, 10) ||
        '01/15/26,08:00:05.000,GEN BREAKER CLOSED' || char(13, 10) ||
        '01/15/26,09:00:00.000,GEN BREAKER OPEN' || char(13, 10)));
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('3', 'Reports', '', '', ''),
    ('3.1', 'Active DTC', 'ReportView', 'DTA', 'ReportController'),
    ('3.2', 'Previous DTC', 'ReportView', 'DTP', 'ReportController'),
    ('3.3', 'MDEC Fault Codes', 'ReportView', 'MDC', 'ReportController'),
    ('3.4', 'Event Log', 'ReportView', 'EVL', 'ReportController'),
    ('3.5', 'Sequence of Events', 'ReportView', 'SOE', 'ReportController'),
    ('3.6', 'Security Log', 'ReportView', 'SL', 'ReportController');

-- ===================================================================================================
-- E-mail dial-out (generated EmailView, AppEMailController over BaslerIXSATROScreenLibrary EmailController): an alert's address fields
-- and its mail domain only when its mode is not Disabled; the dial-out conditions tree as on the modem screen,
-- its bits in Email.SelectedEmailOutConditions.
-- ===================================================================================================
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('EmailPriorityList', 0, '', '0', 'Disabled'), ('EmailPriorityList', 1, '', '1', 'Normal'), ('EmailPriorityList', 2, '', '2', 'High');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('EmailView', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties) VALUES
    ('EmailView', 'Email1', 'GroupBox', 0, 'E-Mail Alert', -1, 'M', ''),
    ('EmailView', 'Email1.Email1Mode', 'ComboBox', 1, 'Mode', -1, 'M', ''),
    ('EmailView', 'Email1.Email1To', 'TextBox', 2, 'To', -1, 'M', ''),
    ('EmailView', 'Email1.Email1CC', 'TextBox', 3, 'CC', -1, 'M', ''),
    ('EmailView', 'Email1.Email1Subject', 'TextBox', 4, 'Subject', -1, 'M', ''),
    ('EmailView', 'Email1.Email1Domain', 'TextBox', 5, 'Mail Domain', -1, 'M', ''),
    ('EmailView', 'Dialout', 'GroupBox', 6, 'Dial-Out Conditions', -1, 'M', ''),
    ('EmailView', 'Dialout.DialoutConditions', 'HMICheckedTreeView', 7, '', -1, 'M', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('EmailView______:Email1Mode', 2, 'Email.Mode', '600260000', 'List', 'E-Mail Mode', 1, 6, 'EmailPriorityList', 1),
    ('EmailView______:Email1To', 2, 'Email.To', '600260001', 'Text', 'E-Mail To', 1, 6, '', 1),
    ('EmailView______:Email1CC', 2, 'Email.CC', '600260002', 'Text', 'E-Mail CC', 1, 6, '', 1),
    ('EmailView______:Email1Subject', 2, 'Email.Subject', '600260003', 'Text', 'E-Mail Subject', 1, 6, '', 1),
    ('EmailView______:Email1Domain', 2, 'Email.Domain', '600260004', 'Text', 'E-Mail Domain', 1, 6, '', 1),
    ('EmailView______:DialoutConditions', 2, 'Email.SelectedEmailOutConditions', '600260014', 'BpiMask', 'E-Mail Dial-Out Conditions', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Email.Mode', '0'), ('Email.To', '0'), ('Email.CC', '0'),
    ('Email.Subject', '0'), ('Email.Domain', '0'), ('Email.SelectedEmailOutConditions', '0000000000000000');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('6.6', 'E-Mail', 'EmailView', 'AppEMailController');

-- ===================================================================================================
-- Screen markup (Domain: AppRules.AccessScreenMarkup, CC 5 on): the front panel's user markup file (1911385), kept
-- compressed in the settings; "Default" stands for the embedded user.screenmarkup.xml.def.
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('HMI.ScreenMarkup', 1, 'HMI.ScreenMarkup', '1911385', 'Text', 'Screen Markup', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('HMI.ScreenMarkup', 'Default');

-- ===================================================================================================
-- Metering screens, part A (helper mta; metering tree 5 and 8). Generated meter views hold the controls their
-- controllers name; live readings are RT program settings (keys 4087xxxxx), LEDs sit on their binary points
-- (AllBinaryPoints 1500-1799, bits of the live AllBitsBitmap).
-- ===================================================================================================
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MtaReading', 'R7', '-1000000000', 1, '1000000000', 1, 0, 'R7', 'R7', 'Number');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MtaReading', 'MtaReading', 'Single', '', '', '', 'Number', 'MtaReading'),
    ('MtaText', 'MtaText', 'String', '', '', '', 'Number', ''),
    ('MtaBitmap', 'MtaBitmap', 'ByteArray', '', '', '', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AllBitsBitmap', 5, 'AllBitsBitmap', '600160007', 'MtaBitmap', 'All Binary Points', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AllBitsBitmap', '00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000');
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1500, 'GENCONDITION_DEAD', 'Dead', 'Metering'),
    (1501, 'GENCONDITION_STABLE', 'Stable', 'Metering'),
    (1502, 'BUS1CONDITION_DEAD', 'Dead', 'Metering'),
    (1503, 'BUS1CONDITION_STABLE', 'Stable', 'Metering'),
    (1504, 'BUS2CONDITION_DEAD', 'Dead', 'Metering'),
    (1505, 'BUS2CONDITION_STABLE', 'Stable', 'Metering'),
    (1506, 'POWERMETER1_PF_LAGGING', 'Power Meter 1 PF Lagging', 'Metering'),
    (1507, 'POWERMETER2_PF_LAGGING', 'Power Meter 2 PF Lagging', 'Metering'),
    (1508, 'POWERMETER3_PF_LAGGING', 'Power Meter 3 PF Lagging', 'Metering'),
    (1509, 'LOADSHEDDING_LOADADDDEMANDSTART', 'Load Add Demand Start', 'Metering'),
    (1510, 'LOADSHEDDING_PRIORITY1LOADENABLED', 'Priority 1', 'Metering'),
    (1511, 'LOADSHEDDING_PRIORITY2LOADENABLED', 'Priority 2', 'Metering'),
    (1512, 'LOADSHEDDING_PRIORITY3LOADENABLED', 'Priority 3', 'Metering'),
    (1513, 'LOADSHEDDING_PRIORITY4LOADENABLED', 'Priority 4', 'Metering'),
    (1514, 'LOADSHEDDING_PRIORITY5LOADENABLED', 'Priority 5', 'Metering'),
    (1515, 'LOADSHEDDING_PRIORITY6LOADENABLED', 'Priority 6', 'Metering'),
    (1516, 'LOADSHEDDING_PRIORITY7LOADENABLED', 'Priority 7', 'Metering'),
    (1517, 'LOADSHEDDING_PRIORITY8LOADENABLED', 'Priority 8', 'Metering'),
    (1518, 'LOADSHEDDING_PRIORITY9LOADENABLED', 'Priority 9', 'Metering'),
    (1519, 'LOADSHEDDING_PRIORITY10LOADENABLED', 'Priority 10', 'Metering'),
    (1520, 'LOADSHEDDING_PRIORITY11LOADENABLED', 'Priority 11', 'Metering'),
    (1521, 'LOADSHEDDING_PRIORITY12LOADENABLED', 'Priority 12', 'Metering'),
    (1522, 'LOADSHEDDING_PRIORITY13LOADENABLED', 'Priority 13', 'Metering'),
    (1523, 'LOADSHEDDING_PRIORITY14LOADENABLED', 'Priority 14', 'Metering'),
    (1524, 'LOADSHEDDING_PRIORITY15LOADENABLED', 'Priority 15', 'Metering'),
    (1525, 'LOADSHEDDING_PRIORITY16LOADENABLED', 'Priority 16', 'Metering'),
    (1526, 'LOADSHEDDING_PRIORITY17LOADENABLED', 'Priority 17', 'Metering'),
    (1527, 'LOADSHEDDING_PRIORITY18LOADENABLED', 'Priority 18', 'Metering'),
    (1528, 'LOADSHEDDING_PRIORITY19LOADENABLED', 'Priority 19', 'Metering'),
    (1529, 'LOADSHEDDING_PRIORITY20LOADENABLED', 'Priority 20', 'Metering'),
    (1530, 'LOADSHEDDING_PRIORITY21LOADENABLED', 'Priority 21', 'Metering'),
    (1531, 'LOADSHEDDING_PRIORITY22LOADENABLED', 'Priority 22', 'Metering'),
    (1532, 'LOADSHEDDING_PRIORITY23LOADENABLED', 'Priority 23', 'Metering'),
    (1533, 'LOADSHEDDING_PRIORITY24LOADENABLED', 'Priority 24', 'Metering'),
    (1534, 'LOADSHEDDING_PRIORITY25LOADENABLED', 'Priority 25', 'Metering'),
    (1535, 'LOADSHEDDING_PRIORITY26LOADENABLED', 'Priority 26', 'Metering'),
    (1536, 'LOADSHEDDING_PRIORITY27LOADENABLED', 'Priority 27', 'Metering'),
    (1537, 'LOADSHEDDING_PRIORITY28LOADENABLED', 'Priority 28', 'Metering'),
    (1538, 'LOADSHEDDING_PRIORITY29LOADENABLED', 'Priority 29', 'Metering'),
    (1539, 'LOADSHEDDING_PRIORITY30LOADENABLED', 'Priority 30', 'Metering'),
    (1540, 'LOADSHEDDING_PRIORITY31LOADENABLED', 'Priority 31', 'Metering'),
    (1541, 'LOADSHEDDING_PRIORITY32LOADENABLED', 'Priority 32', 'Metering'),
    (1542, 'LOADSHEDDING_PRIORITY33LOADENABLED', 'Priority 33', 'Metering'),
    (1543, 'LOADSHEDDING_PRIORITY34LOADENABLED', 'Priority 34', 'Metering'),
    (1544, 'LOADSHEDDING_PRIORITY35LOADENABLED', 'Priority 35', 'Metering'),
    (1545, 'LOADSHEDDING_PRIORITY36LOADENABLED', 'Priority 36', 'Metering'),
    (1546, 'LOADSHEDDING_PRIORITY37LOADENABLED', 'Priority 37', 'Metering'),
    (1547, 'LOADSHEDDING_PRIORITY38LOADENABLED', 'Priority 38', 'Metering'),
    (1548, 'LOADSHEDDING_PRIORITY39LOADENABLED', 'Priority 39', 'Metering'),
    (1549, 'LOADSHEDDING_PRIORITY40LOADENABLED', 'Priority 40', 'Metering'),
    (1550, 'LOADSHEDDING_PRIORITY41LOADENABLED', 'Priority 41', 'Metering'),
    (1551, 'LOADSHEDDING_PRIORITY42LOADENABLED', 'Priority 42', 'Metering'),
    (1552, 'LOADSHEDDING_PRIORITY43LOADENABLED', 'Priority 43', 'Metering'),
    (1553, 'LOADSHEDDING_PRIORITY44LOADENABLED', 'Priority 44', 'Metering'),
    (1554, 'LOADSHEDDING_PRIORITY45LOADENABLED', 'Priority 45', 'Metering'),
    (1555, 'LOADSHEDDING_PRIORITY46LOADENABLED', 'Priority 46', 'Metering'),
    (1556, 'LOADSHEDDING_PRIORITY47LOADENABLED', 'Priority 47', 'Metering'),
    (1557, 'LOADSHEDDING_PRIORITY48LOADENABLED', 'Priority 48', 'Metering'),
    (1558, 'LOADSHEDDING_PRIORITY49LOADENABLED', 'Priority 49', 'Metering'),
    (1559, 'LOADSHEDDING_PRIORITY50LOADENABLED', 'Priority 50', 'Metering'),
    (1560, 'LOADSHEDDING_PRIORITY51LOADENABLED', 'Priority 51', 'Metering'),
    (1561, 'LOADSHEDDING_PRIORITY52LOADENABLED', 'Priority 52', 'Metering'),
    (1562, 'LOADSHEDDING_PRIORITY53LOADENABLED', 'Priority 53', 'Metering'),
    (1563, 'LOADSHEDDING_PRIORITY54LOADENABLED', 'Priority 54', 'Metering'),
    (1564, 'LOADSHEDDING_PRIORITY55LOADENABLED', 'Priority 55', 'Metering'),
    (1565, 'LOADSHEDDING_PRIORITY56LOADENABLED', 'Priority 56', 'Metering'),
    (1566, 'LOADSHEDDING_PRIORITY57LOADENABLED', 'Priority 57', 'Metering'),
    (1567, 'LOADSHEDDING_PRIORITY58LOADENABLED', 'Priority 58', 'Metering'),
    (1568, 'LOADSHEDDING_PRIORITY59LOADENABLED', 'Priority 59', 'Metering'),
    (1569, 'LOADSHEDDING_PRIORITY60LOADENABLED', 'Priority 60', 'Metering'),
    (1570, 'LOADSHEDDING_PRIORITY61LOADENABLED', 'Priority 61', 'Metering'),
    (1571, 'LOADSHEDDING_PRIORITY62LOADENABLED', 'Priority 62', 'Metering'),
    (1572, 'LOADSHEDDING_PRIORITY63LOADENABLED', 'Priority 63', 'Metering'),
    (1573, 'LOADSHEDDING_PRIORITY64LOADENABLED', 'Priority 64', 'Metering'),
    (1574, 'AVROUTPUT_OUT_OF_RANGE_ALARM', 'Out of Range Alarm', 'Metering'),
    (1575, 'AVROUTPUT_OUT_OF_RANGE_PREALARM', 'Out of Range PreAlarm', 'Metering'),
    (1576, 'AVROUTPUT_OUT_OF_RANGE', 'Out of Range Status', 'Metering'),
    (1577, 'GOVOUTPUT_OUT_OF_RANGE_ALARM', 'Out of Range Alarm', 'Metering'),
    (1578, 'GOVOUTPUT_OUT_OF_RANGE_PREALARM', 'Out of Range PreAlarm', 'Metering'),
    (1579, 'GOVOUTPUT_OUT_OF_RANGE', 'Out of Range Status', 'Metering'),
    (1580, 'LSOUTPUT_OUT_OF_RANGE_ALARM', 'Out of Range Alarm', 'Metering'),
    (1581, 'LSOUTPUT_OUT_OF_RANGE_PREALARM', 'Out of Range PreAlarm', 'Metering'),
    (1582, 'LSOUTPUT_OUT_OF_RANGE', 'Out of Range Status', 'Metering'),
    (1583, 'BIASCONTROL_VAR_MODE_ACTIVE', 'var Mode Active', 'Metering'),
    (1584, 'BIASCONTROL_PF_MODE_ACTIVE', 'PF Mode Active', 'Metering');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterSync______:SlipFrequency', 5, 'SyncMetering.SlipFrequency', '408700000', 'MtaReading', 'Slip Frequency', 1, 0, '', 0),
    ('MeterSync______:SlipAngle', 5, 'SyncMetering.SlipAngle', '408700001', 'MtaReading', 'Slip Angle', 1, 0, '', 0),
    ('MeterSync______:VoltageDifference', 5, 'SyncMetering.VoltageDifference', '408700002', 'MtaReading', 'Voltage Difference', 1, 0, '', 0),
    ('MeterGenNetwork:Unit1Status', 5, 'GenNetwork.Unit1Status', '408700003', 'MtaWhole', 'Unit 1', 1, 0, '', 0),
    ('MeterGenNetwork:Unit2Status', 5, 'GenNetwork.Unit2Status', '408700004', 'MtaWhole', 'Unit 2', 1, 0, '', 0),
    ('MeterGenNetwork:Unit3Status', 5, 'GenNetwork.Unit3Status', '408700005', 'MtaWhole', 'Unit 3', 1, 0, '', 0),
    ('MeterGenNetwork:Unit4Status', 5, 'GenNetwork.Unit4Status', '408700006', 'MtaWhole', 'Unit 4', 1, 0, '', 0),
    ('MeterDiff______:IADiff', 5, 'DiffMetering.IAOperate', '408700007', 'MtaReading', 'IA Operate', 1, 0, '', 0),
    ('MeterDiff______:IARestraint', 5, 'DiffMetering.IARestraint', '408700008', 'MtaReading', 'IA Restraint', 1, 0, '', 0),
    ('MeterDiff______:IBDiff', 5, 'DiffMetering.IBOperate', '408700009', 'MtaReading', 'IB Operate', 1, 0, '', 0),
    ('MeterDiff______:IBRestraint', 5, 'DiffMetering.IBRestraint', '408700010', 'MtaReading', 'IB Restraint', 1, 0, '', 0),
    ('MeterDiff______:ICDiff', 5, 'DiffMetering.ICOperate', '408700011', 'MtaReading', 'IC Operate', 1, 0, '', 0),
    ('MeterDiff______:ICRestraint', 5, 'DiffMetering.ICRestraint', '408700012', 'MtaReading', 'IC Restraint', 1, 0, '', 0),
    ('MeterPower_____:GenkwB', 5, 'PowerMetering.GenkwB', '408700013', 'MtaReading', 'kW B', 1, 0, '', 0),
    ('MeterPower_____:GenkwC', 5, 'PowerMetering.GenkwC', '408700014', 'MtaReading', 'kW C', 1, 0, '', 0),
    ('MeterPower_____:GenkvarB', 5, 'PowerMetering.GenkvarB', '408700015', 'MtaReading', 'kvar B', 1, 0, '', 0),
    ('MeterPower_____:GenkvarC', 5, 'PowerMetering.GenkvarC', '408700016', 'MtaReading', 'kvar C', 1, 0, '', 0),
    ('MeterPower_____:GenkVAB', 5, 'PowerMetering.GenkVAB', '408700017', 'MtaReading', 'kVA B', 1, 0, '', 0),
    ('MeterPower_____:GenkVAC', 5, 'PowerMetering.GenkVAC', '408700018', 'MtaReading', 'kVA C', 1, 0, '', 0),
    ('MeterPower_____:GenpfB', 5, 'PowerMetering.GenpfB', '408700019', 'MtaReading', 'PF B', 1, 0, '', 0),
    ('MeterPower_____:GenpfC', 5, 'PowerMetering.GenpfC', '408700020', 'MtaReading', 'PF C', 1, 0, '', 0),
    ('MeterPower_____:Bus1kwB', 5, 'PowerMetering.Bus1kwB', '408700021', 'MtaReading', 'kW B', 1, 0, '', 0),
    ('MeterPower_____:Bus1kwC', 5, 'PowerMetering.Bus1kwC', '408700022', 'MtaReading', 'kW C', 1, 0, '', 0),
    ('MeterPower_____:Bus1kvarB', 5, 'PowerMetering.Bus1kvarB', '408700023', 'MtaReading', 'kvar B', 1, 0, '', 0),
    ('MeterPower_____:Bus1kvarC', 5, 'PowerMetering.Bus1kvarC', '408700024', 'MtaReading', 'kvar C', 1, 0, '', 0),
    ('MeterPower_____:Bus1kVAB', 5, 'PowerMetering.Bus1kVAB', '408700025', 'MtaReading', 'kVA B', 1, 0, '', 0),
    ('MeterPower_____:Bus1kVAC', 5, 'PowerMetering.Bus1kVAC', '408700026', 'MtaReading', 'kVA C', 1, 0, '', 0),
    ('MeterPower_____:Bus1pfB', 5, 'PowerMetering.Bus1pfB', '408700027', 'MtaReading', 'PF B', 1, 0, '', 0),
    ('MeterPower_____:Bus1pfC', 5, 'PowerMetering.Bus1pfC', '408700028', 'MtaReading', 'PF C', 1, 0, '', 0),
    ('MeterPower_____:Bus2kwB', 5, 'PowerMetering.Bus2kwB', '408700029', 'MtaReading', 'kW B', 1, 0, '', 0),
    ('MeterPower_____:Bus2kwC', 5, 'PowerMetering.Bus2kwC', '408700030', 'MtaReading', 'kW C', 1, 0, '', 0),
    ('MeterPower_____:Bus2kvarB', 5, 'PowerMetering.Bus2kvarB', '408700031', 'MtaReading', 'kvar B', 1, 0, '', 0),
    ('MeterPower_____:Bus2kvarC', 5, 'PowerMetering.Bus2kvarC', '408700032', 'MtaReading', 'kvar C', 1, 0, '', 0),
    ('MeterPower_____:Bus2kVAB', 5, 'PowerMetering.Bus2kVAB', '408700033', 'MtaReading', 'kVA B', 1, 0, '', 0),
    ('MeterPower_____:Bus2kVAC', 5, 'PowerMetering.Bus2kVAC', '408700034', 'MtaReading', 'kVA C', 1, 0, '', 0),
    ('MeterPower_____:Bus2pfB', 5, 'PowerMetering.Bus2pfB', '408700035', 'MtaReading', 'PF B', 1, 0, '', 0),
    ('MeterPower_____:Bus2pfC', 5, 'PowerMetering.Bus2pfC', '408700036', 'MtaReading', 'PF C', 1, 0, '', 0),
    ('MeterEnergy____:GenPosWattHours', 5, 'Energy.GenPosWattHours', '408700037', 'MtaReading', 'Positive kWh', 1, 0, '', 0),
    ('MeterEnergy____:GenPosVarHours', 5, 'Energy.GenPosVarHours', '408700038', 'MtaReading', 'Positive kvarh', 1, 0, '', 0),
    ('MeterEnergy____:Bus1PosWattHours', 5, 'Energy.Bus1PosWattHours', '408700039', 'MtaReading', 'Positive kWh', 1, 0, '', 0),
    ('MeterEnergy____:Bus1PosVarHours', 5, 'Energy.Bus1PosVarHours', '408700040', 'MtaReading', 'Positive kvarh', 1, 0, '', 0),
    ('MeterEnergy____:Bus2PosWattHours', 5, 'Energy.Bus2PosWattHours', '408700041', 'MtaReading', 'Positive kWh', 1, 0, '', 0),
    ('MeterEnergy____:Bus2PosVarHours', 5, 'Energy.Bus2PosVarHours', '408700042', 'MtaReading', 'Positive kvarh', 1, 0, '', 0),
    ('MeterBus_______Bus1:VABMagnitude', 5, 'BusMetering.Bus1VABMagnitude', '408700043', 'MtaReading', 'Vab', 1, 0, '', 0),
    ('MeterBus_______Bus1:VBCMagnitude', 5, 'BusMetering.Bus1VBCMagnitude', '408700044', 'MtaReading', 'Vbc', 1, 0, '', 0),
    ('MeterBus_______Bus1:VCAMagnitude', 5, 'BusMetering.Bus1VCAMagnitude', '408700045', 'MtaReading', 'Vca', 1, 0, '', 0),
    ('MeterBus_______Bus1:VAMagnitude', 5, 'BusMetering.Bus1VAMagnitude', '408700046', 'MtaReading', 'Va', 1, 0, '', 0),
    ('MeterBus_______Bus1:VBMagnitude', 5, 'BusMetering.Bus1VBMagnitude', '408700047', 'MtaReading', 'Vb', 1, 0, '', 0),
    ('MeterBus_______Bus1:VCMagnitude', 5, 'BusMetering.Bus1VCMagnitude', '408700048', 'MtaReading', 'Vc', 1, 0, '', 0),
    ('MeterBus_______Bus1:IAMagnitude', 5, 'BusMetering.Bus1IAMagnitude', '408700049', 'MtaReading', 'Ia', 1, 0, '', 0),
    ('MeterBus_______Bus1:IBMagnitude', 5, 'BusMetering.Bus1IBMagnitude', '408700050', 'MtaReading', 'Ib', 1, 0, '', 0),
    ('MeterBus_______Bus1:ICMagnitude', 5, 'BusMetering.Bus1ICMagnitude', '408700051', 'MtaReading', 'Ic', 1, 0, '', 0),
    ('MeterBus_______Bus2:VABMagnitude', 5, 'BusMetering.Bus2VABMagnitude', '408700052', 'MtaReading', 'Vab', 1, 0, '', 0),
    ('MeterBus_______Bus2:VBCMagnitude', 5, 'BusMetering.Bus2VBCMagnitude', '408700053', 'MtaReading', 'Vbc', 1, 0, '', 0),
    ('MeterBus_______Bus2:VCAMagnitude', 5, 'BusMetering.Bus2VCAMagnitude', '408700054', 'MtaReading', 'Vca', 1, 0, '', 0),
    ('MeterBus_______Bus2:VAMagnitude', 5, 'BusMetering.Bus2VAMagnitude', '408700055', 'MtaReading', 'Va', 1, 0, '', 0),
    ('MeterBus_______Bus2:VBMagnitude', 5, 'BusMetering.Bus2VBMagnitude', '408700056', 'MtaReading', 'Vb', 1, 0, '', 0),
    ('MeterBus_______Bus2:VCMagnitude', 5, 'BusMetering.Bus2VCMagnitude', '408700057', 'MtaReading', 'Vc', 1, 0, '', 0),
    ('MeterBus_______Bus2:IAMagnitude', 5, 'BusMetering.Bus2IAMagnitude', '408700058', 'MtaReading', 'Ia', 1, 0, '', 0),
    ('MeterBus_______Bus2:IBMagnitude', 5, 'BusMetering.Bus2IBMagnitude', '408700059', 'MtaReading', 'Ib', 1, 0, '', 0),
    ('MeterBus_______Bus2:ICMagnitude', 5, 'BusMetering.Bus2ICMagnitude', '408700060', 'MtaReading', 'Ic', 1, 0, '', 0),
    ('MeterSequencing:StatusSeqMode', 5, 'Sequencing.SeqMode', '408700061', 'MtaWhole', 'Sequencing Mode', 1, 0, '', 0),
    ('MeterSequencing:StatusMode', 5, 'Sequencing.Mode', '408700062', 'MtaWhole', 'Demand Start Stop Mode', 1, 0, '', 0),
    ('MeterSequencing:puStatus', 5, 'Sequencing.PuLoad', '408700063', 'MtaReading', 'Per Unit Load', 1, 0, '', 0),
    ('MeterSequencing:spinStatus', 5, 'Sequencing.SpinningReserve', '408700064', 'MtaReading', 'Spinning Reserve', 1, 0, '', 0),
    ('MeterAnalogOutp:AVRRaw', 5, 'AnalogOutputs.AVRRaw', '408700065', 'MtaReading', 'Raw', 1, 0, '', 0),
    ('MeterAnalogOutp:AVRScaled', 5, 'AnalogOutputs.AVRScaled', '408700066', 'MtaReading', 'Scaled', 1, 0, '', 0),
    ('MeterAnalogOutp:GOVRaw', 5, 'AnalogOutputs.GOVRaw', '408700067', 'MtaReading', 'Raw', 1, 0, '', 0),
    ('MeterAnalogOutp:GOVScaled', 5, 'AnalogOutputs.GOVScaled', '408700068', 'MtaReading', 'Scaled', 1, 0, '', 0),
    ('MeterAnalogOutp:LSRaw', 5, 'AnalogOutputs.LSRaw', '408700069', 'MtaReading', 'Raw', 1, 0, '', 0),
    ('MeterAnalogOutp:LSScaled', 5, 'AnalogOutputs.LSScaled', '408700070', 'MtaReading', 'Scaled', 1, 0, '', 0),
    ('MeterBiasContro:SpeedTrim', 5, 'BiasMetering.SpeedTrim', '408700071', 'MtaReading', 'Speed Trim', 1, 0, '', 0),
    ('MeterBiasContro:VoltTrim', 5, 'BiasMetering.VoltTrim', '408700072', 'MtaReading', 'Voltage Trim', 1, 0, '', 0),
    ('MeterBiasContro:IslandedBaseloadLevel', 5, 'BiasMetering.IslandedBaseloadLevel', '408700073', 'MtaReading', 'Islanded Baseload Level', 1, 0, '', 0),
    ('MeterBiasContro:VrmAvrSetpoint', 5, 'BiasMetering.VrmAvrSetpoint', '408700074', 'MtaReading', 'VRM AVR Setpoint', 1, 0, '', 0),
    ('MeterBiasContro:VrmFcrSetpoint', 5, 'BiasMetering.VrmFcrSetpoint', '408700075', 'MtaReading', 'VRM FCR Setpoint', 1, 0, '', 0),
    ('MeterBiasContro:OperatingMode', 5, 'BiasMetering.OperatingMode', '408700076', 'MtaReading', 'Operating Mode', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('SyncMetering.SlipFrequency', '0'),
    ('SyncMetering.SlipAngle', '0'),
    ('SyncMetering.VoltageDifference', '0'),
    ('GenNetwork.Unit1Status', '0'),
    ('GenNetwork.Unit2Status', '0'),
    ('GenNetwork.Unit3Status', '0'),
    ('GenNetwork.Unit4Status', '0'),
    ('DiffMetering.IAOperate', '0'),
    ('DiffMetering.IARestraint', '0'),
    ('DiffMetering.IBOperate', '0'),
    ('DiffMetering.IBRestraint', '0'),
    ('DiffMetering.ICOperate', '0'),
    ('DiffMetering.ICRestraint', '0'),
    ('PowerMetering.GenkwB', '0'),
    ('PowerMetering.GenkwC', '0'),
    ('PowerMetering.GenkvarB', '0'),
    ('PowerMetering.GenkvarC', '0'),
    ('PowerMetering.GenkVAB', '0'),
    ('PowerMetering.GenkVAC', '0'),
    ('PowerMetering.GenpfB', '0'),
    ('PowerMetering.GenpfC', '0'),
    ('PowerMetering.Bus1kwB', '0'),
    ('PowerMetering.Bus1kwC', '0'),
    ('PowerMetering.Bus1kvarB', '0'),
    ('PowerMetering.Bus1kvarC', '0'),
    ('PowerMetering.Bus1kVAB', '0'),
    ('PowerMetering.Bus1kVAC', '0'),
    ('PowerMetering.Bus1pfB', '0'),
    ('PowerMetering.Bus1pfC', '0'),
    ('PowerMetering.Bus2kwB', '0'),
    ('PowerMetering.Bus2kwC', '0'),
    ('PowerMetering.Bus2kvarB', '0'),
    ('PowerMetering.Bus2kvarC', '0'),
    ('PowerMetering.Bus2kVAB', '0'),
    ('PowerMetering.Bus2kVAC', '0'),
    ('PowerMetering.Bus2pfB', '0'),
    ('PowerMetering.Bus2pfC', '0'),
    ('Energy.GenPosWattHours', '0'),
    ('Energy.GenPosVarHours', '0'),
    ('Energy.Bus1PosWattHours', '0'),
    ('Energy.Bus1PosVarHours', '0'),
    ('Energy.Bus2PosWattHours', '0'),
    ('Energy.Bus2PosVarHours', '0'),
    ('BusMetering.Bus1VABMagnitude', '0'),
    ('BusMetering.Bus1VBCMagnitude', '0'),
    ('BusMetering.Bus1VCAMagnitude', '0'),
    ('BusMetering.Bus1VAMagnitude', '0'),
    ('BusMetering.Bus1VBMagnitude', '0'),
    ('BusMetering.Bus1VCMagnitude', '0'),
    ('BusMetering.Bus1IAMagnitude', '0'),
    ('BusMetering.Bus1IBMagnitude', '0'),
    ('BusMetering.Bus1ICMagnitude', '0'),
    ('BusMetering.Bus2VABMagnitude', '0'),
    ('BusMetering.Bus2VBCMagnitude', '0'),
    ('BusMetering.Bus2VCAMagnitude', '0'),
    ('BusMetering.Bus2VAMagnitude', '0'),
    ('BusMetering.Bus2VBMagnitude', '0'),
    ('BusMetering.Bus2VCMagnitude', '0'),
    ('BusMetering.Bus2IAMagnitude', '0'),
    ('BusMetering.Bus2IBMagnitude', '0'),
    ('BusMetering.Bus2ICMagnitude', '0'),
    ('Sequencing.SeqMode', '0'),
    ('Sequencing.Mode', '0'),
    ('Sequencing.PuLoad', '0'),
    ('Sequencing.SpinningReserve', '0'),
    ('AnalogOutputs.AVRRaw', '0'),
    ('AnalogOutputs.AVRScaled', '0'),
    ('AnalogOutputs.GOVRaw', '0'),
    ('AnalogOutputs.GOVScaled', '0'),
    ('AnalogOutputs.LSRaw', '0'),
    ('AnalogOutputs.LSScaled', '0'),
    ('BiasMetering.SpeedTrim', '0'),
    ('BiasMetering.VoltTrim', '0'),
    ('BiasMetering.IslandedBaseloadLevel', '0'),
    ('BiasMetering.VrmAvrSetpoint', '0'),
    ('BiasMetering.VrmFcrSetpoint', '0'),
    ('BiasMetering.OperatingMode', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterSync', '', 2, 1, 1),
    ('MeterGenNetwork', '', 2, 1, 1),
    ('MeterDiff', '', 2, 1, 1),
    ('MeterMains', '', 2, 1, 1),
    ('MeterPower', '', 2, 1, 1),
    ('MeterEnergy', '', 2, 1, 1),
    ('MeterBus', '', 2, 1, 1),
    ('MeterSequencing', '', 2, 1, 1),
    ('MeterLoadShed', '', 4, 1, 1),
    ('MeterAnalogOutputs', '', 2, 1, 1),
    ('MeterBiasControl', '', 2, 1, 1),
    ('MeterTrending', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSync', 'Sync', 'GroupBox', 0, 'Synchronizer', -1, 'M'),
    ('MeterSync', 'Sync.SlipFrequency', 'MeterValue', 1, 'Slip Frequency', -1, 'M'),
    ('MeterSync', 'Sync.SlipAngle', 'MeterValue', 2, 'Slip Angle', -1, 'M'),
    ('MeterSync', 'Sync.VoltageDifference', 'MeterValue', 3, 'Voltage Difference', -1, 'M'),
    ('MeterGenNetwork', 'Network', 'GroupBox', 0, 'Generator Network', -1, 'M'),
    ('MeterGenNetwork', 'Network.Unit1Status', 'MeterValue', 1, 'Unit 1', -1, 'M'),
    ('MeterGenNetwork', 'Network.Unit2Status', 'MeterValue', 2, 'Unit 2', -1, 'M'),
    ('MeterGenNetwork', 'Network.Unit3Status', 'MeterValue', 3, 'Unit 3', -1, 'M'),
    ('MeterGenNetwork', 'Network.Unit4Status', 'MeterValue', 4, 'Unit 4', -1, 'M'),
    ('MeterDiff', 'Diff', 'GroupBox', 0, 'Differential Current', -1, 'M'),
    ('MeterDiff', 'Diff.IADiff', 'MeterValue', 1, 'IA Operate', -1, 'M'),
    ('MeterDiff', 'Diff.IARestraint', 'MeterValue', 2, 'IA Restraint', -1, 'M'),
    ('MeterDiff', 'Diff.IBDiff', 'MeterValue', 3, 'IB Operate', -1, 'M'),
    ('MeterDiff', 'Diff.IBRestraint', 'MeterValue', 4, 'IB Restraint', -1, 'M'),
    ('MeterDiff', 'Diff.ICDiff', 'MeterValue', 5, 'IC Operate', -1, 'M'),
    ('MeterDiff', 'Diff.ICRestraint', 'MeterValue', 6, 'IC Restraint', -1, 'M'),
    ('MeterMains', 'ConditionGen', 'GroupBox', 0, 'Generator Condition', -1, 'M'),
    ('MeterMains', 'ConditionGen.ConditionGenDead', 'LED', 1, 'Dead', -1, 'M'),
    ('MeterMains', 'ConditionGen.ConditionGenStable', 'LED', 2, 'Stable', -1, 'M'),
    ('MeterMains', 'ConditionBus1', 'GroupBox', 3, 'Bus 1 Condition', -1, 'M'),
    ('MeterMains', 'ConditionBus1.ConditionBus1Dead', 'LED', 4, 'Dead', -1, 'M'),
    ('MeterMains', 'ConditionBus1.ConditionBus1Stable', 'LED', 5, 'Stable', -1, 'M'),
    ('MeterMains', 'ConditionBus2', 'GroupBox', 6, 'Bus 2 Condition', -1, 'M'),
    ('MeterMains', 'ConditionBus2.ConditionBus2Dead', 'LED', 7, 'Dead', -1, 'M'),
    ('MeterMains', 'ConditionBus2.ConditionBus2Stable', 'LED', 8, 'Stable', -1, 'M'),
    ('MeterPower', 'Gen', 'GroupBox', 0, 'Gen', -1, 'M'),
    ('MeterPower', 'Gen.GenkwB', 'MeterValue', 1, 'kW B', -1, 'M'),
    ('MeterPower', 'Gen.GenkwC', 'MeterValue', 2, 'kW C', -1, 'M'),
    ('MeterPower', 'Gen.GenkvarB', 'MeterValue', 3, 'kvar B', -1, 'M'),
    ('MeterPower', 'Gen.GenkvarC', 'MeterValue', 4, 'kvar C', -1, 'M'),
    ('MeterPower', 'Gen.GenkVAB', 'MeterValue', 5, 'kVA B', -1, 'M'),
    ('MeterPower', 'Gen.GenkVAC', 'MeterValue', 6, 'kVA C', -1, 'M'),
    ('MeterPower', 'Gen.GenpfB', 'MeterValue', 7, 'PF B', -1, 'M'),
    ('MeterPower', 'Gen.GenpfC', 'MeterValue', 8, 'PF C', -1, 'M'),
    ('MeterPower', 'Bus1', 'GroupBox', 9, 'Bus1', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kwB', 'MeterValue', 10, 'kW B', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kwC', 'MeterValue', 11, 'kW C', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kvarB', 'MeterValue', 12, 'kvar B', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kvarC', 'MeterValue', 13, 'kvar C', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kVAB', 'MeterValue', 14, 'kVA B', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1kVAC', 'MeterValue', 15, 'kVA C', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1pfB', 'MeterValue', 16, 'PF B', -1, 'M'),
    ('MeterPower', 'Bus1.Bus1pfC', 'MeterValue', 17, 'PF C', -1, 'M'),
    ('MeterPower', 'Bus2', 'GroupBox', 18, 'Bus2', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kwB', 'MeterValue', 19, 'kW B', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kwC', 'MeterValue', 20, 'kW C', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kvarB', 'MeterValue', 21, 'kvar B', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kvarC', 'MeterValue', 22, 'kvar C', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kVAB', 'MeterValue', 23, 'kVA B', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2kVAC', 'MeterValue', 24, 'kVA C', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2pfB', 'MeterValue', 25, 'PF B', -1, 'M'),
    ('MeterPower', 'Bus2.Bus2pfC', 'MeterValue', 26, 'PF C', -1, 'M'),
    ('MeterEnergy', 'Gen', 'GroupBox', 0, 'Gen', -1, 'M'),
    ('MeterEnergy', 'Gen.GenPosWattHours', 'MeterValue', 1, 'Positive kWh', -1, 'M'),
    ('MeterEnergy', 'Gen.GenPosVarHours', 'MeterValue', 2, 'Positive kvarh', -1, 'M'),
    ('MeterEnergy', 'Gen.GenEdit', 'Button', 3, 'Edit', -1, 'M'),
    ('MeterEnergy', 'Bus1', 'GroupBox', 4, 'Bus1', -1, 'M'),
    ('MeterEnergy', 'Bus1.Bus1PosWattHours', 'MeterValue', 5, 'Positive kWh', -1, 'M'),
    ('MeterEnergy', 'Bus1.Bus1PosVarHours', 'MeterValue', 6, 'Positive kvarh', -1, 'M'),
    ('MeterEnergy', 'Bus1.Bus1Edit', 'Button', 7, 'Edit', -1, 'M'),
    ('MeterEnergy', 'Bus2', 'GroupBox', 8, 'Bus2', -1, 'M'),
    ('MeterEnergy', 'Bus2.Bus2PosWattHours', 'MeterValue', 9, 'Positive kWh', -1, 'M'),
    ('MeterEnergy', 'Bus2.Bus2PosVarHours', 'MeterValue', 10, 'Positive kvarh', -1, 'M'),
    ('MeterEnergy', 'Bus2.Bus2Edit', 'Button', 11, 'Edit', -1, 'M'),
    ('MeterBus', 'Bus', 'GroupBox', 0, 'Bus', -1, 'M'),
    ('MeterBus', 'Bus.Name', 'Label', 1, 'Bus', -1, 'M'),
    ('MeterBus', 'Bus.VABMagnitude', 'MeterValue', 2, 'Vab', -1, 'M'),
    ('MeterBus', 'Bus.VBCMagnitude', 'MeterValue', 3, 'Vbc', -1, 'M'),
    ('MeterBus', 'Bus.VCAMagnitude', 'MeterValue', 4, 'Vca', -1, 'M'),
    ('MeterBus', 'Bus.VAMagnitude', 'MeterValue', 5, 'Va', -1, 'M'),
    ('MeterBus', 'Bus.VBMagnitude', 'MeterValue', 6, 'Vb', -1, 'M'),
    ('MeterBus', 'Bus.VCMagnitude', 'MeterValue', 7, 'Vc', -1, 'M'),
    ('MeterBus', 'Bus.IAMagnitude', 'MeterValue', 8, 'Ia', -1, 'M'),
    ('MeterBus', 'Bus.IBMagnitude', 'MeterValue', 9, 'Ib', -1, 'M'),
    ('MeterBus', 'Bus.ICMagnitude', 'MeterValue', 10, 'Ic', -1, 'M'),
    ('MeterSequencing', 'Status', 'GroupBox', 0, 'Sequencing', -1, 'M'),
    ('MeterSequencing', 'Status.StatusSeqMode', 'MeterValue', 1, 'Sequencing Mode', -1, 'M'),
    ('MeterSequencing', 'Status.StatusMode', 'MeterValue', 2, 'Demand Start Stop Mode', -1, 'M'),
    ('MeterSequencing', 'Status.puStatus', 'MeterValue', 3, 'Per Unit Load', -1, 'M'),
    ('MeterSequencing', 'Status.spinStatus', 'MeterValue', 4, 'Spinning Reserve', -1, 'M'),
    ('MeterLoadShed', 'LoadShed', 'GroupBox', 0, 'Load Shedding', -1, 'M'),
    ('MeterLoadShed', 'LoadShed.DemandStart', 'LED', 1, 'Load Add Demand Start', -1, 'M'),
    ('MeterLoadShed', 'Priorities', 'GroupBox', 2, 'Priority Load Enabled', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri1Enabled', 'LED', 3, 'Priority 1', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri2Enabled', 'LED', 4, 'Priority 2', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri3Enabled', 'LED', 5, 'Priority 3', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri4Enabled', 'LED', 6, 'Priority 4', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri5Enabled', 'LED', 7, 'Priority 5', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri6Enabled', 'LED', 8, 'Priority 6', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri7Enabled', 'LED', 9, 'Priority 7', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri8Enabled', 'LED', 10, 'Priority 8', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri9Enabled', 'LED', 11, 'Priority 9', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri10Enabled', 'LED', 12, 'Priority 10', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri11Enabled', 'LED', 13, 'Priority 11', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri12Enabled', 'LED', 14, 'Priority 12', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri13Enabled', 'LED', 15, 'Priority 13', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri14Enabled', 'LED', 16, 'Priority 14', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri15Enabled', 'LED', 17, 'Priority 15', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri16Enabled', 'LED', 18, 'Priority 16', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri17Enabled', 'LED', 19, 'Priority 17', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri18Enabled', 'LED', 20, 'Priority 18', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri19Enabled', 'LED', 21, 'Priority 19', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri20Enabled', 'LED', 22, 'Priority 20', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri21Enabled', 'LED', 23, 'Priority 21', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri22Enabled', 'LED', 24, 'Priority 22', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri23Enabled', 'LED', 25, 'Priority 23', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri24Enabled', 'LED', 26, 'Priority 24', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri25Enabled', 'LED', 27, 'Priority 25', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri26Enabled', 'LED', 28, 'Priority 26', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri27Enabled', 'LED', 29, 'Priority 27', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri28Enabled', 'LED', 30, 'Priority 28', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri29Enabled', 'LED', 31, 'Priority 29', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri30Enabled', 'LED', 32, 'Priority 30', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri31Enabled', 'LED', 33, 'Priority 31', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri32Enabled', 'LED', 34, 'Priority 32', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri33Enabled', 'LED', 35, 'Priority 33', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri34Enabled', 'LED', 36, 'Priority 34', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri35Enabled', 'LED', 37, 'Priority 35', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri36Enabled', 'LED', 38, 'Priority 36', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri37Enabled', 'LED', 39, 'Priority 37', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri38Enabled', 'LED', 40, 'Priority 38', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri39Enabled', 'LED', 41, 'Priority 39', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri40Enabled', 'LED', 42, 'Priority 40', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri41Enabled', 'LED', 43, 'Priority 41', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri42Enabled', 'LED', 44, 'Priority 42', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri43Enabled', 'LED', 45, 'Priority 43', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri44Enabled', 'LED', 46, 'Priority 44', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri45Enabled', 'LED', 47, 'Priority 45', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri46Enabled', 'LED', 48, 'Priority 46', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri47Enabled', 'LED', 49, 'Priority 47', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri48Enabled', 'LED', 50, 'Priority 48', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri49Enabled', 'LED', 51, 'Priority 49', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri50Enabled', 'LED', 52, 'Priority 50', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri51Enabled', 'LED', 53, 'Priority 51', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri52Enabled', 'LED', 54, 'Priority 52', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri53Enabled', 'LED', 55, 'Priority 53', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri54Enabled', 'LED', 56, 'Priority 54', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri55Enabled', 'LED', 57, 'Priority 55', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri56Enabled', 'LED', 58, 'Priority 56', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri57Enabled', 'LED', 59, 'Priority 57', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri58Enabled', 'LED', 60, 'Priority 58', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri59Enabled', 'LED', 61, 'Priority 59', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri60Enabled', 'LED', 62, 'Priority 60', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri61Enabled', 'LED', 63, 'Priority 61', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri62Enabled', 'LED', 64, 'Priority 62', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri63Enabled', 'LED', 65, 'Priority 63', -1, 'M'),
    ('MeterLoadShed', 'Priorities.Pri64Enabled', 'LED', 66, 'Priority 64', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR', 'GroupBox', 0, 'AVR Output', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AvrLabel', 'Label', 1, 'AVR', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVRLbl', 'Label', 2, 'AVR', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVROutOfRangeAlarm', 'LED', 3, 'Out of Range Alarm', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVROutOfRangePreAlarm', 'LED', 4, 'Out of Range PreAlarm', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVROutOfRangeStatus', 'LED', 5, 'Out of Range Status', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVRRaw', 'MeterValue', 6, 'Raw', -1, 'M'),
    ('MeterAnalogOutputs', 'AVR.AVRScaled', 'MeterValue', 7, 'Scaled', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV', 'GroupBox', 8, 'GOV Output', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GovLabel', 'Label', 9, 'GOV', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVLbl', 'Label', 10, 'GOV', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVOutOfRangeAlarm', 'LED', 11, 'Out of Range Alarm', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVOutOfRangePreAlarm', 'LED', 12, 'Out of Range PreAlarm', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVOutOfRangeStatus', 'LED', 13, 'Out of Range Status', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVRaw', 'MeterValue', 14, 'Raw', -1, 'M'),
    ('MeterAnalogOutputs', 'GOV.GOVScaled', 'MeterValue', 15, 'Scaled', -1, 'M'),
    ('MeterAnalogOutputs', 'LS', 'GroupBox', 16, 'LS Output', -1, 'M'),
    ('MeterAnalogOutputs', 'LS.LSOutOfRangeAlarm', 'LED', 17, 'Out of Range Alarm', -1, 'M'),
    ('MeterAnalogOutputs', 'LS.LSOutOfRangePreAlarm', 'LED', 18, 'Out of Range PreAlarm', -1, 'M'),
    ('MeterAnalogOutputs', 'LS.LSOutOfRangeStatus', 'LED', 19, 'Out of Range Status', -1, 'M'),
    ('MeterAnalogOutputs', 'LS.LSRaw', 'MeterValue', 20, 'Raw', -1, 'M'),
    ('MeterAnalogOutputs', 'LS.LSScaled', 'MeterValue', 21, 'Scaled', -1, 'M'),
    ('MeterBiasControl', 'Bias', 'GroupBox', 0, 'Bias Control', -1, 'M'),
    ('MeterBiasControl', 'Bias.LEDSVarMode', 'LED', 1, 'var Mode Active', -1, 'M'),
    ('MeterBiasControl', 'Bias.LEDSPfMode', 'LED', 2, 'PF Mode Active', -1, 'M'),
    ('MeterBiasControl', 'Bias.SpeedTrim', 'MeterValue', 3, 'Speed Trim', -1, 'M'),
    ('MeterBiasControl', 'Bias.VoltTrim', 'MeterValue', 4, 'Voltage Trim', -1, 'M'),
    ('MeterBiasControl', 'Bias.IslandedBaseloadLevel', 'MeterValue', 5, 'Islanded Baseload Level', -1, 'M'),
    ('MeterBiasControl', 'Bias.VrmAvrSetpoint', 'MeterValue', 6, 'VRM AVR Setpoint', -1, 'M'),
    ('MeterBiasControl', 'Bias.VrmFcrSetpoint', 'MeterValue', 7, 'VRM FCR Setpoint', -1, 'M'),
    ('MeterBiasControl', 'Bias.OperatingMode', 'MeterValue', 8, 'Operating Mode', -1, 'M'),
    ('MeterTrending', 'Trending', 'GroupBox', 0, 'Trending', -1, 'M'),
    ('MeterTrending', 'Trending.Download', 'Button', 1, 'Download', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('5', 'Metering', '', '', ''),
    ('5.1', 'Power', 'MeterPower', '', 'MeterPowerController'),
    ('5.2', 'Energy', 'MeterEnergy', '', 'MeterEnergyController'),
    ('5.3', 'Bus 1', 'MeterBus', 'Bus1', 'MeterBusController'),
    ('5.4', 'Bus 2', 'MeterBus', 'Bus2', 'MeterBusController'),
    ('5.5', 'Mains', 'MeterMains', '', 'MeterMainsController'),
    ('5.6', 'Synchronization', 'MeterSync', '', 'MeterSyncController'),
    ('5.7', 'Differential', 'MeterDiff', '', 'MeterDiffController'),
    ('5.8', 'Generator Network', 'MeterGenNetwork', '', 'MeterGenNetworkController'),
    ('5.9', 'Load Shed Status', 'MeterLoadShed', '', 'MeterLoadShedController'),
    ('5.10', 'Sequencing Status', 'MeterSequencing', '', 'MeterSequencingController'),
    ('5.11', 'Analog Outputs', 'MeterAnalogOutputs', '', 'MeterAnalogOutputsController'),
    ('5.12', 'Bias Control', 'MeterBiasControl', '', 'MeterBiasControlController'),
    ('8', 'Status and Logs', '', '', ''),
    ('8.1', 'Trend Log', 'MeterTrending', '', 'MeterTrendingController');

-- ===================================================================================================
-- Voltage regulation module (VRM) and exciter screens (settings tree 7): generated views for the AppController
-- screens (each gated by its style function), the AVR gains (AVRController: 20 preset gain rows and Custom, which
-- alone unlocks the gains; droop and line drop exclude each other), the underfrequency limiter (Corner2 limited
-- by Corner, the high limiter by the low one), loss of sensing (each phase's settings follow its mode), the summing
-- point (dv/dt level follows its enable); the BaslerIXSATROScreenLibrary UELCustomCurve view (internal curve from its constant, or five
-- custom kW/kvar points) and the VRM style number (BaslerIXSATROScreenLibrary StyleNumber view over VRM_StyleChart). Keys: AppCommonKeys
-- (VRM setup 1920000-1920106, VRM RTD labels 604740015-22), others 1920200 on.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('VrmGain', 'VrmGain', 'Single', '0', '1000', '0.001', 'Number', 'MtaReading'),
    ('VrmVolts', 'VrmVolts', 'Single', '0', '600', '0.1', 'V', 'Volts'),
    ('VrmPercent', 'VrmPercent', 'Single', '0', '200', '0.1', '%', '%'),
    ('VrmAmps', 'VrmAmps', 'Single', '0', '30', '0.01', 'A', 'A'),
    ('VrmFreq', 'VrmFreq', 'Single', '15', '90', '0.01', 'Hz', 'Hz'),
    ('VrmVoltsPerHz', 'VrmVoltsPerHz', 'Single', '0', '3', '0.01', 'Number', 'MtaReading'),
    ('VrmPower', 'VrmPower', 'Single', '0', '100000', '0.1', 'Number', 'MtaReading'),
    ('VrmRatio', 'VrmRatio', 'Single', '0', '10', '0.01', 'Number', 'MtaReading');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('VrmOperatingModeList', 0, '', '0', 'AVR'), ('VrmOperatingModeList', 1, '', '1', 'FCR'),
    ('VrmUfModeList', 0, '', '0', 'Disabled'), ('VrmUfModeList', 1, '', '1', 'Underfrequency'), ('VrmUfModeList', 2, '', '2', 'Volts per Hertz'),
    ('VrmUelCurveList', 0, '', '0', 'Internal'), ('VrmUelCurveList', 1, '', '1', 'Custom');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 20)
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description)
    SELECT 'VrmGainOptionList', i, '', CAST(i AS TEXT), CASE WHEN i = 20 THEN 'Custom' ELSE 'Gain ' || (i + 1) END FROM n;
CREATE TEMP TABLE vrm_r (View TEXT, Grp TEXT, Ctl TEXT, CtlType TEXT, Txt TEXT, Setting TEXT, Key TEXT, EA TEXT, List TEXT, Def TEXT);
INSERT INTO vrm_r VALUES
    ('VoltRegView', 'Mode', 'OperatingMode', 'ComboBox', 'Operating Mode', 'VrmControllerSettings.OperatingMode', '1920000', 'List', 'VrmOperatingModeList', '0'),
    ('VoltRegView', 'AvrSetpoints', 'AvrSetpoint', 'NumericTextBox', 'AVR Setpoint', 'VrmControllerSettings.AvrSetpoint', '1920005', 'VrmVolts', '', '480'),
    ('VoltRegView', 'AvrSetpoints', 'AvrMinSetpointLimit', 'NumericTextBox', 'Minimum Setpoint Limit', 'VrmControllerSettings.AvrMinSetpointLimit', '1920006', 'VrmPercent', '', '90'),
    ('VoltRegView', 'AvrSetpoints', 'AvrMaxSetpointLimit', 'NumericTextBox', 'Maximum Setpoint Limit', 'VrmControllerSettings.AvrMaxSetpointLimit', '1920007', 'VrmPercent', '', '110'),
    ('FCRView', 'FcrSetpoints', 'FcrSetpoint', 'NumericTextBox', 'FCR Setpoint', 'VrmControllerSettings.FcrSetpoint', '1920028', 'VrmAmps', '', '1'),
    ('FCRView', 'FcrSetpoints', 'FcrMinSetpointLimit', 'NumericTextBox', 'Minimum Setpoint Limit', 'VrmControllerSettings.FcrMinSetpointLimit', '1920029', 'VrmPercent', '', '0'),
    ('FCRView', 'FcrSetpoints', 'FcrMaxSetpointLimit', 'NumericTextBox', 'Maximum Setpoint Limit', 'VrmControllerSettings.FcrMaxSetpointLimit', '1920030', 'VrmPercent', '', '120'),
    ('AVRView', 'AVRPID', 'AVRPIDGainOption', 'ComboBox', 'Gain Option', 'VrmControllerSettings.AvrGainOption', '1920200', 'List', 'VrmGainOptionList', '20'),
    ('AVRView', 'AVRPID', 'AVRPIDCalculator', 'Button', 'PID Calculator', '', '', '', '', ''),
    ('AVRView', 'AVRGains', 'AVRGainsKp', 'NumericTextBox', 'Kp', 'VrmControllerSettings.AvrKp', '1920201', 'VrmGain', '', '80'),
    ('AVRView', 'AVRGains', 'AVRGainsKi', 'NumericTextBox', 'Ki', 'VrmControllerSettings.AvrKi', '1920202', 'VrmGain', '', '20'),
    ('AVRView', 'AVRGains', 'AVRGainsKd', 'NumericTextBox', 'Kd', 'VrmControllerSettings.AvrKd', '1920203', 'VrmGain', '', '10'),
    ('AVRView', 'AVRGains', 'AVRGainsKa', 'NumericTextBox', 'Ka', 'VrmControllerSettings.AvrKa', '1920204', 'VrmGain', '', '1'),
    ('AVRView', 'AVRGains', 'AVRGainsTd', 'NumericTextBox', 'Td', 'VrmControllerSettings.AvrTd', '1920205', 'VrmGain', '', '0.01'),
    ('AVRView', 'AVRAutoTuning', 'AVRAutoTuningAutoTune', 'Button', 'Auto Tune', '', '', '', '', ''),
    ('AVRView', 'Compensation', 'DroopEnabled', 'CheckBox', 'Droop', 'VrmControllerSettings.DroopEnable', '1920206', 'OnOff', 'OnOffList', '0'),
    ('AVRView', 'Compensation', 'LineDropEnabled', 'CheckBox', 'Line Drop Compensation', 'VrmControllerSettings.LineDropEnable', '1920207', 'OnOff', 'OnOffList', '0'),
    ('OELView', 'OEL', 'OELEnable', 'ComboBox', 'Enable', 'VrmControllerSettings.OelEnable', '1920210', 'List', 'OnOffList', '0'),
    ('OELView', 'OEL', 'OELPickup', 'NumericTextBox', 'Pickup', 'VrmControllerSettings.OelPickup', '1920211', 'VrmAmps', '', '2'),
    ('OELView', 'OEL', 'OELTimeDelay', 'NumericTextBox', 'Time Delay', 'VrmControllerSettings.OelTimeDelay', '1920212', 'Delay', '', '10'),
    ('UELView', 'UEL', 'UELEnable', 'ComboBox', 'Enable', 'VrmControllerSettings.UelEnable', '1920215', 'List', 'OnOffList', '0'),
    ('UELView', 'UEL', 'UELTimeDelay', 'NumericTextBox', 'Time Delay', 'VrmControllerSettings.UelTimeDelay', '1920217', 'Delay', '', '1'),
    ('UfLimiterView', 'UFMode', 'Mode', 'ComboBox', 'Mode', 'VrmControllerSettings.UfMode', '1920230', 'List', 'VrmUfModeList', '1'),
    ('UfLimiterView', 'UFGroup', 'Corner', 'NumericTextBox', 'Corner Frequency', 'VrmControllerSettings.UfCornerFrequency', '1920100', 'VrmFreq', '', '57'),
    ('UfLimiterView', 'UFGroup', 'Corner2', 'NumericTextBox', 'Corner Frequency 2', 'VrmControllerSettings.UfCornerFrequency2', '1920231', 'VrmFreq', '', '55'),
    ('UfLimiterView', 'V2HGroup', 'LowLimiter', 'NumericTextBox', 'Low Limiter', 'VrmControllerSettings.UfLowLimiter', '1920106', 'VrmVoltsPerHz', '', '1'),
    ('UfLimiterView', 'V2HGroup', 'HighLimiter', 'NumericTextBox', 'High Limiter', 'VrmControllerSettings.UfHighLimiter', '1920104', 'VrmVoltsPerHz', '', '1.1'),
    ('SummingPointView', 'OELVoltagedvdt', 'OELVoltagedvdtEnable', 'CheckBox', 'Voltage dv/dt Enable', 'VrmControllerSettings.OelVoltagedvdtEnable', '1920265', 'OnOff', 'OnOffList', '0'),
    ('SummingPointView', 'OELVoltagedvdt', 'OELVoltagedvdtLevel', 'NumericTextBox', 'Voltage dv/dt Level', 'VrmControllerSettings.OelVoltagedvdtLevel', '1920266', 'VrmPercent', '', '10'),
    ('LOSView', 'SinglePhase', 'SinglePhaseMode', 'ComboBox', 'Mode', 'LossOfSensing.SinglePhaseMode', '1920240', 'List', 'OnOffList', '0'),
    ('LOSView', 'SinglePhase', 'SinglePhaseVoltageLevel', 'NumericTextBox', 'Voltage Level', 'LossOfSensing.SinglePhaseVoltageLevel', '1920241', 'VrmPercent', '', '50'),
    ('LOSView', 'SinglePhase', 'SinglePhaseFaultCurrent', 'NumericTextBox', 'Fault Current', 'LossOfSensing.SinglePhaseFaultCurrent', '1920242', 'VrmPercent', '', '100'),
    ('LOSView', 'SinglePhase', 'SinglePhaseTimeDelay', 'NumericTextBox', 'Time Delay', 'LossOfSensing.SinglePhaseTimeDelay', '1920243', 'Delay', '', '2'),
    ('LOSView', 'SinglePhase', 'SinglePhaseScaleFactor', 'NumericTextBox', 'Scale Factor', 'LossOfSensing.SinglePhaseScaleFactor', '1920244', 'ScaleFactor', '', '1'),
    ('LOSView', 'SinglePhase', 'SinglePhaseAlmConfig', 'ComboBox', 'Alarm Configuration', 'LossOfSensing.SinglePhaseAlmConfig', '1920245', 'List', 'AlarmConfigList', '0'),
    ('LOSView', 'ThreePhase', 'ThreePhaseMode', 'ComboBox', 'Mode', 'LossOfSensing.ThreePhaseMode', '1920246', 'List', 'OnOffList', '1'),
    ('LOSView', 'ThreePhase', 'ThreePhaseVoltageBalancedLevel', 'NumericTextBox', 'Balanced Voltage Level', 'LossOfSensing.ThreePhaseVoltageBalancedLevel', '1920247', 'VrmPercent', '', '50'),
    ('LOSView', 'ThreePhase', 'ThreePhaseVoltageUnbalancedLevel', 'NumericTextBox', 'Unbalanced Voltage Level', 'LossOfSensing.ThreePhaseVoltageUnbalancedLevel', '1920248', 'VrmPercent', '', '25'),
    ('LOSView', 'ThreePhase', 'ThreePhaseFaultCurrent', 'NumericTextBox', 'Fault Current', 'LossOfSensing.ThreePhaseFaultCurrent', '1920249', 'VrmPercent', '', '100'),
    ('LOSView', 'ThreePhase', 'ThreePhaseTimeDelay', 'NumericTextBox', 'Time Delay', 'LossOfSensing.ThreePhaseTimeDelay', '1920250', 'Delay', '', '2'),
    ('LOSView', 'ThreePhase', 'ThreePhaseScaleFactor', 'NumericTextBox', 'Scale Factor', 'LossOfSensing.ThreePhaseScaleFactor', '1920251', 'ScaleFactor', '', '1'),
    ('LOSView', 'ThreePhase', 'ThreePhaseAlmConfig', 'ComboBox', 'Alarm Configuration', 'LossOfSensing.ThreePhaseAlmConfig', '1920252', 'List', 'AlarmConfigList', '0'),
    ('FieldOVView', 'FieldOV', 'FieldOVMode', 'ComboBox', 'Mode', 'FieldOV.Mode', '1920255', 'List', 'OnOffList', '0'),
    ('FieldOVView', 'FieldOV', 'FieldOVPickup', 'NumericTextBox', 'Pickup', 'FieldOV.Pickup', '1920256', 'VrmVolts', '', '100'),
    ('FieldOVView', 'FieldOV', 'FieldOVTimeDelay', 'NumericTextBox', 'Time Delay', 'FieldOV.TimeDelay', '1920257', 'Delay', '', '10'),
    ('FieldOVView', 'FieldOV', 'FieldOVAlmConfig', 'ComboBox', 'Alarm Configuration', 'FieldOV.AlmConfig', '1920258', 'List', 'AlarmConfigList', '0'),
    ('FieldRatedDataView', 'FieldRated', 'NoLoadFieldVoltage', 'NumericTextBox', 'No Load Field Voltage', 'FieldRatedData.NoLoadFieldVoltage', '1920260', 'VrmVolts', '', '20'),
    ('FieldRatedDataView', 'FieldRated', 'FullLoadFieldVoltage', 'NumericTextBox', 'Full Load Field Voltage', 'FieldRatedData.FullLoadFieldVoltage', '1920261', 'VrmVolts', '', '60'),
    ('FieldRatedDataView', 'FieldRated', 'NoLoadFieldCurrent', 'NumericTextBox', 'No Load Field Current', 'FieldRatedData.NoLoadFieldCurrent', '1920262', 'VrmAmps', '', '1'),
    ('FieldRatedDataView', 'FieldRated', 'FullLoadFieldCurrent', 'NumericTextBox', 'Full Load Field Current', 'FieldRatedData.FullLoadFieldCurrent', '1920263', 'VrmAmps', '', '3'),
    ('EDMView', 'EDM', 'PoleRatio', 'NumericTextBox', 'Exciter Pole Ratio', 'EDM.PoleRatio', '1920270', 'VrmRatio', '', '1'),
    ('EDMView', 'EDM', 'OpenDiodeEnable', 'ComboBox', 'Open Diode Enable', 'EDM.OpenDiodeEnable', '1920271', 'List', 'OnOffList', '0'),
    ('EDMView', 'EDM', 'OpenDiodePickup', 'NumericTextBox', 'Open Diode Pickup', 'EDM.OpenDiodePickup', '1920272', 'VrmPercent', '', '10'),
    ('EDMView', 'EDM', 'OpenDiodeDelay', 'NumericTextBox', 'Open Diode Delay', 'EDM.OpenDiodeDelay', '1920273', 'Delay', '', '10'),
    ('EDMView', 'EDM', 'ShortedDiodeEnable', 'ComboBox', 'Shorted Diode Enable', 'EDM.ShortedDiodeEnable', '1920274', 'List', 'OnOffList', '0'),
    ('EDMView', 'EDM', 'ShortedDiodePickup', 'NumericTextBox', 'Shorted Diode Pickup', 'EDM.ShortedDiodePickup', '1920275', 'VrmPercent', '', '50'),
    ('EDMView', 'EDM', 'ShortedDiodeDelay', 'NumericTextBox', 'Shorted Diode Delay', 'EDM.ShortedDiodeDelay', '1920276', 'Delay', '', '5');
INSERT INTO vrm_r SELECT 'VoltRegView', 'AvrSetpoints', 'AvrPreposition' || n, 'NumericTextBox', 'Preposition ' || n, 'VrmControllerSettings.AvrPreposition' || n,
        CAST(1920007 + 2 * n AS TEXT), 'VrmVolts', '', '480' FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5);
INSERT INTO vrm_r SELECT 'FCRView', 'FcrSetpoints', 'FcrPreposition' || n, 'NumericTextBox', 'Preposition ' || n, 'VrmControllerSettings.FcrPreposition' || n,
        CAST(1920030 + 2 * n AS TEXT), 'VrmAmps', '', '1' FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5);
-- The VRM1 RTD input labels (IVRMex.Vrm1RTDInputLabels), which the VRM RTD meters show.
INSERT INTO vrm_r SELECT 'VRMRTDInputsView', 'RTDLabels', 'RTDLabel' || n, 'TextBox', 'RTD Input ' || n || ' Label', 'VRM1.RTDLabel' || n,
        CAST(604740014 + n AS TEXT), 'Text', '', 'RTD ' || n FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4
        UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, 2, Setting, Key, EA, Txt, 1, 6, List, 1 FROM vrm_r WHERE Setting <> '';
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM vrm_r WHERE Setting <> '';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM vrm_r;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT View, Grp, 'GroupBox', MIN(rowid) * 2, Grp, -1, 'M' FROM vrm_r GROUP BY View, Grp
    UNION ALL SELECT View, Grp || '.' || Ctl, CtlType, rowid * 2 + 1, Txt, -1, 'M' FROM vrm_r;
DROP TABLE vrm_r;
-- The VRM's own information (read from the module on connect, VRM1_DeviceInfo keys) on its screen.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('VrmInfoView', '', 1, 1, 0);
WITH f(Field, Offset, Txt) AS (VALUES ('AppVersionNum', 2, 'Application Version'), ('AppBuildDate', 0, 'Application Build Date'),
        ('BootVersionNum', 3, 'Boot Code Version'), ('AppPartNum', 1, 'Part Number'), ('ModelNum', 4, 'Model Number'),
        ('SerialNum', 5, 'Serial Number'), ('StyleNumber', 6, 'Style Number'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'VrmInfoView', 'VrmInfo', 'GroupBox', 0, 'VRM Information', -1, 'M'
    UNION ALL SELECT 'VrmInfoView', 'VrmInfo.VrmInfo' || Field, 'ReadOnlyTextBox', Offset + 1, Txt, -1, 'M' FROM f;
WITH f(Field, Offset) AS (VALUES ('AppBuildDate', 0), ('AppPartNum', 1), ('AppVersionNum', 2), ('BootVersionNum', 3), ('ModelNum', 4),
        ('SerialNum', 5), ('StyleNumber', 6))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'VrmInfoView____:VrmInfo' || Field, 5, 'VRM1_DeviceInfo.' || Field, CAST(612100000 + Offset AS TEXT), 'Text', 'VRM1 ' || Field, 1, 0, '', 1 FROM f;
-- UEL curve (BaslerIXSATROScreenLibrary UELCustomCurve view): the internal curve's constant (uiKVar), the Internal/Custom choice kept in
-- the file, and the five custom points; the first point's object gives the curve's number format.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('UELCustomCurve_:uiKVar', 2, 'VrmControllerSettings.UelInternalCurveConstant', '1920216', 'VrmPower', 'UEL Internal Curve kvar', 1, 6, '', 1),
    ('UELCustomCurve_:uiCurveSelection', 1, 'CustomCurve.uiCurveSelection', '', 'List', 'UEL Curve Selection', 1, 1, 'VrmUelCurveList', 0),
    ('UELCustomCurve_:UelCurveKW1', 2, 'VrmControllerSettings.UelCurveKW1', '1920220', 'VrmPower', 'UEL Curve kW 1', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 5)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'VrmControllerSettings.UelCurveKW' || i, 2, 'VrmControllerSettings.UelCurveKW' || i, CAST(1920219 + i AS TEXT), 'VrmPower', 'UEL Curve kW ' || i, 1, 6, '', 1 FROM n WHERE i > 1
    UNION ALL SELECT 'VrmControllerSettings.UelCurveKvar' || i, 2, 'VrmControllerSettings.UelCurveKvar' || i, CAST(1920224 + i AS TEXT), 'VrmPower', 'UEL Curve kvar ' || i, 1, 6, '', 1 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('VrmControllerSettings.UelInternalCurveConstant', '100'), ('CustomCurve.uiCurveSelection', '0'),
    ('VrmControllerSettings.UelCurveKW1', '0'), ('VrmControllerSettings.UelCurveKW2', '100'), ('VrmControllerSettings.UelCurveKW3', '200'),
    ('VrmControllerSettings.UelCurveKW4', '300'), ('VrmControllerSettings.UelCurveKW5', '400'),
    ('VrmControllerSettings.UelCurveKvar1', '300'), ('VrmControllerSettings.UelCurveKvar2', '280'), ('VrmControllerSettings.UelCurveKvar3', '250'),
    ('VrmControllerSettings.UelCurveKvar4', '200'), ('VrmControllerSettings.UelCurveKvar5', '100');
-- VRM style number "VRM-" + power input, field output, RTD, diode monitor, crowbar (IVRMex.StyleNumberPart 4..8;
-- Domain.vrmStyles and the VRMX1 EDM/RTD/crowbar gates read the parts).
CREATE TABLE VRM_StyleChart (ID INTEGER NOT NULL PRIMARY KEY, OptionName TEXT NOT NULL, OptionText TEXT NOT NULL,
    OptionTextID INTEGER NOT NULL DEFAULT -1, StyleIndex INTEGER NOT NULL, PartLength INTEGER NOT NULL DEFAULT 1,
    AlwaysDisabled bit NOT NULL DEFAULT 0, Editable bit NOT NULL DEFAULT 1, SettingAndListMapping TEXT NOT NULL);
INSERT INTO VRM_StyleChart (ID, OptionName, OptionText, StyleIndex, PartLength, SettingAndListMapping) VALUES
    (1, 'Phase', 'Power Input', 4, 1, 'VRMStyleNumber.Phase'), (2, 'Current', 'Field Output', 5, 1, 'VRMStyleNumber.Current'),
    (3, 'RTD', 'RTD Inputs', 6, 1, 'VRMStyleNumber.RTD'), (4, 'EDM', 'Diode Monitor', 7, 1, 'VRMStyleNumber.EDM'),
    (5, 'Crowbar', 'Crowbar', 8, 1, 'VRMStyleNumber.Crowbar');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('VRMStyleNumber.Phase', 0, 'S', 'S', 'Single Phase'), ('VRMStyleNumber.Phase', 1, 'T', 'T', 'Three Phase'),
    ('VRMStyleNumber.Current', 0, '1', '1', '10 A'), ('VRMStyleNumber.Current', 1, '2', '2', '20 A'),
    ('VRMStyleNumber.RTD', 0, '0', '0', 'None'), ('VRMStyleNumber.RTD', 1, '1', '1', 'RTD Inputs'),
    ('VRMStyleNumber.EDM', 0, 'N', 'N', 'None'), ('VRMStyleNumber.EDM', 1, 'E', 'E', 'Exciter Diode Monitor'),
    ('VRMStyleNumber.Crowbar', 0, '0', '0', 'None'), ('VRMStyleNumber.Crowbar', 1, '1', '1', 'Crowbar');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingAndListMapping, 1, SettingAndListMapping, '', 'List', OptionText, 1, 1, SettingAndListMapping, 0 FROM VRM_StyleChart;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('VRM1_DeviceInfo.StyleNumber', 'VRM-T21E1'), ('VRMStyleNumber.Phase', 'T'),
    ('VRMStyleNumber.Current', '2'), ('VRMStyleNumber.RTD', '1'), ('VRMStyleNumber.EDM', 'E'), ('VRMStyleNumber.Crowbar', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7', 'Voltage Regulation', '', ''),
    ('7.1', 'Voltage Regulation Setpoints', 'VoltRegView', 'VoltRegController'),
    ('7.2', 'AVR Gains', 'AVRView', 'AVRController'),
    ('7.3', 'Field Current Regulation', 'FCRView', 'FCRController'),
    ('7.4', 'Overexcitation Limiter', 'OELView', 'OELController'),
    ('7.5', 'Underexcitation Limiter', 'UELView', 'UELLimiterController'),
    ('7.6', 'UEL Custom Curve', 'UELCustomCurve', 'UELCustomCurveController'),
    ('7.7', 'Underfrequency Limiter', 'UfLimiterView', 'UfLimiterController'),
    ('7.8', 'Summing Point', 'SummingPointView', 'SummingPointController'),
    ('7.9', 'Loss of Sensing', 'LOSView', 'LOSController'),
    ('7.10', 'Field Overvoltage', 'FieldOVView', 'FieldOVController'),
    ('7.11', 'Field Rated Data', 'FieldRatedDataView', 'FieldRatedDataController'),
    ('7.12', 'Exciter Diode Monitor', 'EDMView', 'EDMController'),
    ('7.13', 'VRM RTD Inputs', 'VRMRTDInputsView', 'VRMRTDInputsController'),
    ('7.14', 'VRM Style Number', 'StyleNumber', 'VRMStyleNumberController'),
    ('7.15', 'VRM Info', 'VrmInfoView', 'VrmInfoController');
-- (mta) The power meters' lagging flags, taken from the live binary points by the power and summary screens.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('POWERMETER1_PF_LAGGING', 5, 'POWERMETER1_PF_LAGGING', '408700900', 'OnOff', 'Power Meter 1 PF Lagging', 1, 0, '', 0),
    ('POWERMETER2_PF_LAGGING', 5, 'POWERMETER2_PF_LAGGING', '408700901', 'OnOff', 'Power Meter 2 PF Lagging', 1, 0, '', 0),
    ('POWERMETER3_PF_LAGGING', 5, 'POWERMETER3_PF_LAGGING', '408700902', 'OnOff', 'Power Meter 3 PF Lagging', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('POWERMETER1_PF_LAGGING', '0'), ('POWERMETER2_PF_LAGGING', '0'), ('POWERMETER3_PF_LAGGING', '0');

-- ===================================================================================================
-- Engine and ECU (eng): metering tree 4 (Engine) with the generated engine, engine configuration, ECU data, logic
-- control relay, battery charger and MTU (Draleria) screens, their LEDs on their binary points (BPI 1800-1999, the
-- names the controllers look up); settings node 5.30 ECU Setup (generated CanbusEcuView, CanbusEcuController: the
-- ECU type and MDEC module type enable the ECU functions; Cummins ECM 1587 from CC 7 the memory commands).
-- ===================================================================================================
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1800, 'LCRINPUTS_INPUT_1', 'Logic Control Relay 1', 'Logic Control Relays'),
    (1801, 'LCRINPUTS_INPUT_2', 'Logic Control Relay 2', 'Logic Control Relays'),
    (1802, 'LCRINPUTS_INPUT_3', 'Logic Control Relay 3', 'Logic Control Relays'),
    (1803, 'LCRINPUTS_INPUT_4', 'Logic Control Relay 4', 'Logic Control Relays'),
    (1804, 'LCRINPUTS_INPUT_5', 'Logic Control Relay 5', 'Logic Control Relays'),
    (1805, 'LCRINPUTS_INPUT_6', 'Logic Control Relay 6', 'Logic Control Relays'),
    (1806, 'LCRINPUTS_INPUT_7', 'Logic Control Relay 7', 'Logic Control Relays'),
    (1807, 'LCRINPUTS_INPUT_8', 'Logic Control Relay 8', 'Logic Control Relays'),
    (1808, 'LCRINPUTS_INPUT_9', 'Logic Control Relay 9', 'Logic Control Relays'),
    (1809, 'LCRINPUTS_INPUT_10', 'Logic Control Relay 10', 'Logic Control Relays'),
    (1810, 'LCRINPUTS_INPUT_11', 'Logic Control Relay 11', 'Logic Control Relays'),
    (1811, 'LCRINPUTS_INPUT_12', 'Logic Control Relay 12', 'Logic Control Relays'),
    (1812, 'LCRINPUTS_INPUT_13', 'Logic Control Relay 13', 'Logic Control Relays'),
    (1813, 'LCRINPUTS_INPUT_14', 'Logic Control Relay 14', 'Logic Control Relays'),
    (1814, 'LCRINPUTS_INPUT_15', 'Logic Control Relay 15', 'Logic Control Relays'),
    (1815, 'LCRINPUTS_INPUT_16', 'Logic Control Relay 16', 'Logic Control Relays'),
    (1816, 'LCRINPUTS2_INPUT17', 'Logic Control Relay 17', 'Logic Control Relays'),
    (1817, 'LCRINPUTS2_INPUT18', 'Logic Control Relay 18', 'Logic Control Relays'),
    (1818, 'LCRINPUTS2_INPUT19', 'Logic Control Relay 19', 'Logic Control Relays'),
    (1819, 'LCRINPUTS2_INPUT20', 'Logic Control Relay 20', 'Logic Control Relays'),
    (1820, 'LCRINPUTS2_INPUT21', 'Logic Control Relay 21', 'Logic Control Relays'),
    (1821, 'LCRINPUTS2_INPUT22', 'Logic Control Relay 22', 'Logic Control Relays'),
    (1822, 'LCRINPUTS2_INPUT23', 'Logic Control Relay 23', 'Logic Control Relays'),
    (1823, 'LCRINPUTS2_INPUT24', 'Logic Control Relay 24', 'Logic Control Relays'),
    (1824, 'LCRINPUTS2_INPUT25', 'Logic Control Relay 25', 'Logic Control Relays'),
    (1825, 'LCRINPUTS2_INPUT26', 'Logic Control Relay 26', 'Logic Control Relays'),
    (1826, 'LCRINPUTS2_INPUT27', 'Logic Control Relay 27', 'Logic Control Relays'),
    (1827, 'LCRINPUTS2_INPUT28', 'Logic Control Relay 28', 'Logic Control Relays'),
    (1828, 'LCRINPUTS2_INPUT29', 'Logic Control Relay 29', 'Logic Control Relays'),
    (1829, 'LCRINPUTS2_INPUT30', 'Logic Control Relay 30', 'Logic Control Relays'),
    (1830, 'LCRINPUTS2_INPUT31', 'Logic Control Relay 31', 'Logic Control Relays'),
    (1831, 'LCRINPUTS2_INPUT32', 'Logic Control Relay 32', 'Logic Control Relays'),
    (1832, 'LCRINPUTS3_INPUT33', 'Logic Control Relay 33', 'Logic Control Relays'),
    (1833, 'LCRINPUTS3_INPUT34', 'Logic Control Relay 34', 'Logic Control Relays'),
    (1834, 'LCRINPUTS3_INPUT35', 'Logic Control Relay 35', 'Logic Control Relays'),
    (1835, 'LCRINPUTS3_INPUT36', 'Logic Control Relay 36', 'Logic Control Relays'),
    (1836, 'LCRINPUTS3_INPUT37', 'Logic Control Relay 37', 'Logic Control Relays'),
    (1837, 'LCRINPUTS3_INPUT38', 'Logic Control Relay 38', 'Logic Control Relays'),
    (1838, 'LCRINPUTS3_INPUT39', 'Logic Control Relay 39', 'Logic Control Relays'),
    (1839, 'LCRINPUTS3_INPUT40', 'Logic Control Relay 40', 'Logic Control Relays'),
    (1840, 'LCRINPUTS3_INPUT41', 'Logic Control Relay 41', 'Logic Control Relays'),
    (1841, 'LCRINPUTS3_INPUT42', 'Logic Control Relay 42', 'Logic Control Relays'),
    (1842, 'LCRINPUTS3_INPUT43', 'Logic Control Relay 43', 'Logic Control Relays'),
    (1843, 'LCRINPUTS3_INPUT44', 'Logic Control Relay 44', 'Logic Control Relays'),
    (1844, 'LCRINPUTS3_INPUT45', 'Logic Control Relay 45', 'Logic Control Relays'),
    (1845, 'LCRINPUTS3_INPUT46', 'Logic Control Relay 46', 'Logic Control Relays'),
    (1846, 'LCRINPUTS3_INPUT47', 'Logic Control Relay 47', 'Logic Control Relays'),
    (1847, 'LCRINPUTS3_INPUT48', 'Logic Control Relay 48', 'Logic Control Relays'),
    (1848, 'LCRINPUTS4_INPUT49', 'Logic Control Relay 49', 'Logic Control Relays'),
    (1849, 'LCRINPUTS4_INPUT50', 'Logic Control Relay 50', 'Logic Control Relays'),
    (1850, 'LCRINPUTS4_INPUT51', 'Logic Control Relay 51', 'Logic Control Relays'),
    (1851, 'LCRINPUTS4_INPUT52', 'Logic Control Relay 52', 'Logic Control Relays'),
    (1852, 'LCRINPUTS4_INPUT53', 'Logic Control Relay 53', 'Logic Control Relays'),
    (1853, 'LCRINPUTS4_INPUT54', 'Logic Control Relay 54', 'Logic Control Relays'),
    (1854, 'LCRINPUTS4_INPUT55', 'Logic Control Relay 55', 'Logic Control Relays'),
    (1855, 'LCRINPUTS4_INPUT56', 'Logic Control Relay 56', 'Logic Control Relays'),
    (1856, 'LCRINPUTS4_INPUT57', 'Logic Control Relay 57', 'Logic Control Relays'),
    (1857, 'LCRINPUTS4_INPUT58', 'Logic Control Relay 58', 'Logic Control Relays'),
    (1858, 'LCRINPUTS4_INPUT59', 'Logic Control Relay 59', 'Logic Control Relays'),
    (1859, 'LCRINPUTS4_INPUT60', 'Logic Control Relay 60', 'Logic Control Relays'),
    (1860, 'LCRINPUTS4_INPUT61', 'Logic Control Relay 61', 'Logic Control Relays'),
    (1861, 'LCRINPUTS4_INPUT62', 'Logic Control Relay 62', 'Logic Control Relays'),
    (1862, 'LCRINPUTS4_INPUT63', 'Logic Control Relay 63', 'Logic Control Relays'),
    (1863, 'LCRINPUTS4_INPUT64', 'Logic Control Relay 64', 'Logic Control Relays'),
    (1870, 'BATTERYCHARGER1_CHARGER_COMMS_ENABLED', 'Batterycharger1 Charger Comms Enabled', 'Battery Chargers'),
    (1871, 'BATTERYCHARGER1_CHARGER_CONFIG_IS_SENS', 'Batterycharger1 Charger Config Is Sens', 'Battery Chargers'),
    (1872, 'BATTERYCHARGER1_COMMS_FAIL_STATUS', 'Batterycharger1 Comms Fail Status', 'Battery Chargers'),
    (1873, 'BATTERYCHARGER1_BATTERY_FAILURE_STATUS', 'Batterycharger1 Battery Failure Status', 'Battery Chargers'),
    (1874, 'BATTERYCHARGER1_CHARGER_FAIL_STATUS', 'Batterycharger1 Charger Fail Status', 'Battery Chargers'),
    (1875, 'BATTERYCHARGER1_SINGLE_UNIT_FAIL_STATUS', 'Batterycharger1 Single Unit Fail Status', 'Battery Chargers'),
    (1876, 'BATTERYCHARGER1_AC_OFF_STATUS', 'Batterycharger1 Ac Off Status', 'Battery Chargers'),
    (1877, 'BATTERYCHARGER1_THERMAL_LIMIT_STATUS', 'Batterycharger1 Thermal Limit Status', 'Battery Chargers'),
    (1878, 'BATTERYCHARGER1_HI_OUTPUT_VOLTS_STATUS', 'Batterycharger1 Hi Output Volts Status', 'Battery Chargers'),
    (1879, 'BATTERYCHARGER1_LO_OUTPUT_VOLTS_STATUS', 'Batterycharger1 Lo Output Volts Status', 'Battery Chargers'),
    (1880, 'BATTERYCHARGER1_LO_CRANKING_VOLTS_STATUS', 'Batterycharger1 Lo Cranking Volts Status', 'Battery Chargers'),
    (1881, 'BATTERYCHARGER1_INVALID_SETTINGS_STATUS', 'Batterycharger1 Invalid Settings Status', 'Battery Chargers'),
    (1882, 'BATTERYCHARGER2_CHARGER_COMMS_ENABLED', 'Batterycharger2 Charger Comms Enabled', 'Battery Chargers'),
    (1883, 'BATTERYCHARGER2_CHARGER_CONFIG_IS_SENS', 'Batterycharger2 Charger Config Is Sens', 'Battery Chargers'),
    (1884, 'BATTERYCHARGER2_COMMS_FAIL_STATUS', 'Batterycharger2 Comms Fail Status', 'Battery Chargers'),
    (1885, 'BATTERYCHARGER2_BATTERY_FAILURE_STATUS', 'Batterycharger2 Battery Failure Status', 'Battery Chargers'),
    (1886, 'BATTERYCHARGER2_CHARGER_FAIL_STATUS', 'Batterycharger2 Charger Fail Status', 'Battery Chargers'),
    (1887, 'BATTERYCHARGER2_SINGLE_UNIT_FAIL_STATUS', 'Batterycharger2 Single Unit Fail Status', 'Battery Chargers'),
    (1888, 'BATTERYCHARGER2_AC_OFF_STATUS', 'Batterycharger2 Ac Off Status', 'Battery Chargers'),
    (1889, 'BATTERYCHARGER2_THERMAL_LIMIT_STATUS', 'Batterycharger2 Thermal Limit Status', 'Battery Chargers'),
    (1890, 'BATTERYCHARGER2_HI_OUTPUT_VOLTS_STATUS', 'Batterycharger2 Hi Output Volts Status', 'Battery Chargers'),
    (1891, 'BATTERYCHARGER2_LO_OUTPUT_VOLTS_STATUS', 'Batterycharger2 Lo Output Volts Status', 'Battery Chargers'),
    (1892, 'BATTERYCHARGER2_LO_CRANKING_VOLTS_STATUS', 'Batterycharger2 Lo Cranking Volts Status', 'Battery Chargers'),
    (1893, 'BATTERYCHARGER2_INVALID_SETTINGS_STATUS', 'Batterycharger2 Invalid Settings Status', 'Battery Chargers'),
    (1894, 'BATTERYCHARGER1_COMMS_FAIL_PREALARM', 'Batterycharger1 Comms Fail Prealarm', 'Battery Chargers'),
    (1895, 'BATTERYCHARGER1_BATTERY_FAILURE_PREALARM', 'Batterycharger1 Battery Failure Prealarm', 'Battery Chargers'),
    (1896, 'BATTERYCHARGER1_FAIL_PREALARM', 'Batterycharger1 Fail Prealarm', 'Battery Chargers'),
    (1897, 'BATTERYCHARGER1_SINGLE_UNIT_FAIL_PREALARM', 'Batterycharger1 Single Unit Fail Prealarm', 'Battery Chargers'),
    (1898, 'BATTERYCHARGER1_AC_OFF_PREALARM', 'Batterycharger1 Ac Off Prealarm', 'Battery Chargers'),
    (1899, 'BATTERYCHARGER1_THERMAL_LIMIT_PREALARM', 'Batterycharger1 Thermal Limit Prealarm', 'Battery Chargers'),
    (1900, 'BATTERYCHARGER1_HI_OUTPUT_VOLTS_PREALARM', 'Batterycharger1 Hi Output Volts Prealarm', 'Battery Chargers'),
    (1901, 'BATTERYCHARGER1_LO_OUTPUT_VOLTS_PREALARM', 'Batterycharger1 Lo Output Volts Prealarm', 'Battery Chargers'),
    (1902, 'BATTERYCHARGER1_LO_CRANKING_VOLTS_PREALARM', 'Batterycharger1 Lo Cranking Volts Prealarm', 'Battery Chargers'),
    (1903, 'BATTERYCHARGER1_INVALID_SETTINGS_PREALARM', 'Batterycharger1 Invalid Settings Prealarm', 'Battery Chargers'),
    (1904, 'BATTERYCHARGER2_COMMS_FAIL_PREALARM', 'Batterycharger2 Comms Fail Prealarm', 'Battery Chargers'),
    (1905, 'BATTERYCHARGER2_BATTERY_FAILURE_PREALARM', 'Batterycharger2 Battery Failure Prealarm', 'Battery Chargers'),
    (1906, 'BATTERYCHARGER2_FAIL_PREALARM', 'Batterycharger2 Fail Prealarm', 'Battery Chargers'),
    (1907, 'BATTERYCHARGER2_SINGLE_UNIT_FAIL_PREALARM', 'Batterycharger2 Single Unit Fail Prealarm', 'Battery Chargers'),
    (1908, 'BATTERYCHARGER2_AC_OFF_PREALARM', 'Batterycharger2 Ac Off Prealarm', 'Battery Chargers'),
    (1909, 'BATTERYCHARGER2_THERMAL_LIMIT_PREALARM', 'Batterycharger2 Thermal Limit Prealarm', 'Battery Chargers'),
    (1910, 'BATTERYCHARGER2_HI_OUTPUT_VOLTS_PREALARM', 'Batterycharger2 Hi Output Volts Prealarm', 'Battery Chargers'),
    (1911, 'BATTERYCHARGER2_LO_OUTPUT_VOLTS_PREALARM', 'Batterycharger2 Lo Output Volts Prealarm', 'Battery Chargers'),
    (1912, 'BATTERYCHARGER2_LO_CRANKING_VOLTS_PREALARM', 'Batterycharger2 Lo Cranking Volts Prealarm', 'Battery Chargers'),
    (1913, 'BATTERYCHARGER2_INVALID_SETTINGS_PREALARM', 'Batterycharger2 Invalid Settings Prealarm', 'Battery Chargers'),
    (1920, 'ECUCONFIG_MD_HIGH_CHARGE_AIR_TEMP_ALARM_BIT', 'Md High Charge Air Temp Alarm Bit', 'ECU'),
    (1921, 'ECUCONFIG_MD_HIGH_OIL_TEMP_ALARM_BIT', 'Md High Oil Temp Alarm Bit', 'ECU'),
    (1922, 'ECUCONFIG_MD_HIGH_COOLANT_TEMP_ALARM_BIT', 'Md High Coolant Temp Alarm Bit', 'ECU'),
    (1923, 'ECUCONFIG_MD_LOW_AFTRCLR_COOL_LVL_ALM_BIT', 'Md Low Aftrclr Cool Lvl Alm Bit', 'ECU'),
    (1924, 'ECUCONFIG_MD_LOW_FUEL_DELIVERY_PRES_ALM_BIT', 'Md Low Fuel Delivery Pres Alm Bit', 'ECU'),
    (1925, 'ECUCONFIG_MD_LOW_OIL_PRESSURE_ALARM_BIT', 'Md Low Oil Pressure Alarm Bit', 'ECU'),
    (1926, 'ECUCONFIG_MD_OVERSPEED_ALARM_BIT', 'Md Overspeed Alarm Bit', 'ECU'),
    (1927, 'ECUCONFIG_MD_COMBINED_RED_ALARM_STATUS_FROM_ECU', 'Md Combined Red Alarm Status From Ecu', 'ECU'),
    (1928, 'ECUCONFIG_BP_HIGH_ECU_SUPPLY_VOLTAGE_ALARM_BIT', 'Bp High Ecu Supply Voltage Alarm Bit', 'ECU'),
    (1929, 'ECUCONFIG_MD_HIGH_ECU_TEMP_PREALARM_BIT', 'Md High Ecu Temp Prealarm Bit', 'ECU'),
    (1930, 'ECUCONFIG_MD_HIGH_OIL_TEMP_PREALARM_BIT', 'Md High Oil Temp Prealarm Bit', 'ECU'),
    (1931, 'ECUCONFIG_MD_HIGH_INTERCLR_TEMP_PREALM_BIT', 'Md High Interclr Temp Prealm Bit', 'ECU'),
    (1932, 'ECUCONFIG_MD_HIGH_CHARGE_AIR_TMP_PREALM_BIT', 'Md High Charge Air Tmp Prealm Bit', 'ECU'),
    (1933, 'ECUCONFIG_MD_HIGH_COOLANT_TMP_PREALM_BIT', 'Md High Coolant Tmp Prealm Bit', 'ECU'),
    (1934, 'ECUCONFIG_MD_SHUTDOWN_OVERRIDE_PREALM_BIT', 'Md Shutdown Override Prealm Bit', 'ECU'),
    (1935, 'ECUCONFIG_MD_HIGH_FUEL_RAIL_PRES_PREALM_BIT', 'Md High Fuel Rail Pres Prealm Bit', 'ECU'),
    (1936, 'ECUCONFIG_MD_LOW_FUEL_RAIL_PRES_PREALM_BIT', 'Md Low Fuel Rail Pres Prealm Bit', 'ECU'),
    (1937, 'ECUCONFIG_MD_LOW_COOLANT_LEVEL_PREALM_BIT', 'Md Low Coolant Level Prealm Bit', 'ECU'),
    (1938, 'ECUCONFIG_MD_LOW_CHARGE_AIR_PRES_PREALM_BIT', 'Md Low Charge Air Pres Prealm Bit', 'ECU'),
    (1939, 'ECUCONFIG_MD_LOW_FUEL_DELIVERY_PRES_PREALM_BIT', 'Md Low Fuel Delivery Pres Prealm Bit', 'ECU'),
    (1940, 'ECUCONFIG_MD_LOW_OIL_PRESSURE_PREALARM_BIT', 'Md Low Oil Pressure Prealarm Bit', 'ECU'),
    (1941, 'ECUCONFIG_MD_COMBINED_YELLOW_PREALARM_BIT', 'Md Combined Yellow Prealarm Bit', 'ECU'),
    (1942, 'ECUCONFIG_BP_ECU_FAULTY_PREALARM_BIT', 'Bp Ecu Faulty Prealarm Bit', 'ECU'),
    (1943, 'ECUCONFIG_BP_SPEED_DEMAND_FAIL_PREALARM_BIT', 'Bp Speed Demand Fail Prealarm Bit', 'ECU'),
    (1944, 'ECUCONFIG_BP_LOW_VOLTAGE_SUPPLY_PREALARM_BIT', 'Bp Low Voltage Supply Prealarm Bit', 'ECU'),
    (1945, 'ECUCONFIG_BP_HIGH_VOLTAGE_SUPPLY_PREALARM_BIT', 'Bp High Voltage Supply Prealarm Bit', 'ECU'),
    (1946, 'ECUCONFIG_BP_ENGINE_SPEED_TOO_LOW_PREALARM_BIT', 'Bp Engine Speed Too Low Prealarm Bit', 'ECU'),
    (1947, 'ECUCONFIG_BP_LOW_ECU_SUPPLY_VOLTAGE_PREALARM_BIT', 'Bp Low Ecu Supply Voltage Prealarm Bit', 'ECU'),
    (1948, 'ECUCONFIG_BP_HIGH_EXHAUST_TEMP_A_PREALARM_BIT', 'Bp High Exhaust Temp A Prealarm Bit', 'ECU'),
    (1949, 'ECUCONFIG_BP_HIGH_EXHAUST_TEMP_B_PREALARM_BIT', 'Bp High Exhaust Temp B Prealarm Bit', 'ECU'),
    (1950, 'ECUCONFIG_BP_HIGH_FUEL_TEMP_PREALARM_BIT', 'Bp High Fuel Temp Prealarm Bit', 'ECU'),
    (1951, 'ECUCONFIG_BP_LOW_CHARGE_AIR_COOLANT_LEVEL_PREALARM_BIT', 'Bp Low Charge Air Coolant Level Prealarm Bit', 'ECU'),
    (1952, 'ECUCONFIG_BP_PRIMING_FAULT_PREALARM_BIT', 'Bp Priming Fault Prealarm Bit', 'ECU'),
    (1953, 'ECUCONFIG_BP_START_SPEED_LOW_PREALARM_BIT', 'Bp Start Speed Low Prealarm Bit', 'ECU'),
    (1954, 'ECUCONFIG_BP_RUNUP_SPEED_LOW_PREALARM_BIT', 'Bp Runup Speed Low Prealarm Bit', 'ECU'),
    (1955, 'ECUCONFIG_BP_IDLE_SPEED_LOW_PREALARM_BIT', 'Bp Idle Speed Low Prealarm Bit', 'ECU'),
    (1956, 'ECUCONFIG_BP_T_ALTERNATOR_WIRING_PREALARM_BIT', 'Bp T Alternator Wiring Prealarm Bit', 'ECU'),
    (1957, 'ECUCONFIG_BP_HI_DAY_TANK_LEVEL_PREALARM_BIT', 'Bp Hi Day Tank Level Prealarm Bit', 'ECU'),
    (1958, 'ECUCONFIG_BP_LOW_DAY_TANK_LEVEL_PREALARM_BIT', 'Bp Low Day Tank Level Prealarm Bit', 'ECU'),
    (1959, 'ECUCONFIG_BP_HIGH_STORAGE_TANK_LEVEL_PREALARM_BIT', 'Bp High Storage Tank Level Prealarm Bit', 'ECU'),
    (1960, 'ECUCONFIG_BP_LOW_STORAGE_TANK_LEVEL_PREALARM_BIT', 'Bp Low Storage Tank Level Prealarm Bit', 'ECU'),
    (1961, 'ECUCONFIG_BP_HI_PRESSURE_IN_1_PREALARM_BIT', 'Bp Hi Pressure In 1 Prealarm Bit', 'ECU'),
    (1962, 'ECUCONFIG_BP_HI_PRESSURE_IN_2_PREALARM_BIT', 'Bp Hi Pressure In 2 Prealarm Bit', 'ECU'),
    (1963, 'ECUCONFIG_BP_HI_TCOIL_1_PREALARM_BIT', 'Bp Hi Tcoil 1 Prealarm Bit', 'ECU'),
    (1964, 'ECUCONFIG_BP_HI_TCOIL_2_PREALARM_BIT', 'Bp Hi Tcoil 2 Prealarm Bit', 'ECU'),
    (1965, 'ECUCONFIG_BP_HI_TCOIL_3_PREALARM_BIT', 'Bp Hi Tcoil 3 Prealarm Bit', 'ECU'),
    (1966, 'ECUCONFIG_BP_HI_T_AMBIENT_PREALARM_BIT', 'Bp Hi T Ambient Prealarm Bit', 'ECU'),
    (1967, 'ECUCONFIG_MD_TEST_OVRSPD_ACTIVE_PALARM_BIT', 'Md Test Ovrspd Active Palarm Bit', 'ECU'),
    (1968, 'ECUCONFIG_MD_HI_FUEL_FILTER_DIFF_PRESSURE_PALARM_BIT', 'Md Hi Fuel Filter Diff Pressure Palarm Bit', 'ECU'),
    (1969, 'ECUCONFIG_BP_CYLINDER_CUTOUT_STATUS_BIT', 'Bp Cylinder Cutout Status Bit', 'ECU'),
    (1970, 'ECUCONFIG_ADEC_MCS5_SHUTDOWN_FEEDBACK_BIT', 'Adec Mcs5 Shutdown Feedback Bit', 'ECU'),
    (1971, 'ECUCONFIG_BP_ENGINE_RUNNING_STATUS_BIT', 'Bp Engine Running Status Bit', 'ECU'),
    (1972, 'ECUCONFIG_BP_LOAD_GEN_ON_STATUS_BIT', 'Bp Load Gen On Status Bit', 'ECU'),
    (1973, 'ECUCONFIG_BP_PREHEAT_TEMP_NOT_REACHED_STATUS_BIT', 'Bp Preheat Temp Not Reached Status Bit', 'ECU'),
    (1974, 'ECUCONFIG_BP_PRIMING_PUMP_ON_STATUS_BIT', 'Bp Priming Pump On Status Bit', 'ECU'),
    (1975, 'ECUCONFIG_BP_SPEED_DEMAND_FAIL_MODE_STATUS_BIT', 'Bp Speed Demand Fail Mode Status Bit', 'ECU'),
    (1976, 'ECUCONFIG_BP_CAN_MODE_FEEDBACK_STATUS_BIT', 'Bp Can Mode Feedback Status Bit', 'ECU'),
    (1977, 'ECUCONFIG_BP_ECU_OVERRIDE_FEEDBACK_STATUS_BIT', 'Bp Ecu Override Feedback Status Bit', 'ECU'),
    (1978, 'ECUCONFIG_BP_EXTERNAL_STOP_ACTIVE_STATUS_BIT', 'Bp External Stop Active Status Bit', 'ECU'),
    (1979, 'ECUCONFIG_BP_SPEED_DEC_FEEDBACK_STATUS_BIT', 'Bp Speed Dec Feedback Status Bit', 'ECU'),
    (1980, 'ECUCONFIG_BP_SPEED_INC_FEEDBACK_STATUS_BIT', 'Bp Speed Inc Feedback Status Bit', 'ECU');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('EngReading', 'R7', '-1000000', 1, '1000000', 1, 0, 'R7', 'R7', 'Number');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('EngReading', 'EngReading', 'Single', '', '', '', 'Number', 'EngReading'),
    ('EngCode', 'EngCode', 'UINT16', '', '', '', 'Number', 'EngReading');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterEngine', '', 1, 1, 1), ('MeterEngineConfig', '', 1, 1, 1), ('MeterEcuData', '', 1, 1, 1), ('MeterLCR', '', 4, 1, 1), ('MeterBatteryCharger', '', 3, 2, 1), ('MeterDraleriaAlarms', '', 2, 1, 1), ('MeterDraleriaEngStatus', '', 1, 1, 1), ('MeterDraleriaStatus', '', 2, 2, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterEngine', 'Engine', 'GroupBox', 0, 'Engine', -1, 'M'),
    ('MeterEngine', 'Engine.EngineBatteryVolts', 'MeterValue', 1, 'Battery Voltage', -1, 'M'),
    ('MeterEngine', 'Engine.EngineSpeed', 'MeterValue', 2, 'Engine Speed', -1, 'M'),
    ('MeterEngine', 'Engine.EngineEngSpeedSource', 'MeterValue', 3, 'Speed Source', -1, 'M'),
    ('MeterEngine', 'Engine.EngineEcuCoolantLevel', 'MeterValue', 4, 'ECU Coolant Level', -1, 'M'),
    ('MeterEngine', 'Engine.EngineDefTank1Level', 'MeterValue', 5, 'DEF Tank 1 Level', -1, 'M'),
    ('MeterEngine', 'Engine.EngineDefTank2Level', 'MeterValue', 6, 'DEF Tank 2 Level', -1, 'M'),
    ('MeterEngineConfig', 'EngineConfig', 'GroupBox', 0, 'Engine Configuration', -1, 'M'),
    ('MeterEngineConfig', 'EngineConfig.EngineConfigIdleSpeed', 'MeterValue', 1, 'Engine Speed at Idle', -1, 'M'),
    ('MeterEngineConfig', 'EngineConfig.EngineConfigRefTorque', 'MeterValue', 2, 'Reference Engine Torque', -1, 'M'),
    ('MeterEcuData', 'EcuLmpStatus', 'GroupBox', 0, 'ECU Lamp Status', -1, 'M'),
    ('MeterEcuData', 'EcuLmpStatus.EcuLmpStatusProtect', 'LED', 1, 'Protect', -1, 'M'),
    ('MeterEcuData', 'EcuLmpStatus.EcuLmpStatusWarning', 'LED', 2, 'Amber Warning', -1, 'M'),
    ('MeterEcuData', 'EcuLmpStatus.EcuLmpStatusStop', 'LED', 3, 'Red Stop', -1, 'M'),
    ('MeterEcuData', 'EcuLmpStatus.EcuLmpStatusMalfunction', 'LED', 4, 'Malfunction', -1, 'M'),
    ('MeterEcuData', 'EcuData', 'GroupBox', 5, 'ECU Data', -1, 'M'),
    ('MeterEcuData', 'EcuData.EcuDataFuelRate', 'MeterValue', 6, 'Fuel Rate', -1, 'M'),
    ('MeterEcuData', 'EcuData.EcuDataOilTemp', 'MeterValue', 7, 'Oil Temperature', -1, 'M'),
    ('MeterLCR', 'LCR1', 'GroupBox', 0, 'Logic Control Relays 1-16', -1, 'M'),
    ('MeterLCR', 'LCR1.LED0', 'LED', 1, 'Logic Control Relay 1', -1, 'M'),
    ('MeterLCR', 'LCR1.LED1', 'LED', 2, 'Logic Control Relay 2', -1, 'M'),
    ('MeterLCR', 'LCR1.LED2', 'LED', 3, 'Logic Control Relay 3', -1, 'M'),
    ('MeterLCR', 'LCR1.LED3', 'LED', 4, 'Logic Control Relay 4', -1, 'M'),
    ('MeterLCR', 'LCR1.LED4', 'LED', 5, 'Logic Control Relay 5', -1, 'M'),
    ('MeterLCR', 'LCR1.LED5', 'LED', 6, 'Logic Control Relay 6', -1, 'M'),
    ('MeterLCR', 'LCR1.LED6', 'LED', 7, 'Logic Control Relay 7', -1, 'M'),
    ('MeterLCR', 'LCR1.LED7', 'LED', 8, 'Logic Control Relay 8', -1, 'M'),
    ('MeterLCR', 'LCR1.LED8', 'LED', 9, 'Logic Control Relay 9', -1, 'M'),
    ('MeterLCR', 'LCR1.LED9', 'LED', 10, 'Logic Control Relay 10', -1, 'M'),
    ('MeterLCR', 'LCR1.LED10', 'LED', 11, 'Logic Control Relay 11', -1, 'M'),
    ('MeterLCR', 'LCR1.LED11', 'LED', 12, 'Logic Control Relay 12', -1, 'M'),
    ('MeterLCR', 'LCR1.LED12', 'LED', 13, 'Logic Control Relay 13', -1, 'M'),
    ('MeterLCR', 'LCR1.LED13', 'LED', 14, 'Logic Control Relay 14', -1, 'M'),
    ('MeterLCR', 'LCR1.LED14', 'LED', 15, 'Logic Control Relay 15', -1, 'M'),
    ('MeterLCR', 'LCR1.LED15', 'LED', 16, 'Logic Control Relay 16', -1, 'M'),
    ('MeterLCR', 'LCR2', 'GroupBox', 17, 'Logic Control Relays 17-32', -1, 'M'),
    ('MeterLCR', 'LCR2.LED16', 'LED', 18, 'Logic Control Relay 17', -1, 'M'),
    ('MeterLCR', 'LCR2.LED17', 'LED', 19, 'Logic Control Relay 18', -1, 'M'),
    ('MeterLCR', 'LCR2.LED18', 'LED', 20, 'Logic Control Relay 19', -1, 'M'),
    ('MeterLCR', 'LCR2.LED19', 'LED', 21, 'Logic Control Relay 20', -1, 'M'),
    ('MeterLCR', 'LCR2.LED20', 'LED', 22, 'Logic Control Relay 21', -1, 'M'),
    ('MeterLCR', 'LCR2.LED21', 'LED', 23, 'Logic Control Relay 22', -1, 'M'),
    ('MeterLCR', 'LCR2.LED22', 'LED', 24, 'Logic Control Relay 23', -1, 'M'),
    ('MeterLCR', 'LCR2.LED23', 'LED', 25, 'Logic Control Relay 24', -1, 'M'),
    ('MeterLCR', 'LCR2.LED24', 'LED', 26, 'Logic Control Relay 25', -1, 'M'),
    ('MeterLCR', 'LCR2.LED25', 'LED', 27, 'Logic Control Relay 26', -1, 'M'),
    ('MeterLCR', 'LCR2.LED26', 'LED', 28, 'Logic Control Relay 27', -1, 'M'),
    ('MeterLCR', 'LCR2.LED27', 'LED', 29, 'Logic Control Relay 28', -1, 'M'),
    ('MeterLCR', 'LCR2.LED28', 'LED', 30, 'Logic Control Relay 29', -1, 'M'),
    ('MeterLCR', 'LCR2.LED29', 'LED', 31, 'Logic Control Relay 30', -1, 'M'),
    ('MeterLCR', 'LCR2.LED30', 'LED', 32, 'Logic Control Relay 31', -1, 'M'),
    ('MeterLCR', 'LCR2.LED31', 'LED', 33, 'Logic Control Relay 32', -1, 'M'),
    ('MeterLCR', 'LCR3', 'GroupBox', 34, 'Logic Control Relays 33-48', -1, 'M'),
    ('MeterLCR', 'LCR3.LED32', 'LED', 35, 'Logic Control Relay 33', -1, 'M'),
    ('MeterLCR', 'LCR3.LED33', 'LED', 36, 'Logic Control Relay 34', -1, 'M'),
    ('MeterLCR', 'LCR3.LED34', 'LED', 37, 'Logic Control Relay 35', -1, 'M'),
    ('MeterLCR', 'LCR3.LED35', 'LED', 38, 'Logic Control Relay 36', -1, 'M'),
    ('MeterLCR', 'LCR3.LED36', 'LED', 39, 'Logic Control Relay 37', -1, 'M'),
    ('MeterLCR', 'LCR3.LED37', 'LED', 40, 'Logic Control Relay 38', -1, 'M'),
    ('MeterLCR', 'LCR3.LED38', 'LED', 41, 'Logic Control Relay 39', -1, 'M'),
    ('MeterLCR', 'LCR3.LED39', 'LED', 42, 'Logic Control Relay 40', -1, 'M'),
    ('MeterLCR', 'LCR3.LED40', 'LED', 43, 'Logic Control Relay 41', -1, 'M'),
    ('MeterLCR', 'LCR3.LED41', 'LED', 44, 'Logic Control Relay 42', -1, 'M'),
    ('MeterLCR', 'LCR3.LED42', 'LED', 45, 'Logic Control Relay 43', -1, 'M'),
    ('MeterLCR', 'LCR3.LED43', 'LED', 46, 'Logic Control Relay 44', -1, 'M'),
    ('MeterLCR', 'LCR3.LED44', 'LED', 47, 'Logic Control Relay 45', -1, 'M'),
    ('MeterLCR', 'LCR3.LED45', 'LED', 48, 'Logic Control Relay 46', -1, 'M'),
    ('MeterLCR', 'LCR3.LED46', 'LED', 49, 'Logic Control Relay 47', -1, 'M'),
    ('MeterLCR', 'LCR3.LED47', 'LED', 50, 'Logic Control Relay 48', -1, 'M'),
    ('MeterLCR', 'LCR4', 'GroupBox', 51, 'Logic Control Relays 49-64', -1, 'M'),
    ('MeterLCR', 'LCR4.LED48', 'LED', 52, 'Logic Control Relay 49', -1, 'M'),
    ('MeterLCR', 'LCR4.LED49', 'LED', 53, 'Logic Control Relay 50', -1, 'M'),
    ('MeterLCR', 'LCR4.LED50', 'LED', 54, 'Logic Control Relay 51', -1, 'M'),
    ('MeterLCR', 'LCR4.LED51', 'LED', 55, 'Logic Control Relay 52', -1, 'M'),
    ('MeterLCR', 'LCR4.LED52', 'LED', 56, 'Logic Control Relay 53', -1, 'M'),
    ('MeterLCR', 'LCR4.LED53', 'LED', 57, 'Logic Control Relay 54', -1, 'M'),
    ('MeterLCR', 'LCR4.LED54', 'LED', 58, 'Logic Control Relay 55', -1, 'M'),
    ('MeterLCR', 'LCR4.LED55', 'LED', 59, 'Logic Control Relay 56', -1, 'M'),
    ('MeterLCR', 'LCR4.LED56', 'LED', 60, 'Logic Control Relay 57', -1, 'M'),
    ('MeterLCR', 'LCR4.LED57', 'LED', 61, 'Logic Control Relay 58', -1, 'M'),
    ('MeterLCR', 'LCR4.LED58', 'LED', 62, 'Logic Control Relay 59', -1, 'M'),
    ('MeterLCR', 'LCR4.LED59', 'LED', 63, 'Logic Control Relay 60', -1, 'M'),
    ('MeterLCR', 'LCR4.LED60', 'LED', 64, 'Logic Control Relay 61', -1, 'M'),
    ('MeterLCR', 'LCR4.LED61', 'LED', 65, 'Logic Control Relay 62', -1, 'M'),
    ('MeterLCR', 'LCR4.LED62', 'LED', 66, 'Logic Control Relay 63', -1, 'M'),
    ('MeterLCR', 'LCR4.LED63', 'LED', 67, 'Logic Control Relay 64', -1, 'M'),
    ('MeterBatteryCharger', 'Group1', 'GroupBox', 0, 'Battery Charger 1', -1, 'M'),
    ('MeterBatteryCharger', 'Group1.Group1Enable', 'LED', 1, 'Comms Enabled', -1, 'M'),
    ('MeterBatteryCharger', 'Group1.Group1Present', 'LED', 2, 'Sens Charger', -1, 'M'),
    ('MeterBatteryCharger', 'Group1.Temperature1', 'MeterValue', 3, 'Temperature', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status', 'GroupBox', 4, 'Battery Charger 1 Status', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedChargerCommsFail', 'LED', 5, 'Charger Comms Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedBatteryFailure', 'LED', 6, 'Battery Failure', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedChargerFail', 'LED', 7, 'Charger Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedSingleUnitFail', 'LED', 8, 'Single Unit Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedACOff', 'LED', 9, 'ACOff', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedThermalLimit', 'LED', 10, 'Thermal Limit', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedHiOutputVolts', 'LED', 11, 'Hi Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedLoOutputVolts', 'LED', 12, 'Lo Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedLoCrankingVolt', 'LED', 13, 'Lo Cranking Volt', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Status.Group1StatusLedInvalidSetting', 'LED', 14, 'Invalid Setting', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm', 'GroupBox', 15, 'Battery Charger 1 Pre-Alarms', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedChargerCommsFail', 'LED', 16, 'Charger Comms Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedBatteryFailure', 'LED', 17, 'Battery Failure', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedChargerFail', 'LED', 18, 'Charger Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedSingleUnitFail', 'LED', 19, 'Single Unit Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedACOff', 'LED', 20, 'ACOff', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedThermalLimit', 'LED', 21, 'Thermal Limit', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedHiOutputVolts', 'LED', 22, 'Hi Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedLoOutputVolts', 'LED', 23, 'Lo Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedLoCrankingVolt', 'LED', 24, 'Lo Cranking Volt', -1, 'M'),
    ('MeterBatteryCharger', 'Group1Prealm.Group1PrealmLedInvalidSetting', 'LED', 25, 'Invalid Setting', -1, 'M'),
    ('MeterBatteryCharger', 'Group2', 'GroupBox', 26, 'Battery Charger 2', -1, 'M'),
    ('MeterBatteryCharger', 'Group2.Group2Enable', 'LED', 27, 'Comms Enabled', -1, 'M'),
    ('MeterBatteryCharger', 'Group2.Group2Present', 'LED', 28, 'Sens Charger', -1, 'M'),
    ('MeterBatteryCharger', 'Group2.Temperature2', 'MeterValue', 29, 'Temperature', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status', 'GroupBox', 30, 'Battery Charger 2 Status', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedChargerCommsFail', 'LED', 31, 'Charger Comms Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedBatteryFailure', 'LED', 32, 'Battery Failure', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedChargerFail', 'LED', 33, 'Charger Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedSingleUnitFail', 'LED', 34, 'Single Unit Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedACOff', 'LED', 35, 'ACOff', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedThermalLimit', 'LED', 36, 'Thermal Limit', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedHiOutputVolts', 'LED', 37, 'Hi Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedLoOutputVolts', 'LED', 38, 'Lo Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedLoCrankingVolt', 'LED', 39, 'Lo Cranking Volt', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Status.Group2StatusLedInvalidSetting', 'LED', 40, 'Invalid Setting', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm', 'GroupBox', 41, 'Battery Charger 2 Pre-Alarms', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedChargerCommsFail', 'LED', 42, 'Charger Comms Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedBatteryFailure', 'LED', 43, 'Battery Failure', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedChargerFail', 'LED', 44, 'Charger Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedSingleUnitFail', 'LED', 45, 'Single Unit Fail', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedACOff', 'LED', 46, 'ACOff', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedThermalLimit', 'LED', 47, 'Thermal Limit', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedHiOutputVolts', 'LED', 48, 'Hi Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedLoOutputVolts', 'LED', 49, 'Lo Output Volts', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedLoCrankingVolt', 'LED', 50, 'Lo Cranking Volt', -1, 'M'),
    ('MeterBatteryCharger', 'Group2Prealm.Group2PrealmLedInvalidSetting', 'LED', 51, 'Invalid Setting', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup', 'GroupBox', 0, 'Alarms', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup', 'GroupBox', 1, 'Pre-Alarms', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit1', 'LED', 2, 'Md High Charge Air Temp Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit2', 'LED', 3, 'Md High Oil Temp Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit3', 'LED', 4, 'Md High Coolant Temp Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit4', 'LED', 5, 'Md Low Aftrclr Cool Lvl Alm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit5', 'LED', 6, 'Md Low Fuel Delivery Pres Alm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit6', 'LED', 7, 'Md Low Oil Pressure Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit7', 'LED', 8, 'Md Overspeed Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit8', 'LED', 9, 'Md Combined Red Alarm Status From Ecu', -1, 'M'),
    ('MeterDraleriaAlarms', 'AlarmGroup.AlarmGroupBit9', 'LED', 10, 'Bp High Ecu Supply Voltage Alarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit01', 'LED', 11, 'Md High Ecu Temp Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit02', 'LED', 12, 'Md High Oil Temp Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit03', 'LED', 13, 'Md High Interclr Temp Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit04', 'LED', 14, 'Md High Charge Air Tmp Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit05', 'LED', 15, 'Md High Coolant Tmp Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit06', 'LED', 16, 'Md Shutdown Override Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit07', 'LED', 17, 'Md High Fuel Rail Pres Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit08', 'LED', 18, 'Md Low Fuel Rail Pres Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit09', 'LED', 19, 'Md Low Coolant Level Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit10', 'LED', 20, 'Md Low Charge Air Pres Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit11', 'LED', 21, 'Md Low Fuel Delivery Pres Prealm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit12', 'LED', 22, 'Md Low Oil Pressure Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit13', 'LED', 23, 'Md Combined Yellow Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit14', 'LED', 24, 'Bp Ecu Faulty Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit15', 'LED', 25, 'Bp Speed Demand Fail Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit16', 'LED', 26, 'Bp Low Voltage Supply Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit17', 'LED', 27, 'Bp High Voltage Supply Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit18', 'LED', 28, 'Bp Engine Speed Too Low Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit19', 'LED', 29, 'Bp Low Ecu Supply Voltage Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit20', 'LED', 30, 'Bp High Exhaust Temp A Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit21', 'LED', 31, 'Bp High Exhaust Temp B Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit22', 'LED', 32, 'Bp High Fuel Temp Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit23', 'LED', 33, 'Bp Low Charge Air Coolant Level Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit24', 'LED', 34, 'Bp Priming Fault Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit25', 'LED', 35, 'Bp Start Speed Low Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit26', 'LED', 36, 'Bp Runup Speed Low Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit27', 'LED', 37, 'Bp Idle Speed Low Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit28', 'LED', 38, 'Bp T Alternator Wiring Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit29', 'LED', 39, 'Bp Hi Day Tank Level Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit30', 'LED', 40, 'Bp Low Day Tank Level Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit31', 'LED', 41, 'Bp High Storage Tank Level Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit32', 'LED', 42, 'Bp Low Storage Tank Level Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit33', 'LED', 43, 'Bp Hi Pressure In 1 Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit34', 'LED', 44, 'Bp Hi Pressure In 2 Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit35', 'LED', 45, 'Bp Hi Tcoil 1 Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit36', 'LED', 46, 'Bp Hi Tcoil 2 Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit37', 'LED', 47, 'Bp Hi Tcoil 3 Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit38', 'LED', 48, 'Bp Hi T Ambient Prealarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit39', 'LED', 49, 'Md Test Ovrspd Active Palarm Bit', -1, 'M'),
    ('MeterDraleriaAlarms', 'PreAlarmGroup.PreAlarmGroupBit40', 'LED', 50, 'Md Hi Fuel Filter Diff Pressure Palarm Bit', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus', 'GroupBox', 0, 'Engine Status', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusCylinderCutout', 'LED', 1, 'Cylinder Cutout', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusEcuShutdown', 'LED', 2, 'Ecu Shutdown', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusEngRunning', 'LED', 3, 'Eng Running', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusLoadGenOn', 'LED', 4, 'Load Gen On', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusPreheatTempNotReached', 'LED', 5, 'Preheat Temp Not Reached', -1, 'M'),
    ('MeterDraleriaEngStatus', 'DraleriaEngStatus.DraleriaEngStatusPrimingPumpOn', 'LED', 6, 'Priming Pump On', -1, 'M'),
    ('MeterDraleriaStatus', 'SpeedBits', 'GroupBox', 0, 'Speed', -1, 'M'),
    ('MeterDraleriaStatus', 'SpeedBits.SpeedBitsDemandFlMd', 'LED', 1, 'Demand Fl Md', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits', 'GroupBox', 2, 'Signal Feedback', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsCanModeFb', 'LED', 3, 'Can Mode Fb', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsCylCutout', 'LED', 4, 'Cyl Cutout', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsEcuOvrdFb', 'LED', 5, 'Ecu Ovrd Fb', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsExtStopActive', 'LED', 6, 'Ext Stop Active', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsSpeedDownIn', 'LED', 7, 'Speed Down In', -1, 'M'),
    ('MeterDraleriaStatus', 'SignalFbBits.SignalFbBitsSpeedUpIn', 'LED', 8, 'Speed Up In', -1, 'M'),
    ('MeterDraleriaStatus', 'DiagBits', 'GroupBox', 9, 'Diagnostics', -1, 'M'),
    ('MeterDraleriaStatus', 'DiagBits.DiagBitsEcuShutdown', 'LED', 10, 'Ecu Shutdown', -1, 'M'),
    ('MeterDraleriaStatus', 'CanbusBits', 'GroupBox', 11, 'CAN Bus', -1, 'M'),
    ('MeterDraleriaStatus', 'CanbusBits.CanbusBitsModeFb', 'LED', 12, 'Mode Fb', -1, 'M');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterEngine____:EngineBatteryVolts', 2, 'Engine.EngineBatteryVolts', '409000000', 'EngReading', 'Battery Voltage', 1, 0, '', 1),
    ('MeterEngine____:EngineSpeed', 2, 'Engine.EngineSpeed', '409000001', 'EngReading', 'Engine Speed', 1, 0, '', 1),
    ('MeterEngine____:EngineEngSpeedSource', 2, 'Engine.EngineEngSpeedSource', '409000002', 'EngCode', 'Speed Source', 1, 0, '', 1),
    ('MeterEngine____:EngineEcuCoolantLevel', 2, 'Engine.EngineEcuCoolantLevel', '409000003', 'EngReading', 'ECU Coolant Level', 1, 0, '', 1),
    ('MeterEngine____:EngineDefTank1Level', 2, 'Engine.EngineDefTank1Level', '409000004', 'EngReading', 'DEF Tank 1 Level', 1, 0, '', 1),
    ('MeterEngine____:EngineDefTank2Level', 2, 'Engine.EngineDefTank2Level', '409000005', 'EngReading', 'DEF Tank 2 Level', 1, 0, '', 1),
    ('MeterEngineConf:EngineConfigIdleSpeed', 2, 'EngineConfig.EngineConfigIdleSpeed', '409000010', 'EngReading', 'Engine Speed at Idle', 1, 0, '', 1),
    ('MeterEngineConf:EngineConfigRefTorque', 2, 'EngineConfig.EngineConfigRefTorque', '409000011', 'EngReading', 'Reference Engine Torque', 1, 0, '', 1),
    ('MeterEcuData___:EcuDataFuelRate', 2, 'EcuData.EcuDataFuelRate', '409100010', 'EngReading', 'Fuel Rate', 1, 0, '', 1),
    ('MeterEcuData___:EcuDataOilTemp', 2, 'EcuData.EcuDataOilTemp', '409100011', 'EngReading', 'Oil Temperature', 1, 0, '', 1),
    ('MeterBatteryCha:Temperature1', 2, 'BatteryCharger.Temperature1', '409200000', 'EngReading', 'Temperature', 1, 0, '', 1),
    ('MeterBatteryCha:Temperature2', 2, 'BatteryCharger.Temperature2', '409200001', 'EngReading', 'Temperature', 1, 0, '', 1),
    ('EcuMetering.j1939ecuProtectLampStatusData', 2, 'EcuMetering.j1939ecuProtectLampStatusData', '409100000', 'EngCode', 'ECU ProtectLamp Lamp', 1, 0, '', 1),
    ('EcuMetering.j1939ecuWarningLampStatusData', 2, 'EcuMetering.j1939ecuWarningLampStatusData', '409100001', 'EngCode', 'ECU WarningLamp Lamp', 1, 0, '', 1),
    ('EcuMetering.j1939ecuRedStopLampStatusData', 2, 'EcuMetering.j1939ecuRedStopLampStatusData', '409100002', 'EngCode', 'ECU RedStopLamp Lamp', 1, 0, '', 1),
    ('EcuMetering.j1939ecuMalfunctionStatusData', 2, 'EcuMetering.j1939ecuMalfunctionStatusData', '409100003', 'EngCode', 'ECU Malfunction Lamp', 1, 0, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('Engine.EngineBatteryVolts', '0'), ('Engine.EngineSpeed', '0'), ('Engine.EngineEngSpeedSource', '0'), ('Engine.EngineEcuCoolantLevel', '0'), ('Engine.EngineDefTank1Level', '0'), ('Engine.EngineDefTank2Level', '0'), ('EngineConfig.EngineConfigIdleSpeed', '0'), ('EngineConfig.EngineConfigRefTorque', '0'), ('EcuData.EcuDataFuelRate', '0'), ('EcuData.EcuDataOilTemp', '0'), ('BatteryCharger.Temperature1', '0'), ('BatteryCharger.Temperature2', '0'), ('EcuMetering.j1939ecuProtectLampStatusData', '0'), ('EcuMetering.j1939ecuWarningLampStatusData', '0'), ('EcuMetering.j1939ecuRedStopLampStatusData', '0'), ('EcuMetering.j1939ecuMalfunctionStatusData', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('Engine.EngineBatteryVolts', '0'), ('Engine.EngineSpeed', '0'), ('Engine.EngineEngSpeedSource', '0'), ('Engine.EngineEcuCoolantLevel', '0'), ('Engine.EngineDefTank1Level', '0'), ('Engine.EngineDefTank2Level', '0'), ('EngineConfig.EngineConfigIdleSpeed', '0'), ('EngineConfig.EngineConfigRefTorque', '0'), ('EcuData.EcuDataFuelRate', '0'), ('EcuData.EcuDataOilTemp', '0'), ('BatteryCharger.Temperature1', '0'), ('BatteryCharger.Temperature2', '0'), ('EcuMetering.j1939ecuProtectLampStatusData', '0'), ('EcuMetering.j1939ecuWarningLampStatusData', '0'), ('EcuMetering.j1939ecuRedStopLampStatusData', '0'), ('EcuMetering.j1939ecuMalfunctionStatusData', '0');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('4', 'Engine', '', ''),
    ('4.1', 'Engine Data', 'MeterEngine', 'MeterEngineController'),
    ('4.2', 'Engine Configuration', 'MeterEngineConfig', 'MeterEngineConfigController'),
    ('4.3', 'ECU Data', 'MeterEcuData', 'MeterEcuDataController'),
    ('4.4', 'Logic Control Relays', 'MeterLCR', 'MeterLCRController'),
    ('4.5', 'Battery Chargers', 'MeterBatteryCharger', 'MeterBatteryChargerController'),
    ('4.6', 'MTU Alarms', 'MeterDraleriaAlarms', 'MeterDraleriaAlarmsController'),
    ('4.7', 'MTU Engine Status', 'MeterDraleriaEngStatus', 'MeterDraleriaEngStatusController'),
    ('4.8', 'MTU Status', 'MeterDraleriaStatus', 'MeterDraleriaStatusController');
-- ECU setup (5.30): the ECU type list in CanbusEcuController.EcuType order, the MDEC module types in MDECModuleType order.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('CanbusEcuView', '', 1, 1, 0);
CREATE TEMP TABLE eng_e (Name TEXT, Caption TEXT, Type TEXT, Ord INTEGER, List TEXT);
INSERT INTO eng_e (Name, Caption, Type, Ord, List) VALUES
    ('DraleriaGroupMdecModuleType', 'MDEC Module Type', 'ComboBox', 1, 'EngMdecModuleList'),
    ('DraleriaGroupECU7ModuleDataType', 'ECU7 Module Data Type', 'ComboBox', 2, 'EngEcu7ModuleList'),
    ('DraleriaGroupmtuAliveRepeat', 'Alive Repeat', 'CheckBox', 3, ''),
    ('DraleriaGroupSpeedDemandSwitch', 'Speed Demand Switch', 'ComboBox', 4, 'EngSpeedDemandList'),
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
    ('CanbusEcuView', 'EcuType', 'ComboBox', 0, 'ECU Type', -1, 'M', ''),
    ('CanbusEcuView', 'EcuCommands', 'GroupBox', 1, 'ECU Commands', -1, 'M', ''),
    ('CanbusEcuView', 'EcuCommands.ClearECUMemory', 'Button', 2, 'Clear ECU Memory', -1, 'M', ''),
    ('CanbusEcuView', 'EcuCommands.EscapeModeRequest', 'Button', 3, 'Escape Mode Request', -1, 'M', ''),
    ('CanbusEcuView', 'VolvoGroup', 'GroupBox', 30, 'Volvo Penta', -1, 'M', ''),
    ('CanbusEcuView', 'VolvoGroup.VolvoGroupSpeedSelect', 'CheckBox', 31, 'Secondary Speed Select', -1, 'M', ''),
    ('CanbusEcuView', 'DieselGroup', 'GroupBox', 32, 'Diesel', -1, 'M', ''),
    ('CanbusEcuView', 'DieselGroup.DieselGroupIdleRequest', 'CheckBox', 33, 'Idle Request', -1, 'M', ''),
    ('CanbusEcuView', 'DraleriaGroup', 'GroupBox', 40, 'MTU', -1, 'M', '');
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT 'CanbusEcuView', 'DraleriaGroup.' || Name, Type, 40 + Ord, Caption, -1, 'M', '' FROM eng_e;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'CanbusEcuView__:' || Name, 2, 'EcuSetup.' || Name, CAST(600944000 + Ord AS TEXT), CASE WHEN Type = 'ComboBox' THEN 'List' ELSE 'OnOff' END,
           'MTU ' || Caption, 1, 6, CASE WHEN Type = 'ComboBox' THEN List ELSE 'OnOffList' END, 1 FROM eng_e WHERE Type <> 'Button'
    UNION ALL SELECT 'CanbusEcuView__:EcuType', 2, 'EcuSetup.EcuType', '600944000', 'List', 'ECU Type', 1, 6, 'EngEcuTypeList', 1
    UNION ALL SELECT 'CanbusEcuView__:VolvoGroupSpeedSelect', 2, 'EcuSetup.VolvoGroupSpeedSelect', '600944030', 'OnOff', 'Volvo Secondary Speed Select', 1, 6, 'OnOffList', 1
    UNION ALL SELECT 'CanbusEcuView__:DieselGroupIdleRequest', 2, 'EcuSetup.DieselGroupIdleRequest', '600944031', 'OnOff', 'Diesel Idle Request', 1, 6, 'OnOffList', 1;
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'EcuSetup.' || Name, '0' FROM eng_e WHERE Type <> 'Button'
    UNION ALL VALUES ('EcuSetup.EcuType', '0'), ('EcuSetup.VolvoGroupSpeedSelect', '0'), ('EcuSetup.DieselGroupIdleRequest', '0');
DROP TABLE eng_e;
WITH t(i, name) AS (VALUES (0, 'Standard'), (1, 'Volvo Penta'), (2, 'MTU MDEC'), (3, 'MTU ADEC'), (4, 'MTU ECU7'), (5, 'GM'),
        (6, 'Cummins'), (7, 'MTU Smart Connect'), (8, 'Scania'), (9, 'John Deere'), (10, 'Isuzu'), (11, 'Daimler CPC4'), (12, 'Yanmar'),
        (13, 'Scania (Insulated)'), (14, 'Deutz (Old)'), (15, 'Deutz EMR2'), (16, 'Cummins ECM 1587'))
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) SELECT 'EngEcuTypeList', i, CAST(i AS TEXT), name FROM t;
INSERT INTO ListMapping (Name, SortOrder, EnumValue, Description) VALUES
    ('EngMdecModuleList', 0, '0', 'Module 201'), ('EngMdecModuleList', 1, '1', 'Module 302'), ('EngMdecModuleList', 2, '2', 'Module 303'),
    ('EngMdecModuleList', 3, '3', 'Module 304'), ('EngMdecModuleList', 4, '4', 'ADEC IP'), ('EngMdecModuleList', 5, '5', 'ADEC Generic'),
    ('EngEcu7ModuleList', 0, '0', 'Type 501'), ('EngEcu7ModuleList', 1, '1', 'Type 502'),
    ('EngSpeedDemandList', 0, '0', 'Analog'), ('EngSpeedDemandList', 1, '1', 'Up/Down'), ('EngSpeedDemandList', 2, '2', 'CAN');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.30', 'ECU Setup', 'CanbusEcuView', 'CanbusEcuController');
-- (mta) The analog outputs' parameters (AppCommonKeys.AVROutputParameter / GOVOutputParameter, their names label the
-- analog output meter) and the governor output type; the live VRM 1 enable (bias control meter rules).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('BiasControl.AVROutputParameter', 2, 'BiasControl.AVROutputParameter', '1911000', 'List', 'AVR Output Parameter', 1, 6, 'ConfigParamList', 1),
    ('BiasControl.GOVOutputParameter', 2, 'BiasControl.GOVOutputParameter', '1911100', 'List', 'GOV Output Parameter', 1, 6, 'ConfigParamList', 1),
    ('BiasControl.GOVOutputType', 2, 'BiasControl.GOVOutputType', '1911101', 'List', 'GOV Output Type', 1, 6, 'AVROutputTypeList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('BiasControl.AVROutputParameter', '3'), ('BiasControl.GOVOutputParameter', '6'),
    ('BiasControl.GOVOutputType', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('BiasControl.AVROutputParameter', '3'), ('BiasControl.GOVOutputParameter', '6'),
    ('BiasControl.GOVOutputType', '0'), ('BiasControl.AVROutputType', '0'), ('VRM1.Enable', '0');

-- ===================================================================================================
-- sys: general and system settings (settings tree 1.10-1.39, engine 5.10-5.29). Generated views, one row a
-- control in sys_r (Parent = the container; a row with a Setting is shown from it; Compat = an existing object the
-- control shows: a copy of that object under the control's ObjectID, on the same setting). Keys the code gives are used; others are in 6011nn0xx.
-- Rules: HornConfigurationController (horn options only at NFPA level 0); ProgrammableFunctionsController (the ATS,
-- battle override, fuel leak, low coolant and E-stop inputs and the engine-run-only options not for a tie breaker);
-- LogicTimersController (a blank timer name becomes "0"); AutoRestartController (attempts and timeout only when
-- enabled); ExerciseTimerController (the mode picks the times and days); MainsPowerController (the mode picks its
-- setpoint group; peak shave local start not for a tie breaker); AlarmSettingsController (low fuel with the fuel
-- level function, low coolant level with ECU support, DTC with DTC support); BatteryCharger(Sens)PrealarmController
-- (a charger's pre-alarms with its CAN bus type); Startup, Speed, Relay Control and Redundant Ethernet screens are
-- gated by the style (FDApp.IsFunctionDisabledbyStyle).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SysHours', 'SysHours', 'Byte', '0', '23', '1', 'Number', ''),
    ('SysMinutes', 'SysMinutes', 'Byte', '0', '59', '1', 'Number', ''),
    ('SysDayOfMonth', 'SysDayOfMonth', 'Byte', '1', '31', '1', 'Number', ''),
    ('SysAttempts', 'SysAttempts', 'Byte', '1', '10', '1', 'Number', ''),
    ('SysLongDelay', 'SysLongDelay', 'UINT16', '1', '3600', '1', 's', ''),
    ('SysTimerDelay', 'SysTimerDelay', 'Single', '0', '1800', '0.1', 's', 's'),
    ('SysTeeth', 'SysTeeth', 'UINT16', '50', '500', '1', 'Number', ''),
    ('SysKw', 'SysKw', 'Single', '0', '30000', '1', 'Number', ''),
    ('SysPf', 'SysPf', 'Single', '-1', '1', '0.01', 'Number', 'MtaReading');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('SysNoYesList', 0, '', '0', 'No'), ('SysNoYesList', 1, '', '1', 'Yes'),
    ('SysExerciseModeList', 0, '', '0', 'Disable'), ('SysExerciseModeList', 1, '', '1', 'Daily'), ('SysExerciseModeList', 2, '', '2', 'Weekly'),
    ('SysExerciseModeList', 3, '', '3', 'Monthly'), ('SysExerciseModeList', 4, '', '4', 'Weekday of Month'),
    ('SysDayOfWeekList', 0, '', '0', 'Sunday'), ('SysDayOfWeekList', 1, '', '1', 'Monday'), ('SysDayOfWeekList', 2, '', '2', 'Tuesday'),
    ('SysDayOfWeekList', 3, '', '3', 'Wednesday'), ('SysDayOfWeekList', 4, '', '4', 'Thursday'), ('SysDayOfWeekList', 5, '', '5', 'Friday'),
    ('SysDayOfWeekList', 6, '', '6', 'Saturday'),
    ('SysWeekOfMonthList', 0, '', '0', 'First'), ('SysWeekOfMonthList', 1, '', '1', 'Second'), ('SysWeekOfMonthList', 2, '', '2', 'Third'),
    ('SysWeekOfMonthList', 3, '', '3', 'Fourth'), ('SysWeekOfMonthList', 4, '', '4', 'Last'),
    ('SysInputList', 0, '', '0', 'None'), ('SysInputList', 1, '', '1', 'Input 1'), ('SysInputList', 2, '', '2', 'Input 2'),
    ('SysInputList', 3, '', '3', 'Input 3'), ('SysInputList', 4, '', '4', 'Input 4'),
    ('SysRelayCtlList', 0, '', '0', 'Predefined'), ('SysRelayCtlList', 1, '', '1', 'Programmable'),
    ('SysMainsModeList', 0, '', '0', 'Baseload'), ('SysMainsModeList', 1, '', '1', 'Peak Shave'), ('SysMainsModeList', 2, '', '2', 'Import/Export'),
    ('SysSpeedSourceList', 0, '', '0', 'MPU'), ('SysSpeedSourceList', 1, '', '1', 'Generator Frequency'), ('SysSpeedSourceList', 2, '', '2', 'ECU');
CREATE TEMP TABLE sys_r (View TEXT, Ctl TEXT, Parent TEXT, CtlType TEXT, Txt TEXT, Setting TEXT, Key TEXT, EA TEXT,
    List TEXT, Def TEXT, Compat TEXT, Props TEXT DEFAULT '');
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat) VALUES
    ('IdentificationView', 'Ident', '', 'GroupBox', 'Identification', '', '', '', '', '', ''),
    ('IdentificationView', 'DeviceName', 'Ident', 'TextBox', 'Device ID', '', '', '', '', '', 'DeviceName'),
    ('HornView', 'HornGroup', '', 'GroupBox', 'Horn Configuration', '', '', '', '', '', ''),
    ('HornView', 'Horn', 'HornGroup', 'CheckBox', 'Horn Enabled', 'Horn.Enable', '600155000', 'OnOff', 'OnOffList', '1', ''),
    ('HornView', 'NotInAutoHorn', 'HornGroup', 'CheckBox', 'Not In Auto Horn', 'Horn.NotInAutoHorn', '600155001', 'OnOff', 'OnOffList', '0', ''),
    ('ProgFunctionsView', 'ATS', '', 'GroupBox', 'Auto Transfer Switch', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'ATSInput', 'ATS', 'ComboBox', 'Input', 'ProgFunc.ATSInput', '1900900', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'GDO', '', 'GroupBox', 'Grounded Delta Override', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'GDOInput', 'GDO', 'ComboBox', 'Input', 'ProgFunc.GDOInput', '1901000', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'GDOEngRunOnly', 'GDO', 'CheckBox', 'Engine Run Only', 'ProgFunc.GDOEngRunOnly', '601102000', 'OnOff', 'OnOffList', '0', ''),
    ('ProgFunctionsView', 'BO', '', 'GroupBox', 'Battle Override', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'BOInput', 'BO', 'ComboBox', 'Input', 'ProgFunc.BOInput', '1901100', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'LLO', '', 'GroupBox', 'Low Line Override', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'LLOInput', 'LLO', 'ComboBox', 'Input', 'ProgFunc.LLOInput', '1901200', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'LLOEngRunOnly', 'LLO', 'CheckBox', 'Engine Run Only', 'ProgFunc.LLOEngRunOnly', '601102001', 'OnOff', 'OnOffList', '0', ''),
    ('ProgFunctionsView', 'SPO', '', 'GroupBox', 'Single Phase Override', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'SPOInput', 'SPO', 'ComboBox', 'Input', 'ProgFunc.SPOInput', '1901300', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'SPOEngRunOnly', 'SPO', 'CheckBox', 'Engine Run Only', 'ProgFunc.SPOEngRunOnly', '601102002', 'OnOff', 'OnOffList', '0', ''),
    ('ProgFunctionsView', 'SPACO', '', 'GroupBox', 'Single Phase AC Override', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'SPACOInput', 'SPACO', 'ComboBox', 'Input', 'ProgFunc.SPACOInput', '1901400', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'SPACOEngRunOnly', 'SPACO', 'CheckBox', 'Engine Run Only', 'ProgFunc.SPACOEngRunOnly', '601102003', 'OnOff', 'OnOffList', '0', ''),
    ('ProgFunctionsView', 'BattCharge', '', 'GroupBox', 'Battery Charger Fail', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'BattChargeInput', 'BattCharge', 'ComboBox', 'Input', 'ProgFunc.BattChargeInput', '1901500', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'LoCool', '', 'GroupBox', 'Low Coolant Level', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'LoCoolInput', 'LoCool', 'ComboBox', 'Input', 'ProgFunc.LoCoolInput', '1901600', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'FuelLeak', '', 'GroupBox', 'Fuel Leak Detect', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'FuelLeakInput', 'FuelLeak', 'ComboBox', 'Input', 'ProgFunc.FuelLeakInput', '1901700', 'List', 'SysInputList', '0', ''),
    ('ProgFunctionsView', 'EStop', '', 'GroupBox', 'Emergency Stop', '', '', '', '', '', ''),
    ('ProgFunctionsView', 'EStopInput', 'EStop', 'ComboBox', 'Input', 'ProgFunc.EStopInput', '601102009', 'List', 'SysInputList', '0', ''),
    ('RelayControlView', 'RelayControl', '', 'GroupBox', 'Relay Control', '', '', '', '', '', ''),
    ('RelayControlView', 'PreStartRelay', 'RelayControl', 'ComboBox', 'Pre-Start Relay', 'RelayControl.PreStart', '601103000', 'List', 'SysRelayCtlList', '0', ''),
    ('RelayControlView', 'StartRelay', 'RelayControl', 'ComboBox', 'Start Relay', 'RelayControl.Start', '601103001', 'List', 'SysRelayCtlList', '0', ''),
    ('RelayControlView', 'RunRelay', 'RelayControl', 'ComboBox', 'Run Relay', 'RelayControl.Run', '601103002', 'List', 'SysRelayCtlList', '0', ''),
    ('RedundantEthernetView', 'REConfig', '', 'GroupBox', 'Redundant Ethernet', '', '', '', '', '', ''),
    ('RedundantEthernetView', 'RedundantEthernet', 'REConfig', 'ComboBox', 'Redundant Ethernet', '', '', '', '', '', 'Ethernet.RedundantEthernet'),
    ('StartupView', 'Startup', '', 'GroupBox', 'Startup', '', '', '', '', '', ''),
    ('StartupView', 'PreCrankDelay', 'Startup', 'NumericTextBox', 'Pre-Crank Delay', 'Startup.PreCrankDelay', '601104000', 'SysTimerDelay', '', '0', ''),
    ('StartupView', 'PreStartAfterCrank', 'Startup', 'CheckBox', 'Pre-Start Contact After Crank', 'Startup.PreStartAfterCrank', '601104001', 'OnOff', 'OnOffList', '0', ''),
    ('SpeedView', 'Speed', '', 'GroupBox', 'Speed', '', '', '', '', '', ''),
    ('SpeedView', 'RatedRpm', 'Speed', 'NumericTextBox', 'Rated Engine RPM', '', '', '', '', '', 'RatedData.RatedRpm'),
    ('SpeedView', 'SpeedSignalSource', 'Speed', 'ComboBox', 'Speed Signal Source', 'Speed.SignalSource', '1908800', 'List', 'SysSpeedSourceList', '1', ''),
    ('SpeedView', 'FlywheelTeeth', 'Speed', 'NumericTextBox', 'Flywheel Teeth', 'Speed.FlywheelTeeth', '601105000', 'SysTeeth', '', '144', ''),
    ('AutoRestartView', 'AutoRestart', '', 'GroupBox', 'Automatic Restart', '', '', '', '', '', ''),
    ('AutoRestartView', 'Enable', 'AutoRestart', 'ComboBox', 'Enable', 'AutoRestart.Enable', '601106000', 'List', 'SysNoYesList', '0', ''),
    ('AutoRestartView', 'RestartAttempts', 'AutoRestart', 'NumericTextBox', 'Restart Attempts', 'AutoRestart.Attempts', '601106001', 'SysAttempts', '', '3', ''),
    ('AutoRestartView', 'RestartTimeout', 'AutoRestart', 'NumericTextBox', 'Restart Time Delay', 'AutoRestart.Timeout', '601106002', 'SysLongDelay', '', '60', ''),
    ('ExerciseTimerView', 'Exercise', '', 'GroupBox', 'Generator Exercise Timer', '', '', '', '', '', ''),
    ('ExerciseTimerView', 'Mode', 'Exercise', 'ComboBox', 'Mode', 'ExerciseTimer.Mode', '601107000', 'List', 'SysExerciseModeList', '0', ''),
    ('ExerciseTimerView', 'RunWithLoad', 'Exercise', 'CheckBox', 'Run With Load', 'ExerciseTimer.RunWithLoad', '601107001', 'OnOff', 'OnOffList', '0', ''),
    ('ExerciseTimerView', 'StartHours', 'Exercise', 'NumericTextBox', 'Start Hour', 'ExerciseTimer.StartHours', '601107002', 'SysHours', '', '12', ''),
    ('ExerciseTimerView', 'StartMinutes', 'Exercise', 'NumericTextBox', 'Start Minute', 'ExerciseTimer.StartMinutes', '601107003', 'SysMinutes', '', '0', ''),
    ('ExerciseTimerView', 'PeriodHours', 'Exercise', 'NumericTextBox', 'Run Period Hours', 'ExerciseTimer.PeriodHours', '601107004', 'SysHours', '', '0', ''),
    ('ExerciseTimerView', 'PeriodMinutes', 'Exercise', 'NumericTextBox', 'Run Period Minutes', 'ExerciseTimer.PeriodMinutes', '601107005', 'SysMinutes', '', '30', ''),
    ('ExerciseTimerView', 'StartDayOfWeek', 'Exercise', 'ComboBox', 'Start Day of Week', 'ExerciseTimer.StartDayOfWeek', '601107006', 'List', 'SysDayOfWeekList', '1', ''),
    ('ExerciseTimerView', 'StartDayOfMonth', 'Exercise', 'NumericTextBox', 'Start Day of Month', 'ExerciseTimer.StartDayOfMonth', '601107007', 'SysDayOfMonth', '', '1', ''),
    ('ExerciseTimerView', 'WeekOfMonth', 'Exercise', 'ComboBox', 'Week of Month', 'ExerciseTimer.WeekOfMonth', '601107008', 'List', 'SysWeekOfMonthList', '0', ''),
    ('MainsPowerView', 'MainsPower', '', 'GroupBox', 'Mains Power Control', '', '', '', '', '', ''),
    ('MainsPowerView', 'Mode', 'MainsPower', 'ComboBox', 'Mode', 'MainsPower.Mode', '601108000', 'List', 'SysMainsModeList', '0', ''),
    ('MainsPowerView', 'Baseload', '', 'GroupBox', 'Baseload', '', '', '', '', '', ''),
    ('MainsPowerView', 'BaseloadSetpointKw', 'Baseload', 'NumericTextBox', 'kW Setpoint', 'BaseloadSetpointHandler.Kw', '601108001', 'SysMainsKw', '', '100', ''),
    ('MainsPowerView', 'PeakShave', '', 'GroupBox', 'Peak Shave', '', '', '', '', '', ''),
    ('MainsPowerView', 'PeakShaveSetpointKw', 'PeakShave', 'NumericTextBox', 'kW Setpoint', 'PeakShaveSetpointHandler.Kw', '601108002', 'SysMainsKw', '', '100', ''),
    ('MainsPowerView', 'PeakShaveLocalStartMode', 'PeakShave', 'CheckBox', 'Local Start', 'PeakShaveSetpointHandler.LocalStartMode', '601108003', 'OnOff', 'OnOffList', '0', ''),
    ('MainsPowerView', 'ImportExport', '', 'GroupBox', 'Import/Export', '', '', '', '', '', ''),
    ('MainsPowerView', 'ImportExportSetpointKw', 'ImportExport', 'NumericTextBox', 'kW Setpoint', 'ImportExportSetpointHandler.Kw', '601108004', 'SysMainsKw', '', '0', ''),
    ('MainsPowerView', 'ImportExportSetpointPf', 'ImportExport', 'NumericTextBox', 'PF Setpoint', 'ImportExportSetpointHandler.Pf', '601108005', 'SysMainsPf', '', '1', ''),
    ('AlarmSettingsView', 'Alarms', '', 'GroupBox', 'Alarm Configuration', '', '', '', '', '', ''),
    ('AlarmSettingsView', 'LowFuelLvl', 'Alarms', 'ComboBox', 'Low Fuel Level', 'Alarms.LowFuelLvl', '601109000', 'List', 'AlarmConfigList', '1', ''),
    ('AlarmSettingsView', 'LowCoolLvl', 'Alarms', 'ComboBox', 'Low Coolant Level', 'Alarms.LowCoolLvl', '601109001', 'List', 'AlarmConfigList', '1', ''),
    ('AlarmSettingsView', 'CANBusLowCoolLvl', 'Alarms', 'ComboBox', 'CAN Bus Low Coolant Level', 'Alarms.CANBusLowCoolLvl', '601109002', 'List', 'AlarmConfigList', '0', ''),
    ('AlarmSettingsView', 'ActiveDTC', 'Alarms', 'ComboBox', 'Active DTC', 'Alarms.ActiveDTC', '601109003', 'List', 'AlarmConfigList', '0', ''),
    ('LogicCountersView', 'CounterPnl', '', 'GroupBox', 'Logic Counters', '', '', '', '', '', '');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16)
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat)
    SELECT 'LogicTimersView', 'TimerPnlTimer' || i || 'Name', 'TimerPnl', 'TextBox', 'Timer ' || i || ' Name', 'LogicTimer' || i || '.Name', CAST(601110000 + 2 * i AS TEXT), 'Text', '', 'TIMER' || i, '' FROM n
    UNION ALL SELECT 'LogicTimersView', 'TimerPnlTimer' || i || 'Delay', 'TimerPnl', 'NumericTextBox', 'Timer ' || i || ' Delay', 'LogicTimer' || i || '.Delay', CAST(601110001 + 2 * i AS TEXT), 'SysTimerDelay', '', '0', '' FROM n
    UNION ALL SELECT 'LogicCountersView', 'CounterPnlCounter' || i || 'Name', 'CounterPnl', 'TextBox', 'Counter ' || i || ' Name', 'LogicCounter' || i || '.Name', CAST(601111000 + i AS TEXT), 'Text', '', 'COUNTER' || i, '' FROM n WHERE i <= 8;
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat)
    SELECT 'LogicTimersView', 'TimerPnl', '', 'GroupBox', 'Logic Timers', '', '', '', '', '', '';
-- Battery charger pre-alarms (standard and Sens CAN bus chargers): each an enable of the charger's pre-alarm.
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat)
    SELECT v, g, '', 'GroupBox', t, '', '', '', '', '', '' FROM (SELECT 'BattChargerPrealarmView' v, 'PreAlarm1' g, 'Battery Charger 1' t
        UNION ALL SELECT 'BattChargerPrealarmView', 'PreAlarm2', 'Battery Charger 2' UNION ALL SELECT 'BattChargerSensPrealarmView', 'SensPreAlarm1', 'Battery Charger 1'
        UNION ALL SELECT 'BattChargerSensPrealarmView', 'SensPreAlarm2', 'Battery Charger 2');
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat)
    SELECT v, p || c.n || a.a, p || c.n, 'CheckBox', a.t, 'BattCharger' || c.n || '.' || p || a.a, CAST(b + 100 * (c.n - 1) + a.o AS TEXT), 'OnOff', 'OnOffList', '0', ''
    FROM (SELECT 'BattChargerPrealarmView' v, 'PreAlarm' p, 601112000 b UNION ALL SELECT 'BattChargerSensPrealarmView', 'SensPreAlarm', 601112010) k,
         (SELECT 1 n UNION ALL SELECT 2) c,
         (SELECT 'BattChargerPrealarmView' av, 'AcDisconnected' a, 'AC Disconnected' t, 0 o UNION ALL SELECT 'BattChargerPrealarmView', 'BatteryFailure', 'Battery Failure', 1
          UNION ALL SELECT 'BattChargerPrealarmView', 'ChargerFail', 'Charger Failure', 2 UNION ALL SELECT 'BattChargerPrealarmView', 'CommsFail', 'Communications Failure', 3
          UNION ALL SELECT 'BattChargerSensPrealarmView', 'HighOutputVoltage', 'High Output Voltage', 0 UNION ALL SELECT 'BattChargerSensPrealarmView', 'InvalidSettings', 'Invalid Settings', 1
          UNION ALL SELECT 'BattChargerSensPrealarmView', 'LowCrankingVoltage', 'Low Cranking Voltage', 2 UNION ALL SELECT 'BattChargerSensPrealarmView', 'LowOutputVoltage', 'Low Output Voltage', 3
          UNION ALL SELECT 'BattChargerSensPrealarmView', 'SingleUnitFail', 'Single Unit Failure', 4 UNION ALL SELECT 'BattChargerSensPrealarmView', 'ThermalLimit', 'Thermal Limit', 5) a
    WHERE a.av = k.v;
-- sys: the rows of the generated views above (sys_r), then the nodes.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, 2, Setting, Key, EA, Txt, 1, 6, List, 1 FROM sys_r WHERE Setting <> '';
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM sys_r WHERE Setting <> '';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, o.PrintSetting FROM sys_r JOIN ObjectDefinitions o ON o.ObjectID = sys_r.Compat;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM sys_r;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT View, CASE WHEN Parent = '' THEN Ctl ELSE Parent || '.' || Ctl END, CtlType, CASE WHEN Parent = '' THEN rowid ELSE rowid + 1000 END, Txt, -1, 'M', Props FROM sys_r;
DROP TABLE sys_r;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('1.10', 'Identification', 'IdentificationView', 'IdentificationController'),
    ('1.11', 'Horn Configuration', 'HornView', 'HornConfigurationController'),
    ('1.12', 'Programmable Functions', 'ProgFunctionsView', 'ProgrammableFunctionsController'),
    ('1.13', 'Logic Timers', 'LogicTimersView', 'LogicTimersController'),
    ('1.14', 'Logic Counters', 'LogicCountersView', 'LogicCountersController'),
    ('1.15', 'Relay Control', 'RelayControlView', 'RelayControlController'),
    ('1.16', 'Redundant Ethernet', 'RedundantEthernetView', 'RedundantEthernetController'),
    ('1.17', 'Mains Power Control', 'MainsPowerView', 'MainsPowerController'),
    ('1.18', 'Alarm Configuration', 'AlarmSettingsView', 'AlarmSettingsController'),
    ('1.19', 'Battery Charger Pre-Alarms', 'BattChargerPrealarmView', 'BatteryChargerPrealarmController'),
    ('1.20', 'Battery Charger Sens Pre-Alarms', 'BattChargerSensPrealarmView', 'BatteryChargerSensPrealarmController'),
    ('5.10', 'Startup', 'StartupView', 'StartupController'),
    ('5.11', 'Speed', 'SpeedView', 'SpeedController'),
    ('5.12', 'Automatic Restart', 'AutoRestartView', 'AutoRestartController'),
    ('5.13', 'Exercise Timer', 'ExerciseTimerView', 'ExerciseTimerController');

-- ===================================================================================================
-- brk: breakers, system and I/O module settings (generated views). Mains, group and tie breakers
-- (Mains/Group/TieBreakerHardwareController over BaseBreakerHardwareController): the whole screen follows whether
-- the system breaker configuration has that breaker; pulse times only for a pulse contact; the mains live-bus close
-- only with a load bus; a tie breaker's power sign and sides only when it is no mains tie; the configuration's
-- description and diagram (My/Images). Mains fail transfer (BreakerHardwareController): parallel time with the
-- closed transfer, phase monitor with the open one, no start mode for a tie breaker. Group segments: the group
-- numbers the configuration's segments use. Analog outputs (BiasOutputController, RemoteSysMgrController,
-- RemoteAnalogOutputsController) and inputs: the output type picks its range; the engine-run-only recognition of
-- the inputs and elements is off for a tie breaker controller. 87N (_87NController): each element's settings follow
-- its mode, the minimum operate current per unit of the CT secondary. The AVR and governor bias screens of firmware
-- before CC 6 (AvrBiasController, GovernorBiasController) share the output settings of the later screens.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('BrkSegNumber', 'BrkSegNumber', 'UINT16', '1', '32', '1', 'Number', ''),
    ('BrkAnalogVolts', 'BrkAnalogVolts', 'Single', '-10', '10', '0.01', 'V', 'Volts'),
    ('BrkAnalogCurrent', 'BrkAnalogCurrent', 'Single', '0', '20', '0.01', 'Number', 'MtaReading'),
    ('BrkParamRange', 'BrkParamRange', 'Single', '-99999', '99999', '0.01', 'Number', 'MtaReading'),
    ('BrkPwm', 'BrkPwm', 'Single', '0', '100', '0.1', '%', '%'),
    ('BrkCoefficient', 'BrkCoefficient', 'Single', '0', '1', '0.01', 'Number', 'MtaReading'),
    ('BrkPfCode', 'BrkPfCode', 'Single', '100', '299', '1', 'Number', ''), -- 100-200 PF 0 to 1, 201-299 PF -0.99 to -0.01 (300 is PF 0 again, a limit that hides the minus sign)
    ('BrkParamList', 'BrkParamList', 'UINT16', '0', '65535', '1', '', '');
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('_87N_Iop_Min_ATTR', '_87N_Iop_Min_1A', 'Single', '1A', '0.02', '0.4', '0.01', 'A', 'A'),
    ('_87N_Iop_Min_ATTR', '_87N_Iop_Min_5A', 'Single', '5A', '0.1', '2', '0.01', 'A', 'A');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('BrkContactTypeList', 0, '', '0', 'Pulse'), ('BrkContactTypeList', 1, '', '1', 'Continuous'),
    ('BrkTieSideList', 0, '', '0', 'None'), ('BrkTieSideList', 1, '', '1', 'Bus 1'), ('BrkTieSideList', 2, '', '2', 'Bus 2'),
    ('BrkPowerSignList', 0, '', '0', 'Bus 1 to Bus 2'), ('BrkPowerSignList', 1, '', '1', 'Bus 2 to Bus 1'),
    ('BrkBusSideList', 0, '', '0', 'Bus 1'), ('BrkBusSideList', 1, '', '1', 'Bus 2'),
    ('BrkAnalogTypeList', 0, '', '0', 'Voltage'), ('BrkAnalogTypeList', 1, '', '1', 'Current'), ('BrkAnalogTypeList', 2, '', '2', 'PWM'),
    ('BrkSysMgrTypeList', 0, '', '0', 'Voltage'), ('BrkSysMgrTypeList', 1, '', '1', 'Current'), ('BrkSysMgrTypeList', 2, '', '2', 'None'),
    ('BrkAnalogModeList', 0, '', '0', 'Voltage'), ('BrkAnalogModeList', 1, '', '1', 'Current'),
    ('BrkBiasParamList', 0, '', '0', 'None'), ('BrkBiasParamList', 1, '', '7', 'Gen VAB'), ('BrkBiasParamList', 2, '', '372', 'AVR Output'),
    ('BrkBiasParamList', 3, '', '373', 'GOV Output'), ('BrkBiasParamList', 4, '', '374', 'LS Output'),
    ('BrkOutputParamList', 0, '', '0', 'None'), ('BrkOutputParamList', 1, '', '1', 'Oil Pressure'), ('BrkOutputParamList', 2, '', '7', 'Gen VAB'),
    ('BrkBaseLoadSourceList', 0, '', '0', 'Fixed'), ('BrkBaseLoadSourceList', 1, '', '1', 'Analog Input');
-- View, ViewNameSuffix, container, control, control type ('' = combo box for a list, else a number box), setting,
-- key, element attribute, list, default (NULL: a setting another screen owns, or no setting), properties.
CREATE TEMP TABLE brk (V TEXT, Sfx TEXT, Grp TEXT, Ctl TEXT, T TEXT, S TEXT, K TEXT, EA TEXT, L TEXT, D TEXT, P TEXT DEFAULT '');
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D) VALUES
    ('MainsBreakerView', '', 'MainsBkr', 'MainsBkrContactType', '', 'MainsBreaker.ContactType', '600880100', 'List', 'BrkContactTypeList', '0'),
    ('MainsBreakerView', '', 'MainsBkr', 'MainsBkrOpenPulseTime', '', 'MainsBreaker.OpenPulseTime', '600880101', 'PulseTime', '', '0.1'),
    ('MainsBreakerView', '', 'MainsBkr', 'MainsBkrClosePulseTime', '', 'MainsBreaker.ClosePulseTime', '600880102', 'PulseTime', '', '0.1'),
    ('MainsBreakerView', '', 'MainsBkr', 'MainsBkrLiveBusCloseEnable', '', 'MainsBreaker.LiveBusCloseEnable', '600880103', 'List', 'OnOffList', '0'),
    ('MainsBreakerView', '', 'Bkr', 'BkrConfig', 'Label', NULL, NULL, NULL, '', NULL),
    ('MainsBreakerView', '', 'Bkr', 'BkrPicture', 'PictureBox', NULL, NULL, NULL, '', NULL),
    ('GroupBreakerView', '', 'GroupBkr', 'GroupBkrContactType', '', 'GroupBreaker.ContactType', '600880200', 'List', 'BrkContactTypeList', '0'),
    ('GroupBreakerView', '', 'GroupBkr', 'GroupBkrOpenPulseTime', '', 'GroupBreaker.OpenPulseTime', '600880201', 'PulseTime', '', '0.1'),
    ('GroupBreakerView', '', 'GroupBkr', 'GroupBkrClosePulseTime', '', 'GroupBreaker.ClosePulseTime', '600880202', 'PulseTime', '', '0.1'),
    ('GroupBreakerView', '', 'Bkr', 'BkrConfig', 'Label', NULL, NULL, NULL, '', NULL),
    ('GroupBreakerView', '', 'Bkr', 'BkrPicture', 'PictureBox', NULL, NULL, NULL, '', NULL),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailStartMode', '', 'MainsFail.StartMode', '600870404', 'List', 'OnOffList', '0'),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailTransferType', 'GroupBox', 'MainsFail.TransferType', '600870401', 'List', 'OnOffList', '0'),
    ('BreakerMgmtView', '', 'MainsFailTransferType', 'MainsFailTransferTypeDisable', 'RadioControl', NULL, NULL, NULL, '', NULL),
    ('BreakerMgmtView', '', 'MainsFailTransferType', 'MainsFailTransferTypeEnable', 'RadioControl', NULL, NULL, NULL, '', NULL),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailParallelTime', '', 'MainsFail.ParallelTime', '600870402', 'Delay', '', '1'),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailPhaseMonitor', '', 'MainsFail.PhaseMonitor', '600870403', 'List', 'OnOffList', '0'),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailMaxTransferTime', '', 'MainsFail.MaxTransferTime', '600870405', 'Delay', '', '10'),
    ('BreakerMgmtView', '', 'MainsFail', 'MainsFailMaxReturnTime', '', 'MainsFail.MaxReturnTime', '600870424', 'Delay', '', '10'),
    ('GroupSegmentView', '', 'Segments', 'GenGroupANumber', '', 'GroupSegment.GenGroupANumber', '600880500', 'BrkSegNumber', '', '1'),
    ('GroupSegmentView', '', 'Segments', 'GroupASegment', '', 'GroupSegment.GroupASegment', '600880501', 'BrkSegNumber', '', '1'),
    ('GroupSegmentView', '', 'Segments', 'GenGroupBNumber', '', 'GroupSegment.GenGroupBNumber', '600880502', 'BrkSegNumber', '', '1'),
    ('GroupSegmentView', '', 'Segments', 'GroupBSegment', '', 'GroupSegment.GroupBSegment', '600880503', 'BrkSegNumber', '', '1'),
    ('GroupSegmentView', '', 'Segments', 'GenGroupCNumber', '', 'GroupSegment.GenGroupCNumber', '600880504', 'BrkSegNumber', '', '1'),
    ('GroupSegmentView', '', 'Segments', 'GroupCSegment', '', 'GroupSegment.GroupCSegment', '600880505', 'BrkSegNumber', '', '1'),
    ('GroupStartView', '', 'GroupStart', 'GroupStartMode', '', 'GroupStart.Mode', '600880600', 'List', 'ModeList', '0'),
    ('GroupStartView', '', 'GroupStart', 'GroupStartDelay', '', 'GroupStart.Delay', '600880601', 'Delay', '', '0'),
    ('RemoteSysMgrView', '', 'Output', 'Type', '', 'RemoteSysMgr.Type', '600880700', 'List', 'BrkSysMgrTypeList', '0'),
    ('RemoteSysMgrView', '', 'Output', 'VoltMin', '', 'RemoteSysMgr.VoltMin', '600880701', 'BrkAnalogVolts', '', '0'),
    ('RemoteSysMgrView', '', 'Output', 'VoltMax', '', 'RemoteSysMgr.VoltMax', '600880702', 'BrkAnalogVolts', '', '10'),
    ('RemoteSysMgrView', '', 'Output', 'CurrMin', '', 'RemoteSysMgr.CurrMin', '600880703', 'BrkAnalogCurrent', '', '4'),
    ('RemoteSysMgrView', '', 'Output', 'CurrMax', '', 'RemoteSysMgr.CurrMax', '600880704', 'BrkAnalogCurrent', '', '20'),
    ('LoadShareOutputView', '', 'LsOutput', 'LsOutputType', '', 'LoadShareOutput.Type', '600912200', 'List', 'BrkAnalogModeList', '0'),
    ('LoadShareOutputView', '', 'LsOutput', 'LsOutputMin', '', 'LoadShareOutput.Min', '600912201', 'BrkAnalogVolts', '', '0'),
    ('LoadShareOutputView', '', 'LsOutput', 'LsOutputMax', '', 'LoadShareOutput.Max', '600912202', 'BrkAnalogVolts', '', '10'),
    ('DiffTransformersView', '', 'Gen', 'GenCT', '', 'GenCT.Primary', '502000002', 'Ratio', '', NULL),
    ('DiffTransformersView', '', 'Gen', '87GCTType', '', 'Diff87G.Connection', '502000314', 'List', 'CtConnectionList', NULL),
    ('DiffTransformersView', '', 'Gen', 'GenTap', '', 'GenCT.Tap', '502000010', 'Tap', '', NULL),
    ('DiffTransformersView', '', 'Gen', 'Diff87GTap', '', 'Diff87G.Tap', '502000310', 'Tap', '', NULL),
    ('DiffTransformersView', '', 'Gen', 'BtnEdit', 'Button', NULL, NULL, NULL, '', NULL),
    ('DiffTransformersView', '', 'Gen', 'BtnCalculate', 'Button', NULL, NULL, NULL, '', NULL);
UPDATE brk SET P = 'Index=0' WHERE Ctl = 'MainsFailTransferTypeDisable';
UPDATE brk SET P = 'Index=1' WHERE Ctl = 'MainsFailTransferTypeEnable';
-- The two tie breakers (ViewNameSuffix 1 and 2).
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D)
    SELECT 'TieBreakerView', n, g, c, t, CASE WHEN s IS NULL THEN NULL ELSE 'TieBreaker' || n || '.' || s END,
           CASE WHEN s IS NULL THEN NULL ELSE CAST(600880300 + 100 * (n - 1) + o AS TEXT) END, ea, l, d
    FROM (SELECT 1 n UNION ALL SELECT 2),
         (SELECT 'TieBkr' g, 'TieBkrContactType' c, '' t, 'ContactType' s, 0 o, 'List' ea, 'BrkContactTypeList' l, '0' d
          UNION ALL SELECT 'TieBkr', 'TieBkrOpenPulseTime', '', 'OpenPulseTime', 1, 'PulseTime', '', '0.1'
          UNION ALL SELECT 'TieBkr', 'TieBkrClosePulseTime', '', 'ClosePulseTime', 2, 'PulseTime', '', '0.1'
          UNION ALL SELECT 'TieBkr', 'TieBkrMainsTieSide', '', 'MainsTieSide', 3, 'List', 'BrkTieSideList', '0'
          UNION ALL SELECT 'TieBkr', 'TieBkrPositivePowerSign', '', 'PositivePowerSign', 4, 'List', 'BrkPowerSignList', '0'
          UNION ALL SELECT 'TieBkr', 'TieBkrSyncAdjustSide', '', 'SyncAdjustSide', 5, 'List', 'BrkBusSideList', '0'
          UNION ALL SELECT 'TieBkr', 'TieBkrPowerMeasurementSide', '', 'PowerMeasurementSide', 6, 'List', 'BrkBusSideList', '0'
          UNION ALL SELECT 'Bkr', 'BkrConfig', 'Label', NULL, 0, NULL, '', NULL
          UNION ALL SELECT 'Bkr', 'BkrPicture', 'PictureBox', NULL, 0, NULL, '', NULL);
-- The AVR and governor bias outputs (ViewNameSuffix AVR and GOV).
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D)
    SELECT 'BiasOutputView', x, 'Output', c, '', x || 'BiasOutput.' || c, CAST(b + o AS TEXT), ea, l, CASE WHEN c = 'Param' THEN p ELSE d END
    FROM (SELECT 'AVR' x, 600912000 b, '372' p UNION ALL SELECT 'GOV', 600912100, '373'),
         (SELECT 'OutputType' c, 0 o, 'List' ea, 'BrkAnalogTypeList' l, '0' d
          UNION ALL SELECT 'Param', 1, 'BrkParamList', 'BrkBiasParamList', '0'
          UNION ALL SELECT 'RangeParamMin', 2, 'BrkParamRange', '', '0' UNION ALL SELECT 'RangeParamMax', 3, 'BrkParamRange', '', '100'
          UNION ALL SELECT 'RangeVoltMin', 4, 'BrkAnalogVolts', '', '-3' UNION ALL SELECT 'RangeVoltMax', 5, 'BrkAnalogVolts', '', '3'
          UNION ALL SELECT 'RangeCurrMin', 6, 'BrkAnalogCurrent', '', '4' UNION ALL SELECT 'RangeCurrMax', 7, 'BrkAnalogCurrent', '', '20'
          UNION ALL SELECT 'RangePWMMin', 8, 'BrkPwm', '', '10' UNION ALL SELECT 'RangePWMMax', 9, 'BrkPwm', '', '90');
-- 87N: one element per phase mode.
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D)
    SELECT '_87NView', '', g, g || c, CASE WHEN c = 'Iop_Minimum' THEN 'NumericTextBoxwAltView' ELSE '' END, '_87N.' || g || c, CAST(b + o AS TEXT), ea, l, CASE WHEN c = 'Mode' THEN m ELSE d END
    FROM (SELECT 'SinglePhase' g, 431000000 b, '0' m UNION ALL SELECT 'ThreePhase', 431000100, '1'),
         (SELECT 'Mode' c, 0 o, 'List' ea, 'ModeList' l, '0' d UNION ALL SELECT 'Source', 1, 'List', 'SourceList', '0'
          UNION ALL SELECT 'Iop_Minimum', 2, '_87N_Iop_Min_ATTR', '', '0.5' UNION ALL SELECT 'Time_Delay', 3, 'Delay', '', '0.1'
          UNION ALL SELECT 'Overcorrection_Coefficient', 4, 'BrkCoefficient', '', '0.2' UNION ALL SELECT 'CT_Flip', 5, 'List', 'OnOffList', '0'
          UNION ALL SELECT 'AlmConfig', 6, 'List', 'AlarmConfigList', '0' UNION ALL SELECT 'TransientDelayTime', 7, 'Delay', '', '0'
          UNION ALL SELECT 'LowLineScale', 8, 'ScaleFactor', '', '1');
-- Engine-run-only recognition of the configurable inputs and elements and of a CEM's inputs; a CEM's output labels
-- (the outputs screen's ViewNameSuffix is the ICEMex.CemModules value: 0 for CEM 1), on the label keys the CEM outputs
-- meter reads (AppCommonKeys.CEM1OutputLabels).
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D)
    WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 24)
    SELECT 'ConfigInputsView', '', 'Inputs', printf('Input%02dEngRunOnly', i), 'CheckBox', printf('ConfigInput%d.EngRunOnly', i), CAST(600881100 + i AS TEXT), 'OnOff', 'OnOffList', '0' FROM n WHERE i <= 16
    UNION ALL SELECT 'ConfigElementsView', '', 'Elements', 'Element' || i || 'EngRunOnly', 'CheckBox', 'ConfigElement' || i || '.EngRunOnly', CAST(600881000 + i AS TEXT), 'OnOff', 'OnOffList', '0' FROM n WHERE i <= 8
    UNION ALL SELECT 'RemoteContactInputsView', '1', 'Inputs', printf('Input%02dEngRunOnly', i), 'CheckBox', printf('CEM1Input%d.EngRunOnly', i), CAST(600742000 + i AS TEXT), 'OnOff', 'OnOffList', '0' FROM n WHERE i <= 10
    UNION ALL SELECT 'RemoteContactOutputsView', '0', 'Outputs', 'Output' || i, 'TextBox', 'CEM1Output' || i || '.Label', CAST(600750009 + i AS TEXT), 'Text', '', 'Output ' || i FROM n;
-- An AEM's first analog input and output (ViewNameSuffix module and point).
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D) VALUES
    ('RemoteAnalogInputsView', '11', 'InputSetup', 'InputSetupMode', '', 'AEM1Input1.Mode', '600682000', 'List', 'BrkAnalogModeList', '0'),
    ('RemoteAnalogInputsView', '11', 'InputSetup', 'InputSetupArmingDelay', '', 'AEM1Input1.ArmingDelay', '600682001', 'ArmingDelay', '', '0'),
    ('RemoteAnalogInputsView', '11', 'InputRange', 'InputRangeVoltMin', '', 'AEM1Input1.VoltMin', '600682002', 'BrkAnalogVolts', '', '0'),
    ('RemoteAnalogInputsView', '11', 'InputRange', 'InputRangeVoltMax', '', 'AEM1Input1.VoltMax', '600682003', 'BrkAnalogVolts', '', '10'),
    ('RemoteAnalogInputsView', '11', 'InputRange', 'InputRangeCurrMin', '', 'AEM1Input1.CurrMin', '600682004', 'BrkAnalogCurrent', '', '4'),
    ('RemoteAnalogInputsView', '11', 'InputRange', 'InputRangeCurrMax', '', 'AEM1Input1.CurrMax', '600682005', 'BrkAnalogCurrent', '', '20'),
    ('RemoteAnalogOutputsView', '11', 'OutputSetup', 'OutputSetupMode', '', 'AEM1Output1.Mode', '600683000', 'List', 'BrkAnalogModeList', '0'),
    ('RemoteAnalogOutputsView', '11', 'OutputSetup', 'OutputSetupParameter', '', 'AEM1Output1.Parameter', '600683001', 'List', 'BrkOutputParamList', '7'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeParamMin', '', 'AEM1Output1.ParamMin', '600683002', 'BrkParamRange', '', '0'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeParamMax', '', 'AEM1Output1.ParamMax', '600683003', 'BrkParamRange', '', '600'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeVoltMin', '', 'AEM1Output1.VoltMin', '600683004', 'BrkAnalogVolts', '', '0'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeVoltMax', '', 'AEM1Output1.VoltMax', '600683005', 'BrkAnalogVolts', '', '10'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeCurrMin', '', 'AEM1Output1.CurrMin', '600683006', 'BrkAnalogCurrent', '', '4'),
    ('RemoteAnalogOutputsView', '11', 'OutputRange', 'OutputRangeCurrMax', '', 'AEM1Output1.CurrMax', '600683007', 'BrkAnalogCurrent', '', '20');
-- The bias screens of firmware before CC 6: the output settings are those of the AVR and governor output screens.
INSERT INTO brk (V, Sfx, Grp, Ctl, T, S, K, EA, L, D) VALUES
    ('AvrBiasView', '', 'Panel', 'PanelOutputType', '', 'AvrOutput.OutputType', '600910044', 'List', 'BiasOutputTypeList', NULL),
    ('AvrBiasView', '', 'Panel', 'PanelContactType', '', 'AvrOutput.ContactType', '600910200', 'List', 'BiasContactTypeList', NULL),
    ('AvrBiasView', '', 'Panel', 'PanelPulseInterval', '', 'AvrOutput.PulseInterval', '600910201', 'BiasPulseTime', '', NULL),
    ('AvrBiasView', '', 'Panel', 'PanelPulseWidth', '', 'AvrOutput.PulseWidth', '600910202', 'BiasPulseTime', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelTrimEnable', '', 'VoltBias.TrimEnable', '600911000', 'List', 'OnOffList', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelTrimSPSource', '', 'VoltBias.TrimSPSource', '600911001', 'List', 'TrimSourceList', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelTrimBiasSource', '', 'VoltBias.TrimBiasSource', '600911002', 'List', 'TrimSourceList', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelVoltTrimDeadband', '', 'VoltBias.TrimDeadband', '600911003', 'BiasPercent', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelTrimBiasPercent', '', 'VoltBias.TrimBiasPercent', '600911004', 'BiasPercent', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelKi', '', 'VoltBias.Ki', '600911020', 'BiasGain', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelKd', '', 'VoltBias.Kd', '600911021', 'BiasGain', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelTd', '', 'VoltBias.Td', '600911022', 'BiasGain', '', NULL),
    ('AvrBiasView', '', 'VoltagePanel', 'VoltagePanelLoopGain', '', 'VoltBias.LoopGain', '600911023', 'BiasGain', '', NULL),
    ('AvrBiasView', '', 'VoltageTrimSP', 'VoltageTrimSPTrimVoltage', '', 'VoltBias.TrimVoltage', '600911010', 'VoltPickup', '', NULL),
    ('AvrBiasView', '', 'VoltageTrimSP', 'VoltageTrimSPAltVoltage1', '', 'VoltBias.PP1Setpoint', '600911031', 'VoltPickup', '', NULL),
    ('AvrBiasView', '', 'VoltageTrimSP', 'VoltageTrimSPAltVoltage2', '', 'VoltBias.PP2Setpoint', '600911032', 'VoltPickup', '', NULL),
    ('AvrBiasView', '', 'VoltageTrimSP', 'VoltageTrimSPAltVoltage3', '', 'VoltBias.PP3Setpoint', '600911033', 'VoltPickup', '', NULL),
    ('AvrBiasView', '', 'VoltageTrimSP', 'VoltageTrimSPAltVoltage4', '', 'VoltBias.PP4Setpoint', '600911034', 'VoltPickup', '', NULL),
    ('AvrBiasView', '', 'kVar', 'kVarKi', '', 'AvrBias.kVarKi', '600913000', 'BiasGain', '', '1'),
    ('AvrBiasView', '', 'kVar', 'kVarKd', '', 'AvrBias.kVarKd', '600913001', 'BiasGain', '', '0'),
    ('AvrBiasView', '', 'kVar', 'kVarTd', '', 'AvrBias.kVarTd', '600913002', 'BiasGain', '', '0'),
    ('AvrBiasView', '', 'kVar', 'kVarKg', '', 'AvrBias.kVarKg', '600913003', 'BiasGain', '', '1'),
    ('AvrBiasView', '', 'kVar', 'KvarParToMainsGain', '', 'AvrBias.KvarParToMainsGain', '600913004', 'BiasGain', '', '1'),
    ('AvrBiasView', '', 'pf', 'pfSetpoint', '', 'AvrBias.PfSetpoint', '600913010', 'BrkPfCode', '', '200'),
    ('AvrBiasView', '', 'pf', 'pfAnalogMax', '', 'AvrBias.PfAnalogMax', '600913011', 'BrkPfCode', '', '200'),
    ('AvrBiasView', '', 'pf', 'pfAnalogMin', '', 'AvrBias.PfAnalogMin', '600913012', 'BrkPfCode', '', '180'),
    ('GovBiasView', '', 'Panel', 'PanelOutputType', '', 'GovOutput.OutputType', '600910045', 'List', 'BiasOutputTypeList', NULL),
    ('GovBiasView', '', 'Panel', 'PanelContactType', '', 'GovOutput.ContactType', '600910210', 'List', 'BiasContactTypeList', NULL),
    ('GovBiasView', '', 'Panel', 'PanelPulseInterval', '', 'GovOutput.PulseInterval', '600910211', 'BiasPulseTime', '', NULL),
    ('GovBiasView', '', 'Panel', 'PanelPulseWidth', '', 'GovOutput.PulseWidth', '600910212', 'BiasPulseTime', '', NULL),
    ('GovBiasView', '', 'Loop', 'LoopSpeedTrim', '', 'GovBias.SpeedTrim', '600914000', 'List', 'OnOffList', '0'),
    ('GovBiasView', '', 'Loop', 'LoopKi', '', 'GovBias.Ki', '600914001', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'Loop', 'LoopKd', '', 'GovBias.Kd', '600914002', 'BiasGain', '', '0'),
    ('GovBiasView', '', 'Loop', 'LoopTd', '', 'GovBias.Td', '600914003', 'BiasGain', '', '0'),
    ('GovBiasView', '', 'Loop', 'LoopLoopGain', '', 'GovBias.LoopGain', '600914004', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'Loop', 'LoopSpeedTrimSetPt', '', 'GovBias.SpeedTrimSetPt', '600914005', 'Rpm', '', '1800'),
    ('GovBiasView', '', 'Loop', 'LoopSpeedTrimDeadband', '', 'GovBias.SpeedTrimDeadband', '600914006', 'BiasPercent', '', '1'),
    ('GovBiasView', '', 'Loop', 'LoopRemoteSpeedBias', '', 'GovBias.RemoteSpeedBias', '600914007', 'List', 'OnOffList', '0'),
    ('GovBiasView', '', 'Loop', 'LoopRemoteSpdBiasPercent', '', 'GovBias.RemoteSpdBiasPercent', '600914008', 'BiasPercent', '', '5'),
    ('GovBiasView', '', 'kWGains', 'kWGainsKi', '', 'GovBias.kWKi', '600914010', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'kWGains', 'kWGainsKd', '', 'GovBias.kWKd', '600914011', 'BiasGain', '', '0'),
    ('GovBiasView', '', 'kWGains', 'kWGainsTd', '', 'GovBias.kWTd', '600914012', 'BiasGain', '', '0'),
    ('GovBiasView', '', 'kWGains', 'kWGainsLoopGain', '', 'GovBias.kWLoopGain', '600914013', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'kWGains', 'kWGainsKwParToMainsGain', '', 'GovBias.KwParToMainsGain', '600914014', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'kWGains', 'kWGainsSyncGain', '', 'GovBias.SyncGain', '600914015', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'LoadAnticipate', 'LoadAnticipateEnable', 'CheckBox', 'GovBias.LoadAnticipateEnable', '600914020', 'OnOff', 'OnOffList', '0'),
    ('GovBiasView', '', 'LoadAnticipate', 'LoadAnticipatePanel', 'Panel', NULL, NULL, NULL, '', NULL),
    ('GovBiasView', '', 'LoadAnticipatePanel', 'LoadAnticipateGain', '', 'GovBias.LoadAnticipateGain', '600914021', 'BiasGain', '', '1'),
    ('GovBiasView', '', 'kWIsland', 'kWIslandBaseLoadSource', '', 'GovBias.IslandBaseLoadSource', '600914030', 'List', 'BrkBaseLoadSourceList', '0'),
    ('GovBiasView', '', 'kWIsland', 'kWIslandBaseLoadLevel', '', 'GovBias.IslandBaseLoadLevel', '600914031', 'BiasPercent', '', '50'),
    ('GovBiasView', '', 'kWIsland', 'kWIslandBaseLoadAnalogMax', '', 'GovBias.IslandBaseLoadAnalogMax', '600914032', 'BiasPercent', '', '100'),
    ('GovBiasView', '', 'kWIsland', 'kWIslandBaseLoadAnalogMin', '', 'GovBias.IslandBaseLoadAnalogMin', '600914033', 'BiasPercent', '', '0'),
    ('GovBiasView', '', 'kWMainsParallel', 'kWMainsParallelBaseLoadLevelSource', '', 'GovBias.MainsBaseLoadSource', '600914040', 'List', 'BrkBaseLoadSourceList', '0'),
    ('GovBiasView', '', 'kWMainsParallel', 'kwMainsBaseLoadLevel', '', 'GovBias.MainsBaseLoadLevel', '600914041', 'BiasPercent', '', '50'),
    ('GovBiasView', '', 'kWMainsParallel', 'kwMainsBaseLoadAnalogMax', '', 'GovBias.MainsBaseLoadAnalogMax', '600914042', 'BiasPercent', '', '100'),
    ('GovBiasView', '', 'kWMainsParallel', 'kwMainsBaseLoadAnalogMin', '', 'GovBias.MainsBaseLoadAnalogMin', '600914043', 'BiasPercent', '', '0');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(V || '_______________', 1, 15) || Sfx || ':' || Ctl, 2, S, K, EA, S, 1, 6, L, 1 FROM brk WHERE S IS NOT NULL;
INSERT INTO DefaultSettings (SettingName, Data) SELECT S, D FROM brk WHERE S IS NOT NULL AND D IS NOT NULL;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT V, '', 2, 1, 1 FROM brk;
-- A container before its controls (a container that is itself a control of another container is made there).
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT V, Grp, 'GroupBox', MIN(rowid) * 2, Grp, -1, 'M', '' FROM brk b
        WHERE NOT EXISTS (SELECT 1 FROM brk c WHERE c.V = b.V AND c.Ctl = b.Grp) GROUP BY V, Grp
    UNION ALL SELECT V, Grp || '.' || Ctl, CASE WHEN T <> '' THEN T WHEN L <> '' THEN 'ComboBox' ELSE 'NumericTextBox' END,
        MIN(rowid) * 2 + 1, CASE WHEN T IN ('Label', 'PictureBox') THEN '' ELSE Ctl END, -1, 'M', P FROM brk GROUP BY V, Grp, Ctl;
DROP TABLE brk;
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('2.20', 'Neutral Differential (87N)', '_87NView', '', '_87NController'),
    ('2.21', 'Differential Transformers', 'DiffTransformersView', '', 'DifferentialTransformersController'),
    ('3.20', 'Mains Breaker', 'MainsBreakerView', '', 'MainsBreakerHardwareController'),
    ('3.21', 'Group Breaker', 'GroupBreakerView', '', 'GroupBreakerHardwareController'),
    ('3.22', 'Tie Breaker 1', 'TieBreakerView', '1', 'TieBreakerHardwareController'),
    ('3.23', 'Tie Breaker 2', 'TieBreakerView', '2', 'TieBreakerHardwareController'),
    ('3.24', 'Mains Fail Transfer', 'BreakerMgmtView', '', 'BreakerHardwareController'),
    ('3.25', 'Group Segments', 'GroupSegmentView', '', 'GroupSegmentController'),
    ('3.26', 'Group Start', 'GroupStartView', '', 'GroupStartController'),
    ('3.27', 'Remote System Manager Output', 'RemoteSysMgrView', '', 'RemoteSysMgrController'),
    ('3.28', 'Load Share Output', 'LoadShareOutputView', '', 'LoadShareOutputController'),
    ('3.29', 'AVR Bias Output', 'BiasOutputView', 'AVR', 'BiasOutputController'),
    ('3.30', 'Governor Bias Output', 'BiasOutputView', 'GOV', 'BiasOutputController'),
    ('3.31', 'AVR Bias', 'AvrBiasView', '', 'AvrBiasController'),
    ('3.32', 'Governor Bias', 'GovBiasView', '', 'GovernorBiasController'),
    ('6.10', 'Configurable Inputs', 'ConfigInputsView', '', 'ConfigurableInputsController'),
    ('6.11', 'Configurable Elements', 'ConfigElementsView', '', 'ConfigurableElementsController'),
    ('6.12', 'Remote Analog Input 1', 'RemoteAnalogInputsView', '11', 'RemoteAnalogInputsController'),
    ('6.13', 'Remote Analog Output 1', 'RemoteAnalogOutputsView', '11', 'RemoteAnalogOutputsController'),
    ('6.14', 'Remote Contact Inputs 1', 'RemoteContactInputsView', '1', 'RemoteContactInputsController'),
    ('6.15', 'Remote Contact Outputs 1', 'RemoteContactOutputsView', '0', 'RemoteContactOutputsController');

-- ===================================================================================================
-- Metering screens, part B (helper mtb; metering tree 6 and 9). System status reports (designer views
-- MeterSystemStatusView / MeterSystemBusStatusView, MeterSystemStatusController by suffix GEN, BKR, SEG, LGC): each
-- report is one text key the device answers with CSV rows, the first row the column names
-- (AppCommonKeys.ReadGeneratorTable ...). The breaker and bus status meters are generated views of LEDs on their
-- binary points (AllBinaryPoints 1200-1499 here).
-- ===================================================================================================
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('StatusReport.Generator', 0, 'StatusReport.Generator', '1913100', 'Text', 'Generator Status Report', 1, 0, '', 0),
    ('StatusReport.Breaker', 0, 'StatusReport.Breaker', '1913101', 'Text', 'Breaker Status Report', 1, 0, '', 0),
    ('StatusReport.Bus', 0, 'StatusReport.Bus', '1913102', 'Text', 'Bus Status Report', 1, 0, '', 0),
    ('StatusReport.BroadcastLogic', 0, 'StatusReport.BroadcastLogic', '1913104', 'Text', 'Broadcast Logic Report', 1, 0, '', 0),
    ('SystemGroupBusPF_LAGGING', 5, 'SystemGroupBusPF_LAGGING', '1913110', 'OnOff', 'Group Bus PF Lagging', 1, 0, '', 0),
    ('SystemMainsBusPF_LAGGING', 5, 'SystemMainsBusPF_LAGGING', '1913111', 'OnOff', 'Mains Bus PF Lagging', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('SystemGroupBusPF_LAGGING', '0'), ('SystemMainsBusPF_LAGGING', '0');
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1200, 'SEQSTARTSTOP_GENBREAKERCLOSEDINSYSTEM', 'Any Generator Breaker Closed', 'System'),
    (1201, 'SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERSTATUS', 'Group Breaker Closed', 'System'),
    (1202, 'SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKEROKTOCLOSE', 'Group Breaker OK to Close', 'System'),
    (1203, 'SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERFAILTOCLOSE', 'Group Breaker Fail to Close', 'System'),
    (1204, 'SYSTEMBREAKERPOINTS_SYSTEMGROUPBREAKERFAILTOOPEN', 'Group Breaker Fail to Open', 'System'),
    (1205, 'SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERSTATUS', 'Mains Breaker Closed', 'System'),
    (1206, 'SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKEROKTOCLOSE', 'Mains Breaker OK to Close', 'System'),
    (1207, 'SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERFAILTOCLOSE', 'Mains Breaker Fail to Close', 'System'),
    (1208, 'SYSTEMBREAKERPOINTS_SYSTEMMAINSBREAKERFAILTOOPEN', 'Mains Breaker Fail to Open', 'System');
WITH b(Bus, Base) AS (VALUES ('GROUP', 1210), ('LOAD', 1220), ('MAINS', 1230)),
     s(Field, Offset, Description) AS (VALUES ('DEAD', 0, 'Dead'), ('FAILED', 1, 'Failed'), ('STABLE', 2, 'Stable'),
        ('FORWARDROTATION', 3, 'Forward Rotation'), ('REVERSEROTATION', 4, 'Reverse Rotation'), ('PFLAGGING', 5, 'PF Lagging'))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT Base + Offset, 'SYSTEMBREAKERPOINTS_SYSTEM' || Bus || 'BUS' || Field, Description, 'System' FROM b, s
    WHERE Field <> 'PFLAGGING' OR Bus <> 'LOAD';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterSystemBreakers', '', 3, 1, 1), ('MeterSystemGroupBus', '', 1, 1, 1), ('MeterSystemLoadBus', '', 1, 1, 1),
    ('MeterSystemMainsBus', '', 1, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSystemBreakers', 'Group', 'GroupBox', 0, 'Group Breaker', -1, 'M'),
    ('MeterSystemBreakers', 'Group.AnyGBClosed', 'LED', 1, 'Any Generator Breaker Closed', -1, 'M'),
    ('MeterSystemBreakers', 'Group.GroupClosed', 'LED', 2, 'Closed', -1, 'M'),
    ('MeterSystemBreakers', 'Group.GroupOKtoClose', 'LED', 3, 'OK to Close', -1, 'M'),
    ('MeterSystemBreakers', 'Group.GroupFailtoClose', 'LED', 4, 'Fail to Close', -1, 'M'),
    ('MeterSystemBreakers', 'Group.GroupFailtoOpen', 'LED', 5, 'Fail to Open', -1, 'M'),
    ('MeterSystemBreakers', 'Mains', 'GroupBox', 10, 'Mains Breaker', -1, 'M'),
    ('MeterSystemBreakers', 'Mains.MainsClosed', 'LED', 11, 'Closed', -1, 'M'),
    ('MeterSystemBreakers', 'Mains.MainsOKtoClose', 'LED', 12, 'OK to Close', -1, 'M'),
    ('MeterSystemBreakers', 'Mains.MainsFailtoClose', 'LED', 13, 'Fail to Close', -1, 'M'),
    ('MeterSystemBreakers', 'Mains.MainsFailtoOpen', 'LED', 14, 'Fail to Open', -1, 'M'),
    ('MeterSystemBreakers', 'Config', 'GroupBox', 20, 'System Breaker Configuration', -1, 'M'),
    ('MeterSystemBreakers', 'Config.BkrConfig', 'DataLabel', 21, '', -1, 'M'),
    ('MeterSystemBreakers', 'Config.BkrPicture', 'PictureBox', 22, '', -1, 'M');
WITH v(ViewName, Title) AS (VALUES ('MeterSystemGroupBus', 'Group Bus'), ('MeterSystemLoadBus', 'Load Bus'), ('MeterSystemMainsBus', 'Mains Bus')),
     l(Ctl, Ord, Text) AS (VALUES ('StatusDead', 1, 'Dead'), ('StatusFailed', 2, 'Failed'), ('StatusStable', 3, 'Stable'),
        ('StatusForwardRotation', 4, 'Forward Rotation'), ('StatusReverseRotation', 5, 'Reverse Rotation'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT ViewName, 'Status', 'GroupBox', 0, Title || ' Status', -1, 'M' FROM v
    UNION ALL SELECT ViewName, 'Status.' || Ctl, 'LED', Ord, Text, -1, 'M' FROM v, l;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('6', 'System Status', '', '', ''),
    ('6.1', 'Generator Status', 'MeterSystemStatusView', 'GEN', 'MeterSystemStatusController'),
    ('6.2', 'Breaker Status', 'MeterSystemStatusView', 'BKR', 'MeterSystemStatusController'),
    ('6.3', 'Bus Status', 'MeterSystemBusStatusView', 'SEG', 'MeterSystemStatusController'),
    ('6.4', 'Broadcast Logic Status', 'MeterSystemStatusView', 'LGC', 'MeterSystemStatusController'),
    ('6.5', 'System Breakers', 'MeterSystemBreakers', '', 'MeterSystemBreakerStatusController'),
    ('6.6', 'Group Bus', 'MeterSystemGroupBus', '', 'MeterSystemGroupBusStatusController'),
    ('6.7', 'Load Bus', 'MeterSystemLoadBus', '', 'MeterSystemLoadBusStatusController'),
    ('6.8', 'Mains Bus', 'MeterSystemMainsBus', '', 'MeterSystemMainsBusStatusController');

-- ===================================================================================================
-- VRM meters (metering tree 7): the VRM control panel (designer ControlViewVRM, ControlViewVRMController: its
-- LEDs on the VRM controller's binary points, BPI 600-615, bits of the live AllBitsBitmap), VRM diagnostics and
-- RTD values (generated; Calibrate opens the VRM temperature calibration, MeterVrmCalController) and the VRM
-- RTD input status (each input's out-of-range bits, BPI 620-643, and its protection's four thresholds
-- of trip, alarm and pre-alarm bits four apart, BPI 650-777).
-- ===================================================================================================
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 600 + i, 'VRMCONTROLLERSETTINGS_' || n, replace(n, '_', ' '), 'VRM' FROM (
        SELECT 0 i, 'AVR_ACTIVE' n UNION ALL SELECT 1, 'FCR_ACTIVE' UNION ALL SELECT 2, 'REGULATOR_STARTED'
        UNION ALL SELECT 3, 'PREPOSITION_1_ACTIVE' UNION ALL SELECT 4, 'PREPOSITION_2_ACTIVE' UNION ALL SELECT 5, 'PREPOSITION_3_ACTIVE'
        UNION ALL SELECT 6, 'PREPOSITION_4_ACTIVE' UNION ALL SELECT 7, 'PREPOSITION_5_ACTIVE' UNION ALL SELECT 8, 'SETPOINT_LOWER_LIMIT'
        UNION ALL SELECT 9, 'SETPOINT_UPPER_LIMIT' UNION ALL SELECT 10, 'NULLBALANCE' UNION ALL SELECT 11, 'OEL_ACTIVE'
        UNION ALL SELECT 12, 'UEL_ACTIVE' UNION ALL SELECT 13, 'UNDERFREQUENCY_ACTIVE' UNION ALL SELECT 14, 'SOFT_START_ACTIVE'
        UNION ALL SELECT 15, 'STOP_REGULATOR');
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
     f(Base, Step, Ofs, Fmt) AS (VALUES (620, 3, 0, 'VRM1_RTD_INPUT_%d_OUT_OF_RANGE'), (620, 3, 1, 'VRM1_RTD_INPUT_%d_OUT_OF_RANGE_ALARM'),
        (620, 3, 2, 'VRM1_RTD_INPUT_%d_OUT_OF_RANGE_PREALARM'), (650, 16, 0, 'VRM1_RTDPROTECTION%d_THRESH1_TRIP'),
        (650, 16, 1, 'VRM1_RTDPROTECTION%d_THRESH1_ALARM'), (650, 16, 2, 'VRM1_RTDPROTECTION%d_THRESH1_PREALARM'))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT Base + Step * (i - 1) + Ofs, printf(Fmt, i), replace(printf(Fmt, i), '_', ' '), 'VRM' FROM n, f;
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('VrmReading', 'R7', '-1000000000', 1, '1000000000', 1, 0, 'R7', 'R7', 'Number');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('VrmReading', 'VrmReading', 'Single', '', '', '', 'Number', 'VrmReading');
CREATE TEMP TABLE vrm_m (View TEXT, Grp TEXT, Ctl TEXT, CtlType TEXT, Txt TEXT, Setting TEXT, Key TEXT);
INSERT INTO vrm_m VALUES
    ('MeterVrmDiagnostics', 'VrmDiagnostics', 'FieldVoltage', 'MeterValue', 'Field Voltage', 'VrmMetering.FieldVoltage', '604760000'),
    ('MeterVrmDiagnostics', 'VrmDiagnostics', 'FieldCurrent', 'MeterValue', 'Field Current', 'VrmMetering.FieldCurrent', '604760001'),
    ('MeterVrmDiagnostics', 'VrmDiagnostics', 'ExciterRipple', 'MeterValue', 'Exciter Diode Ripple', 'VrmMetering.ExciterRipple', '604760002'),
    ('MeterVrmRtdValues', 'Calibration', 'Calibrate', 'Button', 'Calibrate', '', '');
INSERT INTO vrm_m SELECT 'MeterVrmRtdValues', 'RTD', 'RTDInput' || n, 'MeterValue', 'RTD ' || n, 'VrmMetering.RTDInput' || n, CAST(600830307 + n AS TEXT)
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8);
INSERT INTO vrm_m SELECT 'MeterVrmRtdValues', 'RTDRaw', 'RTDRawInput' || n, 'MeterValue', 'RTD ' || n, 'VrmMetering.RTDRawInput' || n, CAST(600830315 + n AS TEXT)
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6 UNION ALL SELECT 7 UNION ALL SELECT 8);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, 5, Setting, Key, 'VrmReading', Txt, 1, 0, '', 0 FROM vrm_m WHERE Setting <> '';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT Setting, '0' FROM vrm_m WHERE Setting <> '';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM vrm_m;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT View, Grp, 'GroupBox', MIN(rowid) * 2, Grp, -1, 'M' FROM vrm_m GROUP BY View, Grp
    UNION ALL SELECT View, Grp || '.' || Ctl, CtlType, rowid * 2 + 1, Txt, -1, 'M' FROM vrm_m;
DROP TABLE vrm_m;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7', 'Voltage Regulation', '', ''),
    ('7.1', 'VRM Control Panel', 'ControlViewVRM', 'ControlViewVRMController'),
    ('7.2', 'VRM Diagnostics', 'MeterVrmDiagnostics', 'MeterVrmDiagnosticsController'),
    ('7.3', 'VRM RTD Values', 'MeterVrmRtdValues', 'MeterVrmRtdValuesController');
-- (mta) Status and log meters: alarms (designer MeterAlarmsView; the last soft alarm as a binary point index), device
-- info (generated MeterDeviceInfo: style, device, station and user IDs, versions), run statistics (designer
-- MeterRunStatistics; the session the device shows is picked relative to its current one), data log (BaslerIXSATROScreenLibrary
-- MeterDataLogView; AppCommonKeys.DataLogEnable is the data log screen's enable) and the differential check record
-- (BaslerIXSATROScreenLibrary MeterDiffReportView; built only once the device marks its report valid).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterAlarmsView:uiSoftAlarmReason', 5, 'Alarms.LastSoftAlarm', '408700950', 'MtaWhole', 'Last Soft Alarm', 1, 0, '', 0),
    ('UserProgrammableLabels.StationNameLabel', 2, 'UserProgrammableLabels.StationNameLabel', '600390001', 'Text', 'Station ID', 1, 6, '', 1),
    ('UserProgrammableLabels.UserID', 2, 'UserProgrammableLabels.UserID', '600390002', 'Text', 'User ID', 1, 6, '', 1),
    ('MeterDeviceInfo:DeviceInfo_AppVersion', 2, 'AppVersionInfo', '600000000', 'MtaText', 'Application Version', 1, 0, '', 0),
    ('MeterDeviceInfo:DeviceInfo_BootCodeVersion', 2, 'BootVersionInfo', '600000001', 'MtaText', 'Boot Code Version', 1, 0, '', 0),
    ('MeterRunStatist:uiNumStarts', 5, 'RunStats.NumberOfStarts', '600900008', 'MtaWhole', 'Number of Starts', 1, 6, '', 0),
    ('MeterRunStatist:uiTimeToMaint', 5, 'RunStats.HrsTilMaintenance', '600900005', 'MtaWhole', 'Hours Until Maintenance', 1, 6, '', 0),
    ('MeterRunStatist:uiCumKwHrs', 5, 'RunStats.TotalKwh', '404101003', 'MtaWhole', 'Total kWh', 1, 6, '', 0),
    ('RunStats.LoggedStarts', 5, 'RunStats.LoggedStarts', '600900013', 'RunCount', 'Logged Starts', 1, 0, '', 0),
    ('RunStats.SelectedSession', 5, 'RunStats.SelectedSession', '600900014', 'RunCount', 'Selected Session', 1, 6, '', 0),
    ('RunStats.CurrentSession', 5, 'RunStats.CurrentSession', '600900036', 'RunCount', 'Current Session', 1, 0, '', 0),
    ('MeterDataLogVie:DataLogEnable', 2, 'DataLogSettings.logselectEnable', '401600000', 'List', 'Data Log Enable', 1, 6, 'OnOffList', 0),
    ('DataLog.ReportId', 0, 'DataLog.ReportId', '401800000', 'Count', 'Data Log Record Selection', 1, 1, '', 0),
    ('DataLog.ResetLogs', 0, 'DataLog.ResetLogs', '401800001', 'Command', 'Reset Total Data Log Records', 1, 6, '', 0),
    ('DataLog.ManualStart', 0, 'DataLog.ManualStart', '401800002', 'Command', 'Trigger Data Log Record', 1, 6, '', 0),
    ('DataLog.ManualStop', 0, 'DataLog.ManualStop', '401800003', 'Command', 'Stop Data Logging', 1, 6, '', 0),
    ('DataLog.NewLogCounter', 0, 'DataLog.NewLogCounter', '401800004', 'Count', 'New Data Log Records', 1, 6, '', 0),
    ('DataLog.RecordSummary', 0, 'DataLog.RecordSummary', '401800005', 'File', 'Data Log Summary Report', 1, 0, '', 0),
    ('DataLog.LogSummary', 0, 'DataLog.LogSummary', '401800006', 'File', 'Data Log Record Summary', 1, 0, '', 0),
    ('DataLog.ComtradeFormat', 0, 'DataLog.ComtradeFormat', '401800007', 'Command', 'Data Log COMTRADE Format', 1, 1, '', 0),
    ('DataLog.ComtradeConfig', 0, 'DataLog.ComtradeConfig', '401800008', 'File', 'Data Log COMTRADE Configuration', 1, 0, '', 0),
    ('DataLog.ComtradeData', 0, 'DataLog.ComtradeData', '401800009', 'File', 'Data Log COMTRADE Data', 1, 0, '', 0),
    ('DataLog.AsciiRecord', 0, 'DataLog.AsciiRecord', '401800010', 'File', 'Data Log ASCII Record', 1, 0, '', 0),
    ('DiffReport.Trigger', 0, 'DiffReport.Trigger', '600158000', 'Command', 'Trigger Differential Report', 1, 6, '', 0),
    ('DiffReport.Valid', 5, 'DiffReport.Valid', '600158001', 'OnOff', 'Differential Report Valid', 1, 0, '', 0),
    ('DiffReport.TimeStamp', 5, 'DiffReport.TimeStamp', '600158002', 'Text', 'Differential Report Time', 1, 0, '', 0),
    ('DiffReport.SettingsGroup', 5, 'DiffReport.SettingsGroup', '600158003', 'Count', 'Differential Report Settings Group', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('UserProgrammableLabels.StationNameLabel', 'STATION'),
    ('UserProgrammableLabels.UserID', 'USER');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('Alarms.LastSoftAlarm', '0'),
    ('UserProgrammableLabels.StationNameLabel', ''), ('UserProgrammableLabels.UserID', ''), ('DeviceName', ''),
    ('AppVersionInfo', ''), ('BootVersionInfo', ''),
    ('RunStats.LoggedStarts', '0'), ('RunStats.SelectedSession', '0'), ('RunStats.CurrentSession', '0'),
    ('RunStats.CommissionDay', '1'), ('RunStats.CommissionMonth', '1'), ('RunStats.CommissionYear', '2020'),
    ('DiffReport.Valid', '0'), ('DiffReport.TimeStamp', ''), ('DiffReport.SettingsGroup', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDeviceInfo', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDeviceInfo', 'DeviceInfo', 'GroupBox', 0, 'Device Information', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceInfo_StyleNumber', 'MeterValue', 1, 'Style Number', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceInfo_AppVersion', 'MeterValue', 2, 'Application Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceInfo.DeviceInfo_BootCodeVersion', 'MeterValue', 3, 'Boot Code Version', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceID', 'GroupBox', 10, 'Device Identification', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceID.DeviceID_DeviceID', 'Label', 11, 'Device ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceID.DeviceID_StationID', 'Label', 12, 'Station ID', -1, 'M'),
    ('MeterDeviceInfo', 'DeviceID.DeviceID_UserID', 'Label', 13, 'User ID', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('8.2', 'Alarms', 'MeterAlarmsView', '', 'MeterAlarmsController'),
    ('8.3', 'Device Information', 'MeterDeviceInfo', '', 'MeterDeviceInfoController'),
    ('8.4', 'Run Statistics', 'MeterRunStatistics', '', 'MeterRunStatisticsController'),
    ('8.5', 'Data Log Records', 'MeterDataLogView', '', 'MeterDataLogController'),
    ('8.6', 'Differential Check Record', 'MeterDiffReportView', '', 'MeterDiffReportController');
-- vrm: the VRM RTD meters read the input labels from the live collection too.
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, Data FROM DefaultSettings WHERE SettingName LIKE 'VRM1.RTDLabel%';
-- mtb: AppMeterController.UpdateBreakerConfig reads the live 600990036 (the file and device sets are one collection here).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('SystemSettings.BreakerDependentAppOption', '0');
-- vrm: VRM RTD input status (generated MeterVrmRTDInputs, MeterVrmRTDInputsController): one group per input, titled
-- by its label, holding its status, alarm and pre-alarm LEDs (out of range, thresholds 1-4).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterVrmRTDInputs', '', 4, 2, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
     k(Kind, KOrd) AS (VALUES ('Status', 0), ('Alarm', 1), ('PreAlarm', 2)),
     l(Led, LOrd, Txt) AS (VALUES ('OutOfRange', 0, 'Out of Range'), ('Threshold1', 1, 'T1'), ('Threshold2', 2, 'T2'),
        ('Threshold3', 3, 'T3'), ('Threshold4', 4, 'T4'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterVrmRTDInputs', 'Input' || i, 'GroupBox', 100 * i, 'RTD ' || i, -1, 'M' FROM n
    UNION ALL SELECT 'MeterVrmRTDInputs', 'Input' || i || '.Input' || i || Kind || Led, 'LED', 100 * i + 10 * KOrd + LOrd + 1,
        CASE WHEN LOrd = 0 THEN Kind ELSE Txt END, -1, 'S' FROM n, k, l;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7.4', 'VRM RTD Inputs Status', 'MeterVrmRTDInputs', 'MeterVrmRTDInputsController');
-- mtb: contact inputs and outputs (generated MeterInputs / MeterOutputs, MeterInputsController / MeterOutputsController:
-- each input's status, alarm and pre-alarm LEDs and each output's LED on AppCommonBinaryPoints' bits, described by the
-- file's labels), configurable elements (MeterConfigElements), configurable protection (MeterConfigProtection: a group
-- per element titled by its live label, its threshold LEDs at THRESH1 + 4(n - 1); elements 3 to 32 show their title
-- only), analog inputs (MeterAnalogInputs: inputs 3 and 4 disabled for resistive senders). Labels are device
-- settings, live copies in DefaultRTSettings (the Active/Revisions collections are the live one).
WITH n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 16),
     f(Field, Offset, Description) AS (VALUES ('STATE', 0, 'Status'), ('ALARM', 16, 'Alarm'), ('PREALARM', 32, 'Pre-Alarm'))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 1239 + i + Offset, 'CONTACTINPUT' || i || '_' || Field, 'Input ' || i || ' ' || Description, 'Contact Inputs' FROM n, f;
WITH n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 12)
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 1287 + i, 'CONTACTOUTPUTS_OUTPUT' || i, 'Output ' || i, 'Contact Outputs' FROM n;
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1300, 'CONTACTOUTPUTS_PREHEAT_PRELUBE_RELAY', 'Pre-Start Relay', 'Contact Outputs'),
    (1301, 'CONTACTOUTPUTS_FUEL_SOLENOID_RELAY', 'Run Relay', 'Contact Outputs'),
    (1302, 'CONTACTOUTPUTS_MASTER_START_RELAY', 'Start Relay', 'Contact Outputs');
WITH n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8),
     f(Field, Offset) AS (VALUES ('OUTPUT', 0), ('ALARM', 8), ('PREALARM', 16))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 1309 + i + Offset, 'CONFIGELEMENT' || i || '_' || Field, 'Configurable Element ' || i || ' ' || Field, 'Configurable Elements' FROM n, f;
WITH n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 4),
     f(Name, Offset) AS (VALUES ('INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE', 0), ('INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE_ALARM', 1),
        ('INPUTCONFIG_ANALOG_INPUT_OUT_OF_RANGE_PREALARM', 2),
        ('PROTECTION_THRESH1_TRIP', 3), ('PROTECTION_THRESH1_ALARM', 4), ('PROTECTION_THRESH1_PREALARM', 5),
        ('PROTECTION_THRESH2_TRIP', 6), ('PROTECTION_THRESH2_ALARM', 7), ('PROTECTION_THRESH2_PREALARM', 8),
        ('PROTECTION_THRESH3_TRIP', 9), ('PROTECTION_THRESH3_ALARM', 10), ('PROTECTION_THRESH3_PREALARM', 11),
        ('PROTECTION_THRESH4_TRIP', 12), ('PROTECTION_THRESH4_ALARM', 13), ('PROTECTION_THRESH4_PREALARM', 14))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 1340 + 15 * (i - 1) + Offset, 'AI' || i || f.Name, 'Analog Input ' || i || ' ' || f.Name, 'Analog Inputs' FROM n, f;
-- Configurable protection: 16 bits per element (threshold n's trip, alarm and pre-alarm at THRESH1 + 4(n - 1)), bits
-- of the live AllBitsBitmap past its first 2000.
WITH n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 32),
     f(Field, Offset) AS (VALUES ('TRIP', 0), ('ALARM', 1), ('PREALARM', 2))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 6000 + 16 * (i - 1) + Offset, 'CONFIGPROT' || i || '_CONFPROTTHRESH1' || Field, 'Configurable Protection ' || i || ' Threshold 1 ' || Field, 'Configurable Protection' FROM n, f;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 32),
     s(SettingName, SettingKey, Description, Data) AS (
        SELECT 'ContactInputs.Label' || i, CAST(600499999 + i AS TEXT), 'Input ' || i || ' Label', 'INPUT ' || i FROM n WHERE i <= 16
        UNION ALL SELECT 'ContactOutputs.Label' || i, CAST(600599999 + i AS TEXT), 'Output ' || i || ' Label', 'OUTPUT ' || i FROM n WHERE i <= 12
        UNION ALL SELECT 'ConfigElements.Label' || i, CAST(1902699 + i AS TEXT), 'Configurable Element ' || i || ' Label', 'CONFIG ELEMENT ' || i FROM n WHERE i <= 8
        UNION ALL SELECT 'ConfigProtection.Label' || i, CAST(700019922 + 100 * i AS TEXT), 'Configurable Protection ' || i || ' Label', 'CONFIG PROT ' || i FROM n
        UNION ALL SELECT 'AnalogInputs.Label' || i, CAST(1908600 + 300 * i AS TEXT), 'Analog Input ' || i || ' Label', 'ANALOG INPUT ' || i FROM n WHERE i <= 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, SettingKey, 'Text', Description, 1, 6, '', 0 FROM s;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, upper(replace(replace(replace(replace(replace(SettingName, 'ContactInputs.Label', 'INPUT '), 'ContactOutputs.Label', 'OUTPUT '),
        'ConfigElements.Label', 'CONFIG ELEMENT '), 'ConfigProtection.Label', 'CONFIG PROT '), 'AnalogInputs.Label', 'ANALOG INPUT '))
    FROM ObjectDefinitions WHERE SettingName GLOB 'ContactInputs.Label*' OR SettingName GLOB 'ContactOutputs.Label*'
        OR SettingName GLOB 'ConfigElements.Label*' OR SettingName GLOB 'ConfigProtection.Label*' OR SettingName GLOB 'AnalogInputs.Label*';
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, Data FROM DefaultSettings WHERE SettingName GLOB 'ContactInputs.Label*' OR SettingName GLOB 'ContactOutputs.Label*'
        OR SettingName GLOB 'ConfigElements.Label*' OR SettingName GLOB 'ConfigProtection.Label*' OR SettingName GLOB 'AnalogInputs.Label*';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterInputs', '', 3, 1, 1), ('MeterOutputs', '', 2, 1, 1), ('MeterConfigElements', '', 3, 1, 1),
    ('MeterConfigProtection', '', 8, 4, 1), ('MeterAnalogInputs', '', 4, 1, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 32),
     g(Grp, Ord, Text) AS (VALUES ('Status', 0, 'Status'), ('Alarm', 1, 'Alarm'), ('PreAlarm', 2, 'Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterInputs', Grp, 'GroupBox', 20 * Ord, Text, -1, 'M' FROM g
    UNION ALL SELECT 'MeterInputs', Grp || '.' || Grp || 'Input' || i, 'LED', 20 * Ord + i, 'Input ' || i, -1, 'M' FROM g, n WHERE i <= 16
    UNION ALL SELECT 'MeterConfigElements', Grp, 'GroupBox', 10 * Ord, Text, -1, 'M' FROM g
    UNION ALL SELECT 'MeterConfigElements', Grp || '.' || Grp || 'Element' || i, 'LED', 10 * Ord + i, 'Element ' || i, -1, 'M' FROM g, n WHERE i <= 8
    UNION ALL SELECT 'MeterOutputs', 'Outputs', 'GroupBox', 0, 'Outputs', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'Outputs.StatusOutput' || i, 'LED', i, 'Output ' || i, -1, 'M' FROM n WHERE i <= 12
    UNION ALL SELECT 'MeterOutputs', 'Relays', 'GroupBox', 20, 'Relays', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'Relays.StatusPrestart', 'LED', 21, 'Pre-Start', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'Relays.StatusRun', 'LED', 22, 'Run', -1, 'M'
    UNION ALL SELECT 'MeterOutputs', 'Relays.StatusStart', 'LED', 23, 'Start', -1, 'M'
    UNION ALL SELECT 'MeterConfigProtection', 'Element' || i, 'GroupBox', 20 * i, 'Element ' || i, -1, 'M' FROM n;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 32), t(j) AS (VALUES (1), (2), (3), (4)),
     g(Grp, Ord, Text) AS (VALUES ('Status', 0, 'Status'), ('Alarm', 1, 'Alarm'), ('PreAlarm', 2, 'Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterConfigProtection', 'Element' || i || '.Element' || i || Grp || 'Threshold' || j, 'LED', 20 * i + 1 + 4 * Ord + j,
           Text || ' ' || j, -1, 'M' FROM n, t, g;
WITH n(i) AS (VALUES (1), (2), (3), (4)),
     l(Ctl, Ord, Text) AS (VALUES ('StatusOutOfRange', 1, 'Out of Range'), ('StatusThreshold1', 2, 'Threshold 1'), ('StatusThreshold2', 3, 'Threshold 2'),
        ('StatusThreshold3', 4, 'Threshold 3'), ('StatusThreshold4', 5, 'Threshold 4'),
        ('AlarmOutOfRange', 6, 'Out of Range Alarm'), ('AlarmThreshold1', 7, 'Threshold 1 Alarm'), ('AlarmThreshold2', 8, 'Threshold 2 Alarm'),
        ('AlarmThreshold3', 9, 'Threshold 3 Alarm'), ('AlarmThreshold4', 10, 'Threshold 4 Alarm'),
        ('PreAlarmOutOfRange', 11, 'Out of Range Pre-Alarm'), ('PreAlarmThreshold1', 12, 'Threshold 1 Pre-Alarm'),
        ('PreAlarmThreshold2', 13, 'Threshold 2 Pre-Alarm'), ('PreAlarmThreshold3', 14, 'Threshold 3 Pre-Alarm'),
        ('PreAlarmThreshold4', 15, 'Threshold 4 Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterAnalogInputs', 'Input' || i, 'GroupBox', 20 * i, 'Analog Input ' || i, -1, 'M' FROM n
    UNION ALL SELECT 'MeterAnalogInputs', 'Input' || i || '.Input' || i || Ctl, 'LED', 20 * i + Ord, Text, -1, 'M' FROM n, l;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('9', 'Inputs and Outputs', '', '', ''),
    ('9.1', 'Contact Inputs', 'MeterInputs', '', 'MeterInputsController'),
    ('9.2', 'Contact Outputs', 'MeterOutputs', '', 'MeterOutputsController'),
    ('9.3', 'Configurable Elements', 'MeterConfigElements', '', 'MeterConfigElementsController'),
    ('9.4', 'Configurable Protection', 'MeterConfigProtection', '', 'MeterConfigProtectionController'),
    ('9.5', 'Analog Inputs', 'MeterAnalogInputs', '', 'MeterAnalogInputsController');

-- ===================================================================================================
-- sys (2): system settings (generated SystemSettings, SystemSettingsController: NFPA level, units, names, breaker
-- configuration with its diagram, sender sources; its objects SystemSettings_:* above), sensing transformers
-- (SensingTransformersView: the groups are shown, edited through the rated data editor), rated data per source
-- (RatedDataView, ViewNameSuffix Gen/Bus1/Bus2: the computed ratings of PerUnitConversionHelper) and the engine
-- pre-alarms (PrealarmView, PrealarmSettingsController: battery thresholds per unit of the battery voltage).
-- The bus ratings and transformers use the keys of AppCommonKeys. The breaker configuration and the coolant and oil
-- pressure sender sources are shown through objects of their own with the lists the controller checks against.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SysBattVolts', 'SysBattVolts', 'Single', '6', '32', '0.1', 'V', 'Volts'),
    ('SysComputed', 'SysComputed', 'Single', '0', '10000000', '0.01', 'Number', 'MtaReading'),
    ('SysCoolTemp', 'SysCoolTemp', 'UINT16', '35', '150', '1', 'Number', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('SysSenderSourceList', 0, '', '0', 'Resistive Sender'), ('SysSenderSourceList', 1, '', '1', 'AEM 1 Input 1'),
    ('SysSenderSourceList', 2, '', '35', 'Analog Input 3'), ('SysSenderSourceList', 3, '', '36', 'Analog Input 4'),
    ('SysSystemTypeList', 0, '', '0', 'Standalone'), ('SysSystemTypeList', 1, '', '1', 'Paralleled'),
    ('SysBreakerConfigList', 0, '', '0', 'None'), ('SysBreakerConfigList', 1, '', '1', 'Generator Breaker'),
    ('SysBreakerConfigList', 2, '', '2', 'Generator and Mains Breakers'), ('SysBreakerConfigList', 3, '', '3', 'Generator and Mains Breakers with Load Bus'),
    ('SysBreakerConfigList', 4, '', '4', 'Generator and Group Breakers'), ('SysBreakerConfigList', 5, '', '5', 'Generator and Group Breakers with Load Bus'),
    ('SysBreakerConfigList', 6, '', '6', 'Generator Group and Mains Breakers'), ('SysBreakerConfigList', 7, '', '7', 'Generator Breaker to Segmented System'),
    ('SysBreakerConfigList', 8, '', '8', 'Generator and Group Breakers to Segmented System'), ('SysBreakerConfigList', 9, '', '9', 'Tie Breaker'),
    ('SysBreakerConfigList', 10, '', '10', 'Generator and Tie Breakers'), ('SysBreakerConfigList', 11, '', '11', 'Tie and Tie Breakers');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SystemSettings_:BkrControl', 2, 'SystemSettings.SystemBreakerConfig', '600870309', 'Count', 'System Breaker Configuration', 1, 6, 'SysBreakerConfigList', 0),
    ('SystemSettings_:Panel2CoolantTempSource', 2, 'EngineSource.CoolantTempSource', '1908805', 'Count', 'Coolant Temperature Sender Source', 1, 6, 'SysSenderSourceList', 0),
    ('SystemSettings_:Panel2OilPressureSource', 2, 'EngineSource.OilPressureSource', '1908806', 'Count', 'Oil Pressure Sender Source', 1, 6, 'SysSenderSourceList', 0);
CREATE TEMP TABLE sys_r (View TEXT, Ctl TEXT, Parent TEXT, CtlType TEXT, Txt TEXT, Setting TEXT, Key TEXT, EA TEXT,
    List TEXT, Def TEXT, Compat TEXT, Props TEXT DEFAULT '');
INSERT INTO sys_r (View, Ctl, Parent, CtlType, Txt, Setting, Key, EA, List, Def, Compat, Props) VALUES
    ('SystemSettings', 'NfpaLevel', '', 'GroupBox', 'NFPA Level', '', '', '', '', '', 'SystemSettings.NfpaLevel', ''),
    ('SystemSettings', 'Nfpa0', 'NfpaLevel', 'RadioControl', 'None', '', '', '', '', '', '', 'Index=0'),
    ('SystemSettings', 'Nfpa1', 'NfpaLevel', 'RadioControl', 'Level 1', '', '', '', '', '', '', 'Index=1'),
    ('SystemSettings', 'Nfpa2', 'NfpaLevel', 'RadioControl', 'Level 2', '', '', '', '', '', '', 'Index=2'),
    ('SystemSettings', 'SystemUnits', '', 'GroupBox', 'System Units', '', '', '', '', '', '', ''),
    ('SystemSettings', 'English', 'SystemUnits', 'RadioControl', 'English', '', '', '', '', '', '', 'Index=0'),
    ('SystemSettings', 'Metric', 'SystemUnits', 'RadioControl', 'Metric', '', '', '', '', '', '', 'Index=1'),
    ('SystemSettings', 'PressureUnits', 'SystemUnits', 'ComboBox', 'Metric Pressure Units', '', '', '', '', '', 'SystemSettings.PressureUnits', ''),
    ('SystemSettings', 'Rated', '', 'GroupBox', 'Rated Data', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Freq', 'Rated', 'ComboBox', 'Rated Frequency', '', '', '', '', '', 'RatedData.RatedFrequency', ''),
    ('SystemSettings', 'BatteryVoltage', 'Rated', 'ComboBox', 'Battery Voltage', '', '', '', '', '', '', ''),
    ('SystemSettings', 'RPM', 'Rated', 'NumericTextBox', 'Rated Engine RPM', '', '', '', '', '', 'RatedData.RatedRpm', ''),
    ('SystemSettings', 'Edit', 'Rated', 'Button', 'Edit...', '', '', '', '', '', '', ''),
    ('SystemSettings', 'LowLine', '', 'GroupBox', 'Low Line', '', '', '', '', '', '', ''),
    ('SystemSettings', 'AutoConfigMode', 'LowLine', 'ComboBox', 'Auto Configuration Detection', 'SystemSettings.AutoConfigDetection', '1904400', 'List', 'OnOffList', '0', '', ''),
    ('SystemSettings', 'EpsScaleFactor', 'LowLine', 'NumericTextBox', 'EPS Low Line Scale Factor', 'SystemSettings.EpsScaleFactor', '601113000', 'ScaleFactor', '', '1', '', ''),
    ('SystemSettings', 'Names', '', 'GroupBox', 'Point Names', '', '', '', '', '', '', ''),
    ('SystemSettings', 'GenName', 'Names', 'TextBox', 'Generator', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Bus1Name', 'Names', 'TextBox', 'Bus 1', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Bus2Name', 'Names', 'TextBox', 'Bus 2', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Bkr', '', 'GroupBox', 'Breaker Configuration', '', '', '', '', '', '', ''),
    ('SystemSettings', 'BkrControl', 'Bkr', 'ComboBox', 'System Breaker Configuration', '', '', '', '', '', '', ''),
    ('SystemSettings', 'BkrSwapBus1Bus2', 'Bkr', 'CheckBox', 'Swap Bus 1 and Bus 2', '', '', '', '', '', 'SystemSettings_:SwapBus1Bus2', ''),
    ('SystemSettings', 'BkrPicture', 'Bkr', 'PictureBox', '', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Panel2', '', 'GroupBox', 'Engine', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Panel2SystemType', 'Panel2', 'ComboBox', 'System Type', 'SystemSettings.SystemType', '601113001', 'List', 'SysSystemTypeList', '0', '', ''),
    ('SystemSettings', 'Panel2CoolantTempSource', 'Panel2', 'ComboBox', 'Coolant Temperature Source', '', '', '', '', '', '', ''),
    ('SystemSettings', 'Panel2FuelLevelSource', 'Panel2', 'ComboBox', 'Fuel Level Source', 'Sender.FuelSource', '1908803', 'Count', 'SysSenderSourceList', '0', '', ''),
    ('SystemSettings', 'Panel2OilPressureSource', 'Panel2', 'ComboBox', 'Oil Pressure Source', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'Gen', '', 'GroupBox', 'Generator', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'GenConnection', 'Gen', 'ComboBox', 'Connection', '', '', '', '', '', 'GenPT.Connection', ''),
    ('SensingTransformersView', 'GenPTPrimary', 'Gen', 'NumericTextBox', 'PT Primary', '', '', '', '', '', 'GenPT.Primary', ''),
    ('SensingTransformersView', 'GenPTSecondary', 'Gen', 'NumericTextBox', 'PT Secondary', '', '', '', '', '', 'GenPT.Secondary', ''),
    ('SensingTransformersView', 'GenCTPrimary', 'Gen', 'NumericTextBox', 'CT Primary', '', '', '', '', '', 'GenCT.Primary', ''),
    ('SensingTransformersView', 'Bus1', '', 'GroupBox', 'Bus 1', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'Bus1Connection', 'Bus1', 'ComboBox', 'Connection', 'Bus1PT.Connection', '501000100', 'List', 'GenConnectionList', '8', '', ''),
    ('SensingTransformersView', 'Bus1PTPrimary', 'Bus1', 'NumericTextBox', 'PT Primary', '', '', '', '', '', 'Bus1PT.Primary', ''),
    ('SensingTransformersView', 'Bus1PTSecondary', 'Bus1', 'NumericTextBox', 'PT Secondary', '', '', '', '', '', 'Bus1PT.Secondary', ''),
    ('SensingTransformersView', 'Bus1CTPrimary', 'Bus1', 'NumericTextBox', 'CT Primary', 'Bus1CT.Primary', '502000102', 'Ratio', '', '500', '', ''),
    ('SensingTransformersView', 'Bus2', '', 'GroupBox', 'Bus 2', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'Bus2Connection', 'Bus2', 'ComboBox', 'Connection', 'Bus2PT.Connection', '501000200', 'List', 'GenConnectionList', '8', '', ''),
    ('SensingTransformersView', 'Bus2PTPrimary', 'Bus2', 'NumericTextBox', 'PT Primary', '', '', '', '', '', 'Bus2PT.Primary', ''),
    ('SensingTransformersView', 'Bus2PTSecondary', 'Bus2', 'NumericTextBox', 'PT Secondary', '', '', '', '', '', 'Bus2PT.Secondary', ''),
    ('SensingTransformersView', 'Bus2CTPrimary', 'Bus2', 'NumericTextBox', 'CT Primary', 'Bus2CT.Primary', '502000202', 'Ratio', '', '500', '', ''),
    ('SensingTransformersView', 'IG', '', 'GroupBox', 'Ground Current', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'IGPrimary', 'IG', 'NumericTextBox', 'CT Primary', '', '', '', '', '', 'GroundCT.Primary', ''),
    ('SensingTransformersView', 'AuxCTs', '', 'GroupBox', 'Auxiliary CT Inputs', '', '', '', '', '', '', ''),
    ('SensingTransformersView', 'AuxCT1', 'AuxCTs', 'ComboBox', 'Aux CT 1 Connection', 'AuxCT1.Connection', '500000005', 'List', 'CtConnectionList', '0', '', ''),
    ('SensingTransformersView', 'AuxCT2', 'AuxCTs', 'ComboBox', 'Aux CT 2 Connection', 'AuxCT2.Connection', '500000006', 'List', 'CtConnectionList', '0', '', ''),
    ('SensingTransformersView', 'AuxCT3', 'AuxCTs', 'ComboBox', 'Aux CT 3 Connection', 'AuxCT3.Connection', '500000007', 'List', 'CtConnectionList', '0', '', ''),
    ('SensingTransformersView', 'AuxCT4', 'AuxCTs', 'ComboBox', 'Aux CT 4 Connection', 'AuxCT4.Connection', '500000008', 'List', 'CtConnectionList', '0', '', ''),
    ('SensingTransformersView', 'Edit', '', 'Button', 'Edit...', '', '', '', '', '', '', ''),
    ('PrealarmView', 'Battery', '', 'GroupBox', 'Battery Voltage', '', '', '', '', '', '', ''),
    ('PrealarmView', 'HiBattVoltThreshold', 'Battery', 'NumericTextBox', 'High Battery Voltage', 'Prealarm.HiBattVoltThreshold', '601114000', 'SysBattVolts', '', '30', '', ''),
    ('PrealarmView', 'LoBattVoltThreshold', 'Battery', 'NumericTextBox', 'Low Battery Voltage', 'Prealarm.LoBattVoltThreshold', '601114001', 'SysBattVolts', '', '24', '', ''),
    ('PrealarmView', 'WeakBattVoltThreshold', 'Battery', 'NumericTextBox', 'Weak Battery Voltage', 'Prealarm.WeakBattVoltThreshold', '601114002', 'SysBattVolts', '', '16', '', ''),
    ('PrealarmView', 'Engine', '', 'GroupBox', 'Engine Pre-Alarms', '', '', '', '', '', '', ''),
    ('PrealarmView', 'LoOilPres', 'Engine', 'CheckBox', 'Low Oil Pressure', 'Prealarm.LoOilPres', '601114010', 'OnOff', 'OnOffList', '1', '', ''),
    ('PrealarmView', 'HiCoolTemp', 'Engine', 'CheckBox', 'High Coolant Temperature', 'Prealarm.HiCoolTemp', '601114011', 'OnOff', 'OnOffList', '1', '', ''),
    ('PrealarmView', 'MaintInterval', 'Engine', 'CheckBox', 'Maintenance Interval', 'Prealarm.MaintInterval', '601114012', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'RDP', 'Engine', 'CheckBox', 'Reverse Direction Power', 'Prealarm.RDP', '601114013', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'IGenSetComsFail', 'Engine', 'CheckBox', 'Intergenset Communications Failure', 'Prealarm.IGenSetComsFail', '601114014', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'EcuComsFail', 'Engine', 'CheckBox', 'ECU Communications Failure', 'Prealarm.EcuComsFail', '600940047', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'LoCoolLvl', 'Engine', 'CheckBox', 'Low Coolant Level', 'Prealarm.LoCoolLvl', '601114015', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'HiFuelLvl', 'Engine', 'CheckBox', 'High Fuel Level', 'Prealarm.HiFuelLvl', '601114016', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'LoFuelLvl', 'Engine', 'CheckBox', 'Low Fuel Level', 'Prealarm.LoFuelLvl', '601114017', 'OnOff', 'OnOffList', '1', '', ''),
    ('PrealarmView', 'ActiveDTC', 'Engine', 'CheckBox', 'Active DTC', 'Prealarm.ActiveDTC', '601114018', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'GenBelow10Hz', 'Engine', 'CheckBox', 'Generator Below 10 Hz', 'Prealarm.GenBelow10Hz', '601114019', 'OnOff', 'OnOffList', '0', '', ''),
    ('PrealarmView', 'LoCoolTemp', '', 'GroupBox', 'Low Coolant Temperature', '', '', '', '', '', '', ''),
    ('PrealarmView', 'LoCoolTempEnable', 'LoCoolTemp', 'CheckBox', 'Enable', 'Prealarm.LoCoolTempEnable', '1500302', 'OnOff', 'OnOffList', '1', '', ''),
    ('PrealarmView', 'LoCoolTempThreshold', 'LoCoolTemp', 'NumericTextBox', 'Threshold', 'Prealarm.LoCoolTempThreshold', '1500305', 'SysCoolTemp', '', '70', '', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, 2, Setting, Key, EA, Txt, 1, 6, List, 1 FROM sys_r WHERE Setting <> '';
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM sys_r WHERE Setting <> '';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) SELECT substr(View || '_______________', 1, 15) || ':' || Ctl, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, o.PrintSetting FROM sys_r JOIN ObjectDefinitions o ON o.ObjectID = sys_r.Compat;
-- System Settings' groups stand one under another (X_Max/Y_Max are pixels, 0 no limit): in a row, Point Names, which
-- widens after the next group is placed, ran into Breaker Configuration.
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment)
    SELECT DISTINCT View, '', 2, 1, 1 FROM sys_r WHERE View <> 'SystemSettings' UNION ALL SELECT 'SystemSettings', '', 0, 0, 0;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT View, CASE WHEN Parent = '' THEN Ctl ELSE Parent || '.' || Ctl END, CtlType, CASE WHEN Parent = '' THEN rowid ELSE rowid + 1000 END, Txt, -1, 'M', Props FROM sys_r;
DROP TABLE sys_r;
-- Rated data per source: volts, kW and PF are the source's settings; the computed ratings are file settings the
-- controller fills (UpdateNumericControls).
CREATE TEMP TABLE sys_s (Sfx TEXT, Volts TEXT, Kw TEXT, Pf TEXT);
INSERT INTO sys_s VALUES ('Gen', '', '', ''), ('Bus1', '', '503000104', '503000103'), ('Bus2', '', '503000204', '503000203');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RatedDataView__' || Sfx || ':RatedVolts', 2, Sfx || 'Rated.Volts', Volts, 'Voltage', Sfx || ' Rated Volts', 1, 6, '', 1 FROM sys_s WHERE Volts <> ''
    UNION ALL SELECT 'RatedDataView__' || Sfx || ':RatedKw', 2, Sfx || 'Rated.Kw', Kw, 'Power', Sfx || ' Rated kW', 1, 6, '', 1 FROM sys_s WHERE Kw <> ''
    UNION ALL SELECT 'RatedDataView__' || Sfx || ':RatedPf', 2, Sfx || 'Rated.Pf', Pf, 'PF', Sfx || ' Rated PF', 1, 6, '', 1 FROM sys_s WHERE Pf <> ''
    UNION ALL SELECT 'RatedDataView__' || Sfx || ':' || c, 1, 'RatedData' || Sfx || '.' || c, '', 'SysComputed', Sfx || ' ' || c, 1, 1, '', 1
        FROM sys_s, (SELECT 'RatedPhaseAmps' c UNION ALL SELECT 'RatedKva' UNION ALL SELECT 'RatedKvar' UNION ALL SELECT 'RatedSecondaryPhaseAmps'
                     UNION ALL SELECT 'RatedSecondaryGroundAmps' UNION ALL SELECT 'RatedSecondaryVolts');
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT Sfx || 'Rated.Volts', '480' FROM sys_s WHERE Volts <> '' UNION ALL SELECT Sfx || 'Rated.Kw', '400' FROM sys_s WHERE Kw <> ''
    UNION ALL SELECT Sfx || 'Rated.Pf', '0.8' FROM sys_s WHERE Pf <> ''
    UNION ALL SELECT 'RatedData' || Sfx || '.' || c, '0' FROM sys_s, (SELECT 'RatedPhaseAmps' c UNION ALL SELECT 'RatedKva' UNION ALL SELECT 'RatedKvar'
        UNION ALL SELECT 'RatedSecondaryPhaseAmps' UNION ALL SELECT 'RatedSecondaryGroundAmps' UNION ALL SELECT 'RatedSecondaryVolts');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) SELECT c.ID, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, o.PrintSetting
    FROM (SELECT 'RatedDataView__Gen:RatedVolts' ID, 'GenPT.RatedVolts' Src UNION ALL SELECT 'RatedDataView__Bus1:RatedVolts', 'Bus1PT.RatedVolts' UNION ALL SELECT 'RatedDataView__Bus2:RatedVolts', 'Bus2PT.RatedVolts'
    UNION ALL SELECT 'RatedDataView__Gen:RatedKw', 'GenRated.Kw' UNION ALL SELECT 'RatedDataView__Gen:RatedPf', 'GenRated.Pf') c JOIN ObjectDefinitions o ON o.ObjectID = c.Src;
DROP TABLE sys_s;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('RatedDataView', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('RatedDataView', 'Title', 'Label', 0, 'Rated Data', -1, 'L'),
    ('RatedDataView', 'MainPanel', 'GroupBox', 1, 'Rated Data', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedVolts', 'NumericTextBox', 2, 'Rated Volts', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedKw', 'NumericTextBox', 3, 'Rated kW', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedPf', 'NumericTextBox', 4, 'Rated PF', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedKva', 'NumericTextBox', 5, 'Rated kVA', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedKvar', 'NumericTextBox', 6, 'Rated kvar', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedPhaseAmps', 'NumericTextBox', 7, 'Rated Phase Amps', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedSecondaryPhaseAmps', 'NumericTextBox', 8, 'Rated Secondary Phase Amps', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedSecondaryGroundAmps', 'NumericTextBox', 9, 'Rated Secondary Ground Amps', -1, 'M'),
    ('RatedDataView', 'MainPanel.RatedSecondaryVolts', 'NumericTextBox', 10, 'Rated Secondary Volts', -1, 'M'),
    ('RatedDataView', 'Edit', 'Button', 11, 'Edit...', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.21', 'System Settings', 'SystemSettings', '', 'SystemSettingsController'),
    ('1.22', 'Sensing Transformers', 'SensingTransformersView', '', 'SensingTransformersController'),
    ('1.23', 'Generator Rated Data', 'RatedDataView', 'Gen', 'RatedDataController'),
    ('1.24', 'Bus 1 Rated Data', 'RatedDataView', 'Bus1', 'RatedDataController'),
    ('1.25', 'Bus 2 Rated Data', 'RatedDataView', 'Bus2', 'RatedDataController'),
    ('5.14', 'Pre-Alarms', 'PrealarmView', '', 'PrealarmSettingsController');

-- sys (3): the rated data editor's tables (RatedDataHelper: the settings a rated value change rescales, by group,
-- and the filters that pick them). Empty: no setting is rescaled.
CREATE TABLE IF NOT EXISTS RatedDataGroups ("Group" TEXT NOT NULL, SettingsGroup TEXT NOT NULL DEFAULT '', FilterGroup TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1, CCField TEXT NOT NULL DEFAULT '0+',
    ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS RatedDataSettings (SettingsGroup TEXT NOT NULL, SettingName TEXT NOT NULL, IsGroupSetting bit NOT NULL DEFAULT 0,
    useCustomConversion bit NOT NULL DEFAULT 0, CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '',
    Properties TEXT NOT NULL DEFAULT '');
CREATE TABLE IF NOT EXISTS RatedDataFilters (SettingsGroup TEXT NOT NULL, FilterGroup TEXT NOT NULL DEFAULT '', SettingName TEXT NOT NULL DEFAULT '',
    FilterID INTEGER NOT NULL DEFAULT 0, FilterType TEXT NOT NULL DEFAULT '', FilterLeft TEXT NOT NULL DEFAULT '', FilterRight TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '');
-- vrm: the VRM's self-tuning mode (IAutoTune.GetSelfTuneModeKey; the control panel's Stop writes it off); the device holds it, 0 (off) at first.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SelfTuningParams.Self_Tune_Mode', 2, 'SelfTuningParams.Self_Tune_Mode', '432100112', 'Command', 'Self Tuning Mode', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SelfTuningParams.Self_Tune_Mode', '0');
-- mtb: expansion module meters (suffix = module): CEM contact inputs (MeterRemoteInputs, MeterRemoteInputsController),
-- AEM analog inputs (MeterRemoteAnalogInputs), RTD inputs (MeterAemRTDInputs, suffix RTDn), thermocouple inputs
-- (MeterThermoInputs), analog outputs (MeterRemoteAnalogOutputs), the modules' device info (MeterRemoteDeviceInfo,
-- suffix AEM/CEM/VRM). Their binary points: bits 6600-9099 of the live AllBitsBitmap. Each module's labels are device
-- settings with live copies; the live enables (AEMn/CEMn.Enabled) start off.
WITH m(i) AS (VALUES (1), (2), (3), (4)),
     n(j) AS (SELECT 1 UNION ALL SELECT j + 1 FROM n WHERE j < 24)
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 6600 + 60 * (i - 1) + j - 1, 'CEM' || i || '_INPUT_' || j, 'CEM ' || i || ' Input ' || j, 'CEM' FROM m, n WHERE j <= 10
    UNION ALL SELECT 6610 + 60 * (i - 1) + j - 1, 'CEM' || i || '_OUTPUT_' || j, 'CEM ' || i || ' Output ' || j, 'CEM' FROM m, n
    UNION ALL SELECT 6634 + 60 * (i - 1) + j - 1, 'CEM' || i || 'CONTACTINPUT' || j || '_ALARM', 'CEM ' || i || ' Input ' || j || ' Alarm', 'CEM' FROM m, n WHERE j <= 10
    UNION ALL SELECT 6644 + 60 * (i - 1) + j - 1, 'CEM' || i || 'CONTACTINPUT' || j || '_PREALARM', 'CEM ' || i || ' Input ' || j || ' Pre-Alarm', 'CEM' FROM m, n WHERE j <= 10;
-- Inputs: 20 bits each (out of range +0..2, threshold n's trip, alarm and pre-alarm at +4 + 4(n - 1)).
WITH m(i) AS (VALUES (1), (2), (3), (4)),
     n(j) AS (VALUES (1), (2), (3), (4), (5), (6), (7), (8)),
     f(Kind, Base, Name, Offset) AS (VALUES
        ('AEM', 7000, 'AEM_INPUT_#_OUT_OF_RANGE', 0), ('AEM', 7000, 'AEM_INPUT_#_OUT_OF_RANGE_ALARM', 1),
        ('AEM', 7000, 'AEM_INPUT_#_OUT_OF_RANGE_PREALARM', 2), ('AEM', 7000, 'PROTECTION#_THRESH1_TRIP', 4),
        ('AEM', 7000, 'PROTECTION#_THRESH1_ALARM', 5), ('AEM', 7000, 'PROTECTION#_THRESH1_PREALARM', 6),
        ('RTD', 8000, 'RTD_INPUT_#_OUT_OF_RANGE', 0), ('RTD', 8000, 'RTD_INPUT_#_OUT_OF_RANGE_ALARM', 1),
        ('RTD', 8000, 'RTD_INPUT_#_OUT_OF_RANGE_PREALARM', 2), ('RTD', 8000, 'RTDPROTECTION#_THRESH1_TRIP', 4),
        ('RTD', 8000, 'RTDPROTECTION#_THRESH1_ALARM', 5), ('RTD', 8000, 'RTDPROTECTION#_THRESH1_PREALARM', 6),
        ('THERM', 8800, 'THERMPROTECTION#_THRESH1_TRIP', 0), ('THERM', 8800, 'THERMPROTECTION#_THRESH1_ALARM', 1),
        ('THERM', 8800, 'THERMPROTECTION#_THRESH1_PREALARM', 2),
        ('OUT', 9000, 'AEM_OUTPUT_#_OUT_OF_RANGE', 0), ('OUT', 9000, 'AEM_OUTPUT_#_OUT_OF_RANGE_ALARM', 1),
        ('OUT', 9000, 'AEM_OUTPUT_#_OUT_OF_RANGE_PREALARM', 2))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT Base + CASE Kind WHEN 'THERM' THEN 40 * (i - 1) + 16 * (j - 1) WHEN 'OUT' THEN 20 * (i - 1) + 3 * (j - 1)
                            ELSE 200 * (i - 1) + 20 * (j - 1) END + Offset,
           'AEM' || i || '_' || replace(Name, '#', j), 'AEM ' || i || ' ' || replace(Name, '#', j), 'AEM'
    FROM m, n, f WHERE (Kind <> 'THERM' OR j <= 2) AND (Kind <> 'OUT' OR j <= 4);
WITH m(i) AS (VALUES (1), (2), (3), (4)),
     n(j) AS (SELECT 1 UNION ALL SELECT j + 1 FROM n WHERE j < 10),
     s(SettingName, SettingKey, Description, Data, EA, List) AS (
        SELECT 'CEM' || i || '.InputLabel' || j, CAST(600750000 + 1000000 * (i - 1) + j - 1 AS TEXT), 'CEM ' || i || ' Input ' || j || ' Label', 'CEM' || i || ' INPUT ' || j, 'Text', '' FROM m, n
        UNION ALL SELECT 'AEM' || i || '.InputLabel' || j, CAST(600690000 + 1000000 * (i - 1) + j - 1 AS TEXT), 'AEM ' || i || ' Input ' || j || ' Label', 'AEM' || i || ' INPUT ' || j, 'Text', '' FROM m, n WHERE j <= 8
        UNION ALL SELECT 'AEM' || i || '.RTDLabel' || j, CAST(600690008 + 1000000 * (i - 1) + j - 1 AS TEXT), 'AEM ' || i || ' RTD ' || j || ' Label', 'AEM' || i || ' RTD ' || j, 'Text', '' FROM m, n WHERE j <= 8
        UNION ALL SELECT 'AEM' || i || '.ThermoLabel' || j, CAST(600690016 + 1000000 * (i - 1) + j - 1 AS TEXT), 'AEM ' || i || ' Thermocouple ' || j || ' Label', 'AEM' || i || ' THERMO ' || j, 'Text', '' FROM m, n WHERE j <= 2
        UNION ALL SELECT 'AEM' || i || '.OutputParameter' || j, CAST(600800000 + 1000000 * (i - 1) + 100 * (j - 1) AS TEXT), 'AEM ' || i || ' Output ' || j || ' Parameter', '0', 'List', 'BrkOutputParamList' FROM m, n WHERE j <= 4)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, SettingKey, EA, Description, 1, 6, List, 0 FROM s;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, CASE WHEN SettingName GLOB '*.OutputParameter*' THEN '0'
        ELSE upper(replace(replace(replace(replace(replace(SettingName, '.InputLabel', ' INPUT '), '.RTDLabel', ' RTD '), '.ThermoLabel', ' THERMO '), 'CEM', 'CEM'), 'AEM', 'AEM')) END
    FROM ObjectDefinitions WHERE SettingName GLOB '[AC]EM[1-4].InputLabel*' OR SettingName GLOB 'AEM[1-4].RTDLabel*'
        OR SettingName GLOB 'AEM[1-4].ThermoLabel*' OR SettingName GLOB 'AEM[1-4].OutputParameter*';
INSERT INTO DefaultRTSettings (SettingName, Data)
    SELECT SettingName, Data FROM DefaultSettings WHERE SettingName GLOB '[AC]EM[1-4].InputLabel*' OR SettingName GLOB 'AEM[1-4].RTDLabel*'
        OR SettingName GLOB 'AEM[1-4].ThermoLabel*' OR SettingName GLOB 'AEM[1-4].OutputParameter*'
    UNION ALL SELECT m || i || '.Enabled', '0' FROM (SELECT 'AEM' m UNION ALL SELECT 'CEM'), (SELECT 1 i UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterRemoteInputs', '', 3, 1, 1), ('MeterRemoteAnalogInputs', '', 4, 2, 1), ('MeterAemRTDInputs', '', 4, 2, 1),
    ('MeterThermoInputs', '', 2, 1, 1), ('MeterRemoteAnalogOutputs', '', 4, 1, 1), ('MeterRemoteDeviceInfo', '', 4, 1, 1);
WITH n(j) AS (SELECT 1 UNION ALL SELECT j + 1 FROM n WHERE j < 10),
     g(Grp, Ord, Text) AS (VALUES ('Status', 0, 'Status'), ('Alarm', 1, 'Alarm'), ('PreAlarm', 2, 'Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterRemoteInputs', Grp, 'GroupBox', 20 * Ord, Text, -1, 'M' FROM g
    UNION ALL SELECT 'MeterRemoteInputs', Grp || '.' || Grp || 'Input' || j, 'LED', 20 * Ord + j, 'Input ' || j, -1, 'M' FROM g, n;
-- Analog and RTD inputs: a group per input (titled by its label) with its value and its LEDs.
WITH v(ViewName, Kind) AS (VALUES ('MeterRemoteAnalogInputs', 'Analog Input'), ('MeterAemRTDInputs', 'RTD Input')),
     n(j) AS (VALUES (1), (2), (3), (4), (5), (6), (7), (8)),
     l(Ctl, Ord, Text) AS (VALUES ('Value', 1, 'Value'), ('StatusOutOfRange', 2, 'Out of Range'), ('StatusThreshold1', 3, 'Threshold 1'),
        ('StatusThreshold2', 4, 'Threshold 2'), ('StatusThreshold3', 5, 'Threshold 3'), ('StatusThreshold4', 6, 'Threshold 4'),
        ('AlarmOutOfRange', 7, 'Out of Range Alarm'), ('AlarmThreshold1', 8, 'Threshold 1 Alarm'), ('AlarmThreshold2', 9, 'Threshold 2 Alarm'),
        ('AlarmThreshold3', 10, 'Threshold 3 Alarm'), ('AlarmThreshold4', 11, 'Threshold 4 Alarm'),
        ('PreAlarmOutOfRange', 12, 'Out of Range Pre-Alarm'), ('PreAlarmThreshold1', 13, 'Threshold 1 Pre-Alarm'),
        ('PreAlarmThreshold2', 14, 'Threshold 2 Pre-Alarm'), ('PreAlarmThreshold3', 15, 'Threshold 3 Pre-Alarm'),
        ('PreAlarmThreshold4', 16, 'Threshold 4 Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT ViewName, 'Input' || j, 'GroupBox', 20 * j, Kind || ' ' || j, -1, 'M' FROM v, n
    UNION ALL SELECT ViewName, 'Input' || j || '.Input' || j || Ctl, CASE Ctl WHEN 'Value' THEN 'MeterValue' ELSE 'LED' END, 20 * j + Ord, Text, -1, 'S' FROM v, n, l;
WITH n(j) AS (VALUES (1), (2)), t(k) AS (VALUES (1), (2), (3), (4)),
     g(Grp, Ord, Text) AS (VALUES ('Status', 0, 'Threshold'), ('Alarm', 1, 'Alarm'), ('PreAlarm', 2, 'Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterThermoInputs', 'Input' || j, 'GroupBox', 20 * j, 'Thermocouple ' || j, -1, 'M' FROM n
    UNION ALL SELECT 'MeterThermoInputs', 'Input' || j || '.Input' || j || 'Value', 'MeterValue', 20 * j + 1, 'Value', -1, 'S' FROM n
    UNION ALL SELECT 'MeterThermoInputs', 'Input' || j || '.Input' || j || Grp || 'Threshold' || k, 'LED', 20 * j + 2 + 4 * Ord + k, Text || ' ' || k, -1, 'S' FROM n, t, g;
WITH n(j) AS (VALUES (1), (2), (3), (4)),
     l(Ctl, Ord, Type, Text) AS (VALUES ('AnalogOutput', 1, 'MeterValue', 'Output'), ('AnalogRawOutput', 2, 'MeterValue', 'Raw Output'),
        ('OutOfRangeStatusOutput', 3, 'LED', 'Out of Range'), ('OutOfRangeAlarmOutput', 4, 'LED', 'Out of Range Alarm'),
        ('OutOfRangePreAlarmOutput', 5, 'LED', 'Out of Range Pre-Alarm'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterRemoteAnalogOutputs', 'Output' || j, 'GroupBox', 10 * j, 'Analog Output ' || j, -1, 'M' FROM n
    UNION ALL SELECT 'MeterRemoteAnalogOutputs', 'Output' || j || '.' || Ctl || j, Type, 10 * j + Ord, Text, -1, 'S' FROM n, l;
-- Device info: a group per module (AEM1_ ... CEM4_, VRM1_), the screen's suffix picks the modules it shows.
WITH m(Ctl, Text, Ord) AS (VALUES ('AEM1_', 'AEM 1', 1), ('AEM2_', 'AEM 2', 2), ('AEM3_', 'AEM 3', 3), ('AEM4_', 'AEM 4', 4),
        ('CEM1_', 'CEM 1', 5), ('CEM2_', 'CEM 2', 6), ('CEM3_', 'CEM 3', 7), ('CEM4_', 'CEM 4', 8), ('VRM1_', 'VRM 1', 9)),
     f(Field, Off, Text) AS (VALUES ('AppVersionNum', 1, 'Application Version'), ('SerialNum', 2, 'Serial Number'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterRemoteDeviceInfo', Ctl, 'GroupBox', 10 * Ord, Text, -1, 'M' FROM m
    UNION ALL SELECT 'MeterRemoteDeviceInfo', Ctl || '.' || Ctl || Field, 'MeterValue', 10 * Ord + Off, f.Text, -1, 'M' FROM m, f;
WITH m(i) AS (VALUES (1), (2), (3), (4))
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName)
    SELECT '9.' || (9 + i), 'CEM ' || i || ' Inputs', 'MeterRemoteInputs', CAST(i AS TEXT), 'MeterRemoteInputsController' FROM m
    UNION ALL SELECT '9.' || (13 + i), 'AEM ' || i || ' Analog Inputs', 'MeterRemoteAnalogInputs', CAST(i AS TEXT), 'MeterRemoteAnalogInputsController' FROM m
    UNION ALL SELECT '9.' || (17 + i), 'AEM ' || i || ' RTD Inputs', 'MeterAemRTDInputs', 'RTD' || i, 'MeterAemRTDInputsController' FROM m
    UNION ALL SELECT '9.' || (21 + i), 'AEM ' || i || ' Thermocouple Inputs', 'MeterThermoInputs', CAST(i AS TEXT), 'MeterThermoInputsController' FROM m
    UNION ALL SELECT '9.' || (25 + i), 'AEM ' || i || ' Analog Outputs', 'MeterRemoteAnalogOutputs', CAST(i AS TEXT), 'MeterRemoteAnalogOutputsController' FROM m
    UNION ALL SELECT '9.' || (29 + i), Name || ' Device Info', 'MeterRemoteDeviceInfo', Name, 'MeterRemoteDeviceInfoController'
        FROM (SELECT 1 k, 'AEM' Name UNION ALL SELECT 2, 'CEM' UNION ALL SELECT 3, 'VRM') JOIN m ON i = k;
-- CEM contact outputs (MeterRemoteOutputs, MeterRemoteOutputsController, suffix = module): 24 LEDs on the module's
-- output points, each captioned by its output's label (AppCommonKeys.CEMnOutputLabels, 60n750010-33; CEM 1's are
-- those its contact outputs settings screen writes), outputs 19-24 off for the 18-output style. CEM 2-4's labels are
-- device settings too; every module's labels and output style have live copies (the meter reads them as it opens).
WITH m(i) AS (VALUES (2), (3), (4)),
     n(j) AS (SELECT 1 UNION ALL SELECT j + 1 FROM n WHERE j < 24)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'CEM' || i || 'Output' || j || '.Label', 2, 'CEM' || i || 'Output' || j || '.Label', CAST(600750009 + 1000000 * (i - 1) + j AS TEXT), 'Text',
           'CEM ' || i || ' Output ' || j || ' Label', 1, 6, '', 0 FROM m, n;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, 'Output ' || substr(SettingName, 11, length(SettingName) - 16) FROM ObjectDefinitions WHERE SettingName GLOB 'CEM[2-4]Output*.Label';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName GLOB 'CEM[1-4]Output*.Label'
    UNION ALL SELECT 'CEM' || i || '.OutputStyle', '0' FROM (SELECT 1 i UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);
-- Eight LEDs a group; the rows sort after the CEM inputs rows (the explorer orders addresses as text).
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterRemoteOutputs', '', 3, 1, 1);
WITH n(j) AS (SELECT 1 UNION ALL SELECT j + 1 FROM n WHERE j < 24)
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterRemoteOutputs', 'Outputs' || j, 'GroupBox', 10 * j, 'Outputs ' || j || '-' || (j + 7), -1, 'M' FROM n WHERE j % 8 = 1
    UNION ALL SELECT 'MeterRemoteOutputs', 'Outputs' || ((j - 1) / 8 * 8 + 1) || '.StatusOutput' || j, 'LED', 10 * j + 1, 'Output ' || j, -1, 'M' FROM n;
WITH m(i) AS (VALUES (1), (2), (3), (4))
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName)
    SELECT '9.13' || i, 'CEM ' || i || ' Outputs', 'MeterRemoteOutputs', CAST(i AS TEXT), 'MeterRemoteOutputsController' FROM m;
-- vrm: real-time monitor (metering tree 7.5, BaslerIXSATROScreenLibrary AnalysisView with AppAnalysisViewController on the Domain's IRTM).
-- Six graphs, each plotting the parameter its selection names (the device data IDs of
-- IDGC2020HD.ConfigProtectionParams; the power factors 33-35 on the folded axis, Domain.GetSpecialScaleLabel);
-- data points read from 401900002 (GetReadDataPointsKey), time per division 401900003 (GetTimeDivisionKey).
-- A sample every control task: Domain.GetSampleRateInSec takes the task rate (10000 us) times the sample time in
-- thousandths (1000), 0.01 s, so a graph keeps 1800 s of 180000 samples.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('RTMParameterList', 0, '', '0', 'None'), ('RTMParameterList', 1, '', '3', 'Battery Voltage'), ('RTMParameterList', 2, '', '6', 'Gen Hz'),
    ('RTMParameterList', 3, '', '7', 'Gen VAB'), ('RTMParameterList', 4, '', '33', 'Generator Power Factor'),
    ('RTMParameterList', 5, '', '34', 'Bus 1 Power Factor'), ('RTMParameterList', 6, '', '35', 'Bus 2 Power Factor'),
    ('RTMTimeDivList', 0, '', '1', '1 s'), ('RTMTimeDivList', 1, '', '2', '2 s'), ('RTMTimeDivList', 2, '', '5', '5 s'),
    ('RTMTimeDivList', 3, '', '10', '10 s');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('VrmRtmBuffer', 'VrmRtmBuffer', 'FileStream', '', '', '', '');
WITH n(i, d) AS (VALUES (0, '7'), (1, '33'), (2, '6'), (3, '34'), (4, '3'), (5, '0'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'AnalysisView___:uiParameter' || i, 2, 'RealTimeMonitor.ParameterSelection' || i, CAST(401900020 + i AS TEXT), 'List', 'RTM Graph ' || (i + 1) || ' Parameter', 1, 6, 'RTMParameterList', 0 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('RealTimeMonitor.ReadBuffer', 0, 'RealTimeMonitor.ReadBuffer', '401900002', 'VrmRtmBuffer', 'RTM Data Points', 1, 6, '', 0),
    ('AnalysisView___:uiTimePerDivValue', 2, 'RealTimeMonitor.TimeDiv', '401900003', 'List', 'RTM Time Division', 1, 6, 'RTMTimeDivList', 0),
    ('RealTimeMonitor.RealTimeMonitorSampleTime', 5, 'RealTimeMonitor.RealTimeMonitorSampleTime', '401900004', 'Count', 'RTM Sample Time', 1, 0, '', 0);
WITH n(i, d) AS (VALUES (0, '7'), (1, '33'), (2, '6'), (3, '34'), (4, '3'), (5, '0'))
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'RealTimeMonitor.ParameterSelection' || i, d FROM n
    UNION ALL SELECT 'RealTimeMonitor.TimeDiv', '1';
WITH n(i, d) AS (VALUES (0, '7'), (1, '33'), (2, '6'), (3, '34'), (4, '3'), (5, '0'))
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT 'RealTimeMonitor.ParameterSelection' || i, d FROM n
    UNION ALL SELECT 'RealTimeMonitor.TimeDiv', '1' UNION ALL SELECT 'RealTimeMonitor.RealTimeMonitorSampleTime', '1000';
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7.5', 'Real Time Monitor', 'AnalysisView', 'AppAnalysisViewController');
-- (mta) The energy editor (designer MeterEnergyEditor, by the source's suffix) edits the totals its source's meter shows.
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MtaEnergy', 'MtaEnergy', 'Single', '0', '1000000000', '1', 'Number', 'MtaReading');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterEnergyEdit' || s || ':uiPosWattTotal', 5, 'Energy.' || s || 'PosWattHours', SettingKey, 'MtaEnergy', 'Positive kWh', 1, 6, '', 0
        FROM ObjectDefinitions, (SELECT 'Gen' s UNION ALL SELECT 'Bus1' UNION ALL SELECT 'Bus2') WHERE ObjectID = 'MeterEnergy____:' || s || 'PosWattHours'
    UNION ALL SELECT 'MeterEnergyEdit' || s || ':uiPosVarTotal', 5, 'Energy.' || s || 'PosVarHours', SettingKey, 'MtaEnergy', 'Positive kvarh', 1, 6, '', 0
        FROM ObjectDefinitions, (SELECT 'Gen' s UNION ALL SELECT 'Bus1' UNION ALL SELECT 'Bus2') WHERE ObjectID = 'MeterEnergy____:' || s || 'PosVarHours';
-- mtb: broadcast logic status (generated MeterBcastLogic, MeterBcastLogicController): a group per broadcast logic group
-- (1 to 128, titled by its live label) with its local status and AND / OR / exactly-one outputs (BPI 9200-9711).
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128),
     f(Field, Offset) AS (VALUES ('LOCAL_STATUS_', 0), ('AND_OUTPUT_', 1), ('OR_OUTPUT_', 2), ('EXACTLY_ONE_OUTPUT_', 3))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 9200 + 4 * (i - 1) + Offset, 'DISTRIBUTEDLOGICPOINTS_' || Field || i, 'Broadcast Logic ' || i || ' ' || Field, 'Broadcast Logic' FROM n, f;
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'BroadcastLogic.Label' || i, 2, 'BroadcastLogic.Label' || i, CAST(1914999 + i AS TEXT), 'Text', 'Broadcast Logic ' || i || ' Label', 1, 6, '', 0 FROM n;
INSERT INTO DefaultSettings (SettingName, Data) SELECT SettingName, 'BCAST LOGIC ' || substr(SettingName, 21) FROM ObjectDefinitions WHERE SettingName GLOB 'BroadcastLogic.Label*';
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName GLOB 'BroadcastLogic.Label*';
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterBcastLogic', '', 8, 16, 1);
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 128),
     l(Ctl, Ord, Text) AS (VALUES ('Status', 1, 'Status'), ('And', 2, 'And'), ('Or', 3, 'Or'), ('ExactOne', 4, 'Exactly One'))
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT 'MeterBcastLogic', 'Group' || substr('00' || i, -3), 'GroupBox', 5 * i, 'Group ' || i, -1, 'S' FROM n
    UNION ALL SELECT 'MeterBcastLogic', 'Group' || substr('00' || i, -3) || '.Group' || substr('00' || i, -3) || Ctl, 'LED', 5 * i + Ord, Text, -1, 'S' FROM n, l;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('6.9', 'Broadcast Logic', 'MeterBcastLogic', '', 'MeterBcastLogicController');

-- brk: the control panel (designer ControlView, ControlViewController; a metering screen): its LEDs on these
-- binary points (bits of the live AllBitsBitmap); the mains and group breaker LEDs on the system breaker points.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT 460 + i, n, replace(n, '_', ' '), 'Control' FROM (
        SELECT 0 i, 'GENSETCONTROLLER_EMERGENCY_STOP_ALARM' n UNION ALL SELECT 1, 'GENSETCONTROLLER_RUN_MODE_STATUS'
        UNION ALL SELECT 2, 'GENSETCONTROLLER_OFF_MODE_STATUS' UNION ALL SELECT 3, 'GENSETCONTROLLER_AUTO_MODE_STATUS'
        UNION ALL SELECT 4, 'GENBREAKER_BREAKER_STATUS' UNION ALL SELECT 5, 'MAINSBREAKER_BREAKER_STATUS'
        UNION ALL SELECT 6, 'GROUPBREAKER_BREAKER_STATUS' UNION ALL SELECT 7, 'TIEBREAKER_BREAKER_STATUS'
        UNION ALL SELECT 8, 'TIEBREAKER2_BREAKER_STATUS' UNION ALL SELECT 9, 'VIRTUALSWITCH_VIRTUALSWITCH1'
        UNION ALL SELECT 10, 'VIRTUALSWITCH_VIRTUALSWITCH2' UNION ALL SELECT 11, 'VIRTUALSWITCH_VIRTUALSWITCH3'
        UNION ALL SELECT 12, 'VIRTUALSWITCH_VIRTUALSWITCH4' UNION ALL SELECT 13, 'VIRTUALSWITCH_VIRTUALSWITCH5'
        UNION ALL SELECT 14, 'VIRTUALSWITCH_VIRTUALSWITCH6');

-- ===================================================================================================
-- sys (4): the designer screens of BaslerIXSATROScreenLibrary and the plug-in (ClockView: ClockController with NTP and IRIG-B ranked,
-- the IRIG standard and clock-not-set choices; SOEConfigView: the points the sequence of events records, the warning
-- from CC 3 on; TakeoverView: the OEL takeover pickup and reset curves), the front panel (generated FrontPanelView:
-- the scrolling screens tree, touch screen settings only for a touch screen style, the battery charger display only
-- at NFPA level 0), auto tracking (BaslerIXSATROScreenLibrary AutoTrackingController: delay and traverse rate with internal tracking on),
-- analog input 1 (AnalogInputsController: the mode picks the voltage or current range; no arming delay for a tie
-- breaker), the fuel level sender (BaslerIXSATROScreenLibrary SenderCurveView, PercentFuelController: AppCommonKeys.PercentFuelSenders*,
-- source 1908803) and the diagnostics meter (DiagnosticsController: the load share contacts LED on its binary point).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SysTakeoverLevel', 'SysTakeoverLevel', 'Single', '0', '30', '0.01', 'A', 'A'),
    ('SysTimeDial', 'SysTimeDial', 'Single', '0.1', '20', '0.1', 'Number', 'MtaReading'),
    ('SysResetCoeff', 'SysResetCoeff', 'Single', '0.01', '100', '0.01', 'Number', 'MtaReading'),
    ('SysTimeConst', 'SysTimeConst', 'Single', '0', '100', '0.01', 's', 's'),
    ('SysUtcHour', 'SysUtcHour', 'Single', '-12', '14', '1', 'Number', ''),
    ('SysUtcMinute', 'SysUtcMinute', 'Single', '-59', '59', '1', 'Number', ''),
    ('SysPriority', 'SysPriority', 'Byte', '0', '9', '1', 'Number', ''),
    ('SysAnalogVolts', 'SysAnalogVolts', 'Single', '0', '10', '0.01', 'V', 'Volts'),
    ('SysAnalogMilliAmps', 'SysAnalogMilliAmps', 'Single', '4', '20', '0.01', 'Number', 'MtaReading'),
    ('SysTrackDelay', 'SysTrackDelay', 'Single', '0', '8', '0.1', 's', 's'),
    ('SysTraverseRate', 'SysTraverseRate', 'Single', '1', '80', '0.1', 's', 's'),
    ('SysSeconds', 'SysSeconds', 'UINT16', '0', '3600', '1', 's', '');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('SysResetMethodList', 0, '', '0', 'Inverse'), ('SysResetMethodList', 1, '', '1', 'Integrating'), ('SysResetMethodList', 2, '', '2', 'Instantaneous'),
    ('SysTimeFormatList', 0, '', '0', '12 Hour'), ('SysTimeFormatList', 1, '', '1', '24 Hour'),
    ('SysDateFormatList', 0, '', '0', 'yyyy-MM-dd'), ('SysDateFormatList', 1, '', '1', 'MM-dd-yyyy'), ('SysDateFormatList', 2, '', '2', 'dd-MM-yyyy'),
    ('SysDstList', 0, '', '0', 'Disabled'), ('SysDstList', 1, '', '1', 'Floating Dates'), ('SysDstList', 2, '', '2', 'Fixed Dates'),
    ('SysTimeRefList', 0, '', '0', 'Local'), ('SysTimeRefList', 1, '', '1', 'UTC'),
    ('SysIrigList', 0, '', '0', 'Without Year'), ('SysIrigList', 1, '', '1', 'With Year'),
    ('SysAnalogModeList', 0, '', '0', 'Voltage'), ('SysAnalogModeList', 1, '', '1', 'Current');
-- Clock (BaslerIXSATROScreenLibrary ClockView): each radio its own object on its group's setting (SelectedListMapping = its value).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('ClockView______:uiTimeFormat', 2, 'Clock.TimeFormat', '601117000', 'List', 'Time Format', 1, 6, 'SysTimeFormatList', '', 1),
    ('ClockView______:uiDateFormat', 2, 'Clock.DateFormat', '600060028', 'List', 'Date Format', 1, 6, 'SysDateFormatList', '', 1),
    ('ClockView______:uiUtcOffsetHour', 2, 'Clock.UtcOffsetHour', '601117001', 'SysUtcHour', 'UTC Offset Hours', 1, 6, '', '', 1),
    ('ClockView______:uiUtcOffsetMinute', 2, 'Clock.UtcOffsetMinute', '601117002', 'SysUtcMinute', 'UTC Offset Minutes', 1, 6, '', '', 1),
    ('ClockView______:uiDstConfig', 2, 'Clock.DstConfig', '601117003', 'List', 'Daylight Saving Time', 1, 6, 'SysDstList', '', 1),
    ('ClockView______:uiLocal', 2, 'Clock.TimeReference', '601117004', 'List', 'DST Time Reference Local', 1, 6, 'SysTimeRefList', '0', 1),
    ('ClockView______:uiUtc', 2, 'Clock.TimeReference', '601117004', 'List', 'DST Time Reference UTC', 1, 6, 'SysTimeRefList', '1', 1),
    ('ClockView______:uiIRIGwithoutYear', 2, 'Clock.IrigStandard', '601117005', 'List', 'IRIG-B Without Year', 1, 6, 'SysIrigList', '0', 1),
    ('ClockView______:uiIRIGwithYear', 2, 'Clock.IrigStandard', '601117005', 'List', 'IRIG-B With Year', 1, 6, 'SysIrigList', '1', 1),
    ('ClockView______:uiClockNotSetDisable', 2, 'Clock.NotSetAlarm', '601117006', 'List', 'Clock Not Set Disabled', 1, 6, 'OnOffList', '0', 1),
    ('ClockView______:uiClockNotSetEnable', 2, 'Clock.NotSetAlarm', '601117006', 'List', 'Clock Not Set Enabled', 1, 6, 'OnOffList', '1', 1),
    ('ClockView______:uiNtpAddr', 2, 'Clock.NtpAddress', '601117007', 'IPAddress', 'NTP Server Address', 1, 6, '', '', 1),
    ('ClockNtpPriority', 2, 'ClockNtpPriority', '601117010', 'SysPriority', 'NTP Time Priority', 1, 6, '', '', 1),
    ('ClockIrigBPriority', 2, 'ClockIrigBPriority', '601117011', 'SysPriority', 'IRIG-B Time Priority', 1, 6, '', '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Clock.TimeFormat', '1'), ('Clock.DateFormat', '0'), ('Clock.UtcOffsetHour', '0'),
    ('Clock.UtcOffsetMinute', '0'), ('Clock.DstConfig', '0'), ('Clock.TimeReference', '0'), ('Clock.IrigStandard', '0'), ('Clock.NotSetAlarm', '0'),
    ('Clock.NtpAddress', '0'), ('ClockNtpPriority', '1'), ('ClockIrigBPriority', '2');
-- Sequence of events: the record mask's points under their headers.
CREATE TABLE IF NOT EXISTS SOEFilterList (ID INTEGER NOT NULL PRIMARY KEY, ParentID INTEGER NOT NULL DEFAULT 0, Name TEXT NOT NULL,
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    Description TEXT NOT NULL DEFAULT '', DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO SOEFilterList (ID, ParentID, Name, Description) VALUES
    (1, 0, 'header', 'Alarms'), (2, 1, 'ALARM_OVERSPEED', ''), (3, 1, 'ALARM_LOW_OIL_PRESSURE', ''), (4, 1, 'ALARM_HIGH_COOLANT_TEMP', ''),
    (5, 0, 'header', 'Pre-Alarms'), (6, 5, 'PREALARM_LOW_FUEL_LEVEL', ''), (7, 5, 'PREALARM_LOW_BATTERY_VOLTAGE', ''),
    (8, 0, 'header', 'Status'), (9, 8, 'STATUS_ENGINE_RUNNING', '');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SOEConfigView__:uiSOEPoints', 2, 'SOE.RecordMask', '601118000', 'BpiMask', 'Sequence of Events Record Mask', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SOE.RecordMask', 'F0C08000');
-- OEL takeover.
CREATE TEMP TABLE sys_t (Ctl TEXT, Key TEXT, EA TEXT, List TEXT, Def TEXT);
INSERT INTO sys_t VALUES
    ('uiPriOffLowLevel', '601115000', 'SysTakeoverLevel', '', '3'), ('uiPriOffHighLevel', '601115001', 'SysTakeoverLevel', '', '6'),
    ('uiPriOffTimeDial', '601115002', 'SysTimeDial', '', '1'), ('uiPriOffResetCoeff', '601115003', 'SysResetCoeff', '', '1'),
    ('uiPriOffResetMethod', '601115004', 'List', 'SysResetMethodList', '0'),
    ('uiPriOnLowLevel', '601115010', 'SysTakeoverLevel', '', '3'), ('uiPriOnHighLevel', '601115011', 'SysTakeoverLevel', '', '6'),
    ('uiPriOnTimeDial', '601115012', 'SysTimeDial', '', '1'), ('uiPriOnResetCoeff', '601115013', 'SysResetCoeff', '', '1'),
    ('uiPriOnResetMethod', '601115014', 'List', 'SysResetMethodList', '0'),
    ('uiHysteresis', '601115020', 'Hysteresis', '', '1'), ('uiActivationDelay', '601115021', 'Delay', '', '0'),
    ('uiTimeConstant', '601115022', 'SysTimeConst', '', '1'), ('uiKg', '601115023', 'Gain', '', '1'), ('uiKi', '601115024', 'Gain', '', '1');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'TakeoverView___:' || Ctl, 2, 'Takeover.' || substr(Ctl, 3), Key, EA, 'Takeover ' || substr(Ctl, 3), 1, 6, List, 1 FROM sys_t;
INSERT INTO DefaultSettings (SettingName, Data) SELECT 'Takeover.' || substr(Ctl, 3), Def FROM sys_t;
DROP TABLE sys_t;
-- Front panel: the scrolling screens tree (HMIScrollList; NodeData = the bit of FrontPanel.ScrollList).
CREATE TABLE IF NOT EXISTS HMIScrollList (TreeAddress TEXT NOT NULL PRIMARY KEY, NodeData TEXT NOT NULL DEFAULT '',
    ApplicationField TEXT NOT NULL DEFAULT '', CCField TEXT NOT NULL DEFAULT '0+', TreeNodeName TEXT NOT NULL DEFAULT '',
    TreeNodeNameID INTEGER NOT NULL DEFAULT -1);
INSERT INTO HMIScrollList (TreeAddress, NodeData, TreeNodeName) VALUES
    ('1', '0,1,2', 'Generator'), ('1.1', '0', 'Generator Voltage'), ('1.2', '1', 'Generator Current'), ('1.3', '2', 'Generator Power'),
    ('2', '3,4', 'Engine'), ('2.1', '3', 'Oil Pressure'), ('2.2', '4', 'Coolant Temperature');
CREATE TEMP TABLE sys_r (View TEXT, Sfx TEXT, Ctl TEXT, Parent TEXT, CtlType TEXT, Txt TEXT, Setting TEXT, Key TEXT, EA TEXT,
    List TEXT, Def TEXT, Compat TEXT);
INSERT INTO sys_r VALUES
    ('FrontPanelView', '', 'Scroll', '', 'GroupBox', 'Scrolling Screens', '', '', '', '', '', ''),
    ('FrontPanelView', '', 'ScrollSettings', 'Scroll', 'HMICheckedTreeView', '', 'FrontPanel.ScrollList', '601119000', 'BpiMask', '', 'F8', ''),
    ('FrontPanelView', '', 'TouchScreenGroup', '', 'GroupBox', 'Touch Screen', '', '', '', '', '', ''),
    ('FrontPanelView', '', 'TouchScreenGroupSleepDelay', 'TouchScreenGroup', 'NumericTextBox', 'Backlight Sleep Delay', 'FrontPanel.TouchScreenSleepDelay', '601119001', 'SysSeconds', '', '300', ''),
    ('FrontPanelView', '', 'Display', '', 'GroupBox', 'Overview Screen', '', '', '', '', '', ''),
    ('FrontPanelView', '', 'BattChargerParamsEnable', 'Display', 'CheckBox', 'Battery Charger Parameters', 'FrontPanel.BattChargerParamsEnable', '1911306', 'OnOff', 'OnOffList', '0', ''),
    ('AutoTrackingView', '', 'InternalTrackingGroup', '', 'GroupBox', 'Internal Auto Tracking', '', '', '', '', '', ''),
    ('AutoTrackingView', '', 'InternalTrackingGroupEnable', 'InternalTrackingGroup', 'CheckBox', 'Enable', 'AutoTracking.Enable', '601120000', 'OnOff', 'OnOffList', '0', ''),
    ('AutoTrackingView', '', 'InternalTrackingGroupDelay', 'InternalTrackingGroup', 'NumericTextBox', 'Delay', 'AutoTracking.Delay', '601120001', 'SysTrackDelay', '', '0.1', ''),
    ('AutoTrackingView', '', 'InternalTrackingGroupTraverseRate', 'InternalTrackingGroup', 'NumericTextBox', 'Traverse Rate', 'AutoTracking.TraverseRate', '601120002', 'SysTraverseRate', '', '20', ''),
    ('AnalogInputView', '1', 'InputSetup', '', 'GroupBox', 'Input Setup', '', '', '', '', '', ''),
    ('AnalogInputView', '1', 'InputSetupMode', 'InputSetup', 'ComboBox', 'Input Type', 'AnalogInput1.Type', '1909000', 'List', 'SysAnalogModeList', '0', ''),
    ('AnalogInputView', '1', 'InputSetupLabel', 'InputSetup', 'TextBox', 'Label', '', '', '', '', '', 'AnalogInputs.Label1'),
    ('AnalogInputView', '1', 'InputSetupHysteresis', 'InputSetup', 'NumericTextBox', 'Hysteresis', 'AnalogInput1.Hysteresis', '601121000', 'Hysteresis', '', '1', ''),
    ('AnalogInputView', '1', 'InputSetupArmingDelay', 'InputSetup', 'NumericTextBox', 'Arming Delay', 'AnalogInput1.ArmingDelay', '601121001', 'ArmingDelay', '', '0', ''),
    ('AnalogInputView', '1', 'InputSetupOutOfRangeAlarmType', 'InputSetup', 'ComboBox', 'Out of Range Alarm', 'AnalogInput1.OutOfRangeAlarm', '601121002', 'List', 'AlarmConfigList', '0', ''),
    ('AnalogInputView', '1', 'InputRange', '', 'GroupBox', 'Input Range', '', '', '', '', '', ''),
    ('AnalogInputView', '1', 'InputRangeVoltMin', 'InputRange', 'NumericTextBox', 'Minimum Voltage', 'AnalogInput1.VoltMin', '601121003', 'SysAnalogVolts', '', '0', ''),
    ('AnalogInputView', '1', 'InputRangeVoltMax', 'InputRange', 'NumericTextBox', 'Maximum Voltage', 'AnalogInput1.VoltMax', '601121004', 'SysAnalogVolts', '', '10', ''),
    ('AnalogInputView', '1', 'InputRangeCurrMin', 'InputRange', 'NumericTextBox', 'Minimum Current', 'AnalogInput1.CurrMin', '601121005', 'SysAnalogMilliAmps', '', '4', ''),
    ('AnalogInputView', '1', 'InputRangeCurrMax', 'InputRange', 'NumericTextBox', 'Maximum Current', 'AnalogInput1.CurrMax', '601121006', 'SysAnalogMilliAmps', '', '20', '');
INSERT INTO sys_r SELECT 'AnalogInputView', '1', 'InputThreshold' || n, '', 'GroupBox', 'Threshold ' || n, '', '', '', '', '', '' FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);
INSERT INTO sys_r SELECT 'AnalogInputView', '1', 'InputThreshold' || n || 'Pickup', 'InputThreshold' || n, 'NumericTextBox', 'Pickup', 'AnalogInput1.Threshold' || n,
    CAST(601121010 + n AS TEXT), 'ConfigThreshold', '', '0', '' FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4);
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || Sfx || ':' || Ctl, 2, Setting, Key, EA, Txt, 1, 6, List, 1 FROM sys_r WHERE Setting <> '';
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM sys_r WHERE Setting <> '';
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) SELECT substr(View || '_______________', 1, 15) || Sfx || ':' || Ctl, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, o.PrintSetting FROM sys_r JOIN ObjectDefinitions o ON o.ObjectID = sys_r.Compat;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM sys_r;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength, Properties)
    SELECT View, CASE WHEN Parent = '' THEN Ctl ELSE Parent || '.' || Ctl END, CtlType, CASE WHEN Parent = '' THEN rowid ELSE rowid + 1000 END, Txt, -1, 'M', '' FROM sys_r;
DROP TABLE sys_r;
-- The other analog inputs' types (Domain.AnalogInputType), not on a screen of this section.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'AnalogInput' || n || '.Type', 2, 'AnalogInput' || n || '.Type', CAST(1909000 + 300 * (n - 1) AS TEXT), 'List', 'Analog Input ' || n || ' Type', 1, 6, 'SysAnalogModeList', 1
    FROM (SELECT 2 n UNION ALL SELECT 3 UNION ALL SELECT 4);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('AnalogInput2.Type', '0'), ('AnalogInput3.Type', '0'), ('AnalogInput4.Type', '0');
-- Fuel level sender: eleven points, percent (X) and Ohms (Y) interleaved.
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Percent Fuel Level', 'Default', '0,10,20,30,40,50,60,70,80,90,100', '240,213,186,159,132,106,84,62,45,33,33', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SysSenderPercent', 'SysSenderPercent', 'UINT16', '0', '100', '1', 'Number');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Sender.FuelPercent' || (i + 1), 2, 'Sender.FuelPercent' || (i + 1), CAST(1904700 + 2 * i AS TEXT), 'SysSenderPercent', 'Fuel Level Point ' || (i + 1) || ' Percent', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'Sender.FuelOhms' || (i + 1), 2, 'Sender.FuelOhms' || (i + 1), CAST(1904701 + 2 * i AS TEXT), 'SenderOhms', 'Fuel Level Point ' || (i + 1) || ' Resistance', 1, 6, '', 1 FROM n;
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Sender.FuelPercent' || (i + 1), CAST(10 * i AS TEXT) FROM n
    UNION ALL SELECT 'Sender.FuelOhms' || (i + 1), CAST(240 - 20 * i AS TEXT) FROM n;
-- Diagnostics meter.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES (4700, 'BIASCONTROL_CLOSE_LOAD_SHARE_CONTACTS', 'Load Share Contacts Closed', 'Metering');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterDiagnostics', '', 1, 1, 0);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterDiagnostics', 'Bits', 'GroupBox', 0, 'Load Share', -1, 'M'),
    ('MeterDiagnostics', 'Bits.BitsLoadShareActive', 'LED', 1, 'Load Share Contacts Closed', -1, 'M');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('1.26', 'Clock Setup', 'ClockView', '', 'ClockController'),
    ('1.27', 'Sequence of Events Setup', 'SOEConfigView', '', 'SOEConfigController'),
    ('1.28', 'Front Panel', 'FrontPanelView', '', 'FrontPanelSettingsController'),
    ('1.29', 'Auto Tracking', 'AutoTrackingView', '', 'AppAutoTrackingController'),
    ('1.30', 'Analog Input 1', 'AnalogInputView', '1', 'AnalogInputsController'),
    ('1.31', 'OEL Takeover', 'TakeoverView', '', 'TakeoverController'),
    ('5.15', 'Fuel Level Sender', 'SenderCurveView', '', 'PercentFuelController');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('10', 'Diagnostics', 'MeterDiagnostics', 'DiagnosticsController');
-- (mta) Summary (generated MeterSummary: readings whose names start with Summary are off for a tie breaker controller,
-- the TieBrk ones only for it; phases and AEM 1 inputs by the wiring and the module) and the detail summary
-- (generated MeterDetailSummary: readings named reading + source, Bus 2 only with enhanced bus inputs, the engine
-- readings off for a tie breaker controller, the ECU ones only with ECU support). AEM 1's RTD and thermocouple
-- labels (AppCommonKeys.AEM1RTDLabels / AEM1ThermoLabels) title the AEM 1 readings.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterSummary___:SummaryGenFrequency', 5, 'Summary.GenFrequency', '408700200', 'MtaReading', 'Frequency', 1, 0, '', 0),
    ('MeterSummary___:SummaryGenKw', 5, 'Summary.GenKw', '408700201', 'MtaReading', 'kW Total', 1, 0, '', 0),
    ('MeterSummary___:TieBrkStatus', 5, 'Summary.TieBrkStatus', '408700202', 'MtaReading', 'Tie Breaker Status', 1, 0, '', 0),
    ('MeterSummary___:GenVAB', 5, 'Summary.GenVAB', '408700203', 'MtaReading', 'Vab', 1, 0, '', 0),
    ('MeterSummary___:GenVBC', 5, 'Summary.GenVBC', '408700204', 'MtaReading', 'Vbc', 1, 0, '', 0),
    ('MeterSummary___:GenVCA', 5, 'Summary.GenVCA', '408700205', 'MtaReading', 'Vca', 1, 0, '', 0),
    ('MeterSummary___:GenVA', 5, 'Summary.GenVA', '408700206', 'MtaReading', 'VA', 1, 0, '', 0),
    ('MeterSummary___:GenVB', 5, 'Summary.GenVB', '408700207', 'MtaReading', 'VB', 1, 0, '', 0),
    ('MeterSummary___:GenVC', 5, 'Summary.GenVC', '408700208', 'MtaReading', 'VC', 1, 0, '', 0),
    ('MeterSummary___:GenIA', 5, 'Summary.GenIA', '408700209', 'MtaReading', 'IA', 1, 0, '', 0),
    ('MeterSummary___:GenIB', 5, 'Summary.GenIB', '408700210', 'MtaReading', 'IB', 1, 0, '', 0),
    ('MeterSummary___:GenIC', 5, 'Summary.GenIC', '408700211', 'MtaReading', 'IC', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD1', 5, 'Summary.AEM1RTD1', '408700212', 'MtaReading', 'RTD 1', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD2', 5, 'Summary.AEM1RTD2', '408700213', 'MtaReading', 'RTD 2', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD3', 5, 'Summary.AEM1RTD3', '408700214', 'MtaReading', 'RTD 3', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD4', 5, 'Summary.AEM1RTD4', '408700215', 'MtaReading', 'RTD 4', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD5', 5, 'Summary.AEM1RTD5', '408700216', 'MtaReading', 'RTD 5', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD6', 5, 'Summary.AEM1RTD6', '408700217', 'MtaReading', 'RTD 6', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD7', 5, 'Summary.AEM1RTD7', '408700218', 'MtaReading', 'RTD 7', 1, 0, '', 0),
    ('MeterSummary___:AEM1RTD8', 5, 'Summary.AEM1RTD8', '408700219', 'MtaReading', 'RTD 8', 1, 0, '', 0),
    ('MeterSummary___:AEM1TC1', 5, 'Summary.AEM1TC1', '408700220', 'MtaReading', 'Thermocouple 1', 1, 0, '', 0),
    ('MeterSummary___:AEM1TC2', 5, 'Summary.AEM1TC2', '408700221', 'MtaReading', 'Thermocouple 2', 1, 0, '', 0),
    ('MeterDetailSumm:VABGen', 5, 'DetailSummary.VABGen', '408700222', 'MtaReading', 'VAB', 1, 0, '', 0),
    ('MeterDetailSumm:VBCGen', 5, 'DetailSummary.VBCGen', '408700223', 'MtaReading', 'VBC', 1, 0, '', 0),
    ('MeterDetailSumm:VCAGen', 5, 'DetailSummary.VCAGen', '408700224', 'MtaReading', 'VCA', 1, 0, '', 0),
    ('MeterDetailSumm:VAGen', 5, 'DetailSummary.VAGen', '408700225', 'MtaReading', 'VA', 1, 0, '', 0),
    ('MeterDetailSumm:VBGen', 5, 'DetailSummary.VBGen', '408700226', 'MtaReading', 'VB', 1, 0, '', 0),
    ('MeterDetailSumm:VCGen', 5, 'DetailSummary.VCGen', '408700227', 'MtaReading', 'VC', 1, 0, '', 0),
    ('MeterDetailSumm:IAGen', 5, 'DetailSummary.IAGen', '408700228', 'MtaReading', 'IA', 1, 0, '', 0),
    ('MeterDetailSumm:IBGen', 5, 'DetailSummary.IBGen', '408700229', 'MtaReading', 'IB', 1, 0, '', 0),
    ('MeterDetailSumm:ICGen', 5, 'DetailSummary.ICGen', '408700230', 'MtaReading', 'IC', 1, 0, '', 0),
    ('MeterDetailSumm:I2Gen', 5, 'DetailSummary.I2Gen', '408700231', 'MtaReading', 'I2', 1, 0, '', 0),
    ('MeterDetailSumm:VABBus1', 5, 'DetailSummary.VABBus1', '408700232', 'MtaReading', 'VAB', 1, 0, '', 0),
    ('MeterDetailSumm:VBCBus1', 5, 'DetailSummary.VBCBus1', '408700233', 'MtaReading', 'VBC', 1, 0, '', 0),
    ('MeterDetailSumm:VCABus1', 5, 'DetailSummary.VCABus1', '408700234', 'MtaReading', 'VCA', 1, 0, '', 0),
    ('MeterDetailSumm:VABus1', 5, 'DetailSummary.VABus1', '408700235', 'MtaReading', 'VA', 1, 0, '', 0),
    ('MeterDetailSumm:VBBus1', 5, 'DetailSummary.VBBus1', '408700236', 'MtaReading', 'VB', 1, 0, '', 0),
    ('MeterDetailSumm:VCBus1', 5, 'DetailSummary.VCBus1', '408700237', 'MtaReading', 'VC', 1, 0, '', 0),
    ('MeterDetailSumm:IABus1', 5, 'DetailSummary.IABus1', '408700238', 'MtaReading', 'IA', 1, 0, '', 0),
    ('MeterDetailSumm:IBBus1', 5, 'DetailSummary.IBBus1', '408700239', 'MtaReading', 'IB', 1, 0, '', 0),
    ('MeterDetailSumm:ICBus1', 5, 'DetailSummary.ICBus1', '408700240', 'MtaReading', 'IC', 1, 0, '', 0),
    ('MeterDetailSumm:I2Bus1', 5, 'DetailSummary.I2Bus1', '408700241', 'MtaReading', 'I2', 1, 0, '', 0),
    ('MeterDetailSumm:VABBus2', 5, 'DetailSummary.VABBus2', '408700242', 'MtaReading', 'VAB', 1, 0, '', 0),
    ('MeterDetailSumm:VBCBus2', 5, 'DetailSummary.VBCBus2', '408700243', 'MtaReading', 'VBC', 1, 0, '', 0),
    ('MeterDetailSumm:VCABus2', 5, 'DetailSummary.VCABus2', '408700244', 'MtaReading', 'VCA', 1, 0, '', 0),
    ('MeterDetailSumm:VABus2', 5, 'DetailSummary.VABus2', '408700245', 'MtaReading', 'VA', 1, 0, '', 0),
    ('MeterDetailSumm:VBBus2', 5, 'DetailSummary.VBBus2', '408700246', 'MtaReading', 'VB', 1, 0, '', 0),
    ('MeterDetailSumm:VCBus2', 5, 'DetailSummary.VCBus2', '408700247', 'MtaReading', 'VC', 1, 0, '', 0),
    ('MeterDetailSumm:IABus2', 5, 'DetailSummary.IABus2', '408700248', 'MtaReading', 'IA', 1, 0, '', 0),
    ('MeterDetailSumm:IBBus2', 5, 'DetailSummary.IBBus2', '408700249', 'MtaReading', 'IB', 1, 0, '', 0),
    ('MeterDetailSumm:ICBus2', 5, 'DetailSummary.ICBus2', '408700250', 'MtaReading', 'IC', 1, 0, '', 0),
    ('MeterDetailSumm:I2Bus2', 5, 'DetailSummary.I2Bus2', '408700251', 'MtaReading', 'I2', 1, 0, '', 0),
    ('MeterDetailSumm:EngineEngSpeedSource', 5, 'DetailSummary.EngineEngSpeedSource', '408700252', 'MtaReading', 'Speed Source', 1, 0, '', 0),
    ('MeterDetailSumm:EngineOilPressure', 5, 'DetailSummary.EngineOilPressure', '408700253', 'MtaReading', 'Oil Pressure', 1, 0, '', 0),
    ('MeterDetailSumm:EngineEcuCoolantLevel', 5, 'DetailSummary.EngineEcuCoolantLevel', '408700254', 'MtaReading', 'ECU Coolant Level', 1, 0, '', 0),
    ('MeterDetailSumm:EngineDefTank1Level', 5, 'DetailSummary.EngineDefTank1Level', '408700255', 'MtaReading', 'DEF Tank 1 Level', 1, 0, '', 0),
    ('MeterDetailSumm:EngineDefTank2Level', 5, 'DetailSummary.EngineDefTank2Level', '408700256', 'MtaReading', 'DEF Tank 2 Level', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('Summary.GenFrequency', '0'),
    ('Summary.GenKw', '0'),
    ('Summary.TieBrkStatus', '0'),
    ('Summary.GenVAB', '0'),
    ('Summary.GenVBC', '0'),
    ('Summary.GenVCA', '0'),
    ('Summary.GenVA', '0'),
    ('Summary.GenVB', '0'),
    ('Summary.GenVC', '0'),
    ('Summary.GenIA', '0'),
    ('Summary.GenIB', '0'),
    ('Summary.GenIC', '0'),
    ('Summary.AEM1RTD1', '0'),
    ('Summary.AEM1RTD2', '0'),
    ('Summary.AEM1RTD3', '0'),
    ('Summary.AEM1RTD4', '0'),
    ('Summary.AEM1RTD5', '0'),
    ('Summary.AEM1RTD6', '0'),
    ('Summary.AEM1RTD7', '0'),
    ('Summary.AEM1RTD8', '0'),
    ('Summary.AEM1TC1', '0'),
    ('Summary.AEM1TC2', '0'),
    ('DetailSummary.VABGen', '0'),
    ('DetailSummary.VBCGen', '0'),
    ('DetailSummary.VCAGen', '0'),
    ('DetailSummary.VAGen', '0'),
    ('DetailSummary.VBGen', '0'),
    ('DetailSummary.VCGen', '0'),
    ('DetailSummary.IAGen', '0'),
    ('DetailSummary.IBGen', '0'),
    ('DetailSummary.ICGen', '0'),
    ('DetailSummary.I2Gen', '0'),
    ('DetailSummary.VABBus1', '0'),
    ('DetailSummary.VBCBus1', '0'),
    ('DetailSummary.VCABus1', '0'),
    ('DetailSummary.VABus1', '0'),
    ('DetailSummary.VBBus1', '0'),
    ('DetailSummary.VCBus1', '0'),
    ('DetailSummary.IABus1', '0'),
    ('DetailSummary.IBBus1', '0'),
    ('DetailSummary.ICBus1', '0'),
    ('DetailSummary.I2Bus1', '0'),
    ('DetailSummary.VABBus2', '0'),
    ('DetailSummary.VBCBus2', '0'),
    ('DetailSummary.VCABus2', '0'),
    ('DetailSummary.VABus2', '0'),
    ('DetailSummary.VBBus2', '0'),
    ('DetailSummary.VCBus2', '0'),
    ('DetailSummary.IABus2', '0'),
    ('DetailSummary.IBBus2', '0'),
    ('DetailSummary.ICBus2', '0'),
    ('DetailSummary.I2Bus2', '0'),
    ('DetailSummary.EngineEngSpeedSource', '0'),
    ('DetailSummary.EngineOilPressure', '0'),
    ('DetailSummary.EngineEcuCoolantLevel', '0'),
    ('DetailSummary.EngineDefTank1Level', '0'),
    ('DetailSummary.EngineDefTank2Level', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES
    ('MeterSummary', '', 2, 1, 1),
    ('MeterDetailSummary', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterSummary', 'Summary', 'GroupBox', 0, 'Summary', -1, 'M'),
    ('MeterSummary', 'Summary.SummaryGenFrequency', 'MeterValue', 1, 'Frequency', -1, 'M'),
    ('MeterSummary', 'Summary.SummaryGenKw', 'MeterValue', 2, 'kW Total', -1, 'M'),
    ('MeterSummary', 'TieBrk', 'GroupBox', 3, 'Tie Breaker', -1, 'M'),
    ('MeterSummary', 'TieBrk.TieBrkStatus', 'MeterValue', 4, 'Tie Breaker Status', -1, 'M'),
    ('MeterSummary', 'Gen', 'GroupBox', 5, 'Gen', -1, 'M'),
    ('MeterSummary', 'Gen.GenVAB', 'MeterValue', 6, 'Vab', -1, 'M'),
    ('MeterSummary', 'Gen.GenVBC', 'MeterValue', 7, 'Vbc', -1, 'M'),
    ('MeterSummary', 'Gen.GenVCA', 'MeterValue', 8, 'Vca', -1, 'M'),
    ('MeterSummary', 'Gen.GenVA', 'MeterValue', 9, 'VA', -1, 'M'),
    ('MeterSummary', 'Gen.GenVB', 'MeterValue', 10, 'VB', -1, 'M'),
    ('MeterSummary', 'Gen.GenVC', 'MeterValue', 11, 'VC', -1, 'M'),
    ('MeterSummary', 'Gen.GenIA', 'MeterValue', 12, 'IA', -1, 'M'),
    ('MeterSummary', 'Gen.GenIB', 'MeterValue', 13, 'IB', -1, 'M'),
    ('MeterSummary', 'Gen.GenIC', 'MeterValue', 14, 'IC', -1, 'M'),
    ('MeterSummary', 'AEM1', 'GroupBox', 15, 'AEM 1', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD1', 'MeterValue', 16, 'RTD 1', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD2', 'MeterValue', 17, 'RTD 2', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD3', 'MeterValue', 18, 'RTD 3', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD4', 'MeterValue', 19, 'RTD 4', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD5', 'MeterValue', 20, 'RTD 5', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD6', 'MeterValue', 21, 'RTD 6', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD7', 'MeterValue', 22, 'RTD 7', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1RTD8', 'MeterValue', 23, 'RTD 8', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1TC1', 'MeterValue', 24, 'Thermocouple 1', -1, 'M'),
    ('MeterSummary', 'AEM1.AEM1TC2', 'MeterValue', 25, 'Thermocouple 2', -1, 'M'),
    ('MeterDetailSummary', 'Gen', 'GroupBox', 0, 'Gen', -1, 'M'),
    ('MeterDetailSummary', 'Gen.GenLbl', 'Label', 1, 'Gen', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VABGen', 'MeterValue', 2, 'VAB', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VBCGen', 'MeterValue', 3, 'VBC', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VCAGen', 'MeterValue', 4, 'VCA', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VAGen', 'MeterValue', 5, 'VA', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VBGen', 'MeterValue', 6, 'VB', -1, 'M'),
    ('MeterDetailSummary', 'Gen.VCGen', 'MeterValue', 7, 'VC', -1, 'M'),
    ('MeterDetailSummary', 'Gen.IAGen', 'MeterValue', 8, 'IA', -1, 'M'),
    ('MeterDetailSummary', 'Gen.IBGen', 'MeterValue', 9, 'IB', -1, 'M'),
    ('MeterDetailSummary', 'Gen.ICGen', 'MeterValue', 10, 'IC', -1, 'M'),
    ('MeterDetailSummary', 'Gen.I2Gen', 'MeterValue', 11, 'I2', -1, 'M'),
    ('MeterDetailSummary', 'Bus1', 'GroupBox', 12, 'Bus1', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.Bus1Lbl', 'Label', 13, 'Bus1', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VABBus1', 'MeterValue', 14, 'VAB', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VBCBus1', 'MeterValue', 15, 'VBC', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VCABus1', 'MeterValue', 16, 'VCA', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VABus1', 'MeterValue', 17, 'VA', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VBBus1', 'MeterValue', 18, 'VB', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.VCBus1', 'MeterValue', 19, 'VC', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.IABus1', 'MeterValue', 20, 'IA', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.IBBus1', 'MeterValue', 21, 'IB', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.ICBus1', 'MeterValue', 22, 'IC', -1, 'M'),
    ('MeterDetailSummary', 'Bus1.I2Bus1', 'MeterValue', 23, 'I2', -1, 'M'),
    ('MeterDetailSummary', 'Bus2', 'GroupBox', 24, 'Bus2', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.Bus2Lbl', 'Label', 25, 'Bus2', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VABBus2', 'MeterValue', 26, 'VAB', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VBCBus2', 'MeterValue', 27, 'VBC', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VCABus2', 'MeterValue', 28, 'VCA', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VABus2', 'MeterValue', 29, 'VA', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VBBus2', 'MeterValue', 30, 'VB', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.VCBus2', 'MeterValue', 31, 'VC', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.IABus2', 'MeterValue', 32, 'IA', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.IBBus2', 'MeterValue', 33, 'IB', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.ICBus2', 'MeterValue', 34, 'IC', -1, 'M'),
    ('MeterDetailSummary', 'Bus2.I2Bus2', 'MeterValue', 35, 'I2', -1, 'M'),
    ('MeterDetailSummary', 'Engine', 'GroupBox', 36, 'Engine', -1, 'M'),
    ('MeterDetailSummary', 'Engine.EngineEngSpeedSource', 'MeterValue', 37, 'Speed Source', -1, 'M'),
    ('MeterDetailSummary', 'Engine.EngineOilPressure', 'MeterValue', 38, 'Oil Pressure', -1, 'M'),
    ('MeterDetailSummary', 'Engine.EngineEcuCoolantLevel', 'MeterValue', 39, 'ECU Coolant Level', -1, 'M'),
    ('MeterDetailSummary', 'Engine.EngineDefTank1Level', 'MeterValue', 40, 'DEF Tank 1 Level', -1, 'M'),
    ('MeterDetailSummary', 'Engine.EngineDefTank2Level', 'MeterValue', 41, 'DEF Tank 2 Level', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('5.13', 'Summary', 'MeterSummary', '', 'MeterSummaryController'),
    ('5.14', 'Detail Summary', 'MeterDetailSummary', '', 'MeterDetailSummaryController');
-- (mta) Status (generated MeterStatus, MeterStatusController): its status, expansion module, breaker, condition, run
-- request, mains power and VRM LEDs on their binary points; the status block or the tie breaker's, and each breaker's
-- block, by the breaker configuration (the device's, or offline the file's) and the device's version.
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName) VALUES
    (1600, 'AEM1_AEM_CONNECTED', 'Aem1 Aem Connected', 'Status'),
    (1601, 'AEM2_AEM_CONNECTED', 'Aem2 Aem Connected', 'Status'),
    (1602, 'AEM3_AEM_CONNECTED', 'Aem3 Aem Connected', 'Status'),
    (1603, 'AEM4_AEM_CONNECTED', 'Aem4 Aem Connected', 'Status'),
    (1604, 'CEM1_CEM_CONNECTED', 'Cem1 Cem Connected', 'Status'),
    (1605, 'CEM2_CEM_CONNECTED', 'Cem2 Cem Connected', 'Status'),
    (1606, 'CEM3_CEM_CONNECTED', 'Cem3 Cem Connected', 'Status'),
    (1607, 'CEM4_CEM_CONNECTED', 'Cem4 Cem Connected', 'Status'),
    (1608, 'VRM1_VRM_CONNECTED', 'Vrm1 Vrm Connected', 'Status'),
    (1609, 'BUZZER_ALARM_SILENCE_ACTIVE', 'Buzzer Alarm Silence Active', 'Status'),
    (1610, 'SCALE_FACTOR_OVERRIDE_ALT_FREQ_OVERRIDE', 'Scale Factor Override Alt Freq Override', 'Status'),
    (1611, 'BREAKERLOCALREQUESTGENERATION_AUTO_BREAKER_OP_INHIBIT', 'Breakerlocalrequestgeneration Auto Breaker Op Inhibit', 'Status'),
    (1612, 'GENSETCONTROLLER_ATS_INPUT_GLBL', 'Gensetcontroller Ats Input Glbl', 'Status'),
    (1613, 'BATTLEOVERRIDE_STATUS', 'Battleoverride Status', 'Status'),
    (1614, 'BATTERYCHARGERFAIL_STATUS', 'Batterychargerfail Status', 'Status'),
    (1615, 'BREAKERLOCALREQUESTGENERATION_CLOSED_TRANSITION_OVERRIDE_FROM_PLC', 'Breakerlocalrequestgeneration Closed Transition Override From Plc', 'Status'),
    (1616, 'GENSETCONTROLLER_COOLDOWN_REQUEST_FROM_LOGIC', 'Gensetcontroller Cooldown Request From Logic', 'Status'),
    (1617, 'GENSETCONTROLLER_COOLDOWN_AND_STOP_REQUEST_FROM_LOGIC', 'Gensetcontroller Cooldown And Stop Request From Logic', 'Status'),
    (1618, 'GENSETCONTROLLER_COOLDOWN_TIMER_ACTIVE', 'Gensetcontroller Cooldown Timer Active', 'Status'),
    (1619, 'GENSETCONTROLLER_ENGINE_RUNNING', 'Gensetcontroller Engine Running', 'Status'),
    (1620, 'LOADDETECTION_SUPPLYINGLOAD', 'Loaddetection Supplyingload', 'Status'),
    (1621, 'GENSETCONTROLLER_EXTERNAL_START_DELAY', 'Gensetcontroller External Start Delay', 'Status'),
    (1622, 'FUELLEAKDETECT_STATUS', 'Fuelleakdetect Status', 'Status'),
    (1623, 'GROUNDEDDELTAOVERRIDE_STATUS', 'Groundeddeltaoverride Status', 'Status'),
    (1624, 'GENSETCONTROLLER_IDLE_REQUEST_ACTIVE', 'Gensetcontroller Idle Request Active', 'Status'),
    (1625, 'COMSCONTROLGROUP_LAMP_TEST_ACTIVE', 'Comscontrolgroup Lamp Test Active', 'Status'),
    (1626, 'BIASCONTROL_TAKE_OVER_LOAD_ACTIVE', 'Biascontrol Take Over Load Active', 'Status'),
    (1627, 'GENSETCONTROLLER_LOWCOOLANTSTATUS_GLBL', 'Gensetcontroller Lowcoolantstatus Glbl', 'Status'),
    (1628, 'SCALE_FACTOR_OVERRIDE_LOW_LINE_INPUT_GLBL', 'Scale Factor Override Low Line Input Glbl', 'Status'),
    (1629, 'BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TEST_ACTIVE', 'Breakerlocalrequestgeneration Mains Fail Test Active', 'Status'),
    (1630, 'BREAKERLOCALREQUESTGENERATION_MAINS_FAIL_TRANSFER_INHIBIT_FROM_PLC', 'Breakerlocalrequestgeneration Mains Fail Transfer Inhibit From Plc', 'Status'),
    (1631, 'DEMANDSTARTSTOP_MAINTENANCEMODE', 'Demandstartstop Maintenancemode', 'Status'),
    (1632, 'GENSETCONTROLLER_OFF_MODE_COOLDOWN', 'Gensetcontroller Off Mode Cooldown', 'Status'),
    (1633, 'GENSETCONTROLLER_PARALLELED_TO_MAINS', 'Gensetcontroller Paralleled To Mains', 'Status'),
    (1634, 'COMSCONTROLGROUP_RESET_ACTIVE', 'Comscontrolgroup Reset Active', 'Status'),
    (1635, 'GENSETCONTROLLER_RESTART_DELAY_ACTIVE', 'Gensetcontroller Restart Delay Active', 'Status'),
    (1636, 'SINGLE_PHASE_OVERRIDE_AC_SENSE_GLBL', 'Single Phase Override Ac Sense Glbl', 'Status'),
    (1637, 'SINGLE_PHASE_OVERRIDE_INPUT_GLBL', 'Single Phase Override Input Glbl', 'Status'),
    (1638, 'GENSETCONTROLLER_START_DELAY_BYPASS', 'Gensetcontroller Start Delay Bypass', 'Status'),
    (1639, 'AUTOSYNCHRONIZER_ACTIVE', 'Autosynchronizer Active', 'Status'),
    (1640, 'AUTOSYNCHRONIZER_BREAKER_CLOSE_OK', 'Autosynchronizer Breaker Close Ok', 'Status'),
    (1641, 'AUTOSYNCHRONIZER_FREQ_OK', 'Autosynchronizer Freq Ok', 'Status'),
    (1642, 'AUTOSYNCHRONIZER_PHASE_OK', 'Autosynchronizer Phase Ok', 'Status'),
    (1643, 'AUTOSYNCHRONIZER_VOLT_OK', 'Autosynchronizer Volt Ok', 'Status'),
    (1644, 'GENSETCONTROLLER_GLOBAL_SOFTALARM', 'Gensetcontroller Global Softalarm', 'Status'),
    (1645, 'BREAKERTABLEHANDLER_BREAKERCONTROLGRANTED', 'Breakertablehandler Breakercontrolgranted', 'Status'),
    (1646, 'GENBREAKER_OK_TO_CLOSE', 'Genbreaker Ok To Close', 'Status'),
    (1647, 'GENBREAKER_OPEN_SETPOINT_REACHED', 'Genbreaker Open Setpoint Reached', 'Status'),
    (1648, 'GENBREAKER_FAIL_TO_CLOSE_STATUS', 'Genbreaker Fail To Close Status', 'Status'),
    (1649, 'GENBREAKER_FAIL_TO_OPEN_STATUS', 'Genbreaker Fail To Open Status', 'Status'),
    (1650, 'GROUPBREAKER_OK_TO_CLOSE', 'Groupbreaker Ok To Close', 'Status'),
    (1651, 'GROUPBREAKER_OPEN_SETPOINT_REACHED', 'Groupbreaker Open Setpoint Reached', 'Status'),
    (1652, 'GROUPBREAKER_FAIL_TO_CLOSE_STATUS', 'Groupbreaker Fail To Close Status', 'Status'),
    (1653, 'GROUPBREAKER_FAIL_TO_OPEN_STATUS', 'Groupbreaker Fail To Open Status', 'Status'),
    (1654, 'MAINSBREAKER_OK_TO_CLOSE', 'Mainsbreaker Ok To Close', 'Status'),
    (1655, 'MAINSBREAKER_OPEN_SETPOINT_REACHED', 'Mainsbreaker Open Setpoint Reached', 'Status'),
    (1656, 'MAINSBREAKER_FAIL_TO_CLOSE_STATUS', 'Mainsbreaker Fail To Close Status', 'Status'),
    (1657, 'MAINSBREAKER_FAIL_TO_OPEN_STATUS', 'Mainsbreaker Fail To Open Status', 'Status'),
    (1658, 'TIEBREAKER_OK_TO_CLOSE', 'Tiebreaker Ok To Close', 'Status'),
    (1659, 'TIEBREAKER_OPEN_SETPOINT_REACHED', 'Tiebreaker Open Setpoint Reached', 'Status'),
    (1660, 'TIEBREAKER_FAIL_TO_CLOSE_STATUS', 'Tiebreaker Fail To Close Status', 'Status'),
    (1661, 'TIEBREAKER_FAIL_TO_OPEN_STATUS', 'Tiebreaker Fail To Open Status', 'Status'),
    (1662, 'TIEBREAKER2_OK_TO_CLOSE', 'Tiebreaker2 Ok To Close', 'Status'),
    (1663, 'TIEBREAKER2_OPEN_SETPOINT_REACHED', 'Tiebreaker2 Open Setpoint Reached', 'Status'),
    (1664, 'TIEBREAKER2_FAIL_TO_CLOSE_STATUS', 'Tiebreaker2 Fail To Close Status', 'Status'),
    (1665, 'TIEBREAKER2_FAIL_TO_OPEN_STATUS', 'Tiebreaker2 Fail To Open Status', 'Status'),
    (1666, 'GENCONDITION_FAILED', 'Gencondition Failed', 'Status'),
    (1667, 'GENCONNECTION_FORWARDROTATION', 'Genconnection Forwardrotation', 'Status'),
    (1668, 'GENCONNECTION_REVERSEROTATION', 'Genconnection Reverserotation', 'Status'),
    (1669, 'BUS1CONDITION_FAILED', 'Bus1Condition Failed', 'Status'),
    (1670, 'BUS1CONNECTION_FORWARDROTATION', 'Bus1Connection Forwardrotation', 'Status'),
    (1671, 'BUS1CONNECTION_REVERSEROTATION', 'Bus1Connection Reverserotation', 'Status'),
    (1672, 'BUS2CONDITION_FAILED', 'Bus2Condition Failed', 'Status'),
    (1673, 'BUS2CONNECTION_FORWARDROTATION', 'Bus2Connection Forwardrotation', 'Status'),
    (1674, 'BUS2CONNECTION_REVERSEROTATION', 'Bus2Connection Reverserotation', 'Status'),
    (1675, 'GENSETCONTROLLER_RUNREQCOMS', 'Gensetcontroller Runreqcoms', 'Status'),
    (1676, 'GENSETCONTROLLER_RUNREQCONTACTORPLC', 'Gensetcontroller Runreqcontactorplc', 'Status'),
    (1677, 'GENSETCONTROLLER_RUNREQMAINSFAIL', 'Gensetcontroller Runreqmainsfail', 'Status'),
    (1678, 'GENSETCONTROLLER_RUNREQGENEXERCISER', 'Gensetcontroller Runreqgenexerciser', 'Status'),
    (1679, 'GENSETCONTROLLER_RUNREQDEMANDSTART', 'Gensetcontroller Runreqdemandstart', 'Status'),
    (1680, 'GENSETCONTROLLER_RUNREQRUNWITHLOAD', 'Gensetcontroller Runreqrunwithload', 'Status'),
    (1681, 'GENSETCONTROLLER_RUNREQENGINERUN', 'Gensetcontroller Runreqenginerun', 'Status'),
    (1682, 'GENSETCONTROLLER_RUNREQLOGICGROUPSTART', 'Gensetcontroller Runreqlogicgroupstart', 'Status'),
    (1683, 'GENSETCONTROLLER_RUNREQPEAKSHAVEGROUPSTART', 'Gensetcontroller Runreqpeakshavegroupstart', 'Status'),
    (1684, 'MAINSPOWERCONTROLLER_RUNREQPEAKSHAVELOCALSTART', 'Mainspowercontroller Runreqpeakshavelocalstart', 'Status'),
    (1685, 'GENSETCONTROLLER_RUNREQMAINSFAILGROUPSTART', 'Gensetcontroller Runreqmainsfailgroupstart', 'Status'),
    (1686, 'GENSETCONTROLLER_RUNREQLOADTAKEOVERGROUPSTART', 'Gensetcontroller Runreqloadtakeovergroupstart', 'Status'),
    (1687, 'MAINSPOWERCONTROLLER_BASELOADMODEACTIVE', 'Mainspowercontroller Baseloadmodeactive', 'Status'),
    (1688, 'MAINSPOWERCONTROLLER_IMPORTEXPORTMODEACTIVE', 'Mainspowercontroller Importexportmodeactive', 'Status'),
    (1689, 'MAINSPOWERCONTROLLER_PEAKSHAVEMODEACTIVE', 'Mainspowercontroller Peakshavemodeactive', 'Status'),
    (1690, 'MAINSPOWERCONTROLLER_PEAKSHAVEINPROGRESS', 'Mainspowercontroller Peakshaveinprogress', 'Status'),
    (1691, 'ALARMS_RTCNOTSETALM', 'Alarms Rtcnotsetalm', 'Status'),
    (1692, 'ALARMS_RTCBATLOWALM', 'Alarms Rtcbatlowalm', 'Status');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterStatus', '', 4, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterStatus', 'IOStat', 'GroupBox', 0, 'Expansion Modules', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatAEM1Connected', 'LED', 1, 'AEM1 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatAEM2Connected', 'LED', 2, 'AEM2 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatAEM3Connected', 'LED', 3, 'AEM3 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatAEM4Connected', 'LED', 4, 'AEM4 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatCEM1Connected', 'LED', 5, 'CEM1 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatCEM2Connected', 'LED', 6, 'CEM2 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatCEM3Connected', 'LED', 7, 'CEM3 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatCEM4Connected', 'LED', 8, 'CEM4 Connected', -1, 'M'),
    ('MeterStatus', 'IOStat.IOStatVRM1Connected', 'LED', 9, 'VRM1 Connected', -1, 'M'),
    ('MeterStatus', 'Stat', 'GroupBox', 10, 'Status', -1, 'M'),
    ('MeterStatus', 'Stat.StatAlrmSilence', 'LED', 11, 'Alrm Silence', -1, 'M'),
    ('MeterStatus', 'Stat.StatAltFreqOverride', 'LED', 12, 'Alt Freq Override', -1, 'M'),
    ('MeterStatus', 'Stat.StatAutoBrkrOperationInhibit', 'LED', 13, 'Auto Brkr Operation Inhibit', -1, 'M'),
    ('MeterStatus', 'Stat.StatAutoTransferSwitch', 'LED', 14, 'Auto Transfer Switch', -1, 'M'),
    ('MeterStatus', 'Stat.StatBatlOvride', 'LED', 15, 'Batl Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatBattChargerFail', 'LED', 16, 'Batt Charger Fail', -1, 'M'),
    ('MeterStatus', 'Stat.StatClosedTransitionOvride', 'LED', 17, 'Closed Transition Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatCoolDownReqLogic', 'LED', 18, 'Cool Down Req Logic', -1, 'M'),
    ('MeterStatus', 'Stat.StatCoolDownStopLogic', 'LED', 19, 'Cool Down Stop Logic', -1, 'M'),
    ('MeterStatus', 'Stat.StatCooldownTimer', 'LED', 20, 'Cooldown Timer', -1, 'M'),
    ('MeterStatus', 'Stat.StatEngineRunning', 'LED', 21, 'Engine Running', -1, 'M'),
    ('MeterStatus', 'Stat.StatEpsSplyLoad', 'LED', 22, 'Eps Sply Load', -1, 'M'),
    ('MeterStatus', 'Stat.StatExternalStartDelay', 'LED', 23, 'External Start Delay', -1, 'M'),
    ('MeterStatus', 'Stat.StatFuelLeakDetect', 'LED', 24, 'Fuel Leak Detect', -1, 'M'),
    ('MeterStatus', 'Stat.StatGrndDeltaOvride', 'LED', 25, 'Grnd Delta Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatIdleRequest', 'LED', 26, 'Idle Request', -1, 'M'),
    ('MeterStatus', 'Stat.StatLampTestActive', 'LED', 27, 'Lamp Test Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatLoadTakeOver', 'LED', 28, 'Load Take Over', -1, 'M'),
    ('MeterStatus', 'Stat.StatLoCoolLvl', 'LED', 29, 'Lo Cool Lvl', -1, 'M'),
    ('MeterStatus', 'Stat.StatLoLineOvride', 'LED', 30, 'Lo Line Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatMainsFailTestActive', 'LED', 31, 'Mains Fail Test Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatMainsFailTransferInhibit', 'LED', 32, 'Mains Fail Transfer Inhibit', -1, 'M'),
    ('MeterStatus', 'Stat.StatMaintMode', 'LED', 33, 'Maint Mode', -1, 'M'),
    ('MeterStatus', 'Stat.StatOffModeCoolDown', 'LED', 34, 'Off Mode Cool Down', -1, 'M'),
    ('MeterStatus', 'Stat.StatParallelToMains', 'LED', 35, 'Parallel To Mains', -1, 'M'),
    ('MeterStatus', 'Stat.StatPfModeActive', 'LED', 36, 'Pf Mode Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatResetActive', 'LED', 37, 'Reset Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatRestartDelayActive', 'LED', 38, 'Restart Delay Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatSnglPhseAcOvride', 'LED', 39, 'Sngl Phse Ac Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatSnglPhseOvride', 'LED', 40, 'Sngl Phse Ovride', -1, 'M'),
    ('MeterStatus', 'Stat.StatStartDelayBypass', 'LED', 41, 'Start Delay Bypass', -1, 'M'),
    ('MeterStatus', 'Stat.StatSyncActive', 'LED', 42, 'Sync Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatSyncBreakerOK', 'LED', 43, 'Sync Breaker OK', -1, 'M'),
    ('MeterStatus', 'Stat.StatSyncFreqOK', 'LED', 44, 'Sync Freq OK', -1, 'M'),
    ('MeterStatus', 'Stat.StatSyncPhaseOK', 'LED', 45, 'Sync Phase OK', -1, 'M'),
    ('MeterStatus', 'Stat.StatSyncVoltOK', 'LED', 46, 'Sync Volt OK', -1, 'M'),
    ('MeterStatus', 'Stat.StatVarModeActive', 'LED', 47, 'Var Mode Active', -1, 'M'),
    ('MeterStatus', 'Stat.StatGSoftAlarm', 'LED', 48, 'GSoft Alarm', -1, 'M'),
    ('MeterStatus', 'Stat.StatBkrControlGranted', 'LED', 49, 'Bkr Control Granted', -1, 'M'),
    ('MeterStatus', 'Stat.StatClockNotSet', 'LED', 50, 'Clock Not Set', -1, 'M'),
    ('MeterStatus', 'Stat.StatClockBattLow', 'LED', 51, 'Clock Batt Low', -1, 'M'),
    ('MeterStatus', 'TieBrkStat', 'GroupBox', 52, 'Status', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatEpsSplyLoad', 'LED', 53, 'Eps Sply Load', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatLoLineOvride', 'LED', 54, 'Lo Line Ovride', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatGrndDeltaOvride', 'LED', 55, 'Grnd Delta Ovride', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSnglPhseAcOvride', 'LED', 56, 'Sngl Phse Ac Ovride', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSnglPhseOvride', 'LED', 57, 'Sngl Phse Ovride', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatBattChargerFail', 'LED', 58, 'Batt Charger Fail', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatAltFreqOverride', 'LED', 59, 'Alt Freq Override', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatLampTestActive', 'LED', 60, 'Lamp Test Active', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatLoadTakeOver', 'LED', 61, 'Load Take Over', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatMainsFailTestActive', 'LED', 62, 'Mains Fail Test Active', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatParallelToMains', 'LED', 63, 'Parallel To Mains', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSyncActive', 'LED', 64, 'Sync Active', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSyncBreakerOK', 'LED', 65, 'Sync Breaker OK', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSyncFreqOK', 'LED', 66, 'Sync Freq OK', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSyncPhaseOK', 'LED', 67, 'Sync Phase OK', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatSyncVoltOK', 'LED', 68, 'Sync Volt OK', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatMainsFailTransferInhibit', 'LED', 69, 'Mains Fail Transfer Inhibit', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatAutoBrkrOperationInhibit', 'LED', 70, 'Auto Brkr Operation Inhibit', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatClosedTransitionOvride', 'LED', 71, 'Closed Transition Ovride', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatBkrControlGranted', 'LED', 72, 'Bkr Control Granted', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatClockNotSet', 'LED', 73, 'Clock Not Set', -1, 'M'),
    ('MeterStatus', 'TieBrkStat.TieBrkStatClockBattLow', 'LED', 74, 'Clock Batt Low', -1, 'M'),
    ('MeterStatus', 'BkrStatGen', 'GroupBox', 75, 'Generator Breaker', -1, 'M'),
    ('MeterStatus', 'BkrStatGen.BkrStatGenClosed', 'LED', 76, 'Closed', -1, 'M'),
    ('MeterStatus', 'BkrStatGen.BkrStatGenOKtoClose', 'LED', 77, 'OKto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatGen.BkrStatGenOKtoOpen', 'LED', 78, 'OKto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatGen.BkrStatGenFailtoClose', 'LED', 79, 'Failto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatGen.BkrStatGenFailtoOpen', 'LED', 80, 'Failto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup', 'GroupBox', 81, 'Group Breaker', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup.BkrStatGroupClosed', 'LED', 82, 'Closed', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup.BkrStatGroupOKtoClose', 'LED', 83, 'OKto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup.BkrStatGroupOKtoOpen', 'LED', 84, 'OKto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup.BkrStatGroupFailtoClose', 'LED', 85, 'Failto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatGroup.BkrStatGroupFailtoOpen', 'LED', 86, 'Failto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatMains', 'GroupBox', 87, 'Mains Breaker', -1, 'M'),
    ('MeterStatus', 'BkrStatMains.BkrStatMainsClosed', 'LED', 88, 'Closed', -1, 'M'),
    ('MeterStatus', 'BkrStatMains.BkrStatMainsOKtoClose', 'LED', 89, 'OKto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatMains.BkrStatMainsOKtoOpen', 'LED', 90, 'OKto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatMains.BkrStatMainsFailtoClose', 'LED', 91, 'Failto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatMains.BkrStatMainsFailtoOpen', 'LED', 92, 'Failto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2', 'GroupBox', 93, 'Tie Breaker 2', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2.BkrStatTie2Closed', 'LED', 94, 'Closed', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2.BkrStatTie2OKtoClose', 'LED', 95, 'OKto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2.BkrStatTie2OKtoOpen', 'LED', 96, 'OKto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2.BkrStatTie2FailtoClose', 'LED', 97, 'Failto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatTie2.BkrStatTie2FailtoOpen', 'LED', 98, 'Failto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatTie', 'GroupBox', 99, 'Tie Breaker', -1, 'M'),
    ('MeterStatus', 'BkrStatTie.BkrStatTieClosed', 'LED', 100, 'Closed', -1, 'M'),
    ('MeterStatus', 'BkrStatTie.BkrStatTieOKtoClose', 'LED', 101, 'OKto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatTie.BkrStatTieOKtoOpen', 'LED', 102, 'OKto Open', -1, 'M'),
    ('MeterStatus', 'BkrStatTie.BkrStatTieFailtoClose', 'LED', 103, 'Failto Close', -1, 'M'),
    ('MeterStatus', 'BkrStatTie.BkrStatTieFailtoOpen', 'LED', 104, 'Failto Open', -1, 'M'),
    ('MeterStatus', 'ConditionGen', 'GroupBox', 105, 'Gen Condition', -1, 'M'),
    ('MeterStatus', 'ConditionGen.ConditionGenDead', 'LED', 106, 'Dead', -1, 'M'),
    ('MeterStatus', 'ConditionGen.ConditionGenFailed', 'LED', 107, 'Failed', -1, 'M'),
    ('MeterStatus', 'ConditionGen.ConditionGenStable', 'LED', 108, 'Stable', -1, 'M'),
    ('MeterStatus', 'ConditionGen.ConditionGenForwardRotation', 'LED', 109, 'Forward Rotation', -1, 'M'),
    ('MeterStatus', 'ConditionGen.ConditionGenReverseRotation', 'LED', 110, 'Reverse Rotation', -1, 'M'),
    ('MeterStatus', 'ConditionBus1', 'GroupBox', 111, 'Bus 1 Condition', -1, 'M'),
    ('MeterStatus', 'ConditionBus1.ConditionBus1Dead', 'LED', 112, 'Dead', -1, 'M'),
    ('MeterStatus', 'ConditionBus1.ConditionBus1Failed', 'LED', 113, 'Failed', -1, 'M'),
    ('MeterStatus', 'ConditionBus1.ConditionBus1Stable', 'LED', 114, 'Stable', -1, 'M'),
    ('MeterStatus', 'ConditionBus1.ConditionBus1ForwardRotation', 'LED', 115, 'Forward Rotation', -1, 'M'),
    ('MeterStatus', 'ConditionBus1.ConditionBus1ReverseRotation', 'LED', 116, 'Reverse Rotation', -1, 'M'),
    ('MeterStatus', 'ConditionBus2', 'GroupBox', 117, 'Bus 2 Condition', -1, 'M'),
    ('MeterStatus', 'ConditionBus2.ConditionBus2Dead', 'LED', 118, 'Dead', -1, 'M'),
    ('MeterStatus', 'ConditionBus2.ConditionBus2Failed', 'LED', 119, 'Failed', -1, 'M'),
    ('MeterStatus', 'ConditionBus2.ConditionBus2Stable', 'LED', 120, 'Stable', -1, 'M'),
    ('MeterStatus', 'ConditionBus2.ConditionBus2ForwardRotation', 'LED', 121, 'Forward Rotation', -1, 'M'),
    ('MeterStatus', 'ConditionBus2.ConditionBus2ReverseRotation', 'LED', 122, 'Reverse Rotation', -1, 'M'),
    ('MeterStatus', 'RunRequest', 'GroupBox', 123, 'Run Requests', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestComs', 'LED', 124, 'Coms', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestContactOrPLC', 'LED', 125, 'Contact Or PLC', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestMainsFail', 'LED', 126, 'Mains Fail', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestGenExerciser', 'LED', 127, 'Gen Exerciser', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestDemandStart', 'LED', 128, 'Demand Start', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestRunWithLoad', 'LED', 129, 'Run With Load', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestEngineRun', 'LED', 130, 'Engine Run', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestLogicGroupStart', 'LED', 131, 'Logic Group Start', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestPeakShaveGroupStart', 'LED', 132, 'Peak Shave Group Start', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestPeakShaveLocalStart', 'LED', 133, 'Peak Shave Local Start', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestMainsFailGroupStart', 'LED', 134, 'Mains Fail Group Start', -1, 'M'),
    ('MeterStatus', 'RunRequest.RunRequestLoadTakeoverGroupStart', 'LED', 135, 'Load Takeover Group Start', -1, 'M'),
    ('MeterStatus', 'MainsPower', 'GroupBox', 136, 'Mains Power Control', -1, 'M'),
    ('MeterStatus', 'MainsPower.MainsPowerBaseloadMode', 'LED', 137, 'Baseload Mode', -1, 'M'),
    ('MeterStatus', 'MainsPower.MainsPowerImportExportMode', 'LED', 138, 'Import Export Mode', -1, 'M'),
    ('MeterStatus', 'MainsPower.MainsPowerPeakShaveMode', 'LED', 139, 'Peak Shave Mode', -1, 'M'),
    ('MeterStatus', 'MainsPower.MainsPowerPeakShaveInProgress', 'LED', 140, 'Peak Shave In Progress', -1, 'M'),
    ('MeterStatus', 'Vrm', 'GroupBox', 141, 'Voltage Regulation', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmAVRActive', 'LED', 142, 'AVRActive', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmFCRActive', 'LED', 143, 'FCRActive', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmOELActive', 'LED', 144, 'OELActive', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmUELActive', 'LED', 145, 'UELActive', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmUnderfreqActive', 'LED', 146, 'Underfreq Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmPrePos1Active', 'LED', 147, 'Pre Pos1 Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmPrePos2Active', 'LED', 148, 'Pre Pos2 Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmPrePos3Active', 'LED', 149, 'Pre Pos3 Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmPrePos4Active', 'LED', 150, 'Pre Pos4 Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmPrePos5Active', 'LED', 151, 'Pre Pos5 Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmSoftStartActive', 'LED', 152, 'Soft Start Active', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmSetpointUpperLimit', 'LED', 153, 'Setpoint Upper Limit', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmSetpointLowerLimit', 'LED', 154, 'Setpoint Lower Limit', -1, 'M'),
    ('MeterStatus', 'Vrm.VrmNullBalance', 'LED', 155, 'Null Balance', -1, 'M'),
    ('MeterStatus', 'Eth', 'GroupBox', 156, 'Ethernet', -1, 'M'),
    ('MeterStatus', 'Bus2', 'GroupBox', 157, 'Bus 2', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('8.7', 'Status', 'MeterStatus', '', 'MeterStatusController');

-- sys (5): the mains power setpoints' ranges by configuration membership (MainsPowerController.GetConfigurationMembership:
-- a setting named after its setpoint handler takes that setpoint's row).
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('SysMainsKw', 'SysMainsKw_Baseload', 'Single', 'BaseloadSetpoint', '0', '30000', '1', 'Number', ''),
    ('SysMainsKw', 'SysMainsKw_PeakShave', 'Single', 'PeakShaveSetpoint', '0', '30000', '1', 'Number', ''),
    ('SysMainsKw', 'SysMainsKw_ImportExport', 'Single', 'ImportExportSetpoint', '-30000', '30000', '1', 'Number', ''),
    ('SysMainsPf', 'SysMainsPf_ImportExport', 'Single', 'ImportExportSetpoint', '-1', '1', '0.01', 'Number', 'MtaReading');
-- (mta) The programmable inputs' functions as the live collection holds them (Domain.BattleInput ... read by key).
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('ProgFunc.ATSInput',
    'ProgFunc.GDOInput', 'ProgFunc.BOInput', 'ProgFunc.LLOInput', 'ProgFunc.SPOInput', 'ProgFunc.SPACOInput', 'ProgFunc.BattChargeInput',
    'ProgFunc.LoCoolInput', 'ProgFunc.FuelLeakInput');
-- (mta) AEM inputs (generated MeterAemInputs, MeterAnalogNumInputsController by the module's suffix 1-4): each analog,
-- RTD and thermocouple input's scaled and raw readings titled by the module's input labels, all off while the module
-- is not enabled; Calibrate opens the module's calibration.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MeterAemInputs_1:AnalogInput1', 5, 'AEM1Metering.AnalogInput1', '408700300', 'MtaReading', 'Analog Input 1', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput1', 5, 'AEM1Metering.AnalogRawInput1', '408700301', 'MtaReading', 'Analog Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput2', 5, 'AEM1Metering.AnalogInput2', '408700302', 'MtaReading', 'Analog Input 2', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput2', 5, 'AEM1Metering.AnalogRawInput2', '408700303', 'MtaReading', 'Analog Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput3', 5, 'AEM1Metering.AnalogInput3', '408700304', 'MtaReading', 'Analog Input 3', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput3', 5, 'AEM1Metering.AnalogRawInput3', '408700305', 'MtaReading', 'Analog Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput4', 5, 'AEM1Metering.AnalogInput4', '408700306', 'MtaReading', 'Analog Input 4', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput4', 5, 'AEM1Metering.AnalogRawInput4', '408700307', 'MtaReading', 'Analog Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput5', 5, 'AEM1Metering.AnalogInput5', '408700308', 'MtaReading', 'Analog Input 5', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput5', 5, 'AEM1Metering.AnalogRawInput5', '408700309', 'MtaReading', 'Analog Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput6', 5, 'AEM1Metering.AnalogInput6', '408700310', 'MtaReading', 'Analog Input 6', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput6', 5, 'AEM1Metering.AnalogRawInput6', '408700311', 'MtaReading', 'Analog Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput7', 5, 'AEM1Metering.AnalogInput7', '408700312', 'MtaReading', 'Analog Input 7', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput7', 5, 'AEM1Metering.AnalogRawInput7', '408700313', 'MtaReading', 'Analog Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogInput8', 5, 'AEM1Metering.AnalogInput8', '408700314', 'MtaReading', 'Analog Input 8', 1, 0, '', 0),
    ('MeterAemInputs_1:AnalogRawInput8', 5, 'AEM1Metering.AnalogRawInput8', '408700315', 'MtaReading', 'Analog Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput1', 5, 'AEM1Metering.RTDInput1', '408700316', 'MtaReading', 'RTD Input 1', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput1', 5, 'AEM1Metering.RTDRawInput1', '408700317', 'MtaReading', 'RTD Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput2', 5, 'AEM1Metering.RTDInput2', '408700318', 'MtaReading', 'RTD Input 2', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput2', 5, 'AEM1Metering.RTDRawInput2', '408700319', 'MtaReading', 'RTD Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput3', 5, 'AEM1Metering.RTDInput3', '408700320', 'MtaReading', 'RTD Input 3', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput3', 5, 'AEM1Metering.RTDRawInput3', '408700321', 'MtaReading', 'RTD Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput4', 5, 'AEM1Metering.RTDInput4', '408700322', 'MtaReading', 'RTD Input 4', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput4', 5, 'AEM1Metering.RTDRawInput4', '408700323', 'MtaReading', 'RTD Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput5', 5, 'AEM1Metering.RTDInput5', '408700324', 'MtaReading', 'RTD Input 5', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput5', 5, 'AEM1Metering.RTDRawInput5', '408700325', 'MtaReading', 'RTD Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput6', 5, 'AEM1Metering.RTDInput6', '408700326', 'MtaReading', 'RTD Input 6', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput6', 5, 'AEM1Metering.RTDRawInput6', '408700327', 'MtaReading', 'RTD Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput7', 5, 'AEM1Metering.RTDInput7', '408700328', 'MtaReading', 'RTD Input 7', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput7', 5, 'AEM1Metering.RTDRawInput7', '408700329', 'MtaReading', 'RTD Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDInput8', 5, 'AEM1Metering.RTDInput8', '408700330', 'MtaReading', 'RTD Input 8', 1, 0, '', 0),
    ('MeterAemInputs_1:RTDRawInput8', 5, 'AEM1Metering.RTDRawInput8', '408700331', 'MtaReading', 'RTD Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:ThermoInput1', 5, 'AEM1Metering.ThermoInput1', '408700332', 'MtaReading', 'Thermocouple Input 1', 1, 0, '', 0),
    ('MeterAemInputs_1:ThermoRawInput1', 5, 'AEM1Metering.ThermoRawInput1', '408700333', 'MtaReading', 'Thermocouple Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_1:ThermoInput2', 5, 'AEM1Metering.ThermoInput2', '408700334', 'MtaReading', 'Thermocouple Input 2', 1, 0, '', 0),
    ('MeterAemInputs_1:ThermoRawInput2', 5, 'AEM1Metering.ThermoRawInput2', '408700335', 'MtaReading', 'Thermocouple Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput1', 5, 'AEM2Metering.AnalogInput1', '408700336', 'MtaReading', 'Analog Input 1', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput1', 5, 'AEM2Metering.AnalogRawInput1', '408700337', 'MtaReading', 'Analog Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput2', 5, 'AEM2Metering.AnalogInput2', '408700338', 'MtaReading', 'Analog Input 2', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput2', 5, 'AEM2Metering.AnalogRawInput2', '408700339', 'MtaReading', 'Analog Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput3', 5, 'AEM2Metering.AnalogInput3', '408700340', 'MtaReading', 'Analog Input 3', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput3', 5, 'AEM2Metering.AnalogRawInput3', '408700341', 'MtaReading', 'Analog Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput4', 5, 'AEM2Metering.AnalogInput4', '408700342', 'MtaReading', 'Analog Input 4', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput4', 5, 'AEM2Metering.AnalogRawInput4', '408700343', 'MtaReading', 'Analog Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput5', 5, 'AEM2Metering.AnalogInput5', '408700344', 'MtaReading', 'Analog Input 5', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput5', 5, 'AEM2Metering.AnalogRawInput5', '408700345', 'MtaReading', 'Analog Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput6', 5, 'AEM2Metering.AnalogInput6', '408700346', 'MtaReading', 'Analog Input 6', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput6', 5, 'AEM2Metering.AnalogRawInput6', '408700347', 'MtaReading', 'Analog Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput7', 5, 'AEM2Metering.AnalogInput7', '408700348', 'MtaReading', 'Analog Input 7', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput7', 5, 'AEM2Metering.AnalogRawInput7', '408700349', 'MtaReading', 'Analog Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogInput8', 5, 'AEM2Metering.AnalogInput8', '408700350', 'MtaReading', 'Analog Input 8', 1, 0, '', 0),
    ('MeterAemInputs_2:AnalogRawInput8', 5, 'AEM2Metering.AnalogRawInput8', '408700351', 'MtaReading', 'Analog Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput1', 5, 'AEM2Metering.RTDInput1', '408700352', 'MtaReading', 'RTD Input 1', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput1', 5, 'AEM2Metering.RTDRawInput1', '408700353', 'MtaReading', 'RTD Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput2', 5, 'AEM2Metering.RTDInput2', '408700354', 'MtaReading', 'RTD Input 2', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput2', 5, 'AEM2Metering.RTDRawInput2', '408700355', 'MtaReading', 'RTD Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput3', 5, 'AEM2Metering.RTDInput3', '408700356', 'MtaReading', 'RTD Input 3', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput3', 5, 'AEM2Metering.RTDRawInput3', '408700357', 'MtaReading', 'RTD Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput4', 5, 'AEM2Metering.RTDInput4', '408700358', 'MtaReading', 'RTD Input 4', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput4', 5, 'AEM2Metering.RTDRawInput4', '408700359', 'MtaReading', 'RTD Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput5', 5, 'AEM2Metering.RTDInput5', '408700360', 'MtaReading', 'RTD Input 5', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput5', 5, 'AEM2Metering.RTDRawInput5', '408700361', 'MtaReading', 'RTD Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput6', 5, 'AEM2Metering.RTDInput6', '408700362', 'MtaReading', 'RTD Input 6', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput6', 5, 'AEM2Metering.RTDRawInput6', '408700363', 'MtaReading', 'RTD Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput7', 5, 'AEM2Metering.RTDInput7', '408700364', 'MtaReading', 'RTD Input 7', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput7', 5, 'AEM2Metering.RTDRawInput7', '408700365', 'MtaReading', 'RTD Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDInput8', 5, 'AEM2Metering.RTDInput8', '408700366', 'MtaReading', 'RTD Input 8', 1, 0, '', 0),
    ('MeterAemInputs_2:RTDRawInput8', 5, 'AEM2Metering.RTDRawInput8', '408700367', 'MtaReading', 'RTD Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:ThermoInput1', 5, 'AEM2Metering.ThermoInput1', '408700368', 'MtaReading', 'Thermocouple Input 1', 1, 0, '', 0),
    ('MeterAemInputs_2:ThermoRawInput1', 5, 'AEM2Metering.ThermoRawInput1', '408700369', 'MtaReading', 'Thermocouple Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_2:ThermoInput2', 5, 'AEM2Metering.ThermoInput2', '408700370', 'MtaReading', 'Thermocouple Input 2', 1, 0, '', 0),
    ('MeterAemInputs_2:ThermoRawInput2', 5, 'AEM2Metering.ThermoRawInput2', '408700371', 'MtaReading', 'Thermocouple Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput1', 5, 'AEM3Metering.AnalogInput1', '408700372', 'MtaReading', 'Analog Input 1', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput1', 5, 'AEM3Metering.AnalogRawInput1', '408700373', 'MtaReading', 'Analog Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput2', 5, 'AEM3Metering.AnalogInput2', '408700374', 'MtaReading', 'Analog Input 2', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput2', 5, 'AEM3Metering.AnalogRawInput2', '408700375', 'MtaReading', 'Analog Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput3', 5, 'AEM3Metering.AnalogInput3', '408700376', 'MtaReading', 'Analog Input 3', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput3', 5, 'AEM3Metering.AnalogRawInput3', '408700377', 'MtaReading', 'Analog Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput4', 5, 'AEM3Metering.AnalogInput4', '408700378', 'MtaReading', 'Analog Input 4', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput4', 5, 'AEM3Metering.AnalogRawInput4', '408700379', 'MtaReading', 'Analog Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput5', 5, 'AEM3Metering.AnalogInput5', '408700380', 'MtaReading', 'Analog Input 5', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput5', 5, 'AEM3Metering.AnalogRawInput5', '408700381', 'MtaReading', 'Analog Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput6', 5, 'AEM3Metering.AnalogInput6', '408700382', 'MtaReading', 'Analog Input 6', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput6', 5, 'AEM3Metering.AnalogRawInput6', '408700383', 'MtaReading', 'Analog Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput7', 5, 'AEM3Metering.AnalogInput7', '408700384', 'MtaReading', 'Analog Input 7', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput7', 5, 'AEM3Metering.AnalogRawInput7', '408700385', 'MtaReading', 'Analog Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogInput8', 5, 'AEM3Metering.AnalogInput8', '408700386', 'MtaReading', 'Analog Input 8', 1, 0, '', 0),
    ('MeterAemInputs_3:AnalogRawInput8', 5, 'AEM3Metering.AnalogRawInput8', '408700387', 'MtaReading', 'Analog Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput1', 5, 'AEM3Metering.RTDInput1', '408700388', 'MtaReading', 'RTD Input 1', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput1', 5, 'AEM3Metering.RTDRawInput1', '408700389', 'MtaReading', 'RTD Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput2', 5, 'AEM3Metering.RTDInput2', '408700390', 'MtaReading', 'RTD Input 2', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput2', 5, 'AEM3Metering.RTDRawInput2', '408700391', 'MtaReading', 'RTD Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput3', 5, 'AEM3Metering.RTDInput3', '408700392', 'MtaReading', 'RTD Input 3', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput3', 5, 'AEM3Metering.RTDRawInput3', '408700393', 'MtaReading', 'RTD Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput4', 5, 'AEM3Metering.RTDInput4', '408700394', 'MtaReading', 'RTD Input 4', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput4', 5, 'AEM3Metering.RTDRawInput4', '408700395', 'MtaReading', 'RTD Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput5', 5, 'AEM3Metering.RTDInput5', '408700396', 'MtaReading', 'RTD Input 5', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput5', 5, 'AEM3Metering.RTDRawInput5', '408700397', 'MtaReading', 'RTD Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput6', 5, 'AEM3Metering.RTDInput6', '408700398', 'MtaReading', 'RTD Input 6', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput6', 5, 'AEM3Metering.RTDRawInput6', '408700399', 'MtaReading', 'RTD Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput7', 5, 'AEM3Metering.RTDInput7', '408700400', 'MtaReading', 'RTD Input 7', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput7', 5, 'AEM3Metering.RTDRawInput7', '408700401', 'MtaReading', 'RTD Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDInput8', 5, 'AEM3Metering.RTDInput8', '408700402', 'MtaReading', 'RTD Input 8', 1, 0, '', 0),
    ('MeterAemInputs_3:RTDRawInput8', 5, 'AEM3Metering.RTDRawInput8', '408700403', 'MtaReading', 'RTD Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:ThermoInput1', 5, 'AEM3Metering.ThermoInput1', '408700404', 'MtaReading', 'Thermocouple Input 1', 1, 0, '', 0),
    ('MeterAemInputs_3:ThermoRawInput1', 5, 'AEM3Metering.ThermoRawInput1', '408700405', 'MtaReading', 'Thermocouple Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_3:ThermoInput2', 5, 'AEM3Metering.ThermoInput2', '408700406', 'MtaReading', 'Thermocouple Input 2', 1, 0, '', 0),
    ('MeterAemInputs_3:ThermoRawInput2', 5, 'AEM3Metering.ThermoRawInput2', '408700407', 'MtaReading', 'Thermocouple Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput1', 5, 'AEM4Metering.AnalogInput1', '408700408', 'MtaReading', 'Analog Input 1', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput1', 5, 'AEM4Metering.AnalogRawInput1', '408700409', 'MtaReading', 'Analog Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput2', 5, 'AEM4Metering.AnalogInput2', '408700410', 'MtaReading', 'Analog Input 2', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput2', 5, 'AEM4Metering.AnalogRawInput2', '408700411', 'MtaReading', 'Analog Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput3', 5, 'AEM4Metering.AnalogInput3', '408700412', 'MtaReading', 'Analog Input 3', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput3', 5, 'AEM4Metering.AnalogRawInput3', '408700413', 'MtaReading', 'Analog Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput4', 5, 'AEM4Metering.AnalogInput4', '408700414', 'MtaReading', 'Analog Input 4', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput4', 5, 'AEM4Metering.AnalogRawInput4', '408700415', 'MtaReading', 'Analog Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput5', 5, 'AEM4Metering.AnalogInput5', '408700416', 'MtaReading', 'Analog Input 5', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput5', 5, 'AEM4Metering.AnalogRawInput5', '408700417', 'MtaReading', 'Analog Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput6', 5, 'AEM4Metering.AnalogInput6', '408700418', 'MtaReading', 'Analog Input 6', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput6', 5, 'AEM4Metering.AnalogRawInput6', '408700419', 'MtaReading', 'Analog Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput7', 5, 'AEM4Metering.AnalogInput7', '408700420', 'MtaReading', 'Analog Input 7', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput7', 5, 'AEM4Metering.AnalogRawInput7', '408700421', 'MtaReading', 'Analog Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogInput8', 5, 'AEM4Metering.AnalogInput8', '408700422', 'MtaReading', 'Analog Input 8', 1, 0, '', 0),
    ('MeterAemInputs_4:AnalogRawInput8', 5, 'AEM4Metering.AnalogRawInput8', '408700423', 'MtaReading', 'Analog Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput1', 5, 'AEM4Metering.RTDInput1', '408700424', 'MtaReading', 'RTD Input 1', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput1', 5, 'AEM4Metering.RTDRawInput1', '408700425', 'MtaReading', 'RTD Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput2', 5, 'AEM4Metering.RTDInput2', '408700426', 'MtaReading', 'RTD Input 2', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput2', 5, 'AEM4Metering.RTDRawInput2', '408700427', 'MtaReading', 'RTD Input 2 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput3', 5, 'AEM4Metering.RTDInput3', '408700428', 'MtaReading', 'RTD Input 3', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput3', 5, 'AEM4Metering.RTDRawInput3', '408700429', 'MtaReading', 'RTD Input 3 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput4', 5, 'AEM4Metering.RTDInput4', '408700430', 'MtaReading', 'RTD Input 4', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput4', 5, 'AEM4Metering.RTDRawInput4', '408700431', 'MtaReading', 'RTD Input 4 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput5', 5, 'AEM4Metering.RTDInput5', '408700432', 'MtaReading', 'RTD Input 5', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput5', 5, 'AEM4Metering.RTDRawInput5', '408700433', 'MtaReading', 'RTD Input 5 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput6', 5, 'AEM4Metering.RTDInput6', '408700434', 'MtaReading', 'RTD Input 6', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput6', 5, 'AEM4Metering.RTDRawInput6', '408700435', 'MtaReading', 'RTD Input 6 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput7', 5, 'AEM4Metering.RTDInput7', '408700436', 'MtaReading', 'RTD Input 7', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput7', 5, 'AEM4Metering.RTDRawInput7', '408700437', 'MtaReading', 'RTD Input 7 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDInput8', 5, 'AEM4Metering.RTDInput8', '408700438', 'MtaReading', 'RTD Input 8', 1, 0, '', 0),
    ('MeterAemInputs_4:RTDRawInput8', 5, 'AEM4Metering.RTDRawInput8', '408700439', 'MtaReading', 'RTD Input 8 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:ThermoInput1', 5, 'AEM4Metering.ThermoInput1', '408700440', 'MtaReading', 'Thermocouple Input 1', 1, 0, '', 0),
    ('MeterAemInputs_4:ThermoRawInput1', 5, 'AEM4Metering.ThermoRawInput1', '408700441', 'MtaReading', 'Thermocouple Input 1 Raw', 1, 0, '', 0),
    ('MeterAemInputs_4:ThermoInput2', 5, 'AEM4Metering.ThermoInput2', '408700442', 'MtaReading', 'Thermocouple Input 2', 1, 0, '', 0),
    ('MeterAemInputs_4:ThermoRawInput2', 5, 'AEM4Metering.ThermoRawInput2', '408700443', 'MtaReading', 'Thermocouple Input 2 Raw', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES
    ('AEM1Metering.AnalogInput1', '0'),
    ('AEM1Metering.AnalogRawInput1', '0'),
    ('AEM1Metering.AnalogInput2', '0'),
    ('AEM1Metering.AnalogRawInput2', '0'),
    ('AEM1Metering.AnalogInput3', '0'),
    ('AEM1Metering.AnalogRawInput3', '0'),
    ('AEM1Metering.AnalogInput4', '0'),
    ('AEM1Metering.AnalogRawInput4', '0'),
    ('AEM1Metering.AnalogInput5', '0'),
    ('AEM1Metering.AnalogRawInput5', '0'),
    ('AEM1Metering.AnalogInput6', '0'),
    ('AEM1Metering.AnalogRawInput6', '0'),
    ('AEM1Metering.AnalogInput7', '0'),
    ('AEM1Metering.AnalogRawInput7', '0'),
    ('AEM1Metering.AnalogInput8', '0'),
    ('AEM1Metering.AnalogRawInput8', '0'),
    ('AEM1Metering.RTDInput1', '0'),
    ('AEM1Metering.RTDRawInput1', '0'),
    ('AEM1Metering.RTDInput2', '0'),
    ('AEM1Metering.RTDRawInput2', '0'),
    ('AEM1Metering.RTDInput3', '0'),
    ('AEM1Metering.RTDRawInput3', '0'),
    ('AEM1Metering.RTDInput4', '0'),
    ('AEM1Metering.RTDRawInput4', '0'),
    ('AEM1Metering.RTDInput5', '0'),
    ('AEM1Metering.RTDRawInput5', '0'),
    ('AEM1Metering.RTDInput6', '0'),
    ('AEM1Metering.RTDRawInput6', '0'),
    ('AEM1Metering.RTDInput7', '0'),
    ('AEM1Metering.RTDRawInput7', '0'),
    ('AEM1Metering.RTDInput8', '0'),
    ('AEM1Metering.RTDRawInput8', '0'),
    ('AEM1Metering.ThermoInput1', '0'),
    ('AEM1Metering.ThermoRawInput1', '0'),
    ('AEM1Metering.ThermoInput2', '0'),
    ('AEM1Metering.ThermoRawInput2', '0'),
    ('AEM2Metering.AnalogInput1', '0'),
    ('AEM2Metering.AnalogRawInput1', '0'),
    ('AEM2Metering.AnalogInput2', '0'),
    ('AEM2Metering.AnalogRawInput2', '0'),
    ('AEM2Metering.AnalogInput3', '0'),
    ('AEM2Metering.AnalogRawInput3', '0'),
    ('AEM2Metering.AnalogInput4', '0'),
    ('AEM2Metering.AnalogRawInput4', '0'),
    ('AEM2Metering.AnalogInput5', '0'),
    ('AEM2Metering.AnalogRawInput5', '0'),
    ('AEM2Metering.AnalogInput6', '0'),
    ('AEM2Metering.AnalogRawInput6', '0'),
    ('AEM2Metering.AnalogInput7', '0'),
    ('AEM2Metering.AnalogRawInput7', '0'),
    ('AEM2Metering.AnalogInput8', '0'),
    ('AEM2Metering.AnalogRawInput8', '0'),
    ('AEM2Metering.RTDInput1', '0'),
    ('AEM2Metering.RTDRawInput1', '0'),
    ('AEM2Metering.RTDInput2', '0'),
    ('AEM2Metering.RTDRawInput2', '0'),
    ('AEM2Metering.RTDInput3', '0'),
    ('AEM2Metering.RTDRawInput3', '0'),
    ('AEM2Metering.RTDInput4', '0'),
    ('AEM2Metering.RTDRawInput4', '0'),
    ('AEM2Metering.RTDInput5', '0'),
    ('AEM2Metering.RTDRawInput5', '0'),
    ('AEM2Metering.RTDInput6', '0'),
    ('AEM2Metering.RTDRawInput6', '0'),
    ('AEM2Metering.RTDInput7', '0'),
    ('AEM2Metering.RTDRawInput7', '0'),
    ('AEM2Metering.RTDInput8', '0'),
    ('AEM2Metering.RTDRawInput8', '0'),
    ('AEM2Metering.ThermoInput1', '0'),
    ('AEM2Metering.ThermoRawInput1', '0'),
    ('AEM2Metering.ThermoInput2', '0'),
    ('AEM2Metering.ThermoRawInput2', '0'),
    ('AEM3Metering.AnalogInput1', '0'),
    ('AEM3Metering.AnalogRawInput1', '0'),
    ('AEM3Metering.AnalogInput2', '0'),
    ('AEM3Metering.AnalogRawInput2', '0'),
    ('AEM3Metering.AnalogInput3', '0'),
    ('AEM3Metering.AnalogRawInput3', '0'),
    ('AEM3Metering.AnalogInput4', '0'),
    ('AEM3Metering.AnalogRawInput4', '0'),
    ('AEM3Metering.AnalogInput5', '0'),
    ('AEM3Metering.AnalogRawInput5', '0'),
    ('AEM3Metering.AnalogInput6', '0'),
    ('AEM3Metering.AnalogRawInput6', '0'),
    ('AEM3Metering.AnalogInput7', '0'),
    ('AEM3Metering.AnalogRawInput7', '0'),
    ('AEM3Metering.AnalogInput8', '0'),
    ('AEM3Metering.AnalogRawInput8', '0'),
    ('AEM3Metering.RTDInput1', '0'),
    ('AEM3Metering.RTDRawInput1', '0'),
    ('AEM3Metering.RTDInput2', '0'),
    ('AEM3Metering.RTDRawInput2', '0'),
    ('AEM3Metering.RTDInput3', '0'),
    ('AEM3Metering.RTDRawInput3', '0'),
    ('AEM3Metering.RTDInput4', '0'),
    ('AEM3Metering.RTDRawInput4', '0'),
    ('AEM3Metering.RTDInput5', '0'),
    ('AEM3Metering.RTDRawInput5', '0'),
    ('AEM3Metering.RTDInput6', '0'),
    ('AEM3Metering.RTDRawInput6', '0'),
    ('AEM3Metering.RTDInput7', '0'),
    ('AEM3Metering.RTDRawInput7', '0'),
    ('AEM3Metering.RTDInput8', '0'),
    ('AEM3Metering.RTDRawInput8', '0'),
    ('AEM3Metering.ThermoInput1', '0'),
    ('AEM3Metering.ThermoRawInput1', '0'),
    ('AEM3Metering.ThermoInput2', '0'),
    ('AEM3Metering.ThermoRawInput2', '0'),
    ('AEM4Metering.AnalogInput1', '0'),
    ('AEM4Metering.AnalogRawInput1', '0'),
    ('AEM4Metering.AnalogInput2', '0'),
    ('AEM4Metering.AnalogRawInput2', '0'),
    ('AEM4Metering.AnalogInput3', '0'),
    ('AEM4Metering.AnalogRawInput3', '0'),
    ('AEM4Metering.AnalogInput4', '0'),
    ('AEM4Metering.AnalogRawInput4', '0'),
    ('AEM4Metering.AnalogInput5', '0'),
    ('AEM4Metering.AnalogRawInput5', '0'),
    ('AEM4Metering.AnalogInput6', '0'),
    ('AEM4Metering.AnalogRawInput6', '0'),
    ('AEM4Metering.AnalogInput7', '0'),
    ('AEM4Metering.AnalogRawInput7', '0'),
    ('AEM4Metering.AnalogInput8', '0'),
    ('AEM4Metering.AnalogRawInput8', '0'),
    ('AEM4Metering.RTDInput1', '0'),
    ('AEM4Metering.RTDRawInput1', '0'),
    ('AEM4Metering.RTDInput2', '0'),
    ('AEM4Metering.RTDRawInput2', '0'),
    ('AEM4Metering.RTDInput3', '0'),
    ('AEM4Metering.RTDRawInput3', '0'),
    ('AEM4Metering.RTDInput4', '0'),
    ('AEM4Metering.RTDRawInput4', '0'),
    ('AEM4Metering.RTDInput5', '0'),
    ('AEM4Metering.RTDRawInput5', '0'),
    ('AEM4Metering.RTDInput6', '0'),
    ('AEM4Metering.RTDRawInput6', '0'),
    ('AEM4Metering.RTDInput7', '0'),
    ('AEM4Metering.RTDRawInput7', '0'),
    ('AEM4Metering.RTDInput8', '0'),
    ('AEM4Metering.RTDRawInput8', '0'),
    ('AEM4Metering.ThermoInput1', '0'),
    ('AEM4Metering.ThermoRawInput1', '0'),
    ('AEM4Metering.ThermoInput2', '0'),
    ('AEM4Metering.ThermoRawInput2', '0');
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) VALUES ('MeterAemInputs', '', 2, 1, 1);
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength) VALUES
    ('MeterAemInputs', 'Inputs', 'GroupBox', 0, 'Inputs', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput1', 'MeterValue', 1, 'Analog Input 1', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput1', 'MeterValue', 2, 'Analog Input 1 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput2', 'MeterValue', 3, 'Analog Input 2', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput2', 'MeterValue', 4, 'Analog Input 2 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput3', 'MeterValue', 5, 'Analog Input 3', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput3', 'MeterValue', 6, 'Analog Input 3 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput4', 'MeterValue', 7, 'Analog Input 4', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput4', 'MeterValue', 8, 'Analog Input 4 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput5', 'MeterValue', 9, 'Analog Input 5', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput5', 'MeterValue', 10, 'Analog Input 5 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput6', 'MeterValue', 11, 'Analog Input 6', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput6', 'MeterValue', 12, 'Analog Input 6 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput7', 'MeterValue', 13, 'Analog Input 7', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput7', 'MeterValue', 14, 'Analog Input 7 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogInput8', 'MeterValue', 15, 'Analog Input 8', -1, 'M'),
    ('MeterAemInputs', 'Inputs.AnalogRawInput8', 'MeterValue', 16, 'Analog Input 8 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput1', 'MeterValue', 17, 'RTD Input 1', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput1', 'MeterValue', 18, 'RTD Input 1 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput2', 'MeterValue', 19, 'RTD Input 2', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput2', 'MeterValue', 20, 'RTD Input 2 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput3', 'MeterValue', 21, 'RTD Input 3', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput3', 'MeterValue', 22, 'RTD Input 3 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput4', 'MeterValue', 23, 'RTD Input 4', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput4', 'MeterValue', 24, 'RTD Input 4 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput5', 'MeterValue', 25, 'RTD Input 5', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput5', 'MeterValue', 26, 'RTD Input 5 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput6', 'MeterValue', 27, 'RTD Input 6', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput6', 'MeterValue', 28, 'RTD Input 6 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput7', 'MeterValue', 29, 'RTD Input 7', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput7', 'MeterValue', 30, 'RTD Input 7 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDInput8', 'MeterValue', 31, 'RTD Input 8', -1, 'M'),
    ('MeterAemInputs', 'Inputs.RTDRawInput8', 'MeterValue', 32, 'RTD Input 8 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.ThermoInput1', 'MeterValue', 33, 'Thermocouple Input 1', -1, 'M'),
    ('MeterAemInputs', 'Inputs.ThermoRawInput1', 'MeterValue', 34, 'Thermocouple Input 1 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.ThermoInput2', 'MeterValue', 35, 'Thermocouple Input 2', -1, 'M'),
    ('MeterAemInputs', 'Inputs.ThermoRawInput2', 'MeterValue', 36, 'Thermocouple Input 2 Raw', -1, 'M'),
    ('MeterAemInputs', 'Inputs.Calibrate', 'Button', 37, 'Calibrate', -1, 'M');
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('5.15', 'AEM 1 Inputs', 'MeterAemInputs', '1', 'MeterAnalogNumInputsController'),
    ('5.16', 'AEM 2 Inputs', 'MeterAemInputs', '2', 'MeterAnalogNumInputsController'),
    ('5.17', 'AEM 3 Inputs', 'MeterAemInputs', '3', 'MeterAnalogNumInputsController'),
    ('5.18', 'AEM 4 Inputs', 'MeterAemInputs', '4', 'MeterAnalogNumInputsController');
-- (mta) The generator CT's phases (IDGC2020HD.GenCTConnectionModes, key 502000000) and the buses' live connections
-- (408103070 / 408103074, as the generator's 408103066): the summary, power, bus and detail summary meters' wiring
-- rules read them live, with the aux CTs' connections and the ECU support.
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('GenCTPhaseList', 0, '', '0', 'A'), ('GenCTPhaseList', 1, '', '1', 'B'), ('GenCTPhaseList', 2, '', '2', 'C'),
    ('GenCTPhaseList', 3, '', '3', 'AB'), ('GenCTPhaseList', 4, '', '4', 'BC'), ('GenCTPhaseList', 5, '', '5', 'CA'),
    ('GenCTPhaseList', 6, '', '6', 'ABC');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('GenCT.PhaseConnection', 2, 'GenCT.PhaseConnection', '502000000', 'List', 'Generator CT Phases', 1, 6, 'GenCTPhaseList', 1),
    ('Bus1Metering.Connection', 5, 'Bus1Metering.Connection', '408103070', 'Count', 'Live Bus 1 Connection', 1, 0, '', 0),
    ('Bus2Metering.Connection', 5, 'Bus2Metering.Connection', '408103074', 'Count', 'Live Bus 2 Connection', 1, 0, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('GenCT.PhaseConnection', '6');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('GenCT.PhaseConnection', '6'), ('Bus1Metering.Connection', '8'),
    ('Bus2Metering.Connection', '8');
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('EcuConfig.EcuSupport',
    'AuxCT1.Connection', 'AuxCT2.Connection', 'AuxCT3.Connection', 'AuxCT4.Connection');
-- vrm: the VRM control panel's commands, each a button that writes 1 to its key (its list's one value): regulator
-- start and stop (its Stop then turns self-tuning off), AVR or FCR mode, the five pre-positions, setpoint raise and
-- lower; and the control panel's generator breaker open and close (its group enabled while the Auto Mode light is lit).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES ('CommandList', 0, '', '1', 'Send');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting) VALUES
    ('ControlViewVRM_:uiStartBtn', 0, 'VrmControllerSettings.RegulatorStart', '1920280', 'Command', 'Start Regulator', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiStopBtn', 0, 'VrmControllerSettings.RegulatorStop', '1920281', 'Command', 'Stop Regulator', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiAVRBtn', 0, 'VrmControllerSettings.AvrModeSelect', '1920282', 'Command', 'AVR Mode', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiFCRBtn', 0, 'VrmControllerSettings.FcrModeSelect', '1920283', 'Command', 'FCR Mode', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiSetPP1Btn', 0, 'VrmControllerSettings.Preposition1Select', '1920284', 'Command', 'Set Pre-Position 1', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiSetPP2Btn', 0, 'VrmControllerSettings.Preposition2Select', '1920285', 'Command', 'Set Pre-Position 2', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiSetPP3Btn', 0, 'VrmControllerSettings.Preposition3Select', '1920286', 'Command', 'Set Pre-Position 3', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiSetPP4Btn', 0, 'VrmControllerSettings.Preposition4Select', '1920287', 'Command', 'Set Pre-Position 4', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiSetPP5Btn', 0, 'VrmControllerSettings.Preposition5Select', '1920288', 'Command', 'Set Pre-Position 5', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiRaiseBtn', 0, 'VrmControllerSettings.SetpointRaise', '1920289', 'Command', 'Raise Setpoint', 0, 1, 'CommandList', '1', 0),
    ('ControlViewVRM_:uiLowerBtn', 0, 'VrmControllerSettings.SetpointLower', '1920290', 'Command', 'Lower Setpoint', 0, 1, 'CommandList', '1', 0),
    ('ControlView____:uiGenBrkrOpnBtn', 0, 'GenBreaker.OpenCommand', '600880010', 'Command', 'Open Generator Breaker', 0, 1, 'CommandList', '1', 0),
    ('ControlView____:uiGenBrkrClsBtn', 0, 'GenBreaker.CloseCommand', '600880011', 'Command', 'Close Generator Breaker', 0, 1, 'CommandList', '1', 0);
-- The control panel's other commands (free keys after each breaker's, the unit's after the breakers'): the other
-- breakers' open and close (each group enabled as the controller's breaker configuration and Auto Mode light allow),
-- Run, Off and Auto mode (the device then lights the mode's light), remote start and stop, emergency stop (the same
-- command stops and resets; the button names it by the light), and virtual switches 1-6 open (0) or closed (1).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('VirtualSwitchList', 0, '', '0', 'Open'), ('VirtualSwitchList', 1, '', '1', 'Closed');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, SelectedListMapping, PrintSetting)
    WITH b(Ctl, Name, Key, Descr) AS (VALUES
        ('uiMainsBrkrOpnBtn', 'MainsBreaker.OpenCommand', '600880110', 'Open Mains Breaker'),
        ('uiMainsBrkrClsBtn', 'MainsBreaker.CloseCommand', '600880111', 'Close Mains Breaker'),
        ('uiGroupBrkrOpnBtn', 'GroupBreaker.OpenCommand', '600880210', 'Open Group Breaker'),
        ('uiGroupBrkrClsBtn', 'GroupBreaker.CloseCommand', '600880211', 'Close Group Breaker'),
        ('uiTieBrkrOpnBtn', 'TieBreaker1.OpenCommand', '600880310', 'Open Tie Breaker'),
        ('uiTieBrkrClsBtn', 'TieBreaker1.CloseCommand', '600880311', 'Close Tie Breaker'),
        ('uiTieBrkr2OpnBtn', 'TieBreaker2.OpenCommand', '600880410', 'Open Tie Breaker 2'),
        ('uiTieBrkr2ClsBtn', 'TieBreaker2.CloseCommand', '600880411', 'Close Tie Breaker 2'),
        ('uiRunModeButton', 'GensetController.RunModeCommand', '600880800', 'Run Mode'),
        ('uiOffModeButton', 'GensetController.OffModeCommand', '600880801', 'Off Mode'),
        ('uiAutoModeButton', 'GensetController.AutoModeCommand', '600880802', 'Auto Mode'),
        ('uiRemoteStart', 'GensetController.RemoteStart', '600880803', 'Remote Start'),
        ('uiRemoteStop', 'GensetController.RemoteStop', '600880804', 'Remote Stop'),
        ('uiEmergencyStopButton', 'GensetController.EmergencyStop', '600880805', 'Emergency Stop')),
    s(i) AS (VALUES (1), (2), (3), (4), (5), (6))
    SELECT 'ControlView____:' || Ctl, 0, Name, Key, 'Command', Descr, 0, 1, 'CommandList', '1', 0 FROM b
    UNION ALL SELECT 'ControlView____:uiSwitch' || i || 'Open', 0, 'VirtualSwitch.Switch' || i, CAST(600880900 + i AS TEXT), 'Command',
        'Open Switch ' || i, 0, 1, 'VirtualSwitchList', '0', 0 FROM s
    UNION ALL SELECT 'ControlView____:uiSwitch' || i || 'Closed', 0, 'VirtualSwitch.Switch' || i, CAST(600880900 + i AS TEXT), 'Command',
        'Close Switch ' || i, 0, 1, 'VirtualSwitchList', '1', 0 FROM s;
-- The VRM control panel's setpoints as the device holds them (the keys its Return Setpoint sends), read live through
-- the metering punts: Raise and Lower move the active one.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('ControlViewVRM_:uiAVRSetpoint', 2, 'VrmControllerSettings.AvrSetpoint', '1920005', 'VrmVolts', 'AVR Setpoint', 1, 0, '', 0),
    ('ControlViewVRM_:uiFCRSetpoint', 2, 'VrmControllerSettings.FcrSetpoint', '1920028', 'VrmAmps', 'FCR Setpoint', 1, 0, '', 0);
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings
    WHERE SettingName IN ('VrmControllerSettings.AvrSetpoint', 'VrmControllerSettings.FcrSetpoint');
-- (mta) The buses' names as the live collection holds them (the meters title their groups by them when connected).
INSERT INTO DefaultRTSettings (SettingName, Data) SELECT SettingName, Data FROM DefaultSettings WHERE SettingName IN ('SystemSettings.Bus1Name',
    'SystemSettings.Bus2Name');
-- (mta) Whole-number readings (codes, counts, a unit's network status) are shown without decimals.
INSERT INTO DisplayFormats (Name, Description, PlatformEncoding) VALUES ('F0', 'Whole number', 'F0');
INSERT INTO DisplayRangeAttributes ("Group", Name, MinimumValue, MinimumInclusive, MaximumValue, MaximumInclusive, OutOfRange,
                                    DisplayFormats, IxsatroEncoding, Unit) VALUES
    ('MtaWhole', 'F0', '-1000000000', 1, '1000000000', 1, 0, 'F0', 'F0', 'Number');
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit, DisplayRangeAttribute) VALUES
    ('MtaWhole', 'MtaWhole', 'Single', '', '', '', 'Number', 'MtaWhole');

-- sys (6): the rated data editor (designer RatedDataEditorView, RatedDataEditorController; opened by Edit on the
-- rated data, sensing transformers and system settings screens): its inputs show the sources' settings (copies of
-- their objects under the editor's control names); the worked-out ratings are filled by the controller.
WITH c(Ctl, Src) AS (VALUES ('uiGenPTPrimary', 'GenPT.Primary'), ('uiGenPTSecondary', 'GenPT.Secondary'), ('uiGenCTPrimary', 'GenCT.Primary'),
                 ('uiGenRatedVolts', 'GenPT.RatedVolts'), ('uiGenkW', 'GenRated.Kw'), ('uiGenPF', 'GenRated.Pf'), ('uiGenSTConnection', 'GenPT.Connection'),
                 ('uiBus1PTPrimary', 'Bus1PT.Primary'), ('uiBus1PTSecondary', 'Bus1PT.Secondary'), ('uiBus1CTPrimary', 'SensingTransfor:Bus1CTPrimary'),
                 ('uiBus1RatedVolts', 'Bus1PT.RatedVolts'), ('uiBus1kW', 'RatedDataView__Bus1:RatedKw'), ('uiBus1PF', 'RatedDataView__Bus1:RatedPf'),
                 ('uiBus2PTPrimary', 'Bus2PT.Primary'), ('uiBus2PTSecondary', 'Bus2PT.Secondary'), ('uiBus2CTPrimary', 'SensingTransfor:Bus2CTPrimary'),
                 ('uiBus2RatedVolts', 'Bus2PT.RatedVolts'), ('uiBus2kW', 'RatedDataView__Bus2:RatedKw'), ('uiBus2PF', 'RatedDataView__Bus2:RatedPf'),
                 ('uiRpm', 'RatedData.RatedRpm'), ('uiRatedFrequency', 'RatedData.RatedFrequency'), ('uiBatteryVoltage', 'SystemSettings_:BatteryVoltage'),
                 ('uiCTType', 'StyleNumber.CT'))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'RatedDataEditor:' || c.Ctl, o.ObjectType, o.SettingName, o.SettingKey, o.ElementAttribute, o.Description, o.ReadAccess, o.WriteAccess, o.ListMapping, 0
    FROM c JOIN ObjectDefinitions o ON o.ObjectID = c.Src;
-- vrm: the VRM RTD calibration values the calibration dialog (MeterVrmCalController) writes, one per input.
WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 8)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'VrmMetering.RTDCalibration' || i, 0, 'VrmMetering.RTDCalibration' || i, CAST(604700001 + 100 * (i - 1) AS TEXT), 'Count', 'VRM RTD ' || i || ' Calibration', 1, 6, '', 0 FROM n;
-- The real-time monitor's parameter picker (metering tree 7.6, designer AnalysisConfigurationView with
-- AnalysisConfigurationController over the RTMParmsTreeList table; the selections are the monitor's; a group's EnumValue
-- -1, as the view has nothing to plot on a negative one).
CREATE TABLE RTMParmsTreeList (SortOrder INTEGER NOT NULL, ParentID TEXT NOT NULL DEFAULT '', Name TEXT NOT NULL DEFAULT '',
    CCField TEXT NOT NULL DEFAULT '0+', ApplicationField TEXT NOT NULL DEFAULT '', Properties TEXT NOT NULL DEFAULT '',
    EnumValue TEXT NOT NULL DEFAULT '', Description TEXT NOT NULL, DescriptionID INTEGER NOT NULL DEFAULT -1);
INSERT INTO RTMParmsTreeList (SortOrder, ParentID, Name, EnumValue, Description) VALUES
    (1, '', 'Generator', '-1', 'Generator'), (2, '', 'Bus', '-1', 'Bus'), (3, '', 'System', '-1', 'System'),
    (1, 'Generator', '', '7', 'Gen VAB'), (2, 'Generator', '', '6', 'Gen Hz'), (3, 'Generator', '', '33', 'Generator Power Factor'),
    (1, 'Bus', '', '34', 'Bus 1 Power Factor'), (2, 'Bus', '', '35', 'Bus 2 Power Factor'),
    (1, 'System', '', '3', 'Battery Voltage');
WITH n(i) AS (VALUES (0), (1), (2), (3), (4), (5))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'AnalysisConfigu:uiParm' || i, 2, 'RealTimeMonitor.ParameterSelection' || i, CAST(401900020 + i AS TEXT), 'List', 'RTM Graph ' || (i + 1) || ' Parameter', 1, 6, 'RTMParameterList', 0 FROM n;
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('7.6', 'Real Time Monitor Parameters', 'AnalysisConfigurationView', 'AnalysisConfigurationController');
-- The mains-fail power-up (AppCommonKeys.MainsFailTransfer: MeterMainsController shows the Mains screen only while it
-- is on) and the number of crank cycles (AppCommonKeys.NumCrankCycles, set with an NFPA level).
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('MainsFail.Powerup', 2, 'MainsFail.Powerup', '600870400', 'List', 'Mains Fail Power Up', 1, 6, 'OnOffList', 1),
    ('Crank.NumCrankCycles', 2, 'Crank.NumCrankCycles', '600810009', 'Count', 'Number of Crank Cycles', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('MainsFail.Powerup', '1'), ('Crank.NumCrankCycles', '3');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('MainsFail.Powerup', '1');
-- The control panel (designer ControlView, ControlViewController).
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES ('11', 'Control Panel', 'ControlView', 'ControlViewController');
-- The same panel docked at the right at start (MainMDIViewController.CONTROL_VIEW_TREE_ADDR); its CC field '-1' includes
-- no CC, so the explorer leaves it out (TreeItemEnabled) and lists the panel under '11' only.
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName, CCField) VALUES
    ('00.23.00', 'Control Panel', 'ControlView', 'ControlViewController', '-1');
-- The modules' device info screens (MeterRemoteDeviceInfo by suffix AEM/CEM/VRM) show the modules' device info settings.
WITH m(Name, Sfx) AS (VALUES ('AEM1', 'AEM'), ('AEM2', 'AEM'), ('AEM3', 'AEM'), ('AEM4', 'AEM'), ('CEM1', 'CEM'), ('CEM2', 'CEM'),
                             ('CEM3', 'CEM'), ('CEM4', 'CEM'), ('VRM1', 'VRM')),
     f(Field, Offset) AS (VALUES ('AppVersionNum', 2), ('SerialNum', 5))
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description,
                               ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'MeterRemoteDevi' || m.Sfx || ':' || m.Name || '_' || f.Field, 5, m.Name || '_DeviceInfo.' || f.Field,
           CAST(CASE substr(m.Name, 1, 3) WHEN 'AEM' THEN 610000000 WHEN 'CEM' THEN 611000000 ELSE 612000000 END
                + 100000 * CAST(substr(m.Name, 4, 1) AS INTEGER) + f.Offset AS TEXT), 'MtaText', m.Name || ' ' || f.Field, 1, 0, '', 0
    FROM m, f;

-- alarms: the Alarms meter (MeterAlarmsController) registers, and its 32/81 alarm texts read, each element's settings
-- per group (_32Controller/_81Controller.RegisterKeysForAlarms): _32_e.Mode/Over_Under/Direction{1,3}P.Groupg (Mode:
-- 0 disabled, 4 enabled) and _81_e.Mode.Groupg. Keys: the element's base + 10000 group + 100 element + the field's
-- place in the _32/_81 rows above (three phase + 10).
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('Mode32AlarmList', 0, '', '0', 'Disabled'), ('Mode32AlarmList', 1, '', '4', 'Enabled');
WITH RECURSIVE e(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM e WHERE i < 8),
     g(j) AS (VALUES (0), (1), (2), (3)),
     p(Phase, Offset) AS (VALUES (1, 0), (3, 10)),
     f(Field, Idx, List) AS (VALUES ('Mode', 0, 'Mode32AlarmList'), ('Direction', 7, 'DirectionList'), ('Over_Under', 8, 'OverUnderList')),
     s(SettingName, SettingKey, List) AS (
        SELECT '_32_' || i || '.' || Field || Phase || 'P.Group' || j, 423000000 + 10000 * j + 100 * i + Offset + Idx, List
            FROM e, g, p, f WHERE i <= 6
        UNION ALL SELECT '_81_' || i || '.Mode.Group' || j, 426000000 + 10000 * j + 100 * i, 'Mode81List' FROM e, g)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT SettingName, 2, SettingName, CAST(SettingKey AS TEXT), 'List', SettingName, 1, 6, List, 1 FROM s;
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT SettingName, '0' FROM ObjectDefinitions WHERE SettingName LIKE '\_32\_%.Group_' ESCAPE '\' OR SettingName LIKE '\_81\_%.Mode.Group_' ESCAPE '\';

-- alarms: the AVR screen's auto-tune (BaslerIXSATROScreenLibrary AutoTuneController through AppAutoTuneController): the VRM's self-tune mode
-- under the dialog's name, its Vt and Vr sample streams, loop gain estimate, step offset and reference, rising time
-- and PID design method, the generator's exciter (the VRM's field: its exciter's, as Domain.FieldSelection) and power
-- input type (the VRM's keys 4321001nn), and the gains "Apply Gain Parameters" writes: the AVR gains
-- (Kg is the loop gain Ka).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SampleCount', 'SampleCount', 'UINT16', '0', '65535', '1', 'Number');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('PIDDesignList', 0, '', '0', 'Rising Time'), ('PIDDesignList', 1, '', '1', 'Pole Placement'),
    ('VrmFieldTypeList', 0, '', '0', 'Exciter Field'), ('PowerInputTypeList', 0, '', '0', 'Shunt'), ('PowerInputTypeList', 1, '', '1', 'PMG');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('AutoTuneView___:SelfTuneMode', 2, 'SelfTuningParams.Self_Tune_Mode', '432100112', 'Command', 'Self Tuning Mode', 1, 6, '', 0),
    ('SelfTuningData.Vt_Data_Stream', 0, 'SelfTuningData.Vt_Data_Stream', '432100120', 'Text', 'Auto-Tune Vt Data', 1, 0, '', 0),
    ('SelfTuningData.Vr_Data_Stream', 0, 'SelfTuningData.Vr_Data_Stream', '432100121', 'Text', 'Auto-Tune Vr Data', 1, 0, '', 0),
    ('AutoTuneView___:KgEstimate', 2, 'SelfTuningParams.KgEstimate', '432100113', 'Gain', 'Auto-Tune Kg Estimate', 1, 0, '', 0),
    ('AutoTuneView___:StepOffsetFromEnd', 2, 'SelfTuningParams.StepOffsetFromEnd', '432100114', 'SampleCount', 'Auto-Tune Step Offset', 1, 0, '', 0),
    ('AutoTuneView___:VrefForStep', 2, 'SelfTuningParams.VrefForStep', '432100115', 'Gain', 'Auto-Tune Step Reference', 1, 0, '', 0),
    ('AutoTuneView___:RisingTime', 2, 'SelfTuningParams.RisingTime', '432100116', 'Delay', 'Auto-Tune Rising Time', 1, 6, '', 1),
    ('AutoTuneView___:uiConfigDesignMethod', 2, 'SelfTuningParams.DesignMethod', '432100117', 'List', 'Auto-Tune Design Method', 1, 6, 'PIDDesignList', 1),
    ('AutoTuneView___:uiConfigGeneratorExciter', 2, 'SelfTuningParams.FieldType', '432100119', 'List', 'Field Type', 1, 6, 'VrmFieldTypeList', 1),
    ('AutoTuneView___:uiConfigPowerInputType', 2, 'SelfTuningParams.PowerInputType', '432100118', 'List', 'Power Input Type', 1, 6, 'PowerInputTypeList', 1),
    ('AutoTuneView___:AvrKgPri', 2, 'VrmControllerSettings.AvrKa', '1920204', 'VrmGain', 'Ka', 1, 6, '', 0),
    ('AutoTuneView___:AvrKpPri', 2, 'VrmControllerSettings.AvrKp', '1920201', 'VrmGain', 'Kp', 1, 6, '', 0),
    ('AutoTuneView___:AvrKiPri', 2, 'VrmControllerSettings.AvrKi', '1920202', 'VrmGain', 'Ki', 1, 6, '', 0),
    ('AutoTuneView___:AvrKdPri', 2, 'VrmControllerSettings.AvrKd', '1920203', 'VrmGain', 'Kd', 1, 6, '', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SelfTuningData.Vt_Data_Stream', ''), ('SelfTuningData.Vr_Data_Stream', ''),
    ('SelfTuningParams.KgEstimate', '0'), ('SelfTuningParams.StepOffsetFromEnd', '0'), ('SelfTuningParams.VrefForStep', '0'),
    ('SelfTuningParams.RisingTime', '0.2'), ('SelfTuningParams.DesignMethod', '0'), ('SelfTuningParams.FieldType', '0'), ('SelfTuningParams.PowerInputType', '0');

-- Device loader: the unit's firmware file of a device package (manifest id UploadFirmware), looked up by the uploader
-- (BaslerDeviceLibrary PackageUploadManager.SetFMArgsKeys): ControlSpecificData = file key, post-upload reboot and status requests
-- (none), their keys; no pre-upload version key.
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting) VALUES
    ('UploadFirmware', 0, 'UploadFirmware', '', 'Command', 'Application Firmware', 0, 6, '600000100,0,0,,', 0);

-- alarms: the 32 and 81 elements' alarm and pre-alarm points, whose descriptions the Alarms meter words from the
-- element's settings in the active settings group (<<32-n ALM>>: _32Controller.Get32AlarmText; <<81-n PALM>>:
-- _81Controller.Get81AlarmText), and that group (AppCommonKeys.ActiveSettingsGroup, IDGC2020HD.ActiveSettingGroup).
WITH RECURSIVE e(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM e WHERE i < 8),
     k(Elem, Base, Count) AS (VALUES ('32', 1700, 6), ('81', 1712, 8)),
     a(Kind, Tag, Offset) AS (VALUES ('ALARM', 'ALM', 0), ('PREALARM', 'PALM', 1))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT Base + 2 * (i - 1) + Offset, 'PROT' || Elem || '_' || i || '_' || Kind, '<<' || Elem || '-' || i || ' ' || Tag || '>>', 'Protection'
    FROM e, k, a WHERE i <= Count;
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('SettingGroupList', 0, '', '0', 'Group 0'), ('SettingGroupList', 1, '', '1', 'Group 1'),
    ('SettingGroupList', 2, '', '2', 'Group 2'), ('SettingGroupList', 3, '', '3', 'Group 3');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('SettingGroups.ActiveGroup', 2, 'SettingGroups.ActiveGroup', '500000016', 'List', 'Active Settings Group', 1, 0, 'SettingGroupList', 0);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SettingGroups.ActiveGroup', '0');
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('SettingGroups.ActiveGroup', '0');

-- Device loader: a connection without a settings read keeps the unit's device info in the live collection
-- (AppRules.PreConnectionOnlyRules -> BaseRules.SaveDeviceInfo(LiveSetting)).
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('AppBuildInfo', ''), ('AppPartNum', ''), ('ModelNum', ''), ('SerialNum', '');

-- Logic variables (vars): every point name DeviceLogicRules switches by name and the Status rows above lack: analog
-- inputs 1-4 (thresholds, range), CEM1-4 (status, outputs 1-24, contact inputs 1-10), AEM1-4 (status, input/RTD/
-- output ranges, protection thresholds), 51/47/78/46/87/87N protection, bus 2 and battery chargers 1-2. Each is a
-- status input under Status ('3'), at '3.9nnnn' so the rows sort after 3.01-3.27 (the designer orders by TreeAddress
-- as text), by name. Binary point: the AllBinaryPoints row whose name, its underscores dropped, is the point name
-- (e.g. CEM1_OUTPUT_1, BUS2CONDITION_DEAD); the rest take 10000 + their row number, a block no other row uses.
WITH RECURSIVE n(k) AS (SELECT 1 UNION ALL SELECT k + 1 FROM n WHERE k < 24),
     m(k) AS (SELECT k FROM n WHERE k <= 4),
     s3(s) AS (VALUES ('TRIP'), ('ALM'), ('PALM')),
     ci(s) AS (VALUES ('STATE'), ('ALM'), ('PALM')),
     rng(s) AS (VALUES ('RANGE'), ('RANGEALM'), ('RANGEPALM')),
     cem(s) AS (VALUES ('CONNECTED'), ('COMMSFAILURE'), ('HWMISMATCH'), ('NOTCONFIGURED')),
     aem(s) AS (VALUES ('CONNECTED'), ('COMMSFAILURE'), ('NOTCONFIGURED')),
     aemr(p, c) AS (VALUES ('INPUT', 8), ('RTDINPUT', 8), ('OUTPUT', 4)),
     aemp(p, c) AS (VALUES ('PROT', 8), ('RTDPROT', 8), ('TCPROT', 2)),
     prot(p, c) AS (VALUES ('51PROT', 6), ('47PROT', 6), ('78PROT', 2), ('46_1P_PROT', 6), ('46_3P_PROT', 6), ('87PROT', 1), ('87NPROT', 1)),
     other(s) AS (VALUES ('BUS2CONDITIONDEAD'), ('BUS2CONDITIONFAILED'), ('BUS2CONDITIONSTABLE'), ('BUS2FORWARDROTATION'), ('BUS2REVERSEROTATION'),
        ('BATTERYCHARGER1COMMSFAIL'), ('BATTERY1FAILURE'), ('CHARGER1FAIL'), ('BATTERYCHARGER1ACOFF'),
        ('BATRYCHRGR1COMMSFAILPALM'), ('BATTERY1FAILUREPALM'), ('CHARGER1FAILPALM'), ('BATTERYCHARGER1ACOFFPALM'),
        ('BATTERYCHARGER1THERMLIMIT'), ('BATTERYCHARGER1HIOUTVOUTS'), ('BATTERYCHARGER1LOOUTVOLTS'), ('BATRYCHRGR1LOCRANKVOLTS'),
        ('BATRYCHRGR1INVALIDSETTING'), ('BATRYCHRGR1SINGLEUNITFAIL'), ('BATRYCHRGR1THERMLIMITPALM'), ('BATRYCHRGR1HIOUTVOUTSPALM'),
        ('BATRYCHRGR1LOOUTVOLTSPALM'), ('BATRYCHG1LOCRANKVOLTSPALM'), ('BATRYCHG1INVLDSETTINGPALM'), ('BATRYCHG1SNGLUNITFAILPALM'),
        ('BATTERYCHARGER2COMMSFAIL'), ('BATTERY2FAILURE'), ('CHARGER2FAIL'), ('BATTERYCHARGER2ACOFF'),
        ('BATRYCHRGR2COMMSFAILPALM'), ('BATTERY2FAILUREPALM'), ('CHARGER2FAILPALM'), ('BATRYCHRGR2ACOFFPALM'),
        ('BATTERYCHARGER2THERMLIMIT'), ('BATTERYCHARGER2HIOUTVOUTS'), ('BATTERYCHARGER2LOOUTVOLTS'), ('BATRYCHRGR2LOCRANKVOLTS'),
        ('BATRYCHRGR2INVALIDSETTING'), ('BATRYCHRGR2SINGLEUNITFAIL'), ('BATRYCHRGR2THERMLIMITPALM'), ('BATRYCHRGR2HIOUTVOUTSPALM'),
        ('BATRYCHRGR2LOOUTVOLTSPALM'), ('BATRYCHG2LOCRANKVOLTSPALM'), ('BATRYCHG2INVLDSETTINGPALM'), ('BATRYCHG2SNGLUNITFAILPALM')),
     v(Name) AS (
        SELECT 'AI' || i.k || 'PROTTHRESH' || t.k || s FROM m i, m t, s3
        UNION ALL SELECT 'AI' || i.k || 'INPUT' || s FROM m i, rng
        UNION ALL SELECT 'CEM' || i.k || s FROM m i, cem
        UNION ALL SELECT 'CEM' || i.k || 'OUTPUT' || o.k FROM m i, n o
        UNION ALL SELECT 'CEM' || i.k || 'CONTACTINPUT' || o.k || s FROM m i, n o, ci WHERE o.k <= 10
        UNION ALL SELECT 'AEM' || i.k || s FROM m i, aem
        UNION ALL SELECT 'AEM' || i.k || p || o.k || s FROM m i, aemr, n o, rng WHERE o.k <= c
        UNION ALL SELECT 'AEM' || i.k || p || o.k || 'THRESH' || t.k || s FROM m i, aemp, n o, m t, s3 WHERE o.k <= c
        UNION ALL SELECT p || o.k || s FROM prot, n o, s3 WHERE o.k <= c
        UNION ALL SELECT s FROM other),
     r(i, Name) AS (SELECT row_number() OVER (ORDER BY Name), Name FROM v WHERE Name NOT IN (SELECT PointName FROM LogicInputsOutputs))
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable)
    SELECT printf('3.9%04d', i), r.Name, coalesce(b.Description, r.Name), r.Name, coalesce(b.Name, r.Name), 'StatusInput', coalesce(b.BPI, 10000 + i), 'True'
    FROM r LEFT JOIN AllBinaryPoints b ON replace(b.Name, '_', '') = r.Name;

-- The bit-field LED views (metering; each LED given its binary point by its controller, not the ECU data lamps, which
-- follow their settings): each group of LEDs is a container on the live bit field, a screen object a view, suffix and
-- group (**ALLBINARYPOINTS**, as the DECS-150's), its LEDs keeping their captions. The thresholds 2-4 their controllers
-- light four points apart from threshold 1's (configurable protection, the VRM's and AEMs' protections) are points too.
UPDATE AutoGenControls SET ControlType = 'LEDcontainer' WHERE ControlType = 'GroupBox' AND ViewName <> 'MeterEcuData'
    AND ViewName || ':' || ControlName IN (SELECT ViewName || ':' || substr(ControlName, 1, instr(ControlName, '.') - 1) FROM AutoGenControls WHERE ControlType = 'LED');
UPDATE AutoGenControls SET Properties = 'UpdateDescription=False' WHERE ControlType = 'LED'
    AND ViewName || ':' || substr(ControlName, 1, instr(ControlName, '.') - 1) IN (SELECT ViewName || ':' || ControlName FROM AutoGenControls WHERE ControlType = 'LEDcontainer');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ControlSpecificData, PrintSetting)
    SELECT substr(c.ViewName || '_______________', 1, 15) || t.ViewNameSuffix || ':' || c.ControlName, 5, 'AllBitsBitmap', '600160007', 'MtaBitmap',
           t.TreeNodeName || ' ' || c.ControlText, 1, 0, '**ALLBINARYPOINTS**', 0
    FROM AutoGenControls c JOIN MeteringTreeView t ON t.ViewName = c.ViewName WHERE c.ControlType = 'LEDcontainer';
WITH t(j) AS (VALUES (2), (3), (4))
INSERT INTO AllBinaryPoints (BPI, Name, Description, CategoryName)
    SELECT BPI + 4 * (j - 1), replace(Name, 'THRESH1', 'THRESH' || j), replace(replace(Description, 'THRESH1', 'THRESH' || j), 'Threshold 1 ', 'Threshold ' || j || ' '),
           CategoryName FROM AllBinaryPoints, t WHERE Name GLOB '*THRESH1*' AND Name NOT GLOB 'AI[0-9]*';
