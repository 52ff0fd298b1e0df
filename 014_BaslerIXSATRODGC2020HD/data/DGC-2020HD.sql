-- Device database of the DGC-2020HD plug-in (ProgramData.DATABASE_FILENAME = DGC-2020HD.dat).
-- The build runs 010_BaslerIXSATROMainLibrary/data/DeviceTables.sql and then this text through sqlite3 into
-- bin/Data/DGC-2020HD.dat (Directory.Build.targets, MakeDeviceDatabase), which the plug-in reads through the
-- SQL CE stand-in. Pattern, table by table: the 031 plug-in's data/LoadShareModule.sql.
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

-- Types and ranges of the settings (Group = ObjectDefinitions.ElementAttribute).
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Text', 'Text', 'String', '', '', '', ''),
    ('Password', 'Password', 'String', '', '', '', ''),
    ('OnOff', 'OnOff', 'Byte', '0', '1', '1', ''),
    ('List', 'List', 'Byte', '0', '255', '1', ''),
    ('Command', 'Command', 'Byte', '0', '255', '1', ''),
    ('AccessLevel', 'AccessLevel', 'Byte', '0', '8', '1', ''),
    ('File', 'File', 'FileStream', '', '', '', ''),
    ('Count', 'Count', 'UINT32', '0', '4294967295', '1', 'Number'),
    ('Voltage', 'Voltage', 'UINT16', '1', '64000', '1', 'V'),
    ('Ratio', 'Ratio', 'UINT16', '1', '64000', '1', 'Number'),
    ('KiloVolts', 'KiloVolts', 'Single', '0.1', '100', '0.01', 'kV'),
    ('Delay', 'Delay', 'Single', '0', '30', '0.1', 's'),
    ('CurvePoint', 'CurvePoint', 'Single', '0', '999', '0.001', 'Number'),
    ('Power', 'Power', 'UINT32', '5', '9999', '1', 'Number'),
    ('PF', 'PF', 'Single', '0.5', '1', '0.01', 'Number'),
    ('Rpm', 'Rpm', 'UINT16', '750', '3600', '1', 'Number'),
    ('Tap', 'Tap', 'Single', '0', '40', '0.01', 'Number'),
    ('VoltPickup', 'VoltPickup', 'Single', '70', '576', '1', 'V'),
    ('Hysteresis', 'Hysteresis', 'Single', '0.1', '5', '0.1', '%'),
    ('InhibitFreq', 'InhibitFreq', 'Single', '20', '400', '0.1', 'Hz'),
    ('ScaleFactor', 'ScaleFactor', 'Single', '0', '3', '0.001', 'Number');
-- The 87 tap range by CT secondary (Domain.CalculateTaps reads Minimum and Maximum of the 1A or 5A row).
INSERT INTO ElementAttributes ("Group", Name, DataType, ConfigurationMembership, Minimum, Maximum, Increment, Unit) VALUES
    ('PhaseCurrConfig_Tap_ATTR', 'PhaseCurrConfig_Tap_1A', 'Single', '1A', '0.4', '4', '0.01', 'Number'),
    ('PhaseCurrConfig_Tap_ATTR', 'PhaseCurrConfig_Tap_5A', 'Single', '5A', '2', '20', '0.01', 'Number');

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

-- 017 BaseStyleNumberController: the style-number parts; SettingAndListMapping names both the setting and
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
    -- Command keys (010 CommonKeys; no setting of the file)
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
    ('SystemSettings.SystemBreakerConfig', '0'), ('SystemSettings.SwapBus1Bus2', '0'), ('Ethernet.RedundantEthernet', '0'),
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

-- An empty picture, not NULL: a settings file's logic picture is read back with GetBytes.
INSERT INTO DefaultLogicData (GroupNumber, PLCCode, PLCCodeCCValue, LogicPicFile) VALUES (0, '', 8, X'');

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
    ('SystemData.ControlTaskRate', 5, 'SystemData.ControlTaskRate', '600870400', 'Count', 'Control Task Rate', 1, 0, '', 0);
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
INSERT INTO DefaultRTSettings (SettingName, Data) VALUES ('GenMetering.VAB', '0'), ('GenMetering.VBC', '0'), ('GenMetering.VCA', '0'),
    ('GenMetering.Connection', '8'), ('SystemData.ControlTaskRate', '0'),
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('PulseTime', 'PulseTime', 'Single', '0.01', '0.8', '0.01', 's'),
    ('Slip', 'Slip', 'Single', '-2', '2', '0.01', 'Hz'),
    ('Angle', 'Angle', 'Single', '3', '20', '0.1', 'Number'),
    ('Gain', 'Gain', 'Single', '0', '1000', '0.001', 'Number');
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('DiffPickup', 'DiffPickup', 'Single', '0', '1', '0.01', 'Number'),
    ('DiffSecondPickup', 'DiffSecondPickup', 'Single', '1', '4', '0.01', 'Number'),
    ('DiffUnrestrained', 'DiffUnrestrained', 'Single', '1', '20', '0.1', 'Number'),
    ('DiffSlope', 'DiffSlope', 'Single', '15', '100', '1', '%');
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
-- buttons pick is drawn (017 TimeCurve; T1-T4 from the TableCurve settings).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('Pickup51', 'Pickup51', 'Single', '0', '16', '0.01', 'A'),
    ('TimeDial51', 'TimeDial51', 'Single', '0', '30', '0.1', 'Number'),
    ('Constant51', 'Constant51', 'Single', '0', '600', '0.0001', 'Number'),
    ('RestraintSetpoint', 'RestraintSetpoint', 'Single', '0', '576', '1', 'V');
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
    ('_51View________:uiQConstant1P', 2, '_51.QConstant1P', '440000116', 'Constant51', '51 1P QConstant', 1, 6, '', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES
    ('_51.Mode3P', '4'), ('_51.Source3P', '0'), ('_51.Pickup3P', '5'), ('_51.TimeDial3P', '1'), ('_51.CurveIndex3P', '0'), ('_51.ResetType3P', '0'),
    ('_51.VoltRestraintMode3P', '0'), ('_51.VoltRestraintSource3P', '0'), ('_51.VoltRestraintSetpoint3P', '120'), ('_51.AlmConfig3P', '0'), ('_51.ScaleFactor3P', '1'), ('_51.AConstant3P', '0.2663'),
    ('_51.BConstant3P', '0.03393'), ('_51.CConstant3P', '1'), ('_51.NConstant3P', '1.2969'), ('_51.RConstant3P', '0.5'), ('_51.QConstant3P', '0.028'), ('_51.Mode1P', '0'),
    ('_51.Source1P', '0'), ('_51.Pickup1P', '5'), ('_51.TimeDial1P', '1'), ('_51.CurveIndex1P', '0'), ('_51.ResetType1P', '0'), ('_51.VoltRestraintMode1P', '0'),
    ('_51.VoltRestraintSource1P', '0'), ('_51.VoltRestraintSetpoint1P', '120'), ('_51.AlmConfig1P', '0'), ('_51.ScaleFactor1P', '1'), ('_51.AConstant1P', '0.2663'), ('_51.BConstant1P', '0.03393'),
    ('_51.CConstant1P', '1'), ('_51.NConstant1P', '1.2969'), ('_51.RConstant1P', '0.5'), ('_51.QConstant1P', '0.028');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('2.4', 'Time Overcurrent (51)', '_51View', '_51Controller');

-- ===================================================================================================
-- Programmable logic data for 017's LogicView2/LogicController2 over Domain.GetDeviceLogicRules (024 logic
-- designer). DeviceLogicRules switches the elements and variables below by style and settings; it names each one.
-- ===================================================================================================
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('4', 'Programmable Logic', 'LogicView2', 'LogicController2');
-- The logic designer's tables (024 DeviceData readers; columns as they read them).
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
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable) VALUES
    ('01', 'Inputs', 'Inputs', 'INPUTS', 'INPUTS', 'NA', -1, 'False'),
    ('0101', 'IN1', 'Input 1', 'IN1', 'IN1', 'PhysicalInput', 1, 'True'),
    ('0102', 'IN2', 'Input 2', 'IN2', 'IN2', 'PhysicalInput', 2, 'True'),
    ('02', 'Outputs', 'Outputs', 'OUTPUTS', 'OUTPUTS', 'NA', -1, 'False'),
    ('0201', 'OUT1', 'Output 1', 'OUT1', 'OUT1', 'PhysicalOutput', 101, 'True'),
    ('0202', 'OUT2', 'Output 2', 'OUT2', 'OUT2', 'PhysicalOutput', 102, 'True'),
    ('03', 'Status', 'Status', 'STATUS', 'STATUS', 'NA', -1, 'False'),
    ('0301', 'Predefined Pre-Start', 'Predefined Pre-Start', 'PREDEFINEDPRESTART', 'PREDEFINEDPRESTART', 'PhysicalInput', 201, 'True'),
    ('0302', 'Predefined Start', 'Predefined Start', 'PREDEFINEDSTART', 'PREDEFINEDSTART', 'PhysicalInput', 202, 'True'),
    ('0303', 'Predefined Run', 'Predefined Run', 'PREDEFINEDRUN', 'PREDEFINEDRUN', 'PhysicalInput', 203, 'True');
INSERT INTO LogicHardwareOutputs (OutputName, OutputType, OutputContacts) VALUES ('OUT1', '0', '1'), ('OUT2', '0', '1');
-- The system breaker and bus status variables DeviceLogicRules greys when the breaker-dependent option is off.
WITH v(i, Name) AS (VALUES (1, 'SYSGENBKRCLOSED'), (2, 'SYSGROUPBREAKERSTATUS'), (3, 'SYSGROUPBREAKEROKTOCLOSE'),
    (4, 'SYSGROUPBKRFAILTOCLOSE'), (5, 'SYSGROUPBKRFAILTOOPEN'), (6, 'SYSGROUPBUSDEAD'), (7, 'SYSGROUPBUSFAILED'),
    (8, 'SYSGROUPBUSFWROTATION'), (9, 'SYSGROUPBUSREVROTATION'), (10, 'SYSGROUPBUSSTABLE'), (11, 'SYSMAINSBREAKERSTATUS'),
    (12, 'SYSMAINSBREAKEROKTOCLOSE'), (13, 'SYSMAINSBKRFAILTOCLOSE'), (14, 'SYSMAINSBKRFAILTOOPEN'), (15, 'SYSMAINSBUSDEAD'),
    (16, 'SYSMAINSBUSFAILED'), (17, 'SYSMAINSBUSFWROTATION'), (18, 'SYSMAINSBUSREVROTATION'), (19, 'SYSMAINSBUSSTABLE'),
    (20, 'SYSLOADBUSDEAD'), (21, 'SYSLOADBUSFAILED'), (22, 'SYSLOADBUSFWROTATION'), (23, 'SYSLOADBUSREVROTATION'), (24, 'SYSLOADBUSSTABLE'))
INSERT INTO LogicInputsOutputs (TreeAddress, TreeNodeName, Description, PointName, EmbeddedPointName, GoObjectName, BinaryPointIndex, IsLogicVariable)
    SELECT printf('03%02d', 3 + i), Name, Name, Name, Name, 'PhysicalInput', 203 + i, 'True' FROM v;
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
-- Crank settings (generated CrankSettingsView, CrankSettingsController over 017's BaseCrankSettingsController):
-- the cranking style chooses its times, the oil pressure disconnect its pressure; an NFPA level (600810030)
-- locks the style and cool-down in Off mode. The disconnect pressure shows in the pressure units (500000002).
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('CrankTime', 'CrankTime', 'Single', '1', '15', '1', 'None'),
    ('LongDelay', 'LongDelay', 'UINT16', '0', '1800', '1', 'None'),
    ('CrankDiscPressure', 'CrankDiscPressure', 'Single', '0', '1000', '0.1', 'None');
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
    ('CrankSettingsVi:CycleCrankTime', 2, 'Crank.CycleCrankTime', '600810001', 'CrankTime', 'Crank Time', 1, 6, '', 1),
    ('CrankSettingsVi:CycleRestTime', 2, 'Crank.CycleRestTime', '600810002', 'CrankTime', 'Rest Time', 1, 6, '', 1),
    ('CrankSettingsVi:ContinuousCrankTime', 2, 'Crank.ContinuousCrankTime', '600810003', 'LongDelay', 'Crank Time', 1, 6, '', 1),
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
-- Coolant temperature sender (017 SenderCurveView, CoolantTempCurveController): eleven points, X and Y keys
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
    ('SenderDegrees', 'SenderDegrees', 'UINT16', '32', '400', '1', 'None'), ('SenderOhms', 'SenderOhms', 'UINT16', '10', '2750', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Sender.CoolantDegrees' || (i + 1), 2, 'Sender.CoolantDegrees' || (i + 1), CAST(1904500 + 2 * i AS TEXT), 'SenderDegrees', 'Coolant Point ' || (i + 1) || ' Temperature', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'Sender.CoolantOhms' || (i + 1), 2, 'Sender.CoolantOhms' || (i + 1), CAST(1904501 + 2 * i AS TEXT), 'SenderOhms', 'Coolant Point ' || (i + 1) || ' Resistance', 1, 6, '', 1 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('Sender.CoolantSource', 2, 'Sender.CoolantSource', '1908805', 'Count', 'Coolant Temperature Sender Source', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Sender.CoolantDegrees' || (i + 1), CAST(300 - 20 * i AS TEXT) FROM n
    UNION ALL SELECT 'Sender.CoolantOhms' || (i + 1), CAST(40 + i * i * 5 + i * 5 AS TEXT) FROM n;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Sender.CoolantSource', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.2', 'Coolant Temperature Sender', 'SenderCurveView', 'CoolantTempCurveController');

-- ===================================================================================================
-- Load shedding (generated LoadShedView, LoadShedController): Enable switches the screen's other settings.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('LoadShedPercent', 'LoadShedPercent', 'UINT16', '0', '150', '1', 'None');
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
    ('RunCount', 'RunCount', 'UINT32', '0', '999999999', '1', 'None'),
    ('RunMinutes', 'RunMinutes', 'UINT32', '0', '60000000', '1', 'None');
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
    SELECT 'SenderFailView_:' || name || 'AlarmConfig', 2, 'SenderFail.' || name || 'AlarmConfig', CAST(600880000 + 2 * ord AS TEXT), 'List', text || ' Fail Alarm Configuration', 1, 6, 'AlarmConfigList', 1 FROM s
    UNION ALL SELECT 'SenderFailView_:' || name || 'Delay', 2, 'SenderFail.' || name || 'Delay', CAST(600880001 + 2 * ord AS TEXT), 'Delay', text || ' Fail Activation Delay', 1, 6, '', 1 FROM s;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('Sender.FuelLevelFunction', 2, 'Sender.FuelLevelFunction', '1908804', 'List', 'Fuel Level Function', 1, 6, 'FuelLevelFunctionList', 1);
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('SenderFail.CoolantAlarmConfig', '1'), ('SenderFail.CoolantDelay', '10'),
    ('SenderFail.OilPressureAlarmConfig', '1'), ('SenderFail.OilPressureDelay', '10'),
    ('SenderFail.FuelLevelAlarmConfig', '1'), ('SenderFail.FuelLevelDelay', '10'), ('Sender.FuelLevelFunction', '1');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.3', 'Sender Fail', 'SenderFailView', 'SenderFailSettingsController');

-- ===================================================================================================
-- Oil pressure sender (017 SenderCurveView, OilPressureController): eleven points stored in PSI against Ohms
-- (AppCommonKeys.OilPressureSendersPSI/Ohms), shown in the pressure units of metric files (500000002);
-- sender source 1908806 (0 = resistive).
-- ===================================================================================================
INSERT INTO DefaultSenderCurves (CurveType, CurveName, XValues, YValues, IsSlopePositive) VALUES
    ('Oil Pressure', 'Default', '0,10,20,30,40,50,60,70,80,90,100', '240,210,180,155,130,110,90,70,55,40,33', 0);
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('SenderPsi', 'SenderPsi', 'UINT16', '0', '145', '1', 'None');
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT 'Sender.OilPsi' || (i + 1), 2, 'Sender.OilPsi' || (i + 1), CAST(1904600 + 2 * i AS TEXT), 'SenderPsi', 'Oil Pressure Point ' || (i + 1) || ' Pressure', 1, 6, '', 1 FROM n
    UNION ALL SELECT 'Sender.OilOhms' || (i + 1), 2, 'Sender.OilOhms' || (i + 1), CAST(1904601 + 2 * i AS TEXT), 'SenderOhms', 'Oil Pressure Point ' || (i + 1) || ' Resistance', 1, 6, '', 1 FROM n;
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting) VALUES
    ('Sender.OilSource', 2, 'Sender.OilSource', '1908806', 'Count', 'Oil Pressure Sender Source', 1, 6, '', 1);
WITH RECURSIVE n(i) AS (SELECT 0 UNION ALL SELECT i + 1 FROM n WHERE i < 10)
INSERT INTO DefaultSettings (SettingName, Data)
    SELECT 'Sender.OilPsi' || (i + 1), CAST(100 - 10 * i AS TEXT) FROM n
    UNION ALL SELECT 'Sender.OilOhms' || (i + 1), CAST(33 + 20 * i AS TEXT) FROM n;
INSERT INTO DefaultSettings (SettingName, Data) VALUES ('Sender.OilSource', '0');
INSERT INTO SettingsTreeView (TreeAddress, TreeNodeName, ViewName, ControllerName) VALUES
    ('5.4', 'Oil Pressure Sender', 'SenderCurveView', 'OilPressureController');

-- ===================================================================================================
-- CAN bus 1 (generated CanbusView, CanbusSettingsController): ECU support (AppCommonKeys.EcuSupport) enables
-- the ECU settings, DTC support (DtcSupport) with it the SPN conversion method; a tie breaker configuration
-- disables the whole CAN bus 1 group. The baud rate (CanBus1BaudRate) is Domain.CANBusBaudRate.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('CanAddress', 'CanAddress', 'Byte', '0', '253', '1', 'None'),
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('PowerPickup', 'PowerPickup', 'Single', '-150', '150', '0.1', '%'),
    ('VarPickup', 'VarPickup', 'Single', '0', '150', '0.1', '%'),
    ('VectorShift', 'VectorShift', 'Single', '2', '20', '1', 'Number'),
    ('FreqPickup', 'FreqPickup', 'Single', '0', '70', '0.01', 'Hz');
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
        WHEN SettingName = '_47.Pickup' THEN '12' WHEN SettingName = '_78.Pickup' THEN '10' WHEN SettingName = '_81.Pickup' THEN '57'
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('BiasPulseTime', 'BiasPulseTime', 'Single', '0.1', '10', '0.1', 's'),
    ('BiasGain', 'BiasGain', 'Single', '0', '1000', '0.001', 'Number'),
    ('BiasPercent', 'BiasPercent', 'Single', '0', '100', '0.1', '%'),
    ('DemandLevel', 'DemandLevel', 'Single', '0', '1.5', '0.01', 'Number'),
    ('SeqDelay', 'SeqDelay', 'UINT16', '0', '7200', '1', 's');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('BiasOutputTypeList', 0, '', '0', 'Contact'), ('BiasOutputTypeList', 1, '', '1', 'Continuous'),
    ('ContactTypeList', 0, '', '0', 'Momentary'), ('ContactTypeList', 1, '', '1', 'Proportional'),
    ('TrimSourceList', 0, '', '0', 'Fixed'), ('TrimSourceList', 1, '', '1', 'Setpoint Table'),
    ('DemandModeList', 0, '', '0', 'Disabled'), ('DemandModeList', 1, '', '1', 'Per Unit'), ('DemandModeList', 2, '', '2', 'Spinning Reserve');
CREATE TEMP TABLE r (View TEXT, Grp TEXT, Ctl TEXT, Setting TEXT, Key TEXT, EA TEXT, List TEXT, Def TEXT);
INSERT INTO r VALUES
    ('AvrOutputView__', 'Panel', 'PanelOutputType', 'AvrOutput.OutputType', '600910044', 'List', 'BiasOutputTypeList', '0'),
    ('AvrOutputView__', 'Panel', 'PanelContactType', 'AvrOutput.ContactType', '600910200', 'List', 'ContactTypeList', '0'),
    ('AvrOutputView__', 'Panel', 'PanelPulseInterval', 'AvrOutput.PulseInterval', '600910201', 'BiasPulseTime', '', '1'),
    ('AvrOutputView__', 'Panel', 'PanelPulseWidth', 'AvrOutput.PulseWidth', '600910202', 'BiasPulseTime', '', '0.5'),
    ('GovOutputView__', 'Panel', 'PanelOutputType', 'GovOutput.OutputType', '600910045', 'List', 'BiasOutputTypeList', '0'),
    ('GovOutputView__', 'Panel', 'PanelContactType', 'GovOutput.ContactType', '600910210', 'List', 'ContactTypeList', '1'),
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

-- ===================================================================================================
-- Bus condition detection (generated BusStatusView, BusStatusDetectionSettingsController), one screen per source
-- (ViewNameSuffix Gen, Bus1, Bus2): the title names the source (600330000-2), voltages are shown per unit of the
-- source's rated volts (Bus PT 5010001xx / 5010002xx), frequencies per unit of rated frequency; Bus 2 needs the
-- enhanced bus inputs style.
-- ===================================================================================================
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('BusFreq', 'BusFreq', 'Single', '20', '400', '0.05', 'Hz');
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('TrigPoints', 'TrigPoints', 'UINT16', '0', '1200', '1', 'Number'),
    ('Seconds', 'Seconds', 'Single', '0', '100000', '0.001', 's'),
    ('RtdThreshold', 'RtdThreshold', 'Single', '-50', '250', '1', 'Number'),
    ('ArmingDelay', 'ArmingDelay', 'UINT16', '0', '300', '1', 's');
INSERT INTO ListMapping (Name, SortOrder, Abbreviation, EnumValue, Description) VALUES
    ('TrendDurationList', 0, '', '1', '1 Hour'), ('TrendDurationList', 1, '', '24', '24 Hours'), ('TrendDurationList', 2, '', '720', '30 Days'),
    ('LogSampleList', 0, '', '1', '1 ms'), ('LogSampleList', 1, '', '10', '10 ms'), ('LogSampleList', 2, '', '100', '100 ms'),
    ('AnalogParamList', 0, '', '0', 'None'), ('AnalogParamList', 1, '', '1', 'Gen VAB'), ('AnalogParamList', 2, '', '2', 'Gen IA'),
    ('AnalogParamList', 3, '', '3', 'Gen kW Total');
CREATE TEMP TABLE r (View TEXT, Grp TEXT, Ctl TEXT, Setting TEXT, Type INTEGER, Key TEXT, EA TEXT, List TEXT, Def TEXT);
INSERT INTO r VALUES
    ('TrendingView', 'Trending', 'Enable', 'DataLogSettings.trendSelectTrendEnable', 2, '600985000', 'List', 'OnOffList', '0'),
    ('TrendingView', 'Trending', 'Duration', 'DataLogSettings.trendSelectTrendSampleTime', 2, '600985001', 'List', 'TrendDurationList', '24'),
    ('TrendingView', 'Trending', 'Points', 'Trending.Points', 1, '', 'TrigPoints', '', '1200'),
    ('TrendingView', 'Trending', 'SampleInterval', 'Trending.SampleInterval', 1, '', 'Seconds', '', '72'),
    ('DataLogView', 'DataLog', 'DataLogEnabled', 'DataLogSettings.logselectEnable', 2, '600986000', 'List', 'OnOffList', '1'),
    ('DataLogView', 'DataLog', 'SampleInterval', 'DataLogSettings.logselectSampTime', 2, '600986001', 'List', 'LogSampleList', '10'),
    ('DataLogView', 'DataLog', 'PreTrigPoints', 'DataLogSettings.logselectPreTrigPts', 2, '600986002', 'TrigPoints', '', '200'),
    ('DataLogView', 'DataLog', 'PostTrigPoints', 'DataLog.PostTrigPoints', 1, '', 'TrigPoints', '', '1000'),
    ('DataLogView', 'DataLog', 'PreTrigDuration', 'DataLog.PreTrigDuration', 1, '', 'Seconds', '', '2'),
    ('DataLogView', 'DataLog', 'PostTrigDuration', 'DataLog.PostTrigDuration', 1, '', 'Seconds', '', '10'),
    ('DataLogView', 'DataLog', 'TotalDuration', 'DataLog.TotalDuration', 1, '', 'Seconds', '', '12');
INSERT INTO r SELECT 'TrendingView', 'TrendingParams', 'TrendingParamsParam' || n, 'DataLogSettings.trendParam' || n, 2, CAST(600985010 + n AS TEXT), 'List', 'AnalogParamList', '0'
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6);
INSERT INTO r SELECT 'DataLogView', 'DataLogConfigParams', 'DataLogConfigParamsParam' || n, 'DataLogSettings.logParam' || n, 2, CAST(600986010 + n AS TEXT), 'List', 'AnalogParamList', '0'
    FROM (SELECT 1 n UNION ALL SELECT 2 UNION ALL SELECT 3 UNION ALL SELECT 4 UNION ALL SELECT 5 UNION ALL SELECT 6);
INSERT INTO r SELECT v, 'InputSetup', c, p || '.' || c, 2, CAST(k + o AS TEXT), ea, l, d
    FROM (SELECT 'RemoteRtdView' v, 'RemoteRtd1' p, 600987000 k UNION ALL SELECT 'RemoteThermoView', 'RemoteThermo1', 600988000),
         (SELECT 'InputSetupThreshold' c, 0 o, 'RtdThreshold' ea, '' l, '100' d UNION ALL SELECT 'InputSetupAlarmConfig', 1, 'List', 'AlarmConfigList', '0'
          UNION ALL SELECT 'InputSetupArmingDelay', 2, 'ArmingDelay', '', '0');
INSERT INTO ObjectDefinitions (ObjectID, ObjectType, SettingName, SettingKey, ElementAttribute, Description, ReadAccess, WriteAccess, ListMapping, PrintSetting)
    SELECT substr(View || '_______________', 1, 15) || CASE WHEN View LIKE 'Remote%' THEN '11' ELSE '' END || ':' || Ctl,
           Type, Setting, Key, EA, Setting, 1, 6, List, 1 FROM r;
INSERT INTO DefaultSettings (SettingName, Data) SELECT Setting, Def FROM r;
INSERT INTO AutoGenViews (ViewName, ViewStyle, X_Max, Y_Max, IsHorizontalAlignment) SELECT DISTINCT View, '', 2, 1, 1 FROM r;
INSERT INTO AutoGenControls (ViewName, ControlName, ControlType, Taborder, ControlText, ControlTextID, ControlLength)
    SELECT View, Grp, 'GroupBox', MIN(rowid) * 2, Grp, -1, 'M' FROM r GROUP BY View, Grp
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
INSERT INTO ElementAttributes ("Group", Name, DataType, Minimum, Maximum, Increment, Unit) VALUES
    ('ConfigThreshold', 'ConfigThreshold', 'Single', '-10000', '10000', '0.01', 'Number');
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
-- User-based security (017 SecurityView and SecurityController over AppSecurity): 26 user slots of name,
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
-- Status reports (017 ReportView, ReportController by suffix): each report's read key is a file the device sends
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
INSERT INTO MeteringTreeView (TreeAddress, TreeNodeName, ViewName, ViewNameSuffix, ControllerName) VALUES
    ('3', 'Reports', '', '', ''),
    ('3.1', 'Active DTC', 'ReportView', 'DTA', 'ReportController'),
    ('3.2', 'Previous DTC', 'ReportView', 'DTP', 'ReportController'),
    ('3.3', 'MDEC Fault Codes', 'ReportView', 'MDC', 'ReportController'),
    ('3.4', 'Event Log', 'ReportView', 'EVL', 'ReportController'),
    ('3.5', 'Sequence of Events', 'ReportView', 'SOE', 'ReportController'),
    ('3.6', 'Security Log', 'ReportView', 'SL', 'ReportController');

-- ===================================================================================================
-- E-mail dial-out (generated EmailView, AppEMailController over 017 EmailController): an alert's address fields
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
